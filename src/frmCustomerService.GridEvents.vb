' Event handlers on this partial user control turn clicks, double-clicks, menu picks and selection
' changes in the dashboard grids into detail windows, master-detail filters and reports.
' Cell-content clicks choose an action from the clicked column's DataPropertyName and pass a field
' of the row's bound item to a CustCommon.LorrobexCommon viewer. Selection changes chain the
' grids: a shop order narrows dgOperations, a selected operation narrows dgWork and updates the
' operation totals, and a part or material narrows its inventory and PO grids. Some handlers
' report errors through ErrHandler.ShowErr, others swallow them, and a few have no Try at all.
Imports RKbaseControlLib.RKbaseCombo
Imports RKbaseCommon
Imports CustCommon.DAL


Partial Public Class frmCustomerService
    Inherits System.Windows.Forms.UserControl

#Region "Dashboards"

#Region "Sales Order Dashboard"

#Region "    Sales Orders Grid"

    ''' <summary>
    ''' The action depends on the bound column's DataPropertyName, not on its index, so reordering
    ''' or hiding columns does not change which viewer opens. DataBoundItem("...") is a late-bound
    ''' lookup on the row's bound object, so a missing field fails at run time and lands in the
    ''' Catch.
    ''' </summary>
    Private Sub dgSalesOrders_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgSalesOrders.CellContentClick
        Try
            ' Clicks on the column header arrive with RowIndex -1, and Rows(-1) would throw. The
            ' same guard appears in each CellContentClick handler below.
            If e.RowIndex < 0 Then Exit Sub

            Select Case dgSalesOrders.Columns(e.ColumnIndex).DataPropertyName
                Case "SalesOrderHeaderID"
                    CustCommon.LorrobexCommon.ShowSalesOrder(dgSalesOrders.Rows(e.RowIndex).DataBoundItem("SalesOrderHeaderID"), FormWindowState.Normal)

                Case "CustomerPONo"
                    ' The customer PO viewer is keyed by the row's ExternalID as text plus its
                    ' SalesOrderReleaseID, not by the PO number that is displayed. ToString passes
                    ' a null database value as text instead of DBNull.
                    CustCommon.LorrobexCommon.ShowPOOrder(dgSalesOrders.Rows(e.RowIndex).DataBoundItem("ExternalID").ToString, dgSalesOrders.Rows(e.RowIndex).DataBoundItem("SalesOrderReleaseID"))

                Case "PartnerName"
                    Dim partnersID As Int32 = dgSalesOrders.Rows(e.RowIndex).DataBoundItem("PartnersID")

                Case "ClassID"
                    CustCommon.LorrobexCommon.ShowDrawing(dgSalesOrders.Rows(e.RowIndex).DataBoundItem("ClassID"))
            End Select
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

#End Region

#End Region

#Region "Shop Order Dashboard"

#Region "Shop Orders Grid"
    ''' <summary>
    ''' Two columns use the same MfgOrderID. The order number opens the shop order itself, and the
    ''' quantity opens that order's dashboard.
    ''' </summary>
    Private Sub dgShopOrders_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgShopOrders.CellContentClick
        Try
            If e.RowIndex < 0 Then Exit Sub

            With dgShopOrders
                Select Case .Columns(e.ColumnIndex).DataPropertyName
                    Case "EntityID"
                        CustCommon.LorrobexCommon.ShowDrawing(.Rows(e.RowIndex).DataBoundItem("EntityID"))
                    Case "MfgOrderID"
                        CustCommon.LorrobexCommon.ShowShopOrder(.Rows(e.RowIndex).DataBoundItem("MfgOrderID"))
                    Case "OrderQty"
                        CustCommon.LorrobexCommon.ShowDashboard_ShopOrder(.Rows(e.RowIndex).DataBoundItem("MfgOrderID"))
                End Select
            End With
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub
#End Region

#Region "Shop Order Ops"

    ''' <summary>
    ''' Each column opens the record it refers to. Clicking Name opens the operation definition by
    ''' OperationID, not by the displayed name, and EstWorkUnitsID opens the machine dashboard.
    ''' </summary>
    Private Sub dgOperations_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgOperations.CellContentClick
        Try
            If e.RowIndex < 0 Then Exit Sub

            With dgOperations
                Select Case .Columns(e.ColumnIndex).DataPropertyName
                    Case "ID"
                        CustCommon.LorrobexCommon.ShowOperationDetail(.Rows(e.RowIndex).DataBoundItem("ID"))
                    Case "MfgOrderID"
                        CustCommon.LorrobexCommon.ShowShopOrder(.Rows(e.RowIndex).DataBoundItem("MfgOrderID"))
                    Case "Name"
                        CustCommon.LorrobexCommon.ShowOperationDef(.Rows(e.RowIndex).DataBoundItem("OperationID"))
                    Case "EstWorkUnitsID"
                        CustCommon.LorrobexCommon.ShowDashboard_Machine(.Rows(e.RowIndex).DataBoundItem("EstWorkUnitsID"))
                End Select
            End With
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

