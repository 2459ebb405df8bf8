' Handles clicks, double-clicks and cell painting on the customer service control's certificate,
' sales order, shop order, part and material grids. Link clicks open receipts, orders, documents
' or reports, and double-clicks put the chosen row's key into the shared Filter. The painting
' handlers recolour cells from the bound DataRow and share one cache of bold fonts. Changing the
' display, date type, full log or period controls reloads the sales orders through DAL and
' SetDataSource unless mInitializing is set. On the sales order grid, MouseDown selects the row
' under the pointer, so MouseClick finds exactly one selected row before it shows the context
' menu.
Imports RKbaseControlLib
Imports RKbaseCommon
Imports CustCommon

Partial Public Class frmCustomerService
    Inherits System.Windows.Forms.UserControl

#Region " Members "
    ''' <summary>
    ''' The bold form of each cell font, made on the first paint that needs it and reused after.
    ''' </summary>
    Private mBoldFonts As New Dictionary(Of Font, Font)
#End Region


    ''' <summary>
    ''' The column is chosen by DataPropertyName, so each case needs a bound column of that name.
    ''' The receipt and PO keys go through CInt, so a missing value there ends in the error dialog.
    ''' </summary>
    Private Sub dgMaterialCerts_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgMaterialCerts.CellContentClick
        Try
            ' Header cells report row index -1 and have no bound item.
            If e.RowIndex < 0 Then Exit Sub

            Select Case dgMaterialCerts.Columns(e.ColumnIndex).DataPropertyName
                Case "ReceiptID"
                    LorrobexCommon.ShowReceipt(CInt(dgMaterialCerts.Rows(e.RowIndex).DataBoundItem("ReceiptID")))
                Case "POHeaderID"
                    LorrobexCommon.ShowPurchaseOrder(CInt(dgMaterialCerts.Rows(e.RowIndex).DataBoundItem("POHeaderID")))
                Case "PackingNotes_DocumentID"
                    ' Only a positive document ID opens a document, so a row with no packing note
                    ' attached does nothing when clicked.
                    Dim nID As Integer = CommonRes.GetInt(dgMaterialCerts.Rows(e.RowIndex).DataBoundItem("PackingNotes_DocumentID"))
                    If nID > 0 Then Call FileTransferHelper.ShowDocument(nID, CommonRes.CurrentUser.EmployeeID)
                Case "Certificate_DocumentID"
                    Dim nID As Integer = CommonRes.GetInt(dgMaterialCerts.Rows(e.RowIndex).DataBoundItem("Certificate_DocumentID"))
                    If nID > 0 Then Call FileTransferHelper.ShowDocument(nID, CommonRes.CurrentUser.EmployeeID)
                Case "LotMasterID"
                    LorrobexCommon.ShowLotMaster(dgMaterialCerts.Rows(e.RowIndex).DataBoundItem("LotMasterID"))
                Case "WarehouseRequestHeaderID"
                    LorrobexCommon.ShowWarehouseRequest(dgMaterialCerts.Rows(e.RowIndex).DataBoundItem("WarehouseRequestHeaderID"), FormWindowState.Normal)
            End Select
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Although the handler's name differs, it is wired to lblMovementReport.
    ''' </summary>
    Private Sub LinkLabel1_Click(sender As Object, e As EventArgs) Handles lblMovementReport.Click
        Try
            If dtMovement Is Nothing Then Exit Sub

            Dim ds As New DataSet("Movement")
            ' The table is copied because a DataTable can belong to only one DataSet, and adding
            ' dtMovement itself would fail if it already has one.
            ds.Tables.Add(dtMovement.Copy())

            Dim frm As New frmRep
            frm.NonERPFormatted = True
            frm.ItemProperties.Add("Movement", "Name")
            frm.ItemProperties.Add("Movement", "Title")
            frm.DataSource = ds
            frm.Execute()
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Uses the certificate table that is already loaded. Only Nothing triggers the message, so an
    ''' empty table still opens the dialog.
    ''' </summary>
    Private Sub lblFindMatlCerts_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblFindMatlCerts.LinkClicked
        Try
            Dim frm As New frmM2MCerts
            If dtM2MMaterialCerts Is Nothing Then
                MessageBox.Show("No certificates found!", "DraroVo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                frm.Certificates = dtM2MMaterialCerts
                frm.ShowDialog()
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Unlike material certificates, service certificates are fetched again on every click for the
    ''' current ShopOrder, and the result is kept in dtM2MServiceCerts.
    ''' </summary>
    Private Sub lblFindServiceCerts_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblFindServiceCerts.LinkClicked
        Try
            Dim frm As New frmM2MCerts
            frm.Service = True
            ' A ShopOrder of zero or less stops here without querying.
            If ShopOrder <= 0 Then
                MessageBox.Show("No certificates found!", "DraroVo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                dtM2MServiceCerts = DAL.Get_M2M_ServiceCerts(ShopOrder)
                frm.Certificates = dtM2MServiceCerts
                frm.ShowDialog()
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub dgSalesOrders_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles dgSalesOrders.MouseDoubleClick
        Try
            Me.Cursor = Cursors.WaitCursor

            If dgSalesOrders.SelectedRows.Count > 0 Then
                ' skipSalesOrders is set before Filter.SalesOrder changes, so it is already in
                ' place if that assignment sets off other handlers. The fourth tab (index 3) is
                ' selected afterwards.
                skipSalesOrders = 2
                Me.Filter.SalesOrder = dgSalesOrders.SelectedRows(0).DataBoundItem("SalesOrderHeaderID")
                tabItems.SelectedIndex = 3
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Only the first selected row is used, and its MfgOrderID is converted with CInt.
    ''' </summary>
    Private Sub dgShopOrders_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles dgShopOrders.MouseDoubleClick
        Try
            If dgShopOrders.SelectedRows.Count > 0 Then
                Me.Filter.ShopOrder = CInt(dgShopOrders.SelectedRows(0).DataBoundItem("MfgOrderID"))
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub dgAssemblyComponent_Enter(sender As Object, e As EventArgs) Handles dgAssemblyComponent.Enter
        Try
            ShowAssemblyComponentDetails()
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Serves both the parts and assembly component grids by casting sender, so each grid needs an
    ''' "ID" column.
    ''' </summary>
    Private Sub dgParts_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles dgParts.MouseDoubleClick, dgAssemblyComponent.MouseDoubleClick
        Try
            Dim dg As RKbaseFilterGrid = sender
            If dg.SelectedRows.Count > 0 Then
                Me.Filter.ComponentID = dg.SelectedRows(0).DataBoundItem("ID")
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Any error in this handler is dropped without a message.
    ''' </summary>
    Private Sub dgMaterials_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles dgMaterials.MouseDoubleClick
        Try
            If dgMaterials.SelectedRows.Count > 0 Then
                Me.Filter.Material = dgMaterials.SelectedRows(0).DataBoundItem("MaterialCode")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Font overrides Equals, so cells with equal fonts share one bold copy. A grid painted many
    ''' times in one font creates its bold font only once, instead of a new Font on every paint.
    ''' </summary>
    Private Function BoldFont(font As Font) As Font
        If Not mBoldFonts.ContainsKey(font) Then mBoldFonts(font) = New Font(font, FontStyle.Bold)
        Return mBoldFonts(font)
    End Function

    ''' <summary>
    ''' Both index checks skip the header cells. The rules run in order, and a later rule overwrites
    ''' colours set by an earlier one: a blanket order that is due turns pink, and its TIQ cell then
    ''' turns red over the pink.
    ''' </summary>
    Private Sub OnHandFinished_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgSalesOrders.CellPainting
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                If CommonRes.GetBool(dgSalesOrders.Rows(e.RowIndex).DataBoundItem("IsBlanket")) Then
                    e.CellStyle.Font = BoldFont(e.CellStyle.Font)
                    e.CellStyle.ForeColor = Color.Black
                End If

                ' The IsNull test keeps rows without a due date untinted. The comparison uses <=,
                ' so an order due today is already pink. The cast assumes the grid is bound to
                ' DataRowView items.
                If Not CType(dgSalesOrders.Rows(e.RowIndex).DataBoundItem, DataRowView).Row.IsNull("DueDate") AndAlso CommonRes.GetDate(dgSalesOrders.Rows(e.RowIndex).DataBoundItem("DueDate")) <= DateTime.Today Then
                    e.CellStyle.SelectionBackColor = Color.Pink
                    e.CellStyle.BackColor = Color.LightPink
                End If

                ' The blanket and due-date rules colour every cell in the row, while this rule and
                ' the EOQ rule affect only their own column. For example, TIQ 50 against
                ' OnHandFinished 30 gives a red cell with bold white text, and TIQ 30 leaves it
                ' unchanged.
                If dgSalesOrders.Columns(e.ColumnIndex).Name = "TIQ" AndAlso CommonRes.GetDbl(dgSalesOrders.Rows(e.RowIndex).DataBoundItem("TIQ")) > CommonRes.GetDbl(dgSalesOrders.Rows(e.RowIndex).DataBoundItem("OnHandFinished")) Then
                    e.CellStyle.SelectionBackColor = Color.Red
                    e.CellStyle.BackColor = Color.Red
                    e.CellStyle.ForeColor = Color.White
                    e.CellStyle.SelectionForeColor = Color.White
                    e.CellStyle.Font = BoldFont(e.CellStyle.Font)
                End If

                If dgSalesOrders.Columns(e.ColumnIndex).Name = "EOQ" AndAlso CommonRes.GetDbl(dgSalesOrders.Rows(e.RowIndex).DataBoundItem("EOQ")) > CommonRes.GetDbl(dgSalesOrders.Rows(e.RowIndex).DataBoundItem("OnHandFinished")) Then
                    e.CellStyle.SelectionBackColor = Color.Red
                    e.CellStyle.BackColor = Color.Red
                    e.CellStyle.ForeColor = Color.White
                    e.CellStyle.SelectionForeColor = Color.White
                    e.CellStyle.Font = BoldFont(e.CellStyle.Font)
                End If
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub lblBacklog_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblBacklog.LinkClicked
        Try
            Dim frm As New frmRep
            Me.Cursor = Cursors.WaitCursor

            ' Copies and Destination are both passed as 0, and the Connection is set from the
            ' global SQL helper before Execute.
            frm.ItemProperties("Name") = "SalesOrderBacklog"
            frm.ItemProperties("Title") = "Sales Order Backlog"
            frm.ItemProperties("Copies") = 0
            frm.ItemProperties("Destination") = 0
            ' With the full log checked, the report gets 0 in place of the current Customer.
            If chbFullLog.Checked Then
                frm.ItemProperties("Parameter1") = 0
            Else
                frm.ItemProperties("Parameter1") = Customer
            End If
            ' The period goes into Parameter2/3 only when the date type is not OrderDate, and into
            ' Parameter6/7 only when it is not DueDate. The unused pair, or an unset period (a
            ' default Date), gets the fixed wide bounds. So with DueDate selected, Parameter2/3
            ' carry the period and Parameter6/7 span the whole range.
            frm.ItemProperties("Parameter2") = IIf(cboDateType.SelectedValue = "OrderDate" OrElse ctlBacklogPeriod.DateFrom = Nothing, #1/1/2000#, ctlBacklogPeriod.DateFrom)
            frm.ItemProperties("Parameter3") = IIf(cboDateType.SelectedValue = "OrderDate" OrElse ctlBacklogPeriod.DateTo = Nothing, #1/1/2100#, ctlBacklogPeriod.DateTo)
            ' Both flags are Booleans taken from the display choice, so at most one of them is
            ' True.
            frm.ItemProperties("Parameter4") = cboSalesOrderDisplay.SelectedValue = "Scheduled"
            frm.ItemProperties("Parameter5") = cboSalesOrderDisplay.SelectedValue = "Blankets"
            frm.ItemProperties("Parameter6") = IIf(cboDateType.SelectedValue = "DueDate" OrElse ctlBacklogPeriod.DateFrom = Nothing, #1/1/2000#, ctlBacklogPeriod.DateFrom)
            frm.ItemProperties("Parameter7") = IIf(cboDateType.SelectedValue = "DueDate" OrElse ctlBacklogPeriod.DateTo = Nothing, #1/1/2100#, ctlBacklogPeriod.DateTo)
            frm.Connection = MSSqlHelper.GlobalMSSqlHelper.Connection

            frm.Execute()

        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lblNewOrders_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblNewOrders.LinkClicked
        Try
            Dim frm As New frmRep
            Me.Cursor = Cursors.WaitCursor

            frm.ItemProperties("Name") = "NewSalesOrders"
            frm.ItemProperties("Title") = "New Sales Orders"
            frm.ItemProperties("Copies") = 0
            frm.ItemProperties("Destination") = 0
            ' The period filters this report whatever the date type, and here the customer comes
            ' third instead of first.
            frm.ItemProperties("Parameter1") = IIf(ctlBacklogPeriod.DateFrom = Nothing, #1/1/2000#, ctlBacklogPeriod.DateFrom)
            frm.ItemProperties("Parameter2") = IIf(ctlBacklogPeriod.DateTo = Nothing, #1/1/2100#, ctlBacklogPeriod.DateTo)
            If chbFullLog.Checked Then
                frm.ItemProperties("Parameter3") = 0
            Else
                frm.ItemProperties("Parameter3") = Customer
            End If

            frm.Connection = MSSqlHelper.GlobalMSSqlHelper.Connection

            frm.Execute()

        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Five controls share this handler. The mInitializing guard stops a reload for each control
    ''' while they are being filled. The reload uses the same inputs as the backlog report, so the
    ''' grid and the report agree.
    ''' </summary>
    Private Sub cboSalesOrderDisplay_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSalesOrderDisplay.SelectedIndexChanged, cboDateType.SelectedIndexChanged, chbFullLog.CheckedChanged, ctlBacklogPeriod.DateFromChanged, ctlBacklogPeriod.DateToChanged
        Try
            If mInitializing Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            dtSOH = DAL.GetSalesOrders_Customer(Customer, ctlBacklogPeriod.DateFrom, ctlBacklogPeriod.DateTo, cboDateType.SelectedValue, cboSalesOrderDisplay.SelectedValue, chbFullLog.Checked)
            SetDataSource()
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the parts and assembly component grids through sender. Any error is dropped
    ''' without a message.
    ''' </summary>
    Private Sub dgParts_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgParts.CellPainting, dgAssemblyComponent.CellPainting
        Try
            Dim dg As RKbaseFilterGrid = sender
            If e.RowIndex >= 0 Then
                Dim dr As DataRow = CType(dg.Rows(e.RowIndex).DataBoundItem, DataRowView).Row

                ' Only rows with IsComplete set are styled: bold text first, then the two
                ' conditions below.
                If e.RowIndex >= 0 AndAlso CommonRes.GetBool(dr("IsComplete")) Then
                    e.CellStyle.Font = BoldFont(e.CellStyle.Font)

                    ' The text turns red when the due date is less than 28 days ahead or already
                    ' past and Extended is below BalQty. Due in 20 days with Extended 5 and BalQty
                    ' 10 is red. Due in 30 days is not, since 30 minus 28 leaves a date 2 days
                    ' after today.
                    If Not dr.IsNull("DueDate") AndAlso CommonRes.GetDate(dr("DueDate")).AddDays(-28) < Date.Today AndAlso CommonRes.GetDbl(dr("Extended")) < CommonRes.GetDbl(dr("BalQty")) Then
                        e.CellStyle.ForeColor = Color.Red
                        e.CellStyle.SelectionForeColor = Color.Red
                    End If

                    ' ColumnIndex is checked because row header cells report -1. The NULL test
                    ' comes before GetDbl, and only a positive quantity in the UndeterminedQty
                    ' column is highlighted.
                    If e.ColumnIndex >= 0 AndAlso Not dr.IsNull("UndeterminedQty") AndAlso CommonRes.GetDbl(dr("UndeterminedQty")) > 0 AndAlso dg.Columns(e.ColumnIndex).Name = "UndeterminedQty" Then

                        e.CellStyle.BackColor = Color.Red
                        e.CellStyle.ForeColor = Color.White
                        e.CellStyle.SelectionForeColor = Color.White
                        e.CellStyle.SelectionBackColor = Color.Red
                        e.CellStyle.Font = BoldFont(e.CellStyle.Font)
                    End If
                End If


            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Works on the first selected row. It opens the dialog for that row's ClassID and, on OK,
    ''' writes TIQ and EOQ into the bound DataRow, so the TIQ/EOQ painting rules use the new values
    ''' on the next paint.
    ''' </summary>
    Private Sub mnuQuantities_Click(sender As Object, e As EventArgs) Handles mnuQuantities.Click
        Try
            If Not dgSalesOrders.SelectedRows.Count > 0 Then Exit Sub

            Dim frm As New frmComponentQtys

            frm.ClassID = dgSalesOrders.SelectedRows(0).DataBoundItem("ClassID")
            If frm.ShowDialog = DialogResult.OK Then
                CType(dgSalesOrders.SelectedRows(0).DataBoundItem, DataRowView).Row("TIQ") = frm.TIQ
                CType(dgSalesOrders.SelectedRows(0).DataBoundItem, DataRowView).Row("EOQ") = frm.EOQ

            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the same filter as the double-click, but leaves skipSalesOrders and the tab alone.
    ''' </summary>
    Private Sub mnuFilter_Click(sender As Object, e As EventArgs) Handles mnuFilter.Click
        Try
            If dgSalesOrders.SelectedRows.Count > 0 Then
                Me.Filter.SalesOrder = dgSalesOrders.SelectedRows(0).DataBoundItem("SalesOrderHeaderID")
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Selects the row under the pointer for any button, so a right-click acts on that row and not
    ''' on an earlier selection. HitTest returns -1 outside the rows, and the RowCount bound rules
    ''' out any other index.
    ''' </summary>
    Private Sub dgSalesOrders_MouseDown(sender As Object, e As MouseEventArgs) Handles dgSalesOrders.MouseDown
        Try
            Dim hti = dgSalesOrders.HitTest(e.X, e.Y)
            If hti.RowIndex >= 0 AndAlso hti.RowIndex < dgSalesOrders.RowCount Then
                dgSalesOrders.ClearSelection()
                dgSalesOrders.Rows(hti.RowIndex).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the menu only after MouseDown has left exactly one selected row. It converts the click
    ''' point to screen coordinates, so the menu opens at the pointer.
    ''' </summary>
    Private Sub dgSalesOrders_MouseClick(sender As Object, e As MouseEventArgs) Handles dgSalesOrders.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right AndAlso dgSalesOrders.SelectedRows.Count = 1 Then
            mnuComponents.Show(dgSalesOrders.PointToScreen(e.Location))
        End If
    End Sub

End Class
