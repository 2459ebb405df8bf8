<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerServiceLookup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerServiceLookup))
        Me.txtCustomerName = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lkpCustomer = New TelvaRaControlLib.TelvaRaLookup()
        Me.lblSalesOrder = New System.Windows.Forms.Label()
        Me.lkpSalesOrder = New TelvaRaControlLib.TelvaRaLookup()
        Me.txtSalesOrder = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lkpShopOrder = New TelvaRaControlLib.TelvaRaLookup()
        Me.txtOperName = New System.Windows.Forms.TextBox()
        Me.txtOperID = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTimeCardDesc = New System.Windows.Forms.TextBox()
        Me.txtTimeCard = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lkpEmployee = New TelvaRaControlLib.TelvaRaLookup()
        Me.txtEmployee = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lkpPartNo = New TelvaRaControlLib.TelvaRaLookup()
        Me.txtPartNo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lkpMaterial = New TelvaRaControlLib.TelvaRaLookup()
        Me.txtMaterial = New System.Windows.Forms.TextBox()
        Me.txtShopOrder = New System.Windows.Forms.TextBox()
        Me.chbHideClosed = New System.Windows.Forms.CheckBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.lkpPONo = New TelvaRaControlLib.TelvaRaLookup()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPoNo = New System.Windows.Forms.TextBox()
        Me.cboTag = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtCustomerName
        '
        Me.txtCustomerName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCustomerName.Location = New System.Drawing.Point(149, 6)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.ReadOnly = True
        Me.txtCustomerName.Size = New System.Drawing.Size(152, 20)
        Me.txtCustomerName.TabIndex = 1
        Me.txtCustomerName.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(3, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Customer"
        '
        'lkpCustomer
        '
        Me.lkpCustomer._Name = Nothing
        Me.lkpCustomer.BoundColumn = "PartnersID"
        Me.lkpCustomer.CancelFlag = False
        Me.lkpCustomer.Caption = "Customers"
        Me.lkpCustomer.ChangeDataOnSelection = False
        Me.lkpCustomer.ColorValidationStr = Nothing
        Me.lkpCustomer.ColumnHeaders = Nothing
        Me.lkpCustomer.ColumnsFormat = Nothing
        Me.lkpCustomer.CommonValidationStr = Nothing
        Me.lkpCustomer.Conn = Nothing
        Me.lkpCustomer.CustomParams = Nothing
        Me.lkpCustomer.DataField = "PartnersID"
        Me.lkpCustomer.DataFormat = Nothing
        Me.lkpCustomer.DBTable = "vCustomers"
        Me.lkpCustomer.DisplayedFields = "PartnersID,PartnerName,City,Address"
        Me.lkpCustomer.DrobDownOnly = False
        Me.lkpCustomer.EditingControlDataGridView = Nothing
        Me.lkpCustomer.EditingControlFormattedValue = ""
        Me.lkpCustomer.EditingControlRowIndex = 0
        Me.lkpCustomer.EditingControlValueChanged = False
        Me.lkpCustomer.EditOnlyOnNew = False
        Me.lkpCustomer.EditView = Nothing
        Me.lkpCustomer.EnabledOnlyOnFilter = False
        Me.lkpCustomer.EnterJump = True
        Me.lkpCustomer.EVInputFields = Nothing
        Me.lkpCustomer.EVInputKeyField = Nothing
        Me.lkpCustomer.EVOutputFields = Nothing
        Me.lkpCustomer.Filter = Nothing
        Me.lkpCustomer.FilterDelegate = Nothing
        Me.lkpCustomer.IgnoreKeyUp = False
        Me.lkpCustomer.JumpToElem = Nothing
        Me.lkpCustomer.JumpValidationStr = Nothing
        Me.lkpCustomer.Location = New System.Drawing.Point(67, 6)
        Me.lkpCustomer.MandatoryEntry = False
        Me.lkpCustomer.MaxListSize = 0
        Me.lkpCustomer.Mode = TelvaRaControlLib.LookupModes.SearchOnly
        Me.lkpCustomer.Name = "lkpCustomer"
        Me.lkpCustomer.NodeTypeField = Nothing
        Me.lkpCustomer.OldValue = ""
        Me.lkpCustomer.OleDbConn = Nothing
        Me.lkpCustomer.ParentCell = Nothing
        Me.lkpCustomer.ParentChildRelation = Nothing
        Me.lkpCustomer.ParentHolder = Nothing
        Me.lkpCustomer.ReadOnly = False
        Me.lkpCustomer.RowMember = "vCustomers"
        Me.lkpCustomer.Size = New System.Drawing.Size(80, 20)
        Me.lkpCustomer.SortDesc = False
        Me.lkpCustomer.SourceField = Nothing
        Me.lkpCustomer.SourceTable = Nothing
        Me.lkpCustomer.StatusMessage = Nothing
        Me.lkpCustomer.SuspendValueChanged = False
        Me.lkpCustomer.TabIndex = 0
        Me.lkpCustomer.TableRowMember = Nothing
        Me.lkpCustomer.TagColumn = Nothing
        Me.lkpCustomer.TitlePlacement = TelvaRaControlLib.Placement.Right
        Me.lkpCustomer.ToColor = Nothing
        Me.lkpCustomer.ValidationMsg = Nothing
        Me.lkpCustomer.ValidValueCheck = True
        Me.lkpCustomer.Value2 = Nothing
        Me.lkpCustomer.ValueCheck = True
        '
        'lblSalesOrder
        '
        Me.lblSalesOrder.AutoSize = True
        Me.lblSalesOrder.BackColor = System.Drawing.Color.Transparent
        Me.lblSalesOrder.Location = New System.Drawing.Point(3, 36)
        Me.lblSalesOrder.Name = "lblSalesOrder"
        Me.lblSalesOrder.Size = New System.Drawing.Size(62, 13)
        Me.lblSalesOrder.TabIndex = 8
        Me.lblSalesOrder.Text = "Sales Order"
        '
        'lkpSalesOrder
        '
        Me.lkpSalesOrder._Name = Nothing
        Me.lkpSalesOrder.BoundColumn = "SalesOrderHeaderID"
        Me.lkpSalesOrder.CancelFlag = False
        Me.lkpSalesOrder.Caption = "Sales Orders"
        Me.lkpSalesOrder.ChangeDataOnSelection = False
        Me.lkpSalesOrder.ColorValidationStr = Nothing
        Me.lkpSalesOrder.ColumnHeaders = Nothing
        Me.lkpSalesOrder.ColumnsFormat = Nothing
        Me.lkpSalesOrder.CommonValidationStr = Nothing
        Me.lkpSalesOrder.Conn = Nothing
        Me.lkpSalesOrder.CustomParams = Nothing
        Me.lkpSalesOrder.DataField = Nothing
        Me.lkpSalesOrder.DataFormat = Nothing
        Me.lkpSalesOrder.DBTable = Nothing
        Me.lkpSalesOrder.DisplayedFields = "SalesOrderHeaderID,OrderDate,EmployeeName,PartnersID,PartnerName,Address"
        Me.lkpSalesOrder.DrobDownOnly = False
        Me.lkpSalesOrder.EditingControlDataGridView = Nothing
        Me.lkpSalesOrder.EditingControlFormattedValue = ""
        Me.lkpSalesOrder.EditingControlRowIndex = 0
        Me.lkpSalesOrder.EditingControlValueChanged = False
        Me.lkpSalesOrder.EditOnlyOnNew = False
        Me.lkpSalesOrder.EditView = Nothing
        Me.lkpSalesOrder.EnabledOnlyOnFilter = False
        Me.lkpSalesOrder.EnterJump = True
        Me.lkpSalesOrder.EVInputFields = Nothing
        Me.lkpSalesOrder.EVInputKeyField = Nothing
        Me.lkpSalesOrder.EVOutputFields = Nothing
        Me.lkpSalesOrder.Filter = Nothing
        Me.lkpSalesOrder.FilterDelegate = Nothing
        Me.lkpSalesOrder.IgnoreKeyUp = False
        Me.lkpSalesOrder.JumpToElem = Nothing
        Me.lkpSalesOrder.JumpValidationStr = Nothing
        Me.lkpSalesOrder.Location = New System.Drawing.Point(67, 32)
        Me.lkpSalesOrder.MandatoryEntry = False
        Me.lkpSalesOrder.MaxListSize = 0
        Me.lkpSalesOrder.Mode = TelvaRaControlLib.LookupModes.SearchOnly
        Me.lkpSalesOrder.Name = "lkpSalesOrder"
        Me.lkpSalesOrder.NodeTypeField = Nothing
        Me.lkpSalesOrder.OldValue = ""
        Me.lkpSalesOrder.OleDbConn = Nothing
        Me.lkpSalesOrder.ParentCell = Nothing
        Me.lkpSalesOrder.ParentChildRelation = Nothing
        Me.lkpSalesOrder.ParentHolder = Nothing
        Me.lkpSalesOrder.ReadOnly = False
        Me.lkpSalesOrder.RowMember = "vSalesOrderHeader"
        Me.lkpSalesOrder.Size = New System.Drawing.Size(80, 20)
        Me.lkpSalesOrder.SortDesc = False
        Me.lkpSalesOrder.SourceField = Nothing
        Me.lkpSalesOrder.SourceTable = Nothing
        Me.lkpSalesOrder.StatusMessage = Nothing
        Me.lkpSalesOrder.SuspendValueChanged = False
        Me.lkpSalesOrder.TabIndex = 2
        Me.lkpSalesOrder.TableRowMember = Nothing
        Me.lkpSalesOrder.TagColumn = Nothing
        Me.lkpSalesOrder.TitlePlacement = TelvaRaControlLib.Placement.Right
        Me.lkpSalesOrder.ToColor = Nothing
        Me.lkpSalesOrder.ValidationMsg = Nothing
        Me.lkpSalesOrder.ValidValueCheck = True
        Me.lkpSalesOrder.Value2 = Nothing
        Me.lkpSalesOrder.ValueCheck = True
        '
        'txtSalesOrder
        '
        Me.txtSalesOrder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSalesOrder.Location = New System.Drawing.Point(149, 32)
        Me.txtSalesOrder.Name = "txtSalesOrder"
        Me.txtSalesOrder.ReadOnly = True
        Me.txtSalesOrder.Size = New System.Drawing.Size(152, 20)
        Me.txtSalesOrder.TabIndex = 3
        Me.txtSalesOrder.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(3, 112)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Shop Order"
        '
        'lkpShopOrder
        '
        Me.lkpShopOrder._Name = Nothing
        Me.lkpShopOrder.BoundColumn = "MfgOrderID"
        Me.lkpShopOrder.CancelFlag = False
        Me.lkpShopOrder.Caption = "Shop Orders"
        Me.lkpShopOrder.ChangeDataOnSelection = False
        Me.lkpShopOrder.ColorValidationStr = Nothing
        Me.lkpShopOrder.ColumnHeaders = Nothing
        Me.lkpShopOrder.ColumnsFormat = Nothing
        Me.lkpShopOrder.CommonValidationStr = Nothing
        Me.lkpShopOrder.Conn = Nothing
        Me.lkpShopOrder.CustomParams = Nothing
        Me.lkpShopOrder.DataField = Nothing
        Me.lkpShopOrder.DataFormat = Nothing
        Me.lkpShopOrder.DBTable = Nothing
        Me.lkpShopOrder.DisplayedFields = "MfgOrderID,EntityID,OrderQty"
        Me.lkpShopOrder.DrobDownOnly = False
        Me.lkpShopOrder.EditingControlDataGridView = Nothing
        Me.lkpShopOrder.EditingControlFormattedValue = ""
        Me.lkpShopOrder.EditingControlRowIndex = 0
        Me.lkpShopOrder.EditingControlValueChanged = False
        Me.lkpShopOrder.EditOnlyOnNew = False
        Me.lkpShopOrder.EditView = Nothing
        Me.lkpShopOrder.EnabledOnlyOnFilter = False
        Me.lkpShopOrder.EnterJump = True
        Me.lkpShopOrder.EVInputFields = Nothing
        Me.lkpShopOrder.EVInputKeyField = Nothing
        Me.lkpShopOrder.EVOutputFields = Nothing
        Me.lkpShopOrder.Filter = Nothing
        Me.lkpShopOrder.FilterDelegate = Nothing
        Me.lkpShopOrder.IgnoreKeyUp = False
        Me.lkpShopOrder.JumpToElem = Nothing
        Me.lkpShopOrder.JumpValidationStr = Nothing
        Me.lkpShopOrder.Location = New System.Drawing.Point(67, 109)
        Me.lkpShopOrder.MandatoryEntry = False
        Me.lkpShopOrder.MaxListSize = 0
        Me.lkpShopOrder.Mode = TelvaRaControlLib.LookupModes.SearchOnly
        Me.lkpShopOrder.Name = "lkpShopOrder"
        Me.lkpShopOrder.NodeTypeField = Nothing
        Me.lkpShopOrder.OldValue = ""
        Me.lkpShopOrder.OleDbConn = Nothing
        Me.lkpShopOrder.ParentCell = Nothing
        Me.lkpShopOrder.ParentChildRelation = Nothing
        Me.lkpShopOrder.ParentHolder = Nothing
        Me.lkpShopOrder.ReadOnly = False
        Me.lkpShopOrder.RowMember = "vMfgOrder"
        Me.lkpShopOrder.Size = New System.Drawing.Size(80, 20)
        Me.lkpShopOrder.SortDesc = False
        Me.lkpShopOrder.SourceField = Nothing
        Me.lkpShopOrder.SourceTable = Nothing
        Me.lkpShopOrder.StatusMessage = Nothing
        Me.lkpShopOrder.SuspendValueChanged = False
        Me.lkpShopOrder.TabIndex = 4
        Me.lkpShopOrder.TableRowMember = Nothing
        Me.lkpShopOrder.TagColumn = Nothing
        Me.lkpShopOrder.TitlePlacement = TelvaRaControlLib.Placement.Right
        Me.lkpShopOrder.ToColor = Nothing
        Me.lkpShopOrder.ValidationMsg = Nothing
        Me.lkpShopOrder.ValidValueCheck = True
        Me.lkpShopOrder.Value2 = Nothing
        Me.lkpShopOrder.ValueCheck = True
        '
        'txtOperName
        '
        Me.txtOperName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOperName.Location = New System.Drawing.Point(149, 159)
        Me.txtOperName.Name = "txtOperName"
        Me.txtOperName.ReadOnly = True
        Me.txtOperName.Size = New System.Drawing.Size(152, 20)
        Me.txtOperName.TabIndex = 7
        Me.txtOperName.TabStop = False
        '
        'txtOperID
        '
        Me.txtOperID.Location = New System.Drawing.Point(67, 159)
        Me.txtOperID.Name = "txtOperID"
        Me.txtOperID.Size = New System.Drawing.Size(80, 20)
        Me.txtOperID.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 162)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Operation"
        '
        'txtTimeCardDesc
        '
        Me.txtTimeCardDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTimeCardDesc.Location = New System.Drawing.Point(149, 185)
        Me.txtTimeCardDesc.Name = "txtTimeCardDesc"
        Me.txtTimeCardDesc.ReadOnly = True
        Me.txtTimeCardDesc.Size = New System.Drawing.Size(152, 20)
        Me.txtTimeCardDesc.TabIndex = 9
        Me.txtTimeCardDesc.TabStop = False
        '
        'txtTimeCard
        '
        Me.txtTimeCard.Location = New System.Drawing.Point(67, 185)
        Me.txtTimeCard.Name = "txtTimeCard"
        Me.txtTimeCard.Size = New System.Drawing.Size(80, 20)
        Me.txtTimeCard.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(3, 188)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Time Card"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(3, 215)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Employee"
        '
        'lkpEmployee
        '
        Me.lkpEmployee._Name = Nothing
        Me.lkpEmployee.BoundColumn = "EmployeeNo"
        Me.lkpEmployee.CancelFlag = False
        Me.lkpEmployee.Caption = "Sales Orders"
        Me.lkpEmployee.ChangeDataOnSelection = False
        Me.lkpEmployee.ColorValidationStr = Nothing
        Me.lkpEmployee.ColumnHeaders = Nothing
        Me.lkpEmployee.ColumnsFormat = Nothing
        Me.lkpEmployee.CommonValidationStr = Nothing
        Me.lkpEmployee.Conn = Nothing
        Me.lkpEmployee.CustomParams = Nothing
        Me.lkpEmployee.DataField = Nothing
        Me.lkpEmployee.DataFormat = Nothing
        Me.lkpEmployee.DBTable = Nothing
        Me.lkpEmployee.DisplayedFields = "EmployeeNo,EmployeeName"
        Me.lkpEmployee.DrobDownOnly = False
        Me.lkpEmployee.EditingControlDataGridView = Nothing
        Me.lkpEmployee.EditingControlFormattedValue = ""
        Me.lkpEmployee.EditingControlRowIndex = 0
        Me.lkpEmployee.EditingControlValueChanged = False
        Me.lkpEmployee.EditOnlyOnNew = False
        Me.lkpEmployee.EditView = Nothing
        Me.lkpEmployee.EnabledOnlyOnFilter = False
        Me.lkpEmployee.EnterJump = True
        Me.lkpEmployee.EVInputFields = Nothing
        Me.lkpEmployee.EVInputKeyField = Nothing
        Me.lkpEmployee.EVOutputFields = Nothing
        Me.lkpEmployee.Filter = Nothing
        Me.lkpEmployee.FilterDelegate = Nothing
        Me.lkpEmployee.IgnoreKeyUp = False
        Me.lkpEmployee.JumpToElem = Nothing
        Me.lkpEmployee.JumpValidationStr = Nothing
        Me.lkpEmployee.Location = New System.Drawing.Point(67, 211)
        Me.lkpEmployee.MandatoryEntry = False
        Me.lkpEmployee.MaxListSize = 0
        Me.lkpEmployee.Mode = TelvaRaControlLib.LookupModes.SearchOnly
        Me.lkpEmployee.Name = "lkpEmployee"
        Me.lkpEmployee.NodeTypeField = Nothing
        Me.lkpEmployee.OldValue = ""
        Me.lkpEmployee.OleDbConn = Nothing
        Me.lkpEmployee.ParentCell = Nothing
        Me.lkpEmployee.ParentChildRelation = Nothing
        Me.lkpEmployee.ParentHolder = Nothing
        Me.lkpEmployee.ReadOnly = False
        Me.lkpEmployee.RowMember = "vEmployee"
        Me.lkpEmployee.Size = New System.Drawing.Size(80, 20)
        Me.lkpEmployee.SortDesc = False
        Me.lkpEmployee.SourceField = Nothing
        Me.lkpEmployee.SourceTable = Nothing
        Me.lkpEmployee.StatusMessage = Nothing
        Me.lkpEmployee.SuspendValueChanged = False
        Me.lkpEmployee.TabIndex = 10
        Me.lkpEmployee.TableRowMember = Nothing
        Me.lkpEmployee.TagColumn = Nothing
        Me.lkpEmployee.TitlePlacement = TelvaRaControlLib.Placement.Right
        Me.lkpEmployee.ToColor = Nothing
        Me.lkpEmployee.ValidationMsg = Nothing
        Me.lkpEmployee.ValidValueCheck = True
        Me.lkpEmployee.Value2 = Nothing
        Me.lkpEmployee.ValueCheck = True
        '
        'txtEmployee
        '
        Me.txtEmployee.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmployee.Location = New System.Drawing.Point(149, 211)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(152, 20)
        Me.txtEmployee.TabIndex = 11
        Me.txtEmployee.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(3, 241)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Part No."
        '
        'lkpPartNo
        '
        Me.lkpPartNo._Name = Nothing
        Me.lkpPartNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lkpPartNo.BoundColumn = "ID"
        Me.lkpPartNo.CancelFlag = False
        Me.lkpPartNo.Caption = "Sales Orders"
        Me.lkpPartNo.ChangeDataOnSelection = False
        Me.lkpPartNo.ColorValidationStr = Nothing
        Me.lkpPartNo.ColumnHeaders = Nothing
        Me.lkpPartNo.ColumnsFormat = Nothing
        Me.lkpPartNo.CommonValidationStr = Nothing
        Me.lkpPartNo.Conn = Nothing
        Me.lkpPartNo.CustomParams = Nothing
        Me.lkpPartNo.DataField = Nothing
        Me.lkpPartNo.DataFormat = Nothing
        Me.lkpPartNo.DBTable = Nothing
        Me.lkpPartNo.DisplayedFields = "compbrowser,validatecomp"
        Me.lkpPartNo.DrobDownOnly = False
        Me.lkpPartNo.EditingControlDataGridView = Nothing
        Me.lkpPartNo.EditingControlFormattedValue = ""
        Me.lkpPartNo.EditingControlRowIndex = 0
        Me.lkpPartNo.EditingControlValueChanged = False
        Me.lkpPartNo.EditOnlyOnNew = False
        Me.lkpPartNo.EditView = Nothing
        Me.lkpPartNo.EnabledOnlyOnFilter = False
        Me.lkpPartNo.EnterJump = True
        Me.lkpPartNo.EVInputFields = Nothing
        Me.lkpPartNo.EVInputKeyField = Nothing
        Me.lkpPartNo.EVOutputFields = Nothing
        Me.lkpPartNo.Filter = Nothing
        Me.lkpPartNo.FilterDelegate = Nothing
        Me.lkpPartNo.IgnoreKeyUp = False
        Me.lkpPartNo.JumpToElem = Nothing
        Me.lkpPartNo.JumpValidationStr = Nothing
        Me.lkpPartNo.Location = New System.Drawing.Point(67, 237)
        Me.lkpPartNo.MandatoryEntry = False
        Me.lkpPartNo.MaxListSize = 0
        Me.lkpPartNo.Mode = TelvaRaControlLib.LookupModes.CustomEditorSearch
        Me.lkpPartNo.Name = "lkpPartNo"
        Me.lkpPartNo.NodeTypeField = Nothing
        Me.lkpPartNo.OldValue = ""
        Me.lkpPartNo.OleDbConn = Nothing
        Me.lkpPartNo.ParentCell = Nothing
        Me.lkpPartNo.ParentChildRelation = Nothing
        Me.lkpPartNo.ParentHolder = Nothing
        Me.lkpPartNo.ReadOnly = False
        Me.lkpPartNo.RowMember = "BOM.ComponentDefinition"
        Me.lkpPartNo.Size = New System.Drawing.Size(234, 20)
        Me.lkpPartNo.SortDesc = False
        Me.lkpPartNo.SourceField = Nothing
        Me.lkpPartNo.SourceTable = Nothing
        Me.lkpPartNo.StatusMessage = Nothing
        Me.lkpPartNo.SuspendValueChanged = False
        Me.lkpPartNo.TabIndex = 12
        Me.lkpPartNo.TableRowMember = Nothing
        Me.lkpPartNo.TagColumn = Nothing
        Me.lkpPartNo.TitlePlacement = TelvaRaControlLib.Placement.Right
        Me.lkpPartNo.ToColor = Nothing
        Me.lkpPartNo.ValidationMsg = Nothing
        Me.lkpPartNo.ValidValueCheck = False
        Me.lkpPartNo.Value2 = Nothing
        Me.lkpPartNo.ValueCheck = False
        '
        'txtPartNo
        '
        Me.txtPartNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPartNo.Location = New System.Drawing.Point(67, 263)
        Me.txtPartNo.Name = "txtPartNo"
        Me.txtPartNo.ReadOnly = True
        Me.txtPartNo.Size = New System.Drawing.Size(234, 20)
        Me.txtPartNo.TabIndex = 13
        Me.txtPartNo.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(3, 293)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Material"
        '
        'lkpMaterial
        '
        Me.lkpMaterial._Name = Nothing
        Me.lkpMaterial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lkpMaterial.BoundColumn = "SalesOrderHeaderID"
        Me.lkpMaterial.CancelFlag = False
        Me.lkpMaterial.Caption = "Sales Orders"
        Me.lkpMaterial.ChangeDataOnSelection = False
        Me.lkpMaterial.ColorValidationStr = Nothing
        Me.lkpMaterial.ColumnHeaders = Nothing
        Me.lkpMaterial.ColumnsFormat = Nothing
        Me.lkpMaterial.CommonValidationStr = Nothing
        Me.lkpMaterial.Conn = Nothing
        Me.lkpMaterial.CustomParams = Nothing
        Me.lkpMaterial.DataField = Nothing
        Me.lkpMaterial.DataFormat = Nothing
        Me.lkpMaterial.DBTable = Nothing
        Me.lkpMaterial.DisplayedFields = "material,material_validate"
        Me.lkpMaterial.DrobDownOnly = False
        Me.lkpMaterial.EditingControlDataGridView = Nothing
        Me.lkpMaterial.EditingControlFormattedValue = ""
        Me.lkpMaterial.EditingControlRowIndex = 0
        Me.lkpMaterial.EditingControlValueChanged = False
        Me.lkpMaterial.EditOnlyOnNew = False
        Me.lkpMaterial.EditView = Nothing
        Me.lkpMaterial.EnabledOnlyOnFilter = False
        Me.lkpMaterial.EnterJump = True
        Me.lkpMaterial.EVInputFields = Nothing
        Me.lkpMaterial.EVInputKeyField = Nothing
        Me.lkpMaterial.EVOutputFields = Nothing
        Me.lkpMaterial.Filter = Nothing
        Me.lkpMaterial.FilterDelegate = Nothing
        Me.lkpMaterial.IgnoreKeyUp = False
        Me.lkpMaterial.JumpToElem = Nothing
        Me.lkpMaterial.JumpValidationStr = Nothing
        Me.lkpMaterial.Location = New System.Drawing.Point(67, 289)
        Me.lkpMaterial.MandatoryEntry = False
        Me.lkpMaterial.MaxListSize = 0
        Me.lkpMaterial.Mode = TelvaRaControlLib.LookupModes.CustomEditorSearch
        Me.lkpMaterial.Name = "lkpMaterial"
        Me.lkpMaterial.NodeTypeField = Nothing
        Me.lkpMaterial.OldValue = ""
        Me.lkpMaterial.OleDbConn = Nothing
        Me.lkpMaterial.ParentCell = Nothing
        Me.lkpMaterial.ParentChildRelation = Nothing
        Me.lkpMaterial.ParentHolder = Nothing
        Me.lkpMaterial.ReadOnly = False
        Me.lkpMaterial.RowMember = "Technology.ObjectBrowser"
        Me.lkpMaterial.Size = New System.Drawing.Size(234, 20)
        Me.lkpMaterial.SortDesc = False
        Me.lkpMaterial.SourceField = Nothing
        Me.lkpMaterial.SourceTable = Nothing
        Me.lkpMaterial.StatusMessage = Nothing
        Me.lkpMaterial.SuspendValueChanged = False
        Me.lkpMaterial.TabIndex = 14
        Me.lkpMaterial.TableRowMember = Nothing
        Me.lkpMaterial.TagColumn = Nothing
        Me.lkpMaterial.TitlePlacement = TelvaRaControlLib.Placement.Right
        Me.lkpMaterial.ToColor = Nothing
        Me.lkpMaterial.ValidationMsg = Nothing
        Me.lkpMaterial.ValidValueCheck = True
        Me.lkpMaterial.Value2 = Nothing
        Me.lkpMaterial.ValueCheck = True
        '
        'txtMaterial
        '
        Me.txtMaterial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMaterial.Location = New System.Drawing.Point(67, 315)
        Me.txtMaterial.Name = "txtMaterial"
        Me.txtMaterial.ReadOnly = True
        Me.txtMaterial.Size = New System.Drawing.Size(234, 20)
        Me.txtMaterial.TabIndex = 15
        Me.txtMaterial.TabStop = False
        '
        'txtShopOrder
        '
        Me.txtShopOrder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShopOrder.Location = New System.Drawing.Point(149, 109)
        Me.txtShopOrder.Name = "txtShopOrder"
        Me.txtShopOrder.ReadOnly = True
        Me.txtShopOrder.Size = New System.Drawing.Size(152, 20)
        Me.txtShopOrder.TabIndex = 5
        Me.txtShopOrder.TabStop = False
        '
        'chbHideClosed
        '
        Me.chbHideClosed.AutoSize = True
        Me.chbHideClosed.BackColor = System.Drawing.Color.Transparent
        Me.chbHideClosed.Checked = True
        Me.chbHideClosed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbHideClosed.Location = New System.Drawing.Point(67, 135)
        Me.chbHideClosed.Name = "chbHideClosed"
        Me.chbHideClosed.Size = New System.Drawing.Size(163, 17)
        Me.chbHideClosed.TabIndex = 24
        Me.chbHideClosed.Text = "Show Only Open Shop Order"
        Me.chbHideClosed.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClear.Location = New System.Drawing.Point(226, 380)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 25
        Me.btnClear.Text = "Clear All"
        Me.btnClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(147, 380)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRefresh.TabIndex = 25
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.Enabled = False
        Me.btnBack.Image = CType(resources.GetObject("btnBack.Image"), System.Drawing.Image)
        Me.btnBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBack.Location = New System.Drawing.Point(67, 380)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 23)
        Me.btnBack.TabIndex = 25
        Me.btnBack.Text = "Back"
        Me.btnBack.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBack.UseVisualStyleBackColor = True
        Me.btnBack.Visible = False
        '
        'lkpPONo
        '
        Me.lkpPONo._Name = Nothing
        Me.lkpPONo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lkpPONo.BoundColumn = "CustomerPONo"
        Me.lkpPONo.CancelFlag = False
        Me.lkpPONo.Caption = "PO No."
        Me.lkpPONo.ChangeDataOnSelection = False
        Me.lkpPONo.ColorValidationStr = Nothing
        Me.lkpPONo.ColumnHeaders = "Sales Order,Customer, Po No."
        Me.lkpPONo.ColumnsFormat = Nothing
        Me.lkpPONo.CommonValidationStr = Nothing
        Me.lkpPONo.Conn = Nothing
        Me.lkpPONo.CustomParams = Nothing
        Me.lkpPONo.DataField = "CustomerPONo"
        Me.lkpPONo.DataFormat = Nothing
        Me.lkpPONo.DBTable = ""
        Me.lkpPONo.DisplayedFields = "SalesOrderHeaderID,PartnerName,CustomerPONo"
        Me.lkpPONo.DrobDownOnly = False
        Me.lkpPONo.EditingControlDataGridView = Nothing
        Me.lkpPONo.EditingControlFormattedValue = ""
        Me.lkpPONo.EditingControlRowIndex = 0
        Me.lkpPONo.EditingControlValueChanged = False
        Me.lkpPONo.EditOnlyOnNew = False
        Me.lkpPONo.EditView = Nothing
        Me.lkpPONo.EnabledOnlyOnFilter = False
        Me.lkpPONo.EnterJump = True
        Me.lkpPONo.EVInputFields = Nothing
        Me.lkpPONo.EVInputKeyField = Nothing
        Me.lkpPONo.EVOutputFields = Nothing
        Me.lkpPONo.Filter = Nothing
        Me.lkpPONo.FilterDelegate = Nothing
        Me.lkpPONo.IgnoreKeyUp = False
        Me.lkpPONo.JumpToElem = Nothing
        Me.lkpPONo.JumpValidationStr = Nothing
        Me.lkpPONo.Location = New System.Drawing.Point(67, 57)
        Me.lkpPONo.MandatoryEntry = False
        Me.lkpPONo.MaxListSize = 0
        Me.lkpPONo.Mode = TelvaRaControlLib.LookupModes.SearchOnly
        Me.lkpPONo.Name = "lkpPONo"
        Me.lkpPONo.NodeTypeField = Nothing
        Me.lkpPONo.OldValue = ""
        Me.lkpPONo.OleDbConn = Nothing
        Me.lkpPONo.ParentCell = Nothing
        Me.lkpPONo.ParentChildRelation = Nothing
        Me.lkpPONo.ParentHolder = Nothing
        Me.lkpPONo.ReadOnly = False
        Me.lkpPONo.RowMember = "vCustomerPOs"
        Me.lkpPONo.Size = New System.Drawing.Size(234, 20)
        Me.lkpPONo.SortDesc = False
        Me.lkpPONo.SourceField = Nothing
        Me.lkpPONo.SourceTable = Nothing
        Me.lkpPONo.StatusMessage = Nothing
        Me.lkpPONo.SuspendValueChanged = False
        Me.lkpPONo.TabIndex = 0
        Me.lkpPONo.TableRowMember = Nothing
        Me.lkpPONo.TagColumn = Nothing
        Me.lkpPONo.TitlePlacement = TelvaRaControlLib.Placement.Right
        Me.lkpPONo.ToColor = Nothing
        Me.lkpPONo.ValidationMsg = Nothing
        Me.lkpPONo.ValidValueCheck = True
        Me.lkpPONo.Value2 = Nothing
        Me.lkpPONo.ValueCheck = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(3, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "PO No."
        '
        'txtPoNo
        '
        Me.txtPoNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPoNo.Location = New System.Drawing.Point(67, 81)
        Me.txtPoNo.Name = "txtPoNo"
        Me.txtPoNo.ReadOnly = True
        Me.txtPoNo.Size = New System.Drawing.Size(234, 20)
        Me.txtPoNo.TabIndex = 1
        Me.txtPoNo.TabStop = False
        '
        'cboTag
        '
        Me.cboTag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTag.FormattingEnabled = True
        Me.cboTag.Location = New System.Drawing.Point(67, 341)
        Me.cboTag.Name = "cboTag"
        Me.cboTag.Size = New System.Drawing.Size(234, 21)
        Me.cboTag.TabIndex = 26
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(3, 344)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 13)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Tag"
        '
        'frmCustomerServiceLookup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(305, 510)
        Me.Controls.Add(Me.cboTag)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.chbHideClosed)
        Me.Controls.Add(Me.txtShopOrder)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lkpMaterial)
        Me.Controls.Add(Me.txtMaterial)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lkpPartNo)
        Me.Controls.Add(Me.txtPartNo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lkpEmployee)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.txtTimeCardDesc)
        Me.Controls.Add(Me.txtTimeCard)
        Me.Controls.Add(Me.txtOperName)
        Me.Controls.Add(Me.txtOperID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lkpShopOrder)
        Me.Controls.Add(Me.lblSalesOrder)
        Me.Controls.Add(Me.lkpSalesOrder)
        Me.Controls.Add(Me.txtSalesOrder)
        Me.Controls.Add(Me.txtPoNo)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtCustomerName)
        Me.Controls.Add(Me.lkpPONo)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lkpCustomer)
        Me.DoubleBuffered = True
        Me.Name = "frmCustomerServiceLookup"
        Me.Text = "Customer Service"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtCustomerName As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents lkpCustomer As TelvaRaControlLib.TelvaRaLookup
    Friend WithEvents lblSalesOrder As Label
    Friend WithEvents lkpSalesOrder As TelvaRaControlLib.TelvaRaLookup
    Friend WithEvents txtSalesOrder As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents lkpShopOrder As TelvaRaControlLib.TelvaRaLookup
    Friend WithEvents txtOperName As TextBox
    Friend WithEvents txtOperID As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtTimeCardDesc As TextBox
    Friend WithEvents txtTimeCard As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lkpEmployee As TelvaRaControlLib.TelvaRaLookup
    Friend WithEvents txtEmployee As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lkpPartNo As TelvaRaControlLib.TelvaRaLookup
    Friend WithEvents txtPartNo As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents lkpMaterial As TelvaRaControlLib.TelvaRaLookup
    Friend WithEvents txtMaterial As TextBox
    Friend WithEvents txtShopOrder As TextBox
    Friend WithEvents chbHideClosed As CheckBox
    Friend WithEvents btnClear As Button
    Friend WithEvents btnRefresh As Button
    Friend WithEvents btnBack As Button
    Friend WithEvents lkpPONo As TelvaRaControlLib.TelvaRaLookup
    Friend WithEvents Label6 As Label
    Friend WithEvents txtPoNo As TextBox
    Friend WithEvents cboTag As ComboBox
    Friend WithEvents Label7 As Label
End Class