#End Region

#End Region

#Region "Part Inventory Dashboard"

    ''' <summary>
    ''' OnHand and Available both open the allocations view for the part's ID.
    ''' </summary>
    Private Sub dgParts_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgParts.CellContentClick
        Try
            If e.RowIndex < 0 Then Exit Sub

            With dgParts
                Select Case .Columns(e.ColumnIndex).DataPropertyName
                    Case "ID"
                        CustCommon.LorrobexCommon.ShowDrawing(.Rows(e.RowIndex).DataBoundItem("ID"))
                    Case "OnHand"
                        CustCommon.LorrobexCommon.ShowAllocations(.Rows(e.RowIndex).DataBoundItem("ID"))
                    Case "Available"
                        CustCommon.LorrobexCommon.ShowAllocations(.Rows(e.RowIndex).DataBoundItem("ID"))
                End Select
            End With
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

#End Region

#Region "Material Inventory Dashboard"
    ''' <summary>
    ''' Materials are keyed by the text MaterialCode. Both quantity columns open allocations for
    ''' that code.
    ''' </summary>
    Private Sub dgMaterials_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgMaterials.CellContentClick
        Try
            If e.RowIndex < 0 Then Exit Sub

            With dgMaterials
                Select Case .Columns(e.ColumnIndex).DataPropertyName
                    Case "MaterialCode"
                        CustCommon.LorrobexCommon.ShowStandartMaterial(.Rows(e.RowIndex).DataBoundItem("MaterialCode"))
                    Case "OnHand"
                        CustCommon.LorrobexCommon.ShowAllocations(.Rows(e.RowIndex).DataBoundItem("MaterialCode"))
                    Case "Available"
                        CustCommon.LorrobexCommon.ShowAllocations(.Rows(e.RowIndex).DataBoundItem("MaterialCode"))
                End Select
            End With
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

#End Region

#End Region

#Region "Labor Dashboard - current screen."

#Region "Operation"
    ''' <summary>
    ''' Only the ID column of a work row is actionable, and it opens that lot.
    ''' </summary>
    Private Sub dgWork_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgWork.CellContentClick
        Try
            If e.RowIndex < 0 Then Exit Sub

            With dgWork
                Select Case .Columns(e.ColumnIndex).DataPropertyName
                    Case "ID"
                        CustCommon.LorrobexCommon.ShowLot(.Rows(e.RowIndex).DataBoundItem("ID"))
                End Select
            End With
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' The filter is cleared first, so an empty selection does not leave the previous operation's
    ''' rows showing. For a selected operation with ID 57, the totals come from its GoodQty, QCQty
    ''' and TotalQty, and dgWork is filtered with "OperationDetailID=57".
    ''' </summary>
    Private Sub dgOperations_SelectionChanged(sender As Object, e As EventArgs) Handles dgOperations.SelectionChanged
        Try
            dgWork.Filter = ""
            If dgOperations.SelectedRows.Count > 0 Then
                ' The ID is concatenated without quotes because OperationDetailID is compared as a
                ' number.
                Dim modid As Long = dgOperations.SelectedRows(0).DataBoundItem("ID")
                Dim Good As Integer = GetInt(dgOperations.SelectedRows(0).DataBoundItem("GoodQty"))
                Dim QC As Integer = GetInt(dgOperations.SelectedRows(0).DataBoundItem("QCQty"))
                Dim Tot As Integer = GetInt(dgOperations.SelectedRows(0).DataBoundItem("TotalQty"))
                SetOperTotals(Good, QC, Tot)
                dgWork.Filter = "OperationDetailID=" & modid
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

#End Region


    Private Sub lkpCustomer_AfterSelection(sender As Object, e As ConvertEventArgs)
        Try

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After a sales order is picked in the lookup, focus moves back to the grid. Neither lookup
    ''' handler has a Handles clause, so each runs only if attached with AddHandler.
    ''' </summary>
    Private Sub lkpsalesOrder_AfterSelection(sender As Object, e As ConvertEventArgs)
        Try
            dgSalesOrders.Focus()
        Catch ex As Exception
        End Try
    End Sub

#Region "Primary Grid"

    ''' <summary>
    ''' Narrowing dgOperations to the selected order's MfgOrderID sets up the next level of the
    ''' chain. For example, 1042 gives "MfgOrderID=1042". This handler has no Try, so a failure here
    ''' propagates to the caller.
    ''' </summary>
    Private Sub dgShopOrders_SelectionChanged(sender As Object, e As EventArgs) Handles dgShopOrders.SelectionChanged
        dgOperations.Filter = String.Empty
        If dgShopOrders.SelectedRows.Count > 0 Then
            dgOperations.Filter = String.Format("MfgOrderID={0}", dgShopOrders.SelectedRows(0).DataBoundItem("MfgOrderID"))
        End If
    End Sub

    Private Sub dgSalesOrders_RowHeaderMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgSalesOrders.RowHeaderMouseDoubleClick
        Try
            Dim salesOrderHeaderID As Integer = dgSalesOrders.Rows(e.RowIndex).DataBoundItem("SalesOrderHeaderID")
            dgSalesOrders.Focus()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lkpShopOrder_Validated(sender As Object, e As EventArgs)
    End Sub
