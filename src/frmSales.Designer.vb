<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSales
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSales))
        Me.btnNotification = New System.Windows.Forms.Button()
        Me.tWarning = New System.Windows.Forms.Timer(Me.components)
        Me.lblBrowseShippers = New System.Windows.Forms.LinkLabel()
        Me.lblBrowseBillOfLAding = New System.Windows.Forms.LinkLabel()
        Me.lblCreateBillOfLAding = New TelvaRaControlLib.ImageLink()
        Me.lblShipper = New TelvaRaControlLib.ImageLink()
        Me.lblQuote = New TelvaRaControlLib.ImageLink()
        Me.lblCreateSalesOrder = New TelvaRaControlLib.ImageLink()
        Me.lblSyncInventory = New System.Windows.Forms.LinkLabel()
        Me.lblInvrntotyTransaction = New TelvaRaControlLib.ImageLink()
        Me.linkSales = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'btnNotification
        '
        Me.btnNotification.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNotification.BackColor = System.Drawing.Color.Firebrick
        Me.btnNotification.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnNotification.ForeColor = System.Drawing.Color.White
        Me.btnNotification.Location = New System.Drawing.Point(9, 186)
        Me.btnNotification.Name = "btnNotification"
        Me.btnNotification.Size = New System.Drawing.Size(358, 80)
        Me.btnNotification.TabIndex = 7
        Me.btnNotification.Text = "New items added to the Shipping Backlog"
        Me.btnNotification.UseVisualStyleBackColor = False
        '
        'tWarning
        '
        Me.tWarning.Interval = 60000
        '
        'lblBrowseShippers
        '
        Me.lblBrowseShippers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBrowseShippers.AutoSize = True
        Me.lblBrowseShippers.BackColor = System.Drawing.Color.Transparent
        Me.lblBrowseShippers.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblBrowseShippers.Location = New System.Drawing.Point(325, 69)
        Me.lblBrowseShippers.Name = "lblBrowseShippers"
        Me.lblBrowseShippers.Size = New System.Drawing.Size(42, 13)
        Me.lblBrowseShippers.TabIndex = 8
        Me.lblBrowseShippers.TabStop = True
        Me.lblBrowseShippers.Text = "Browse"
        Me.lblBrowseShippers.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'lblBrowseBillOfLAding
        '
        Me.lblBrowseBillOfLAding.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBrowseBillOfLAding.AutoSize = True
        Me.lblBrowseBillOfLAding.BackColor = System.Drawing.Color.Transparent
        Me.lblBrowseBillOfLAding.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblBrowseBillOfLAding.Location = New System.Drawing.Point(325, 95)
        Me.lblBrowseBillOfLAding.Name = "lblBrowseBillOfLAding"
        Me.lblBrowseBillOfLAding.Size = New System.Drawing.Size(42, 13)
        Me.lblBrowseBillOfLAding.TabIndex = 8
        Me.lblBrowseBillOfLAding.TabStop = True
        Me.lblBrowseBillOfLAding.Text = "Browse"
        Me.lblBrowseBillOfLAding.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'lblCreateBillOfLAding
        '
        Me.lblCreateBillOfLAding.BackColor = System.Drawing.Color.Transparent
        Me.lblCreateBillOfLAding.Image = CType(resources.GetObject("lblCreateBillOfLAding.Image"), System.Drawing.Image)
        Me.lblCreateBillOfLAding.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.lblCreateBillOfLAding.Location = New System.Drawing.Point(9, 88)
        Me.lblCreateBillOfLAding.Name = "lblCreateBillOfLAding"
        Me.lblCreateBillOfLAding.Size = New System.Drawing.Size(198, 20)
        Me.lblCreateBillOfLAding.TabIndex = 3
        Me.lblCreateBillOfLAding.Text = "Create Bill of Lading"
        '
        'lblShipper
        '
        Me.lblShipper.BackColor = System.Drawing.Color.Transparent
        Me.lblShipper.Image = CType(resources.GetObject("lblShipper.Image"), System.Drawing.Image)
        Me.lblShipper.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.lblShipper.Location = New System.Drawing.Point(9, 62)
        Me.lblShipper.Name = "lblShipper"
        Me.lblShipper.Size = New System.Drawing.Size(198, 20)
        Me.lblShipper.TabIndex = 3
        Me.lblShipper.Text = "Create Shipper"
        '
        'lblQuote
        '
        Me.lblQuote.BackColor = System.Drawing.Color.Transparent
        Me.lblQuote.Image = CType(resources.GetObject("lblQuote.Image"), System.Drawing.Image)
        Me.lblQuote.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.lblQuote.Location = New System.Drawing.Point(9, 34)
        Me.lblQuote.Name = "lblQuote"
        Me.lblQuote.Size = New System.Drawing.Size(269, 20)
        Me.lblQuote.TabIndex = 3
        Me.lblQuote.Text = "Create Quote"
        '
        'lblCreateSalesOrder
        '
        Me.lblCreateSalesOrder.BackColor = System.Drawing.Color.Transparent
        Me.lblCreateSalesOrder.Image = CType(resources.GetObject("lblCreateSalesOrder.Image"), System.Drawing.Image)
        Me.lblCreateSalesOrder.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.lblCreateSalesOrder.Location = New System.Drawing.Point(9, 6)
        Me.lblCreateSalesOrder.Name = "lblCreateSalesOrder"
        Me.lblCreateSalesOrder.Size = New System.Drawing.Size(269, 20)
        Me.lblCreateSalesOrder.TabIndex = 3
        Me.lblCreateSalesOrder.Text = "Create Sales Order"
        '
        'lblSyncInventory
        '
        Me.lblSyncInventory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSyncInventory.AutoSize = True
        Me.lblSyncInventory.BackColor = System.Drawing.Color.Transparent
        Me.lblSyncInventory.DisabledLinkColor = System.Drawing.Color.Silver
        Me.lblSyncInventory.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSyncInventory.Location = New System.Drawing.Point(294, 624)
        Me.lblSyncInventory.Name = "lblSyncInventory"
        Me.lblSyncInventory.Size = New System.Drawing.Size(73, 13)
        Me.lblSyncInventory.TabIndex = 5
        Me.lblSyncInventory.TabStop = True
        Me.lblSyncInventory.Text = "Create Tables"
        Me.lblSyncInventory.Visible = False
        Me.lblSyncInventory.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'lblInvrntotyTransaction
        '
        Me.lblInvrntotyTransaction.BackColor = System.Drawing.Color.Transparent
        Me.lblInvrntotyTransaction.Image = CType(resources.GetObject("lblInvrntotyTransaction.Image"), System.Drawing.Image)
        Me.lblInvrntotyTransaction.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.lblInvrntotyTransaction.Location = New System.Drawing.Point(9, 114)
        Me.lblInvrntotyTransaction.Name = "lblInvrntotyTransaction"
        Me.lblInvrntotyTransaction.Size = New System.Drawing.Size(198, 20)
        Me.lblInvrntotyTransaction.TabIndex = 3
        Me.lblInvrntotyTransaction.Text = "Inventory Transaction"
        '
        'linkSales
        '
        Me.linkSales.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkSales.AutoSize = True
        Me.linkSales.BackColor = System.Drawing.Color.Transparent
        Me.linkSales.DisabledLinkColor = System.Drawing.Color.Silver
        Me.linkSales.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.linkSales.Location = New System.Drawing.Point(6, 624)
        Me.linkSales.Name = "linkSales"
        Me.linkSales.Size = New System.Drawing.Size(68, 13)
        Me.linkSales.TabIndex = 5
        Me.linkSales.TabStop = True
        Me.linkSales.Text = "Sales Report"
        Me.linkSales.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'frmSales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(379, 646)
        Me.Controls.Add(Me.lblBrowseBillOfLAding)
        Me.Controls.Add(Me.lblBrowseShippers)
        Me.Controls.Add(Me.btnNotification)
        Me.Controls.Add(Me.linkSales)
        Me.Controls.Add(Me.lblSyncInventory)
        Me.Controls.Add(Me.lblInvrntotyTransaction)
        Me.Controls.Add(Me.lblCreateBillOfLAding)
        Me.Controls.Add(Me.lblShipper)
        Me.Controls.Add(Me.lblQuote)
        Me.Controls.Add(Me.lblCreateSalesOrder)
        Me.DoubleBuffered = True
        Me.Name = "frmSales"
        Me.Text = "Sales"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCreateSalesOrder As TelvaRaControlLib.ImageLink
    Friend WithEvents lblQuote As TelvaRaControlLib.ImageLink
    Friend WithEvents btnNotification As System.Windows.Forms.Button
    Friend WithEvents tWarning As System.Windows.Forms.Timer
    Friend WithEvents lblShipper As TelvaRaControlLib.ImageLink
    Friend WithEvents lblBrowseShippers As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCreateBillOfLAding As TelvaRaControlLib.ImageLink
    Friend WithEvents lblBrowseBillOfLAding As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSyncInventory As System.Windows.Forms.LinkLabel
    Friend WithEvents lblInvrntotyTransaction As TelvaRaControlLib.ImageLink
    Friend WithEvents linkSales As System.Windows.Forms.LinkLabel
End Class
