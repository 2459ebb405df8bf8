<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmM2MCerts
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmM2MCerts))
        Me.dgCerts = New RKbaseControlLib.RKbaseGrid()
        CType(Me.dgCerts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgCerts
        '
        Me.dgCerts._Name = Nothing
        Me.dgCerts.AllowPasteRows = False
        Me.dgCerts.Caption = Nothing
        Me.dgCerts.ChildGrid = Nothing
        Me.dgCerts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCerts.DBTable = Nothing
        Me.dgCerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgCerts.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgCerts.EnabledInput = True
        Me.dgCerts.Filter = Nothing
        Me.dgCerts.IsChildGrid = False
        Me.dgCerts.Location = New System.Drawing.Point(0, 0)
        Me.dgCerts.MasterGrid = Nothing
        Me.dgCerts.MultiSelect = False
        Me.dgCerts.Name = "dgCerts"
        Me.dgCerts.ParentHolder = Nothing
        Me.dgCerts.RowHeadersWidth = 30
        Me.dgCerts.RowTemplate.Height = 20
        Me.dgCerts.ShowCopyMenu = False
        Me.dgCerts.Size = New System.Drawing.Size(830, 283)
        Me.dgCerts.SortFields = Nothing
        Me.dgCerts.TabIndex = 0
        '
        'frmM2MCerts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(830, 283)
        Me.Controls.Add(Me.dgCerts)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmM2MCerts"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Made2Mange Certificates"
        CType(Me.dgCerts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgCerts As RKbaseControlLib.RKbaseGrid
End Class
