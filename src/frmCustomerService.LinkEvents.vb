' Event handlers for the customer service control's grids, filters and buttons. A content click in
' a grid reads fields from the clicked row's bound item, picked by the column's DataPropertyName,
' and opens the matching detail view through LorrobexCommon or a stored document through
' FileTransferHelper. The supplier lookup, the other lookup, the checkbox and both date bounds all
' end in FilterReceived. The outside tab fills dtOutside from DAL.LoadOutside_All and then calls
' SetDataSource. Every handler except the movement painter passes exceptions to
' ErrHandler.ShowErr.
Imports TelvaRaCommon
Imports TelvaRaControlLib
Imports CustCommon
Partial Public Class frmCustomerService
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Dispatches on the column's DataPropertyName rather than its index, so reordering columns
    ''' keeps each link working. Clicks on columns bound to any other property do nothing.
    ''' </summary>
    Private Sub dgOutside_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgOutside.CellContentClick
        Try
            ' A header click has RowIndex -1, and Rows(-1) would throw, so it is ignored.
            If e.RowIndex < 0 Then Exit Sub
            Select Case dgOutside.Columns(e.ColumnIndex).DataPropertyName
                Case "ID"
                    ' DataBoundItem is typed Object, so indexing it by field name is a late-bound
                    ' call made at run time. A misspelled field fails there and is reported by the
                    ' Catch.
                    LorrobexCommon.ShowDrawing((dgOutside.Rows(e.RowIndex).DataBoundItem("ID")))
                Case "POHeaderID"
                    LorrobexCommon.ShowPurchaseOrder((dgOutside.Rows(e.RowIndex).DataBoundItem("POHeaderID")))
                Case "MfgOrderID"
                    LorrobexCommon.ShowShopOrder((dgOutside.Rows(e.RowIndex).DataBoundItem("MfgOrderID")))
            End Select
        Catch ex As Exception
            Call ErrHandler.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Some links open a view using row fields other than the one shown in the clicked column, so
    ''' those fields must be present in the bound data even if no column displays them.
    ''' </summary>
    Private Sub dgShippingHistory_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgShippingHistory.CellContentClick
        Try
            If e.RowIndex < 0 Then Exit Sub
            Select Case dgShippingHistory.Columns(e.ColumnIndex).DataPropertyName
                Case "ClassID"
                    LorrobexCommon.ShowDrawing((dgShippingHistory.Rows(e.RowIndex).DataBoundItem("ClassID")))
                Case "SalesOrderHeaderID"
                    LorrobexCommon.ShowSalesOrder((dgShippingHistory.Rows(e.RowIndex).DataBoundItem("SalesOrderHeaderID")))
                Case "TrackingID"
                    ' A tracking number needs its shipping agent to be resolved, so
                    ' ShippingAgentID is passed along with TrackingID.
                    LorrobexCommon.ShowTrackingInfo((dgShippingHistory.Rows(e.RowIndex).DataBoundItem("ShippingAgentID")), dgShippingHistory.Rows(e.RowIndex).DataBoundItem("TrackingID"))
                Case "WarehouseRequestHeaderID"
                    LorrobexCommon.ShowWarehouseRequest((dgShippingHistory.Rows(e.RowIndex).DataBoundItem("WarehouseRequestHeaderID")))
                Case "CustomerPONo"
                    ' The customer PO column shows CustomerPONo, but the view is opened from
                    ' ExternalID and SalesOrderReleaseID.
                    LorrobexCommon.ShowPOOrder((dgShippingHistory.Rows(e.RowIndex).DataBoundItem("ExternalID")), dgShippingHistory.Rows(e.RowIndex).DataBoundItem("SalesOrderReleaseID"))
            End Select
        Catch ex As Exception
            Call ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub dgPartPOs_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgPartPOs.CellContentClick
        Try
            If e.RowIndex < 0 Then Exit Sub
            Select Case dgPartPOs.Columns(e.ColumnIndex).DataPropertyName
                Case "POHeaderID"
                    LorrobexCommon.ShowPurchaseOrder((dgPartPOs.Rows(e.RowIndex).DataBoundItem("POHeaderID")))
            End Select
        Catch ex As Exception
            Call ErrHandler.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Part and material inventory grids both open a lot by the row's LotNo value.
    ''' </summary>
    Private Sub dgPartInventory_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgPartInventory.CellContentClick
        Try
            If e.RowIndex < 0 Then Exit Sub
            Select Case dgPartInventory.Columns(e.ColumnIndex).DataPropertyName
                Case "LotNo"
                    LorrobexCommon.ShowInventoryLot(dgPartInventory.Rows(e.RowIndex).DataBoundItem("LotNo"))
            End Select
        Catch ex As Exception
            Call ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub dgMatlInventory_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMatlInventory.CellContentClick
        Try
            If e.RowIndex < 0 Then Exit Sub
            Select Case dgMatlInventory.Columns(e.ColumnIndex).DataPropertyName
                Case "LotNo"
                    LorrobexCommon.ShowInventoryLot(dgMatlInventory.Rows(e.RowIndex).DataBoundItem("LotNo"))
            End Select
        Catch ex As Exception
            Call ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub dgMatlPOs_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMatlPOs.CellContentClick
        Try
            If e.RowIndex < 0 Then Exit Sub
            Select Case dgMatlPOs.Columns(e.ColumnIndex).DataPropertyName
                Case "POHeaderID"
                    LorrobexCommon.ShowPurchaseOrder((dgMatlPOs.Rows(e.RowIndex).DataBoundItem("POHeaderID")))
            End Select
        Catch ex As Exception
            Call ErrHandler.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the supplier number typed into lkpSupplier to a PartnerName from the Partners
    ''' table, keyed by PartnersID, and shows that name in txtSupplier.
    ''' </summary>
    Private Sub lkpSupplier_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkpSupplier.Validated
        Dim sReturnText As String = Nothing

        Try
            ' afFileLookUp reports whether a match was found and writes the name into sReturnText.
            ' The lookup text is converted with CommonRes.GetInt before the search.
            If ExternalFunc.afFileLookUp("Partners", sReturnText, "PartnerName", "PartnersID", CommonRes.GetInt(lkpSupplier.Text)) Then
                txtSupplier.Text = sReturnText
            Else
                ' With no match the name box is emptied, so it never shows a stale supplier beside
                ' a new number.
                txtSupplier.Clear()
            End If

            ' The received list is filtered again whether or not the supplier was found.
            FilterReceived()

        Catch ex As Exception
            Call ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub TelvaRaLookup1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles RKbaseLookup1.Validated
        Try
            Call FilterReceived()
        Catch ex As Exception
            Call ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub chbM2M_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbM2M.CheckedChanged
        Try
            Call FilterReceived()
        Catch ex As Exception
            Call ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub ctlDate_DateToChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlDate.DateToChanged
        Try
            ' Date changes raised while mInitializing is set are skipped, so FilterReceived does
            ' not run until initialization clears the flag.
            If mInitializing Then Exit Sub

            Call FilterReceived()
        Catch ex As Exception
            Call ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub ctlDate_DateFromChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlDate.DateFromChanged
        Try
            If mInitializing Then Exit Sub

            Call FilterReceived()

        Catch ex As Exception
            Call ErrHandler.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Links from the received services grid. Each case opens its target by an ID field of the
    ''' clicked row.
    ''' </summary>
    Private Sub dgReceivedServices_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgReceivedServices.CellContentClick
        Try
            If e.RowIndex < 0 Then Exit Sub
            Select Case dgReceivedServices.Columns(e.ColumnIndex).DataPropertyName
                Case "ReceiptID"
                    LorrobexCommon.ShowReceipt((dgReceivedServices.Rows(e.RowIndex).DataBoundItem("ReceiptID")))
                Case "POHeaderID"
                    LorrobexCommon.ShowPurchaseOrder(dgReceivedServices.Rows(e.RowIndex).DataBoundItem("POHeaderID"))
                Case "OperationDetailID"
                    ' Only this link converts its ID with CLng before the call. The other cases
                    ' pass the bound value unchanged.
                    LorrobexCommon.ShowOperationDetail(CLng(dgReceivedServices.Rows(e.RowIndex).DataBoundItem("OperationDetailID")))
                Case "SalesOrderHeaderID"
                    LorrobexCommon.ShowSalesOrder(dgReceivedServices.Rows(e.RowIndex).DataBoundItem("SalesOrderHeaderID"))
                Case "MfgOrderID"
                    LorrobexCommon.ShowShopOrder(dgReceivedServices.Rows(e.RowIndex).DataBoundItem("MfgOrderID"))
                Case "Name"
                    ' The Name column opens the operation definition using OperationID, not the
                    ' displayed name.
                    LorrobexCommon.ShowOperationDef(dgReceivedServices.Rows(e.RowIndex).DataBoundItem("OperationID"))
                Case "PackingNotesNo"
                    ' The packing notes number is shown, but the document is opened by
                    ' PackingNotes_DocumentID. Only a converted ID above zero opens anything;
                    ' other values are ignored without a message.
                    Dim nDocID = CommonRes.GetInt(dgReceivedServices.Rows(e.RowIndex).DataBoundItem("PackingNotes_DocumentID"))
                    If nDocID > 0 Then
                        FileTransferHelper.ShowDocument(nDocID, CommonRes.CurrentUser.EmployeeID)
                    End If
            End Select

        Catch ex As Exception
            Call ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExport.Click

        Try
            ' Always exports dgOutside, whichever tab is active, as a portrait sheet titled
            ' "What's Outside".
            SpreadsheetML.ShowInExcel(dgOutside, String.Empty, "What's Outside", String.Empty, SpreadsheetML.OrientationEnum.Portrait)
        Catch ex As Exception
            Call ErrHandler.ShowErr(ex)
        End Try

    End Sub

    Private Sub tabItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabItems.SelectedIndexChanged
        Try
            ' Loads the outside data on tab selection only when IsClear is true. Other tab changes
            ' do no reload.
            If tabItems.SelectedTab Is tabOutside AndAlso IsClear Then
                dtOutside = DAL.LoadOutside_All()
                SetDataSource()
            End If
        Catch ex As Exception
            Call ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            ' Unlike the tab handler, Refresh always reloads dtOutside and rebinds it, regardless
            ' of IsClear.
            dtOutside = DAL.LoadOutside_All()
            SetDataSource()
        Catch ex As Exception
            Call ErrHandler.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Both the negative availability link and the late material POs link run the same
    ''' NegativeAvailability routine.
    ''' </summary>
    Private Sub lblNegativeAvailability_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblNegativeAvailability.LinkClicked, lblLateMaterialPOs.LinkClicked
        Try
            NegativeAvailability()
        Catch ex As Exception
            ErrHandler.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Colours every cell of a movement row by the sign of its SignQty: a value of 0 or more gives
    ''' a light green back colour with green selection, and a negative value such as -3 gives light
    ''' red with red selection.
    ''' </summary>
    Private Sub dgMovement_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgMovement.CellPainting
        Try
            ' Painting is also raised for header cells (RowIndex -1), so only indexes inside the
            ' row collection are coloured.
            If e.RowIndex >= 0 AndAlso e.RowIndex < dgMovement.Rows.Count Then
                If CommonRes.GetDbl(dgMovement.Rows(e.RowIndex).DataBoundItem("SignQty")) >= 0 Then
                    e.CellStyle.BackColor = Color.FromArgb(216, 255, 216)
                    e.CellStyle.SelectionBackColor = Color.Green
                    e.CellStyle.SelectionForeColor = Color.White
                Else
                    e.CellStyle.BackColor = Color.FromArgb(255, 216, 216)
                    e.CellStyle.SelectionBackColor = Color.Red
                    e.CellStyle.SelectionForeColor = Color.White
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgMovement_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMovement.CellContentClick
        Try
            If e.RowIndex < 0 Then Exit Sub
            ' The operation code is read before the column check because the SourceHeaderID link
            ' needs it to decide what kind of source to open. It is read on every click, whichever
            ' column was clicked.
            Dim sOpCode As String = dgMovement.Rows(e.RowIndex).DataBoundItem("OperationCode")
            Select Case dgMovement.Columns(e.ColumnIndex).DataPropertyName
                Case "LotNo"
                    ' This grid opens a lot by LotMasterID, while the inventory grids pass LotNo.
                    LorrobexCommon.ShowInventoryLot(dgMovement.Rows(e.RowIndex).DataBoundItem("LotMasterID"))
                Case "SourceHeaderID"
                    LorrobexCommon.ShowWarehouseOperationSource(sOpCode, dgMovement.Rows(e.RowIndex).DataBoundItem("SourceHeaderID"))
                Case "Title"
                    ' The Title column opens the certificate document whose ID is in the row's
                    ' Certificate_DucumentID field, and only when that ID is above zero.
                    Dim nDocID = CommonRes.GetInt(dgMovement.Rows(e.RowIndex).DataBoundItem("Certificate_DucumentID"))
                    If nDocID > 0 Then
                        FileTransferHelper.ShowDocument(nDocID, CommonRes.CurrentUser.EmployeeID)
                    End If
            End Select
        Catch ex As Exception
            ErrHandler.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Here the document columns are bound directly to their document ID fields, so the case names
    ''' match the fields they read. Zero or lower IDs open nothing.
    ''' </summary>
    Private Sub dgServiceCerts_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgServiceCerts.CellContentClick
        Try
            If e.RowIndex < 0 Then Exit Sub
            Select Case dgServiceCerts.Columns(e.ColumnIndex).DataPropertyName
                Case "ReceiptID"
                    LorrobexCommon.ShowReceipt((dgServiceCerts.Rows(e.RowIndex).DataBoundItem("ReceiptID")))
                Case "POHeaderID"
                    LorrobexCommon.ShowPurchaseOrder((dgServiceCerts.Rows(e.RowIndex).DataBoundItem("POHeaderID")))
                Case "PackingNotes_DocumentID"
                    Dim nDocID = CommonRes.GetInt(dgServiceCerts.Rows(e.RowIndex).DataBoundItem("PackingNotes_DocumentID"))
                    If nDocID > 0 Then
                        FileTransferHelper.ShowDocument(nDocID, CommonRes.CurrentUser.EmployeeID)
                    End If
                Case "Certificate_DocumentID"
                    Dim nDocID = CommonRes.GetInt(dgServiceCerts.Rows(e.RowIndex).DataBoundItem("Certificate_DocumentID"))
                    If nDocID > 0 Then
                        FileTransferHelper.ShowDocument(nDocID, CommonRes.CurrentUser.EmployeeID)
                    End If
            End Select
        Catch ex As Exception
            ErrHandler.ShowErr(ex)
        End Try
    End Sub

End Class
