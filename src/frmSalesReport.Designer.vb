<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesReport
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
        Me.ctlPeriod = New RKbaseControlLib.ctlDatePeriod()
        Me.lupDepartment = New RKbaseControlLib.RKbaseLookup()
        Me.lupWorkcenter = New RKbaseControlLib.RKbaseLookup()
        Me.lupMachine = New RKbaseControlLib.RKbaseLookup()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtParts = New System.Windows.Forms.TextBox()
        Me.btnLoadParts = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ctlPeriod
        '
        Me.ctlPeriod.Location = New System.Drawing.Point(12, 12)
        Me.ctlPeriod.Name = "ctlPeriod"
        Me.ctlPeriod.PeriodControlWidth = 94
        Me.ctlPeriod.Size = New System.Drawing.Size(290, 37)
        Me.ctlPeriod.TabIndex = 0
        '
        'lupDepartment
        '
        Me.lupDepartment._Name = Nothing
        Me.lupDepartment.BoundColumn = "DepartmentID"
        Me.lupDepartment.CancelFlag = False
        Me.lupDepartment.Caption = Nothing
        Me.lupDepartment.ChangeDataOnSelection = False
        Me.lupDepartment.ColorValidationStr = Nothing
        Me.lupDepartment.ColumnHeaders = Nothing
        Me.lupDepartment.ColumnsFormat = Nothing
        Me.lupDepartment.CommonValidationStr = Nothing
        Me.lupDepartment.Conn = Nothing
        Me.lupDepartment.CustomParams = Nothing
        Me.lupDepartment.DataField = Nothing
        Me.lupDepartment.DataFormat = Nothing
        Me.lupDepartment.DBTable = Nothing
        Me.lupDepartment.DisplayedFields = "DepartmentID,DepartmentName"
        Me.lupDepartment.DrobDownOnly = False
        Me.lupDepartment.EditingControlDataGridView = Nothing
        Me.lupDepartment.EditingControlFormattedValue = ""
        Me.lupDepartment.EditingControlRowIndex = 0
        Me.lupDepartment.EditingControlValueChanged = False
        Me.lupDepartment.EditOnlyOnNew = False
        Me.lupDepartment.EditView = Nothing
        Me.lupDepartment.EnabledOnlyOnFilter = False
        Me.lupDepartment.EnterJump = True
        Me.lupDepartment.EVInputFields = Nothing
        Me.lupDepartment.EVInputKeyField = Nothing
        Me.lupDepartment.EVOutputFields = Nothing
        Me.lupDepartment.Filter = Nothing
        Me.lupDepartment.FilterDelegate = Nothing
        Me.lupDepartment.IgnoreKeyUp = False
        Me.lupDepartment.JumpToElem = Nothing
        Me.lupDepartment.JumpValidationStr = Nothing
        Me.lupDepartment.Location = New System.Drawing.Point(376, 29)
        Me.lupDepartment.MandatoryEntry = False
        Me.lupDepartment.MaxListSize = 0
        Me.lupDepartment.Mode = RKbaseControlLib.LookupModes.List
        Me.lupDepartment.Name = "lupDepartment"
        Me.lupDepartment.NodeTypeField = Nothing
        Me.lupDepartment.OldValue = Nothing
        Me.lupDepartment.OleDbConn = Nothing
        Me.lupDepartment.ParentCell = Nothing
        Me.lupDepartment.ParentChildRelation = Nothing
        Me.lupDepartment.ParentHolder = Nothing
        Me.lupDepartment.ReadOnly = False
        Me.lupDepartment.RowMember = "Departments"
        Me.lupDepartment.Size = New System.Drawing.Size(79, 20)
        Me.lupDepartment.SortDesc = False
        Me.lupDepartment.SourceField = Nothing
        Me.lupDepartment.SourceTable = Nothing
        Me.lupDepartment.StatusMessage = Nothing
        Me.lupDepartment.SuspendValueChanged = False
        Me.lupDepartment.TabIndex = 1
        Me.lupDepartment.TableRowMember = Nothing
        Me.lupDepartment.TagColumn = Nothing
        Me.lupDepartment.TitlePlacement = RKbaseControlLib.DynTitlePlacement.Left
        Me.lupDepartment.ToColor = Nothing
        Me.lupDepartment.ValidationMsg = Nothing
        Me.lupDepartment.ValidValueCheck = True
        Me.lupDepartment.Value2 = Nothing
        Me.lupDepartment.ValueCheck = True
        '
        'lupWorkcenter
        '
        Me.lupWorkcenter._Name = Nothing
        Me.lupWorkcenter.BoundColumn = "ID"
        Me.lupWorkcenter.CancelFlag = False
        Me.lupWorkcenter.Caption = Nothing
        Me.lupWorkcenter.ChangeDataOnSelection = False
        Me.lupWorkcenter.ColorValidationStr = Nothing
        Me.lupWorkcenter.ColumnHeaders = Nothing
        Me.lupWorkcenter.ColumnsFormat = Nothing
        Me.lupWorkcenter.CommonValidationStr = Nothing
        Me.lupWorkcenter.Conn = Nothing
        Me.lupWorkcenter.CustomParams = Nothing
        Me.lupWorkcenter.DataField = Nothing
        Me.lupWorkcenter.DataFormat = Nothing
        Me.lupWorkcenter.DBTable = Nothing
        Me.lupWorkcenter.DisplayedFields = "ID,Name"
        Me.lupWorkcenter.DrobDownOnly = False
        Me.lupWorkcenter.EditingControlDataGridView = Nothing
        Me.lupWorkcenter.EditingControlFormattedValue = ""
        Me.lupWorkcenter.EditingControlRowIndex = 0
        Me.lupWorkcenter.EditingControlValueChanged = False
        Me.lupWorkcenter.EditOnlyOnNew = False
        Me.lupWorkcenter.EditView = Nothing
        Me.lupWorkcenter.EnabledOnlyOnFilter = False
        Me.lupWorkcenter.EnterJump = True
        Me.lupWorkcenter.EVInputFields = Nothing
        Me.lupWorkcenter.EVInputKeyField = Nothing
        Me.lupWorkcenter.EVOutputFields = Nothing
        Me.lupWorkcenter.Filter = Nothing
        Me.lupWorkcenter.FilterDelegate = Nothing
        Me.lupWorkcenter.IgnoreKeyUp = False
        Me.lupWorkcenter.JumpToElem = Nothing
        Me.lupWorkcenter.JumpValidationStr = Nothing
        Me.lupWorkcenter.Location = New System.Drawing.Point(530, 29)
        Me.lupWorkcenter.MandatoryEntry = False
        Me.lupWorkcenter.MaxListSize = 0
        Me.lupWorkcenter.Mode = RKbaseControlLib.LookupModes.List
        Me.lupWorkcenter.Name = "lupWorkcenter"
        Me.lupWorkcenter.NodeTypeField = Nothing
        Me.lupWorkcenter.OldValue = Nothing
        Me.lupWorkcenter.OleDbConn = Nothing
        Me.lupWorkcenter.ParentCell = Nothing
        Me.lupWorkcenter.ParentChildRelation = Nothing
        Me.lupWorkcenter.ParentHolder = Nothing
        Me.lupWorkcenter.ReadOnly = False
        Me.lupWorkcenter.RowMember = "WorkUnitGroups"
        Me.lupWorkcenter.Size = New System.Drawing.Size(81, 20)
        Me.lupWorkcenter.SortDesc = False
        Me.lupWorkcenter.SourceField = Nothing
        Me.lupWorkcenter.SourceTable = Nothing
        Me.lupWorkcenter.StatusMessage = Nothing
        Me.lupWorkcenter.SuspendValueChanged = False
        Me.lupWorkcenter.TabIndex = 1
        Me.lupWorkcenter.TableRowMember = Nothing
        Me.lupWorkcenter.TagColumn = Nothing
        Me.lupWorkcenter.TitlePlacement = RKbaseControlLib.DynTitlePlacement.Left
        Me.lupWorkcenter.ToColor = Nothing
        Me.lupWorkcenter.ValidationMsg = Nothing
        Me.lupWorkcenter.ValidValueCheck = True
        Me.lupWorkcenter.Value2 = Nothing
        Me.lupWorkcenter.ValueCheck = True
        '
        'lupMachine
        '
        Me.lupMachine._Name = Nothing
        Me.lupMachine.BoundColumn = "WorkUnitsID"
        Me.lupMachine.CancelFlag = False
        Me.lupMachine.Caption = Nothing
        Me.lupMachine.ChangeDataOnSelection = False
        Me.lupMachine.ColorValidationStr = Nothing
        Me.lupMachine.ColumnHeaders = Nothing
        Me.lupMachine.ColumnsFormat = Nothing
        Me.lupMachine.CommonValidationStr = Nothing
        Me.lupMachine.Conn = Nothing
        Me.lupMachine.CustomParams = Nothing
        Me.lupMachine.DataField = Nothing
        Me.lupMachine.DataFormat = Nothing
        Me.lupMachine.DBTable = Nothing
        Me.lupMachine.DisplayedFields = "WorkUnitsID,Name"
        Me.lupMachine.DrobDownOnly = False
        Me.lupMachine.EditingControlDataGridView = Nothing
        Me.lupMachine.EditingControlFormattedValue = ""
        Me.lupMachine.EditingControlRowIndex = 0
        Me.lupMachine.EditingControlValueChanged = False
        Me.lupMachine.EditOnlyOnNew = False
        Me.lupMachine.EditView = Nothing
        Me.lupMachine.EnabledOnlyOnFilter = False
        Me.lupMachine.EnterJump = True
        Me.lupMachine.EVInputFields = Nothing
        Me.lupMachine.EVInputKeyField = Nothing
        Me.lupMachine.EVOutputFields = Nothing
        Me.lupMachine.Filter = Nothing
        Me.lupMachine.FilterDelegate = Nothing
        Me.lupMachine.IgnoreKeyUp = False
        Me.lupMachine.JumpToElem = Nothing
        Me.lupMachine.JumpValidationStr = Nothing
        Me.lupMachine.Location = New System.Drawing.Point(671, 29)
        Me.lupMachine.MandatoryEntry = False
        Me.lupMachine.MaxListSize = 0
        Me.lupMachine.Mode = RKbaseControlLib.LookupModes.List
        Me.lupMachine.Name = "lupMachine"
        Me.lupMachine.NodeTypeField = Nothing
        Me.lupMachine.OldValue = Nothing
        Me.lupMachine.OleDbConn = Nothing
        Me.lupMachine.ParentCell = Nothing
        Me.lupMachine.ParentChildRelation = Nothing
        Me.lupMachine.ParentHolder = Nothing
        Me.lupMachine.ReadOnly = False
        Me.lupMachine.RowMember = "WorkUnits"
        Me.lupMachine.Size = New System.Drawing.Size(99, 20)
        Me.lupMachine.SortDesc = False
        Me.lupMachine.SourceField = Nothing
        Me.lupMachine.SourceTable = Nothing
        Me.lupMachine.StatusMessage = Nothing
        Me.lupMachine.SuspendValueChanged = False
        Me.lupMachine.TabIndex = 1
        Me.lupMachine.TableRowMember = Nothing
        Me.lupMachine.TagColumn = Nothing
        Me.lupMachine.TitlePlacement = RKbaseControlLib.DynTitlePlacement.Left
        Me.lupMachine.ToColor = Nothing
        Me.lupMachine.ValidationMsg = Nothing
        Me.lupMachine.ValidValueCheck = True
        Me.lupMachine.Value2 = Nothing
        Me.lupMachine.ValueCheck = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(308, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Department"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(461, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Workcenter"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(617, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Machine"
        '
        'txtParts
        '
        Me.txtParts.Location = New System.Drawing.Point(12, 90)
        Me.txtParts.Multiline = True
        Me.txtParts.Name = "txtParts"
        Me.txtParts.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtParts.Size = New System.Drawing.Size(758, 183)
        Me.txtParts.TabIndex = 4
        '
        'btnLoadParts
        '
        Me.btnLoadParts.Location = New System.Drawing.Point(671, 58)
        Me.btnLoadParts.Name = "btnLoadParts"
        Me.btnLoadParts.Size = New System.Drawing.Size(99, 23)
        Me.btnLoadParts.TabIndex = 5
        Me.btnLoadParts.Text = "Load"
        Me.btnLoadParts.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Parts:"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 284)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(145, 23)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "By Part No."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(163, 284)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(145, 23)
        Me.Button3.TabIndex = 6
        Me.Button3.Text = "By Customer"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(314, 284)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(145, 23)
        Me.Button4.TabIndex = 6
        Me.Button4.Text = "By Date"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(685, 289)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Parts Count: 0"
        '
        'frmSalesReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 319)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.btnLoadParts)
        Me.Controls.Add(Me.txtParts)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lupMachine)
        Me.Controls.Add(Me.lupWorkcenter)
        Me.Controls.Add(Me.lupDepartment)
        Me.Controls.Add(Me.ctlPeriod)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSalesReport"
        Me.ShowIcon = False
        Me.Text = "Sales Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ctlPeriod As RKbaseControlLib.ctlDatePeriod
    Friend WithEvents lupDepartment As RKbaseControlLib.RKbaseLookup
    Friend WithEvents lupWorkcenter As RKbaseControlLib.RKbaseLookup
    Friend WithEvents lupMachine As RKbaseControlLib.RKbaseLookup
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtParts As TextBox
    Friend WithEvents btnLoadParts As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Label5 As Label
End Class
