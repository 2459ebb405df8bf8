<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmManufacturing
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManufacturing))
        Me.importSalesOrder = New TelvaRaControlLib.ImageLink()
        Me.internalShopOrder = New TelvaRaControlLib.ImageLink()
        Me.createShopOrder = New TelvaRaControlLib.ImageLink()
        Me.quickRoute = New TelvaRaControlLib.ImageLink()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lnkFix = New System.Windows.Forms.LinkLabel()
        Me.CtlBrowse1 = New StartScreen.ctlBrowse()
        Me.SuspendLayout()
        '
        'importSalesOrder
        '
        Me.importSalesOrder.BackColor = System.Drawing.Color.Transparent
        Me.importSalesOrder.Image = CType(resources.GetObject("importSalesOrder.Image"), System.Drawing.Image)
        Me.importSalesOrder.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.importSalesOrder.Location = New System.Drawing.Point(9, 75)
        Me.importSalesOrder.Name = "importSalesOrder"
        Me.importSalesOrder.Size = New System.Drawing.Size(269, 20)
        Me.importSalesOrder.TabIndex = 1
        Me.importSalesOrder.Text = "Import Sales Order"
        '
        'internalShopOrder
        '
        Me.internalShopOrder.BackColor = System.Drawing.Color.Transparent
        Me.internalShopOrder.Image = CType(resources.GetObject("internalShopOrder.Image"), System.Drawing.Image)
        Me.internalShopOrder.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.internalShopOrder.Location = New System.Drawing.Point(9, 52)
        Me.internalShopOrder.Name = "internalShopOrder"
        Me.internalShopOrder.Size = New System.Drawing.Size(269, 20)
        Me.internalShopOrder.TabIndex = 0
        Me.internalShopOrder.Text = "Create Internal Shop Order"
        '
        'createShopOrder
        '
        Me.createShopOrder.BackColor = System.Drawing.Color.Transparent
        Me.createShopOrder.Image = CType(resources.GetObject("createShopOrder.Image"), System.Drawing.Image)
        Me.createShopOrder.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.createShopOrder.Location = New System.Drawing.Point(9, 29)
        Me.createShopOrder.Name = "createShopOrder"
        Me.createShopOrder.Size = New System.Drawing.Size(269, 20)
        Me.createShopOrder.TabIndex = 0
        Me.createShopOrder.Text = "Create Shop Order"
        '
        'quickRoute
        '
        Me.quickRoute.BackColor = System.Drawing.Color.Transparent
        Me.quickRoute.Image = CType(resources.GetObject("quickRoute.Image"), System.Drawing.Image)
        Me.quickRoute.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.quickRoute.Location = New System.Drawing.Point(9, 6)
        Me.quickRoute.Name = "quickRoute"
        Me.quickRoute.Size = New System.Drawing.Size(269, 20)
        Me.quickRoute.TabIndex = 0
        Me.quickRoute.Text = "Quick Route"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 117)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Open Shop Orders:"
        '
        'lnkFix
        '
        Me.lnkFix.AutoSize = True
        Me.lnkFix.Location = New System.Drawing.Point(127, 117)
        Me.lnkFix.Name = "lnkFix"
        Me.lnkFix.Size = New System.Drawing.Size(20, 13)
        Me.lnkFix.TabIndex = 4
        Me.lnkFix.TabStop = True
        Me.lnkFix.Text = "Fix"
        '
        'CtlBrowse1
        '
        Me.CtlBrowse1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtlBrowse1.Location = New System.Drawing.Point(3, 133)
        Me.CtlBrowse1.Name = "CtlBrowse1"
        Me.CtlBrowse1.Size = New System.Drawing.Size(372, 511)
        Me.CtlBrowse1.TabIndex = 2
        Me.CtlBrowse1.View = Nothing
        Me.CtlBrowse1.ViewType = CType(0, TelvaRaControlLib.ctlView.Views)
        '
        'frmManufacturing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(379, 646)
        Me.Controls.Add(Me.lnkFix)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CtlBrowse1)
        Me.Controls.Add(Me.importSalesOrder)
        Me.Controls.Add(Me.internalShopOrder)
        Me.Controls.Add(Me.createShopOrder)
        Me.Controls.Add(Me.quickRoute)
        Me.DoubleBuffered = True
        Me.Name = "frmManufacturing"
        Me.Text = "frmManufacturing"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents quickRoute As TelvaRaControlLib.ImageLink
    Friend WithEvents createShopOrder As TelvaRaControlLib.ImageLink
    Friend WithEvents internalShopOrder As TelvaRaControlLib.ImageLink
    Friend WithEvents importSalesOrder As TelvaRaControlLib.ImageLink
    Friend WithEvents CtlBrowse1 As ctlBrowse
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lnkFix As System.Windows.Forms.LinkLabel
End Class
