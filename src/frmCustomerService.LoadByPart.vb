' Defines the columns of the movement and outside-service grids, and loads the form's shared data
' tables for one kind of lookup before binding them to grids. Each LoadDataBy method first calls
' ClearData and records LastQuery, so Reload can repeat the same lookup with its stored key. It
' then fills the tables through DAL, collects MfgOrderID values from the shop-order table, and
' uses that list to fetch operations, time cards, materials and outside work. SetDataSource runs
' last and binds only the tables that are not Nothing, so it must come after every fill step.
Imports RKbaseControlLib
Imports CustCommon

Partial Class frmCustomerService
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' AutoGenerateColumns is off, so only the columns added here appear. Each DataPropertyName
    ''' must match a column name in the table DAL.LoadMovement returns, or that cell stays empty.
    ''' </summary>
    Private Sub InitMovementGrid()
        dgMovement.AutoGenerateColumns = False
        dgMovement.AllowDelete = False
        dgMovement.AllowNew = False
        dgMovement.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        Dim col As New RKbaseTextColumn
        Dim lnkcol As New DataGridViewLinkColumn

        lnkcol.Name = "LotNo"
        lnkcol.DataPropertyName = "LotNo"
        lnkcol.HeaderText = "Lot No."
        lnkcol.Width = 100
        dgMovement.Columns.Add(lnkcol)

        ' The column Name and its bound field differ here, so any lookup by column name must use
        ' the Name, not Title.
        lnkcol = New DataGridViewLinkColumn
        lnkcol.Name = "Certificate_DucumentID"
        lnkcol.DataPropertyName = "Title"
        lnkcol.HeaderText = "Certificate"
        lnkcol.Width = 160
        dgMovement.Columns.Add(lnkcol)

        col = New RKbaseTextColumn
        col.Name = "Location"
        col.DataPropertyName = "Location"
        col.HeaderText = "Bin"
        col.Width = 100
        dgMovement.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "Qty"
        col.DataPropertyName = "Qty"
        col.HeaderText = "Qty"
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        col.DefaultCellStyle.Format = "0.00"
        col.Width = 100
        dgMovement.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "UnitCode"
        col.DataPropertyName = "UnitCode"
        col.HeaderText = "U/M"
        col.Width = 50
        dgMovement.Columns.Add(col)

        ' The drop-down shows Name but stores ID. Its list is read once, when the grid is set up,
        ' so operation codes added later appear only if this method runs again.
        Dim ddcol As New RKbaseDropDownColumn
        ddcol.Name = "OperationCode"
        ddcol.DataPropertyName = "OperationCode"
        ddcol.HeaderText = "Operation Code"
        ddcol.DataSource = CommonDAL.GetWHOperationCodes
        ddcol.DisplayMember = "Name"
        ddcol.ValueMember = "ID"
        ddcol.Width = 150
        dgMovement.Columns.Add(ddcol)

        ' Fixed-width columns take their Width first. Fill columns split what is left in
        ' proportion to FillWeight: Source 80, Date 100 and Employee 100 give Source 80/280 of the
        ' remaining width.
        lnkcol = New DataGridViewLinkColumn
        lnkcol.Name = "SourceHeaderID"
        lnkcol.DataPropertyName = "SourceHeaderID"
        lnkcol.HeaderText = "Source"
        lnkcol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        lnkcol.FillWeight = 80
        dgMovement.Columns.Add(lnkcol)

        col = New RKbaseTextColumn
        col.Name = "StatusChangedDate"
        col.DataPropertyName = "StatusChangedDate"
        col.HeaderText = "Date"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 100
        dgMovement.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "EmployeeName"
        col.DataPropertyName = "EmployeeName"
        col.HeaderText = "Employee"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 100
        dgMovement.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "Total"
        col.DataPropertyName = "Total"
        col.HeaderText = "Balance"
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        col.DefaultCellStyle.Format = "0.00"
        col.Width = 100
        dgMovement.Columns.Add(col)

    End Sub

    ''' <summary>
    ''' Columns.Clear lets this method run more than once without adding duplicate columns. The
    ''' SuspendLayout and ResumeLayout pair batches the layout work for all eleven column additions.
    ''' </summary>
    Private Sub InitOutsideGrid()
        dgOutside.SuspendLayout()
        Dim col As RKbaseTextColumn
        Dim lnkcol As New DataGridViewLinkColumn

        dgOutside.AutoGenerateColumns = False
        dgOutside.AllowDelete = False
        dgOutside.AllowNew = False
        dgOutside.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgOutside.Tag = "H"
        ' The tall row template leaves room for the wrapped multiline Operation text below.
        dgOutside.RowTemplate.Height = 68

        dgOutside.Columns.Clear()

        ' Every column here uses Fill mode, so widths depend only on FillWeight: the weights add
        ' up to 1100, giving Operation 200/1100, about 18 percent of the grid width.
        lnkcol.Name = "ID"
        lnkcol.DataPropertyName = "ID"
        lnkcol.HeaderText = "Part No."
        lnkcol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        lnkcol.FillWeight = 130
        dgOutside.Columns.Add(lnkcol)


        col = New RKbaseTextColumn
        col.Name = "Revision"
        col.DataPropertyName = "Revision"
        col.HeaderText = "Rev."
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 70
        dgOutside.Columns.Add(col)

        lnkcol = New DataGridViewLinkColumn
        lnkcol.Name = "POHeaderID"
        lnkcol.DataPropertyName = "POHeaderID"
        lnkcol.HeaderText = "PO No."
        lnkcol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        lnkcol.FillWeight = 80
        dgOutside.Columns.Add(lnkcol)


        col = New RKbaseTextColumn
        col.Name = "EmployeeName"
        col.DataPropertyName = "EmployeeName"
        col.HeaderText = "Issued By"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 100
        dgOutside.Columns.Add(col)

        lnkcol = New DataGridViewLinkColumn
        lnkcol.Name = "MfgOrderID"
        lnkcol.DataPropertyName = "MfgOrderID"
        lnkcol.HeaderText = "Shop Order"
        lnkcol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        lnkcol.FillWeight = 100
        dgOutside.Columns.Add(lnkcol)

        col = New RKbaseTextColumn
        col.Name = "Description"
        col.DataPropertyName = "Description"
        col.HeaderText = "Operation"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.DefaultCellStyle.Font = New Font("Arial", 7.5F)
        col.DefaultCellStyle.ForeColor = Color.Black
        ' Multiline lets long operation descriptions wrap inside the 68-pixel rows instead of
        ' being cut off.
        col.Multiline = True
        col.FillWeight = 200
        dgOutside.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "PartnerName"
        col.DataPropertyName = "PartnerName"
        col.HeaderText = "Supplier"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 160
        dgOutside.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "Phone"
        col.DataPropertyName = "Phone"
        col.HeaderText = "Phone"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 80
        dgOutside.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "PODate"
        col.DataPropertyName = "PODate"
        col.HeaderText = "Order Date"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 80
        dgOutside.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "Qty"
        col.DataPropertyName = "Qty"
        col.HeaderText = "Quantity"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 50
        dgOutside.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "BalQty"
        col.DataPropertyName = "BalQty"
        col.HeaderText = "Balance"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 50
        dgOutside.Columns.Add(col)

        dgOutside.ResumeLayout()
    End Sub

    Private Sub InitPOGrid()
    End Sub

    ''' <summary>
    ''' Binds each table that a lookup has filled and writes its row count into the matching label.
    ''' The count is Rows.Count of the table, so it includes rows that the grid filter hides.
    ''' </summary>
    Private Sub SetDataSource()

        If dtOpers IsNot Nothing Then
            dgOperations.Bind(dtOpers)
            lblOperations.Text = String.Format("Operations ({0})", dtOpers.Rows.Count)
        End If

        If dtParts IsNot Nothing Then
            dgParts.Bind(dtParts)
            ' Unless show-all is checked, dgParts and dgAssemblyComponent show only rows where
            ' OutsideQty, OnHand or OnOrder is above zero. Both filters are set only when dtParts
            ' exists.
            If Not chbShowAllParts.Checked Then
                dgParts.Filter = "OutsideQty>0 or OnHand>0 or OnOrder>0"
                dgAssemblyComponent.Filter = "OutsideQty>0 or OnHand>0 or OnOrder>0"
            Else
                dgParts.Filter = String.Empty
                dgAssemblyComponent.Filter = String.Empty
            End If
            lblParts.Text = String.Format("Parts ({0})", dtParts.Rows.Count)
        End If

        If dtPartInventory IsNot Nothing Then
            dgPartInventory.Bind(dtPartInventory)
            lblPartsInventory.Text = String.Format("Inventory ({0})", dtPartInventory.Rows.Count)
        End If

        If dtPartPOs IsNot Nothing Then
            dgPartPOs.Bind(dtPartPOs)
            lblPartPOs.Text = String.Format("Purchase Orders ({0})", dtPartPOs.Rows.Count)
        End If

        If dtMaterials IsNot Nothing Then
            dgMaterials.Bind(dtMaterials)
            lblMaterials.Text = String.Format("Materials ({0})", dtMaterials.Rows.Count)
        End If

        If dtMatlPOs IsNot Nothing Then
            dgMatlPOs.Bind(dtMatlPOs)
            lblPurchaseOrders.Text = String.Format("Purchase Orders ({0})", dtMatlPOs.Rows.Count)
        End If

        If dtMatlInventory IsNot Nothing Then
            dgMatlInventory.Bind(dtMatlInventory)
            lblMatlInventory.Text = String.Format("Inventory ({0})", dtMatlInventory.Rows.Count)
        End If

        ' skipSalesOrders works as a counter of refreshes to skip: with a value of 2, the next two
        ' calls leave the sales-order grid as it is and the third rebinds it. Binding dtSOH.Copy
        ' gives the grid its own table, so filtering or edits in the grid do not change dtSOH.
        If skipSalesOrders = 0 AndAlso dtSOH IsNot Nothing Then
            dgSalesOrders.Bind(dtSOH.Copy())
        ElseIf skipSalesOrders > 0 Then
            skipSalesOrders -= 1
        End If

        If dtMfg IsNot Nothing Then
            dgShopOrders.Bind(dtMfg)
            lblShopOrders.Text = String.Format("Shop Orders ({0})", dtMfg.Rows.Count)
        End If

        If dtTC IsNot Nothing Then
            dgWork.Bind(dtTC)
            lblTimeCards.Text = String.Format("Reported Work ({0})", dtTC.Rows.Count)
        End If

        ' The receipt views are assigned through DataSource rather than Bind, so their GoodType
        ' row filter and ReceiptID sort carry over to the grids.
        If dvReceivedMaterial IsNot Nothing Then
            dgReceivedGoods.DataSource = dvReceivedMaterial
        End If

        If dvReceivedServices IsNot Nothing Then
            dgReceivedServices.DataSource = dvReceivedServices
        End If

        If dtOutside IsNot Nothing Then
            dgOutside.Bind(dtOutside)
        End If

        If dtMovement IsNot Nothing Then
            dgMovement.Bind(dtMovement)
        End If

        If dtMaterialCerts IsNot Nothing Then
            dgMaterialCerts.Bind(dtMaterialCerts)
        End If

        If dtServiceCerts IsNot Nothing Then
            dgServiceCerts.Bind(dtServiceCerts)
        End If

        If dtShippingHistory IsNot Nothing Then
            dgShippingHistory.Bind(dtShippingHistory)
        End If


        ' Marks the form as holding loaded data.
        IsClear = False
    End Sub


    ''' <summary>
    ''' Repeats the last lookup with the key stored for it. The ByMaterial, ByOperation, ByRelease
    ''' and ByTimeCard cases call nothing, so for those the current data stays as it is.
    ''' </summary>
    Public Sub Reload()
        Select Case LastQuery
            Case LastQueryEnum.ByCustomer
                LoadDataByCustomer(Customer)
            Case LastQueryEnum.ByShopOrder
                LoadDataByMfgOrder(ShopOrder)
            Case LastQueryEnum.ByEmployee
                LoadDataByEmployee(Employee)
            Case LastQueryEnum.ByMaterial
            Case LastQueryEnum.ByOperation
            Case LastQueryEnum.ByPart
                LoadDataByPart(Component)
            Case LastQueryEnum.ByRelease
            Case LastQueryEnum.BySalesOrder
                LoadDataBySalesOrder(SalesOrder)
            Case LastQueryEnum.ByTimeCard
            Case LastQueryEnum.ByCustomerPo
                LoadDataByCustomerPO(CustomerPO)
            Case LastQueryEnum.ByTag
                LoadDataByTag(ComponentTag)
        End Select
    End Sub

    ''' <summary>
    ''' Sales orders are fetched before the part check. When FillParts returns no rows, the method
    ''' returns before SetDataSource, so the grids are not rebound.
    ''' </summary>
    Private Sub LoadDataByPart(ByVal classID As String)
        ClearData()
        LastQuery = LastQueryEnum.ByPart


        dtSOH = DAL.GetSalesOrders_Component(classID, ctlBacklogPeriod.DateFrom, ctlBacklogPeriod.DateTo, cboDateType.SelectedValue.ToString)

        dtParts = New DataTable
        DAL.FillParts(dtParts, classID)

        If dtParts.Rows.Count = 0 Then Return

        dtMfg = New DataTable
        mReceived = DAL.LoadReceived_Part(classID)
        dtMaterialCerts = DAL.GetMaterialCerts(classID)

        ' LoadReceived_Part may return Nothing. In that case both receipt views stay unset, and
        ' SetDataSource skips those grids.
        If mReceived IsNot Nothing Then
            dvReceivedMaterial = New DataView(mReceived, "GoodType='M'", "ReceiptID", DataViewRowState.CurrentRows)
            dvReceivedServices = New DataView(mReceived, "GoodType='S'", "ReceiptID", DataViewRowState.CurrentRows)
        End If

        DAL.GetShopOrders(dtMfg, classID, 0, 0, 0, HideClosed, String.Empty)

        If dtMfg IsNot Nothing Then
            ' The MfgOrderID list is the key for the next fill calls. If there are no shop orders,
            ' the list is empty.
            Dim orderIDs As New List(Of Integer)

            For Each row As DataRow In dtMfg.Rows
                ' MfgOrderID is converted to Integer when added, so a DBNull value in that column
                ' throws an InvalidCastException.
                orderIDs.Add(row("MfgOrderID"))
            Next

            DAL.FillOperations(dtOpers, orderIDs)
            DAL.FillTimeCards(dtTC, orderIDs)
            DAL.FillMaterial(dtMaterials, orderIDs)

            LoadMaterialDetails()
            dtOutside = DAL.LoadOutside(orderIDs)
        End If


        Dim Ids As New List(Of String)
        For Each row As DataRow In dtParts.Rows
            Ids.Add(row("ID"))
        Next

        LoadPartDetails()
        ' Movement and shipping history are looked up by the part key itself, not by the
        ' shop-order list.
        dtMovement = DAL.LoadMovement(classID)
        dtShippingHistory = DAL.GetShippingHistoryByPart(classID)

        SetDataSource()
    End Sub

    ''' <summary>
    ''' With an empty tag, the method returns right after ClearData and LastQuery, without calling
    ''' SetDataSource.
    ''' </summary>
    Private Sub LoadDataByTag(ByVal tag As String)
        ClearData()
        LastQuery = LastQueryEnum.ByTag

        If String.IsNullOrEmpty(tag) Then Return

        dtSOH = DAL.GetSalesOrders_Tag(tag, ctlBacklogPeriod.DateFrom, ctlBacklogPeriod.DateTo, cboDateType.SelectedValue, cboSalesOrderDisplay.SelectedValue, False)
        mReceived = DAL.LoadReceived_Tag(tag)
        dvReceivedMaterial = New DataView(mReceived, "GoodType='M'", "ReceiptID", DataViewRowState.CurrentRows)
        dvReceivedServices = New DataView(mReceived, "GoodType='S'", "ReceiptID", DataViewRowState.CurrentRows)

        dtMfg = New DataTable
        ' Shop orders are selected by tag alone, so the part key argument is passed as an empty
        ' string.
        DAL.GetShopOrders(dtMfg, String.Empty, 0, 0, 0, HideClosed, tag)

        Dim Ids As New List(Of String)
        ' ToTable with distinct set to True keeps one row per ComponentID: sales-order rows for
        ' components A, A and B yield the part list A, B.
        For Each row As DataRow In dtSOH.DefaultView.ToTable("dtSOR", True, "ComponentID").Rows
            Ids.Add(row("ComponentID"))
        Next

        DAL.FillParts(dtParts, Ids)

        If dtMfg IsNot Nothing Then
            Dim orderIDs As New List(Of Integer)

            For Each row As DataRow In dtMfg.Rows
                orderIDs.Add(row("MfgOrderID"))
            Next

            DAL.FillOperations(dtOpers, orderIDs)
            DAL.FillTimeCards(dtTC, orderIDs)
            DAL.FillMaterial(dtMaterials, orderIDs)

            LoadMaterialDetails()
            dtOutside = DAL.LoadOutside(orderIDs)
        End If

        If dtParts IsNot Nothing Then

            ' Ids is reused. It is emptied here and refilled with the ID values from dtParts, so
            ' inventory is fetched for the parts that were actually found, not for the raw
            ' sales-order components.
            Ids.Clear()
            For Each row As DataRow In dtParts.Rows
                Ids.Add(row("ID"))
            Next
            DAL.FillPartInventory(dtPartInventory, Ids)

            LoadPartDetails()

        End If

        SetDataSource()

    End Sub


    ''' <summary>
    ''' Parts are derived from the employee's sales orders, not queried directly.
    ''' </summary>
    Private Sub LoadDataByEmployee(ByVal id As Integer)
        ClearData()
        LastQuery = LastQueryEnum.ByEmployee

        dtSOH = DAL.GetSalesOrders_Employee(id, ctlBacklogPeriod.DateFrom, ctlBacklogPeriod.DateTo, cboDateType.SelectedValue.ToString)

        dtMfg = New DataTable

        ' For each distinct component, shop orders and parts are fetched into the same dtMfg and
        ' dtParts tables. This means one database round trip per component for each of the two
        ' calls.
        For Each row As DataRow In dtSOH.DefaultView.ToTable("dtSOR", True, "ComponentID").Rows
            DAL.GetShopOrders(dtMfg, row("ComponentID"), 0, 0, 0, HideClosed, String.Empty)
            DAL.FillParts(dtParts, row("ComponentID"))
        Next


        If dtMfg IsNot Nothing Then
            Dim orderIDs As New List(Of Integer)

            For Each row As DataRow In dtMfg.Rows
                orderIDs.Add(row("MfgOrderID"))
            Next

            DAL.FillOperations(dtOpers, orderIDs)
            DAL.FillTimeCards(dtTC, orderIDs)
            DAL.FillMaterial(dtMaterials, orderIDs)

            LoadMaterialDetails()
            ' This lookup fills dtMatlPOs from the shop-order IDs. The part and tag lookups fill
            ' dtOutside from the same list instead.
            DAL.FillPOs(dtMatlPOs, orderIDs)
        End If

        If dtParts IsNot Nothing Then
            Dim Ids As New List(Of String)
            For Each row As DataRow In dtParts.Rows
                Ids.Add(row("ID"))
            Next

            DAL.FillPartInventory(dtPartInventory, Ids)

            LoadPartDetails()
        End If

        dtShippingHistory = DAL.GetShippingHistoryByEmployee(id)

        SetDataSource()

    End Sub

    ''' <summary>
    ''' Receipts, certificates and movement are fetched through the same DAL calls that the part
    ''' lookup uses, with the material id as the key. Unlike LoadDataByPart, mReceived is not
    ''' checked for Nothing before the views are built.
    ''' </summary>
    Private Sub LoadDataByMaterial(ByVal id As String)
        ClearData()
        LastQuery = LastQueryEnum.ByMaterial

        mReceived = DAL.LoadReceived_Part(id)
        dtMaterialCerts = DAL.GetMaterialCerts(id)

        dvReceivedMaterial = New DataView(mReceived, "GoodType='M'", "ReceiptID", DataViewRowState.CurrentRows)
        dvReceivedServices = New DataView(mReceived, "GoodType='S'", "ReceiptID", DataViewRowState.CurrentRows)
        dtMovement = DAL.LoadMovement(id)

        dtMaterials = DAL.LoadMaterial(id)
        LoadMaterialDetails()

        SetDataSource()

    End Sub

    ''' <summary>
    ''' Loads materials with negative availability and the purchase orders for their MaterialCode
    ''' values. It calls neither ClearData nor SetDataSource and does not change LastQuery, so
    ''' Reload still repeats the previous lookup.
    ''' </summary>
    Private Sub NegativeAvailability()
        dtMaterials = DAL.NegativeAvailabilityMaterials
        Dim Ids As New List(Of String)
        For Each row As DataRow In dtMaterials.Rows
            Ids.Add(row("MaterialCode").ToString)
        Next
        LoadMaterialDetails()
        DAL.FillPOs(dtMatlPOs, Ids)
        ' The three grids are set through DataSource directly, so their count labels and filters
        ' stay as they were.
        dgMaterials.DataSource = dtMaterials
        dgMatlPOs.DataSource = dtMatlPOs
        dgMatlInventory.DataSource = dtMatlInventory
    End Sub
End Class
