<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctlBrowse
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.dgData = New TelvaRaControlLib.TelvaRaFilterGrid()
        CType(Me.dgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgData
        '
        Me.dgData._Name = Nothing
        Me.dgData.AllowPasteRows = False
        Me.dgData.AllowUserToAddRows = False
        Me.dgData.AllowUserToDeleteRows = False
        Me.dgData.AllowUserToResizeRows = False
        Me.dgData.BackgroundColor = System.Drawing.SystemColors.ControlLight
        Me.dgData.ChildGrid = Nothing
        Me.dgData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgData.DBTable = Nothing
        Me.dgData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgData.EnabledInput = True
        Me.dgData.Filter = Nothing
        Me.dgData.IsChildGrid = False
        Me.dgData.Location = New System.Drawing.Point(0, 0)
        Me.dgData.MasterGrid = Nothing
        Me.dgData.MultiSelect = False
        Me.dgData.Name = "dgData"
        Me.dgData.ParentHolder = Nothing
        Me.dgData.ReadOnly = True
        Me.dgData.RowHeadersWidth = 30
        Me.dgData.RowTemplate.Height = 20
        Me.dgData.ShowCopyMenu = False
        Me.dgData.Size = New System.Drawing.Size(261, 445)
        Me.dgData.SortFields = Nothing
        Me.dgData.TabIndex = 0
        Me.dgData.TabStop = False
        '
        'ctlBrowse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dgData)
        Me.Name = "ctlBrowse"
        Me.Size = New System.Drawing.Size(261, 445)
        CType(Me.dgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgData As TelvaRaControlLib.TelvaRaFilterGrid
End Class
