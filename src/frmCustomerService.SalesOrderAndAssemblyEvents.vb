' Event handlers for the customer service control covering sales orders, exports, reports and
' assembly components. Selecting a sales order runs two parameterized queries that fill the
' ship-to and contact boxes. Clicking an assembly component finds every Component with the same
' ClassID and loads purchase orders and lots for them. It stores those tables in the dtPartPOs and
' dtPartInventory fields, then loads department inventory by the row's own ID. Link cells in the
' department grid open operation or shop order detail. The export links and the report link send
' grid data to Excel or run the blankets report over the shared database connection.
Imports TelvaRaControlLib
Imports TelvaRaCommon
Imports CustCommon

Partial Public Class frmCustomerService
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Only the first selected row is used. With no selection, txtShipTo and txtContact keep
    ''' whatever they showed before.
    ''' </summary>
    Private Sub dgSalesOrders_SelectionChanged(sender As Object, e As EventArgs) Handles dgSalesOrders.SelectionChanged
        Try
            If dgSalesOrders.SelectedRows.Count > 0 Then
                Dim salesorderheaderid As Integer = CommonRes.GetInt(dgSalesOrders.SelectedRows(0).DataBoundItem("SalesOrderHeaderID"))
                Dim query As String
                query = "select * from DeliveryAddress da join SalesOrderHeader soh on soh.DeliveryAddressID=da.DeliveryAddressID where soh.SalesOrderHeaderID=@PARAM0"
                Dim dt As DataTable = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(query, False, salesorderheaderid)
                If dt.Rows.Count > 0 Then
                    ' Only the first joined row is used, and each part is trimmed before joining,
                    ' e.g. City "Springfield", Address "12 Main St", StateID "IL", Zip "62701"
                    ' gives "Springfield, 12 Main St, IL, 62701".
                    txtShipTo.Text = dt.Rows(0)("City").ToString().Trim() + ", " + dt.Rows(0)("Address").ToString().Trim() + ", " + dt.Rows(0)("StateID").ToString().Trim() + ", " + dt.Rows(0)("Zip").ToString().Trim()
                Else
                    ' Clearing here stops the previous order's address from staying on screen when
                    ' this order has no delivery address row.
                    txtShipTo.Text = String.Empty
                End If
                query = "select TOP 1 PersonName from Contact c join SalesOrderHeader soh on soh.ContactID=c.ContactID where soh.SalesOrderHeaderID=@PARAM0"
                ' TOP 1 keeps this to a single name even if the join matches several rows. An
                ' empty or null result goes to the Else branch.
                Dim res As String = CommonRes.GetStr(MSSqlHelper.GlobalMSSqlHelper.ExecuteScalar(query, salesorderheaderid))
                If (Not String.IsNullOrEmpty(res)) Then
                    txtContact.Text = res.Trim()
                Else
                    txtContact.Text = String.Empty
                End If

            End If
        Catch ex As Exception
            ' If the contact query fails, the ship-to box has already been updated, so the two
            ' boxes can refer to different orders.
            ErrHandler.ShowErr(ex, "")
        End Try

    End Sub

    Private Sub HideAssemblyComponent()
        splitAssemblies.Panel2Collapsed = True

    End Sub

    Private Sub ShowAssemblyComponent()
        ' Re-expanding the panel changes the layout, so the selected part row is scrolled to the
        ' top. With zero or several selected rows the scroll position is left as it is.
        splitAssemblies.Panel2Collapsed = False
        If dgParts.SelectedRows.Count = 1 Then
            dgParts.FirstDisplayedScrollingRowIndex = dgParts.SelectedRows(0).Index
        End If

    End Sub

    Private Sub lblExportToExcel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblExportToExcel.LinkClicked
        Try
            ' The sales order grid is exported as it stands, with the sheet titled "Backlog" in
            ' portrait orientation.
            SpreadsheetML.ShowInExcel(dgSalesOrders, String.Empty, "Backlog", String.Empty, SpreadsheetML.OrientationEnum.Portrait)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub lblBlanketsExcel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblBlanketsExcel.LinkClicked
        Try
            ' Turning off auto-generation means only the twelve columns below appear, in this
            ' order, even though the view is read with select *. Clearing first keeps repeated
            ' clicks from adding the columns again.
            dg.AutoGenerateColumns = False
            dg.Columns.Clear()

            Dim colum As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
            colum.HeaderText = "Part No."
            colum.DataPropertyName = "ClassID"
            dg.Columns.Add(colum)

            colum = New DataGridViewTextBoxColumn()
            colum.HeaderText = "Rev."
            colum.DataPropertyName = "Revision"
            dg.Columns.Add(colum)

            colum = New DataGridViewTextBoxColumn()
            colum.HeaderText = "Sales Order No."
            colum.DataPropertyName = "SalesOrderHeaderID"
            dg.Columns.Add(colum)

            colum = New DataGridViewTextBoxColumn()
            colum.HeaderText = "Blanket PO No."
            colum.DataPropertyName = "HeaderCustomerPONo"
            dg.Columns.Add(colum)

            colum = New DataGridViewTextBoxColumn()
            colum.HeaderText = "Release PO No."
            colum.DataPropertyName = "CustomerPONo"
            dg.Columns.Add(colum)

            colum = New DataGridViewTextBoxColumn()
            colum.HeaderText = "Blanket Qty"
            colum.DataPropertyName = "BlanketQty"
            dg.Columns.Add(colum)

            colum = New DataGridViewTextBoxColumn()
            colum.HeaderText = "Release Qty"
            colum.DataPropertyName = "ReleaseQty"
            dg.Columns.Add(colum)

            colum = New DataGridViewTextBoxColumn()
            colum.HeaderText = "Release Date"
            colum.DataPropertyName = "ReleaseDate"
            dg.Columns.Add(colum)

            colum = New DataGridViewTextBoxColumn()
            colum.HeaderText = "Packing Note No."
            colum.DataPropertyName = "PackingNoteNo"
            dg.Columns.Add(colum)

            colum = New DataGridViewTextBoxColumn()
            colum.HeaderText = "Ship Date"
            colum.DataPropertyName = "ShipDate"
            dg.Columns.Add(colum)

            colum = New DataGridViewTextBoxColumn()
            colum.HeaderText = "Ship Qty"
            colum.DataPropertyName = "ShippedQty"
            dg.Columns.Add(colum)

            colum = New DataGridViewTextBoxColumn()
            colum.HeaderText = "Shipped By"
            colum.DataPropertyName = "ShippedBy"
            dg.Columns.Add(colum)

            ' The columns are defined before the table is bound, so each DataPropertyName must
            ' match a column name returned by vBlankets.
            dg.DataSource = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable("select * from vBlankets", False)

            SpreadsheetML.ShowInExcel(dg, String.Empty, "Blankets", String.Empty, SpreadsheetML.OrientationEnum.Portrait)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try

    End Sub

    Private Sub lblBlanketsReport_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblBlanketsReport.LinkClicked
        Try
            ' The report form takes its name, title, copies and destination from ItemProperties
            ' and runs on the same connection as the rest of the program when Execute is called.
            Dim objReport As New TelvaRaControlLib.frmRep
            With objReport
                .ItemProperties("Name") = "GWBlankets"
                .ItemProperties("Title") = "GWBlankets"
                .ItemProperties("Copies") = 0
                .ItemProperties("Destination") = 0
                .Connection = MSSqlHelper.GlobalMSSqlHelper.Connection
                .Execute()
            End With
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub dgDepartmentInventory_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) _
        Handles dgDepartmentInventory.CellContentClick
        Try
            'click on link
            If e.RowIndex < 0 Then Return
            ' The handler dispatches on the column's bound field name rather than its index. The
            ' two operation links open detail by the hidden Destination_ or Source_
            ' OperationDetailID field, not by the text shown in the cell.
            Select Case dgDepartmentInventory.Columns(e.ColumnIndex).DataPropertyName
                Case "DestinationOperation"
                    LorrobexCommon.ShowOperationDetail(dgDepartmentInventory.Rows(e.RowIndex).DataBoundItem("Destination_OperationDetailID"))
                Case "SourceOperation"
                    LorrobexCommon.ShowOperationDetail(dgDepartmentInventory.Rows(e.RowIndex).DataBoundItem("Source_OperationDetailID"))
                Case "MfgOrderID"
                    LorrobexCommon.ShowShopOrder(dgDepartmentInventory.Rows(e.RowIndex).DataBoundItem("MfgOrderID"))
            End Select

        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub dgAssemblyComponent_CellClick(sender As Object, e As DataGridViewCellEventArgs) _
        Handles dgAssemblyComponent.CellClick
        Try
            ' Any cell click reloads all three detail grids, even when the same row is clicked
            ' again.
            ShowAssemblyComponentDetails()

        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub


    Private Sub ShowAssemblyComponentDetails()
        If dgAssemblyComponent.SelectedRows.Count > 0 Then
            ' The department inventory is keyed on this row ID. Purchase orders and lots are keyed
            ' on the Component IDs found through the row's ClassID.
            Dim id As String = dgAssemblyComponent.SelectedRows(0).DataBoundItem("ID")
            Dim classid As String = dgAssemblyComponent.SelectedRows(0).DataBoundItem("ClassID")
            Dim Revision As String = dgAssemblyComponent.SelectedRows(0).DataBoundItem("Revision").ToString
            Dim Classtype As Integer = dgAssemblyComponent.SelectedRows(0).DataBoundItem("Type")

            Dim lstComponents As New List(Of String)

            ' When no Component matches the ClassID, an empty list is passed to both lookups.
            Dim dtComponent As DataTable = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(
                                               "SELECT ID FROM Component WHERE ClassID=@PARAM0", False, classid)

            For Each cmp As DataRow In dtComponent.Rows
                lstComponents.Add(cmp.Item("ID"))
            Next
            ' These results are kept in class fields as well as bound to the grids below, so other
            ' members of the class can reach the latest tables.
            dtPartPOs = DAL.GetPurchaseOrders(lstComponents)
            dtPartInventory = DAL.GetLots(lstComponents)

            dgPartInventory.DataSource = dtPartInventory
            dgPartPOs.DataSource = dtPartPOs

            'departments
            dgDepartmentInventory.DataSource = Nothing
            ' Because DataSource was set to Nothing on the line before, the grid drops its old
            ' binding before the new table is attached.
            dgDepartmentInventory.DataSource = DAL.GetDepartmentInventory(id)
        End If
    End Sub

    Private Sub chbShowAllParts_CheckedChanged(sender As Object, e As EventArgs) _
        Handles chbShowAllParts.CheckedChanged
        Try
            ' Every change of the checkbox, whether it is checked or unchecked, rebinds through
            ' SetDataSource.
            SetDataSource()

        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub dgDepartmentInventory_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) _
        Handles dgDepartmentInventory.CellPainting
        Try
            Dim dgv As TelvaRaFilterGrid = CType(sender, TelvaRaFilterGrid)
            If (e.RowIndex >= 0) Then
                Dim dr As DataRow = CType(dgv.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The values are set explicitly, so a stored or compared integer keeps its meaning if members
    ''' are reordered. A field of this type that is never assigned reads as None (0).
    ''' </summary>
    Public Enum LastQueryEnum

        None = 0
        ByShopOrder = 1
        BySalesOrder = 2
        ByCustomer = 3
        ByMaterial = 4
        ByOperation = 5
        ByTimeCard = 6
        ByEmployee = 7
        ByPart = 8
        ByRelease = 9
        ByCustomerPo = 10
        ByTag = 11
    End Enum

End Class
