' Loads the customer-service view's data tables from a starting key: a customer, a customer PO, a
' sales order, a shop order or an operation. The loaders for customer, sales order, shop order and
' operation share one pattern. They first call ClearData and record LastQuery, then stop on a zero
' id. Otherwise they load receipts and sales order lines, then shop orders, and from the shop
' order and part IDs they gather operations, time cards, materials, outside work and inventory.
' Most paths end with SetDataSource to rebind the grids. Smaller helpers launch the sales order
' report, build lookup tables, filter receipts by date and emit column-setup source text.
Imports RKbaseCommon
Imports RKbaseControlLib
Imports Launcher

Partial Public Class frmCustomerService
    Inherits UserControl

    Private Sub LateMaterialPurchaseOrders()
        dtMaterials.Clear()
        dtMatlInventory.Clear()
        dtMatlPOs.Clear()

        ' Rebinding after the clears points each grid at the table object its field holds now;
        ' this matters because LoadMaterialDetails assigns new tables to dtMatlPOs and
        ' dtMatlInventory instead of refilling the old ones.
        dgMaterials.DataSource = dtMaterials
        dgMatlPOs.DataSource = dtMatlPOs
        dgMatlInventory.DataSource = dtMatlInventory
    End Sub

    Private Sub LoadDataByCustomer(ByVal id As Integer)
        ' ClearData runs and LastQuery is set before the zero-id exit, so an empty selection still
        ' blanks the grids and records the query type.
        Me.ClearData()
        LastQuery = LastQueryEnum.ByCustomer
        If id = 0 Then Exit Sub
        dtSOH = DAL.GetSalesOrders_Customer(id,
                                            ctlBacklogPeriod.DateFrom,
                                            ctlBacklogPeriod.DateTo,
                                            cboDateType.SelectedValue,
                                            cboSalesOrderDisplay.SelectedValue,
                                            False)

        mReceived = DAL.LoadReceived_Customer(id)
        ' Both views sit on the same receipts table, splitting it into GoodType 'M' and 'S' rows
        ' sorted by ReceiptID; CurrentRows leaves out deleted rows.
        dvReceivedMaterial = New DataView(mReceived, "GoodType='M'", "ReceiptID", DataViewRowState.CurrentRows)
        dvReceivedServices = New DataView(mReceived, "GoodType='S'", "ReceiptID", DataViewRowState.CurrentRows)

        dtMfg = New DataTable
        DAL.GetShopOrders(dtMfg, String.Empty, id, 0, 0, HideClosed)
        Dim partsIDs As New List(Of String)
        ' ToTable with distinct set to True yields one row per ComponentID, so lines for
        ' components A, A and B add only "A" and "B" to the list.
        For Each dr As DataRow In dtSOH.DefaultView.ToTable("dtSOR", True, "ComponentID").Rows
            partsIDs.Add(dr("ComponentID"))
        Next
        DAL.FillParts(dtParts, partsIDs)
        If Not dtMfg Is Nothing Then
            Dim moIDs As New List(Of Integer)
            For Each dr As DataRow In dtMfg.Rows
                moIDs.Add(dr("MfgOrderID"))
            Next
            ' The shop order IDs are collected first so that operations, time cards, materials and
            ' outside work each load in one batched call.
            DAL.FillOperations(dtOpers, moIDs)
            DAL.FillTimeCards(dtTC, moIDs)
            DAL.FillMaterial(dtMaterials, moIDs)
            ' Must follow FillMaterial, because it reads the MaterialCode values now in
            ' dtMaterials.
            LoadMaterialDetails()
            dtOutside = DAL.LoadOutside(moIDs)
        End If
        If Not dtParts Is Nothing Then
            ' The list is reused here: it switches from sales order ComponentID values to the ID
            ' column of the parts just loaded.
            partsIDs.Clear()
            For Each dr As DataRow In dtParts.Rows
                partsIDs.Add(dr("ID"))
            Next
            DAL.FillPartInventory(dtPartInventory, partsIDs)
            LoadPartDetails()
        End If
        dtShippingHistory = DAL.GetShippingHistoryPartnersID(id)
        ' SetDataSource binds whatever tables the fields hold at this point, so it has to come
        ' after every reassignment above.
        Me.SetDataSource()
    End Sub

    Private Sub LoadDataByCustomerPO(ByVal customerPO As String)
        Const sql = "SELECT SalesOrderHeaderID " &
        "FROM vSalesOrderRelease " &
        "WHERE CustomerPONo=@PARAM0"
        ' The scalar query maps the PO number to a sales order header ID; a result that is not
        ' above zero clears the view instead of loading.
        Dim soID As Integer = CommonRes.GetInt(MSSqlHelper.GlobalMSSqlHelper.ExecuteScalar(sql, customerPO))
        If soID > 0 Then
            LoadDataBySalesOrder(soID)
        Else
            Me.ClearData()
        End If
        ' Set after delegating on purpose: LoadDataBySalesOrder records BySalesOrder, and this
        ' line overwrites it, so a PO that matches header 512 loads order 512 but is remembered as
        ' a PO query.
        LastQuery = LastQueryEnum.ByCustomerPo
    End Sub

    Private Sub LoadDataBySalesOrder(ByVal id As Integer)
        Me.ClearData()
        LastQuery = LastQueryEnum.BySalesOrder
        If id = 0 Then Exit Sub
        mReceived = DAL.LoadReceived_SalesOrder(id)
        dvReceivedMaterial = New DataView(mReceived, "GoodType='M'", "ReceiptID", DataViewRowState.CurrentRows)
        dvReceivedServices = New DataView(mReceived, "GoodType='S'", "ReceiptID", DataViewRowState.CurrentRows)

        dtSOH = DAL.GetSalesOrders_SalesOrder(id,
                                              ctlBacklogPeriod.DateFrom,
                                              ctlBacklogPeriod.DateTo,
                                              cboDateType.SelectedValue.ToString)
        dtMfg = New DataTable
        ' Shop orders and parts are fetched once per distinct component into the same dtMfg and
        ' dtParts tables.
        For Each dr As DataRow In dtSOH.DefaultView.ToTable("dtSOR", True, "ComponentID").Rows
            DAL.GetShopOrders(dtMfg, dr("ComponentID"), , , , HideClosed)
            DAL.FillParts(dtParts, dr("ComponentID"))
        Next
        If Not dtMfg Is Nothing Then
            Dim moIDs As New List(Of Integer)
            For Each dr As DataRow In dtMfg.Rows
                moIDs.Add(dr("MfgOrderID"))
            Next
            DAL.FillOperations(dtOpers, moIDs)
            DAL.FillTimeCards(dtTC, moIDs)
            DAL.FillMaterial(dtMaterials, moIDs)
            LoadMaterialDetails()
            dtOutside = DAL.LoadOutside(moIDs)
        End If
        Dim partsIDs As New List(Of String)
        ' Assumes dtParts is not Nothing here; unlike the customer path, there is no check before
        ' the loop.
        For Each dr As DataRow In dtParts.Rows
            partsIDs.Add(dr("ID"))
        Next
        DAL.FillPartInventory(dtPartInventory, partsIDs)
        LoadPartDetails()
        dtShippingHistory = DAL.GetShippingHistoryBySalesOrder(id)
        Me.SetDataSource()
    End Sub

    ''' <summary>
    ''' Only the query type is recorded; no data is cleared or loaded for a release.
    ''' </summary>
    Private Sub LoadDataByRelease(ByVal id As String)
        LastQuery = LastQueryEnum.ByRelease
    End Sub

    Private Sub LoadDataByMfgOrder(ByVal id As Integer)
        Me.ClearData()
        LastQuery = LastQueryEnum.ByShopOrder
        If id = 0 Then Exit Sub
        mReceived = DAL.LoadReceived_ShopOrder(id)
        dvReceivedMaterial = New DataView(mReceived, "GoodType='M'", "ReceiptID", DataViewRowState.CurrentRows)
        dvReceivedServices = New DataView(mReceived, "GoodType='S'", "ReceiptID", DataViewRowState.CurrentRows)

        dtMfg = New DataTable
        ' Certificates and receipts load before the shop order count check, so they show even when
        ' no single shop order matches.
        dtMaterialCerts = DAL.GetMaterialCerts(id)
        dtServiceCerts = DAL.GetServiceCerts(id)

        dtM2MMaterialCerts = DAL.Get_M2M_MaterialCerts(id)
        ' The label shows the row count in parentheses, for example four rows give "(4)" after the
        ' prefix.
        lblFindMatlCerts.Text = $"Made2Manage ({dtM2MMaterialCerts.Rows.Count})"


        DAL.GetShopOrders(dtMfg, , , id)

        ' Everything below needs exactly one matching shop order. With none or several, only the
        ' receipts and certificates above are shown.
        If dtMfg.Rows.Count <> 1 Then
            Me.SetDataSource()
            Exit Sub
        End If
        ' Rows(0) is safe here because the check above guarantees exactly one shop order row.
        dtSOH = DAL.GetSalesOrders_MfgOrder(dtMfg.Rows(0)("MfgOrderID"), ctlBacklogPeriod.DateFrom, ctlBacklogPeriod.DateTo, cboDateType.SelectedValue.ToString)
        DAL.FillParts(dtParts, dtMfg.Rows(0)("EntityID"))
        DAL.FillOperations(dtOpers, dtMfg.Rows(0)("MfgOrderID"))
        DAL.FillTimeCards(dtTC, dtMfg.Rows(0)("MfgOrderID"))
        DAL.FillMaterial(dtMaterials, dtMfg.Rows(0)("MfgOrderID"))
        Me.LoadMaterialDetails()
        If dtMaterials.Rows.Count > 0 Then
            ' Movement is loaded only for the first material row's code; with no materials,
            ' dtMovement stays as ClearData left it.
            dtMovement = DAL.LoadMovement(dtMaterials.Rows(0)("MaterialCode"))
        End If
        ' LoadOutside takes a list, so the single shop order ID is wrapped in a one-element list.
        dtOutside = DAL.LoadOutside(New List(Of Integer)({dtMfg.Rows(0)("MfgOrderID")}))
        Dim partsIDs As New List(Of String)
        For Each dr As DataRow In dtParts.Rows
            partsIDs.Add(dr("ID"))
        Next
        DAL.FillPartInventory(dtPartInventory, partsIDs)
        Me.LoadPartDetails()
        Me.SetDataSource()
    End Sub


    Private Sub LoadDataByOperation(ByVal id As Long)
        Me.ClearData()
        LastQuery = LastQueryEnum.ByOperation
        If id = 0 Then Exit Sub
        dtMfg = New DataTable
        DAL.GetShopOrders(dtMfg, , , , id, HideClosed)
        DAL.FillOperationsByID(dtOpers, id)

        ' With zero or several matching shop orders, only dtOpers has been filled; the method
        ' returns without calling SetDataSource again.
        If dtMfg.Rows.Count <> 1 Then Exit Sub
        dtSOH = DAL.GetSalesOrders_MfgOrder(dtMfg.Rows(0)("MfgOrderID"), ctlBacklogPeriod.DateFrom, ctlBacklogPeriod.DateTo, cboDateType.SelectedValue.ToString)
        DAL.FillParts(dtParts, dtMfg.Rows(0)("EntityID"))
        DAL.FillTimeCards(dtTC, dtMfg.Rows(0)("MfgOrderID"))
        DAL.FillMaterial(dtMaterials, dtMfg.Rows(0)("MfgOrderID"))
        Me.LoadMaterialDetails()

        dtOutside = DAL.LoadOutside(New List(Of Integer)({dtMfg.Rows(0)("MfgOrderID")}))
        Dim partsIDs As New List(Of String)
        For Each dr As DataRow In dtParts.Rows
            partsIDs.Add(dr("ID"))
        Next
        DAL.FillPartInventory(dtPartInventory, partsIDs)
        Me.LoadPartDetails()
        Me.SetDataSource()
    End Sub

    ''' <summary>
    ''' Gathers every MaterialCode in dtMaterials and replaces the material purchase order and lot
    ''' tables with fresh results for those codes.
    ''' </summary>
    Private Sub LoadMaterialDetails()
        Dim codes As New List(Of String)
        For Each dr As DataRow In dtMaterials.Rows
            codes.Add(dr("MaterialCode"))
        Next
        dtMatlPOs = DAL.GetPurchaseOrders(codes)
        dtMatlInventory = DAL.GetMaterialLots(codes)
    End Sub

    ''' <summary>
    ''' Works like LoadMaterialDetails but for part IDs, and skips the work if dtParts has never
    ''' been created; dtPartInventory is replaced by the GetLots result.
    ''' </summary>
    Private Sub LoadPartDetails()
        If dtParts Is Nothing Then Exit Sub
        Dim partIDs As New List(Of String)
        For Each dr As DataRow In dtParts.Rows
            partIDs.Add(dr("ID"))
        Next
        dtPartPOs = DAL.GetPurchaseOrders(partIDs)
        dtPartInventory = DAL.GetLots(partIDs)
    End Sub

    ''' <summary>
    ''' Rows are cleared rather than the tables replaced, so grids already bound keep their
    ''' bindings; each Nothing check covers tables not yet created before the first load.
    ''' </summary>
    Sub ClearData()
        If Not dtSOH Is Nothing Then dtSOH.Clear()
        If Not dtParts Is Nothing Then dtParts.Clear()
        If Not dtPartPOs Is Nothing Then dtPartPOs.Clear()
        If Not dtPartInventory Is Nothing Then dtPartInventory.Clear()
        If Not dtMfg Is Nothing Then dtMfg.Clear()
        If Not dtOpers Is Nothing Then dtOpers.Clear()
        If Not dtTC Is Nothing Then dtTC.Clear()
        If Not dtMaterials Is Nothing Then dtMaterials.Clear()
        If Not dtMatlPOs Is Nothing Then dtMatlPOs.Clear()
        If Not dtMatlInventory Is Nothing Then dtMatlInventory.Clear()
        If Not mReceived Is Nothing Then mReceived.Clear()
        If Not dtOutside Is Nothing Then dtOutside.Clear()
        If Not dtMovement Is Nothing Then dtMovement.Clear()
        If Not dtMaterialCerts Is Nothing Then dtMaterialCerts.Clear()
        If Not dtServiceCerts Is Nothing Then dtServiceCerts.Clear()
        If Not dtShippingHistory Is Nothing Then dtShippingHistory.Clear()

        If Not dgDepartmentInventory Is Nothing Then dgDepartmentInventory.DataSource = Nothing

        ' The grids are rebound to the emptied tables before IsClear is set, so the display is
        ' blank when the flag turns True.
        Me.SetDataSource()
        IsClear = True
    End Sub

    Private Sub SaveSelection()
    End Sub

    Private Sub LoadSelection()
    End Sub


    ''' <summary>
    ''' Returns Visual Basic source text, not a column: for a column "Qty" of type Integer and grid
    ''' "dgX", it emits lines creating an RKbaseTextColumn named, bound and headed "Qty",
    ''' left-aligned, fill-sized with weight 100, then "dgX.Columns.Add(dc)", each line ending in
    ''' vbCrLf.
    ''' </summary>
    Private Function GetColumn(ByVal gridName As String, ByVal dc As DataColumn) As String

        Dim s As String = String.Empty

        s += "dc = New RKbaseTextColumn" & vbCrLf
        s += String.Format("dc.Name = ""{0}""", dc.ColumnName) & vbCrLf
        s += String.Format("dc.DataPropertyName = ""{0}""", dc.ColumnName) & vbCrLf
        s += String.Format("dc.HeaderText = ""{0}""", dc.ColumnName) & vbCrLf
        ' Only Integer and Double columns get the alignment line; all other types keep the grid's
        ' default.
        If dc.DataType Is GetType(Integer) OrElse dc.DataType Is GetType(Double) Then
            s += "dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft" & vbCrLf
        End If
        s += "dc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill" & vbCrLf
        s += "dc.FillWeight = 100" & vbCrLf
        s += String.Format("{0}.Columns.Add(dc)", gridName) & vbCrLf

        Return s
    End Function

    ''' <summary>
    ''' Writes the three quantities into their labels, each followed by "pcs".
    ''' </summary>
    Private Sub SetOperTotals(ByVal goodQty As Integer, ByVal qcQty As Integer, ByVal totalQty As Integer)
        lblQCQty.Text = $"Qty in QC: {qcQty} pcs"
        lblGoodQty.Text = $"Good Qty: {goodQty} pcs"
        lblTotalQty.Text = $"Total Qty: {totalQty} pcs"
    End Sub

    ''' <summary>
    ''' Builds a two-row ID/Name lookup table in which "A" maps to Assemble and "M" to Manufacture.
    ''' </summary>
    Private Function GetMfgType() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("ID", GetType(String))
        dt.Columns.Add("Name", GetType(String))

        Dim dr As DataRow = dt.NewRow()
        dr("ID") = "A"
        dr("Name") = "Assemble"
        dt.Rows.Add(dr)

        dr = dt.NewRow()
        dr("ID") = "M"
        dr("Name") = "Manufacture"
        dt.Rows.Add(dr)

        Return dt
    End Function

    ''' <summary>
    ''' Same ID/Name shape as GetMfgType, with "C" for Customer and "I" for Internal.
    ''' </summary>
    Private Function GetOrderType() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("ID", GetType(String))
        dt.Columns.Add("Name", GetType(String))

        Dim dr As DataRow = dt.NewRow()
        dr("ID") = "C"
        dr("Name") = "Customer"
        dt.Rows.Add(dr)

        dr = dt.NewRow()
        dr("ID") = "I"
        dr("Name") = "Internal"
        dt.Rows.Add(dr)

        Return dt
    End Function

    Private Sub ProcessTimeCardEntered()
    End Sub

    Private Sub SalesOrderReport(ByVal name As String, ByVal description As String, ByVal param As Object)
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim aFilters As New Collection
            ' The report is filtered to one sales order through a single equality filter on
            ' SalesOrderHeader.SalesOrderHeaderID, with param as its only value.
            Dim dfq As New CommonRes.DFQFilter
            dfq.TableName = "SalesOrderHeader"
            dfq.FieldName = "SalesOrderHeaderID"
            dfq.FieldType = "Integer"
            dfq.Condition = "="
            dfq.FieldValues.Add(param)
            aFilters.Add(dfq)

            Dim params As New CommonRes.RKbaseDictionary
            ' The filter collection is passed under the key "Filters" in the report's parameter
            ' dictionary.
            params.Add(aFilters, "Filters")
            Dim rep As frmRep
            rep = RKbaseUIHelper.CreateReport("SalesOrder", , , MSSqlHelper.GlobalMSSqlHelper.Connection, , "SalesOrder", params)
            rep.Execute()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ErrHandler.ShowErr(ex)
        Finally
            ' The Finally block restores the cursor even when report creation or execution throws,
            ' after ErrHandler has shown the error.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds and runs the same SalesOrder report with the same single SalesOrderHeaderID filter as
    ''' SalesOrderReport, using param as the order ID.
    ''' </summary>
    Private Sub ExecuteReport(ByVal name As String, ByVal description As String, ByVal param As Object)
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim aFilters As New Collection
            Dim dfq As New CommonRes.DFQFilter
            dfq.TableName = "SalesOrderHeader"
            dfq.FieldName = "SalesOrderHeaderID"
            dfq.FieldType = "Integer"
            dfq.Condition = "="
            dfq.FieldValues.Add(param)
            aFilters.Add(dfq)

            Dim params As New CommonRes.RKbaseDictionary
            params.Add(aFilters, "Filters")
            Dim rep As frmRep
            rep = RKbaseUIHelper.CreateReport("SalesOrder", , , MSSqlHelper.GlobalMSSqlHelper.Connection, , "SalesOrder", params)
            rep.Execute()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ErrHandler.ShowErr(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub FilterReceived()
        ' Receipts load here by the ctlDate range rather than by a customer, order or shop order
        ' key.
        mReceived = DAL.LoadReceived(ctlDate.DateFrom, ctlDate.DateTo)
        ' Unlike the loaders, the material view also requires EntityType 'Matl', so material
        ' receipts of other entity types are left out.
        dvReceivedMaterial = New DataView(mReceived, "GoodType='M' and EntityType='Matl'", "ReceiptID", DataViewRowState.CurrentRows)
        dvReceivedServices = New DataView(mReceived, "GoodType='S'", "ReceiptID", DataViewRowState.CurrentRows)
        ' The two receipt grids are bound directly here, without going through SetDataSource.
        dgReceivedServices.DataSource = dvReceivedServices
        dgReceivedGoods.DataSource = dvReceivedMaterial
    End Sub


    Private Sub ProcessOperEntered()
    End Sub

End Class