#End Region

#Region "Time entry events"

    ''' <summary>
    ''' Enter commits the operation ID the same way leaving the box does. Enter followed by a focus
    ''' change can therefore call ProcessOperEntered twice for one entry.
    ''' </summary>
    Private Sub txtOperID_KeyPress(sender As Object, e As KeyEventArgs)
        Try
            If e.KeyCode = Keys.Return Then ProcessOperEntered()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtOperID_Validated(sender As Object, e As EventArgs)
        Try
            ProcessOperEntered()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This follows the same Enter/Validated pairing as the operation box, so
    ''' ProcessTimeCardEntered may also run twice for one entry.
    ''' </summary>
    Private Sub txtTimeCard_KeyDown(sender As Object, e As KeyEventArgs)
        Try
            If e.KeyCode = Keys.Return Then ProcessTimeCardEntered()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtTimeCard_Validated(sender As Object, e As EventArgs)
        Try
            ProcessTimeCardEntered()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The row index is range-checked because a double-click on the header row gives -1.
    ''' LoadDataByMfgOrder receives the row's MfgOrderID, and any failure is swallowed.
    ''' </summary>
    Private Sub dgShopOrders_RowHeaderMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgShopOrders.RowHeaderMouseDoubleClick
        Try
            If e.RowIndex >= 0 AndAlso e.RowIndex <= dgShopOrders.Rows.Count - 1 Then
                LoadDataByMfgOrder(dgShopOrders.Rows(e.RowIndex).DataBoundItem("MfgOrderID"))
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The menu acts only when exactly one row is selected, so a multi-row selection does nothing.
    ''' </summary>
    Private Sub mnuOpen_SalesOrder_Click(sender As Object, e As EventArgs) Handles mnuOpen_SalesOrder.Click
        Try
            If dgSalesOrders.SelectedRows.Count = 1 Then
                CustCommon.LorrobexCommon.ShowSalesOrder(dgSalesOrders.SelectedRows(0).DataBoundItem("SalesOrderHeaderID"), FormWindowState.Normal)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The report is requested by name "SalesOrder" with title "Sales Order" for the selected
    ''' header ID. This handler has no Try, so errors propagate.
    ''' </summary>
    Private Sub mnuPrint_SalesOrder_Click(sender As Object, e As EventArgs) Handles mnuPrint_SalesOrder.Click
        If dgSalesOrders.SelectedRows.Count = 1 Then
            SalesOrderReport("SalesOrder", "Sales Order", dgSalesOrders.SelectedRows(0).DataBoundItem("SalesOrderHeaderID"))
        End If
    End Sub

    Private Sub mnuOpen_ShopOrder_Click(sender As Object, e As EventArgs) Handles mnuOpen_ShopOrder.Click
        Try
            If dgShopOrders.SelectedRows.Count > 0 Then
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub


#End Region


#Region "Part Inventory Dashboard"


    ''' <summary>
    ''' This handler runs on selection changes and when the grid gains focus. LoadPartDetails runs
    ''' first, and then the detail grids are rebound to dtPartInventory and dtPartPOs before they
    ''' are filtered. The part ID is quoted in the filter because EntityID is compared as text: part
    ''' A-100 gives "EntityID='A-100'". dgDepartmentInventory is set to Nothing before the new
    ''' result is assigned, so the grid rebinds to the fresh table. Type 2 rows get the assembly
    ''' panel. Every other type hides the panel and unbinds it.
    ''' </summary>
    Private Sub dgParts_SelectionChanged(sender As Object, e As EventArgs) Handles dgParts.SelectionChanged, dgParts.Enter
        Try
            LoadPartDetails()
            dgPartInventory.DataSource = dtPartInventory
            dgPartPOs.DataSource = dtPartPOs

            dgPartInventory.Filter = String.Empty
            If dgParts.SelectedRows.Count > 0 Then
                Dim partID As String = dgParts.SelectedRows(0).DataBoundItem("ID")
                Dim classID As String = dgParts.SelectedRows(0).DataBoundItem("ClassID")
                Dim revision As String = dgParts.SelectedRows(0).DataBoundItem("Revision").ToString
                Dim componentType As Integer = dgParts.SelectedRows(0).DataBoundItem("Type")

                dgPartInventory.Filter = String.Format("EntityID='{0}'", partID)
                dgPartPOs.Filter = String.Format("EntityID='{0}'", partID)

                dgDepartmentInventory.DataSource = Nothing
                dgDepartmentInventory.DataSource = DAL.GetDepartmentInventory(partID)

                If componentType = 2 Then 'Assembly  
                    ShowAssemblyComponent()
                    ' The parent part ID is passed as @PARAM0 and returns one row per child, with
                    ' its ClassID and Quantity.
                    Dim sSql As String = "SELECT c.ClassID, cs.Quantity FROM ComponentStructure cs JOIN Component c ON c.ID=cs.ChildID WHERE ParentID=@PARAM0"
                    Dim dtComponents As DataTable = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(sSql, False, partID)
                    Dim dtAssemblyComponents As New DataTable("AssemblyComponents")
                    For Each row As DataRow In dtComponents.Rows
                        ' Each child's part record is appended to dtAssemblyComponents through
                        ' DAL.FillParts, one call per child ClassID.
                        DAL.FillParts(dtAssemblyComponents, CStr(row("ClassID")))
                    Next
                    ' Count is added after the rows are filled, so every row starts with a null
                    ' Count until a match sets it.
                    dtAssemblyComponents.Columns.Add("Count", GetType(Integer))
                    ' Each part row takes the Quantity of the first child row with the same
                    ' ClassID. For children X with quantity 4 and Y with quantity 2, the rows
                    ' become X→4 and Y→2. If a ClassID repeats, both rows get the first quantity.
                    ' A row with no match keeps a null Count.
                    For Each row As DataRow In dtAssemblyComponents.Rows
                        For Each componentRow As DataRow In dtComponents.Rows
                            If componentRow("ClassID") = row("ClassID") Then
                                row("Count") = componentRow("Quantity")
                                Exit For
                            End If
                        Next
                    Next
                    dgAssemblyComponent.DataSource = dtAssemblyComponents
                    dgAssemblyComponent.Filter = String.Empty
                Else
                    HideAssemblyComponent()
                    dgAssemblyComponent.DataSource = Nothing
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region


#Region "Material Inventory Dashboard"
    ''' <summary>
    ''' Both filters are cleared before the new ones are set, so no stale material filter remains
    ''' when the selection empties. The material code is quoted because EntityID is compared as
    ''' text.
    ''' </summary>
    Private Sub dgMaterials_SelectionChanged(sender As Object, e As EventArgs) Handles dgMaterials.SelectionChanged
        Try
            dgMatlInventory.Filter = String.Empty
            dgMatlPOs.Filter = String.Empty
            If dgMaterials.SelectedRows.Count > 0 Then
                Dim materialCode As String = dgMaterials.SelectedRows(0).DataBoundItem("MaterialCode")
                dgMatlInventory.Filter = String.Format("EntityID='{0}'", materialCode)
                dgMatlPOs.Filter = String.Format("EntityID='{0}'", materialCode)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Shop orders with Priority above 2 get a pink background in every cell, with a deeper pink
    ''' when selected. Header cells (row -1) are skipped, and painting errors are ignored so drawing
    ''' carries on.
    ''' </summary>
    Private Sub dgShopOrders_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgShopOrders.CellPainting
        Try
            If e.RowIndex >= 0 AndAlso GetInt(dgShopOrders.Rows(e.RowIndex).DataBoundItem("Priority")) > 2 Then
                e.CellStyle.BackColor = Color.LightPink
                e.CellStyle.SelectionBackColor = Color.Pink
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Try
            ' There is nothing to print until dtOutside has been loaded.
            If dtOutside Is Nothing Then Exit Sub
            ' The dataset is built again only for a new outside table. A DataTable can belong to
            ' just one DataSet, so adding dtOutside again would throw.
            If dtOutside.DataSet Is Nothing Then
                dsOutside = New DataSet("WhatsOutside")
                ' The dataset name "WhatsOutside" matches the report Name set below, and the table
                ' is exposed to the report as "Outside".
                dtOutside.TableName = "Outside"
                dsOutside.Tables.Add(dtOutside)
            End If
            Dim frm As New RKbaseControlLib.frmRep

            frm.ItemProperties("Name") = "WhatsOutside"
            frm.ItemProperties("Title") = "What's Outside"
            frm.ItemProperties("Copies") = 0
            frm.ItemProperties("Destination") = 0

            frm.DataSource = dsOutside
            ' The report receives both the prepared dataset and the global SQL connection before
            ' Execute runs it.
            frm.Connection = MSSqlHelper.GlobalMSSqlHelper.Connection
            frm.Execute()
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

#End Region

End Class
