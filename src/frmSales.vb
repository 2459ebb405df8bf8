' Hosts the sales start screen and a set of maintenance routines that keep local SQL Server sales,
' release, inventory and customer data in line with FoxPro sales tables read through the "M2M"
' setting or the m2m_ and exact. views. Link handlers open order, quote, shipper and
' bill-of-lading views, or run batch syncs that read source rows, compare them by ExternalID, part
' number or location, and write back through GlobalMSSqlHelper or a TelvaRaDSManager. Warning rows
' for the current employee are polled by a timer and surfaced through btnNotification, whose click
' passes their Params to NotificationClicked subscribers. Inventory import runs in a fixed order:
' ClassIDs are derived, parts are mapped through a spreadsheet, lots are created or balanced, and
' remaining source stock is reported.
Imports TelvaRaCommon
Imports TelvaRaCommon.MSSqlHelper
Imports TelvaRaCommon.FoxProHelper
Imports TelvaRaCommon.CommonRes
Imports TelvaRaControlLib
Imports CustCommon


Public Class frmSales

    Public Delegate Sub KeyLoad(ByVal type As TelvaRaControlLib.ctlView.Views, ByVal key As Object)
    ''' <summary>
    ''' Handlers receive the Params text of each ShippingBacklog warning row read for the current
    ''' employee.
    ''' </summary>
    Public Delegate Sub NotificationClick(ByVal releases As List(Of String))

    Public Event KeyLoaded As KeyLoad
    Public Event NotificationClicked As NotificationClick

    Private Sub lblCreateSalesOrder_Clicked(sender As Object, e As System.EventArgs) Handles lblCreateSalesOrder.Clicked
        Try
            Cursor = Cursors.WaitCursor
            ' An empty dictionary opens the SalesOrder view as a new record with no preset field
            ' values.
            Dim dicNoLoad As New TelvaRaDictionary
            TelvaRaControlLib.frmView.OpenViewAsNew("SalesOrder", "OrderProcessing", "", dicNoLoad)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lblQuote_Clicked(sender As Object, e As System.EventArgs) Handles lblQuote.Clicked
        Try
            Cursor = Cursors.WaitCursor
            Dim dicNoLoad As New TelvaRaDictionary
            TelvaRaControlLib.frmView.OpenViewAsNew("Request", "OrderProcessing", "", dicNoLoad)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Copies the status of every source sales order that is not Open onto the local header with
    ''' the same ExternalID; orders still Open in the source are not touched here.
    ''' </summary>
    Private Sub lnkViewReceipts_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Dim fpro As New TelvaRaCommon.FoxProHelper(CommonRes.SettingStr("M2M"))
            Dim dt As DataTable = fpro.LoadDataTable("select fsono, fstatus from somast where fstatus<>'Open'", False)
            Dim status As String

            For Each dr As DataRow In dt.Rows

                status = CStr(dr("fstatus"))

                ' Only Closed and Cancelled are mapped to local codes (CLOSE and CLOSEUSR); any
                ' other status is written as read, untrimmed.
                If status.Trim = "Closed" Then status = "CLOSE"
                If status.Trim = "Cancelled" Then status = "CLOSEUSR"

                ' ExternalID is matched against the trimmed fsono, so padding in the source column
                ' does not block the match.
                MSSqlHelper.GlobalMSSqlHelper.ExecuteNonQuery("UPDATE SalesOrderHeader Set OrderStatus=@PARAM0 WHERE ExternalID=@PARAM1", status, dr("fsono").ToString.Trim)
            Next

            MessageBox.Show("Done!")

        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Full order sync: refreshes release due dates, reconciles open and closed local headers
    ''' against open source orders, lists and optionally imports source orders missing locally, then
    ''' rebuilds releases that differ.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            SyncReleaseDates()
            Dim fpro As New TelvaRaCommon.FoxProHelper(CommonRes.SettingStr("M2M"))

            Dim dsm As New TelvaRaDSManager(MSSqlHelper.GlobalMSSqlHelper.Connection, MSSqlHelper.GlobalMSSqlHelper.Transaction)
            dsm.Init("OrderProcessing", "SalesOrder", New CommonCalcs)
            ' Record 1000 is loaded with the first-load flag set, so later LoadRecord calls in
            ' this method pass False and reuse the same manager.
            dsm.LoadRecord(1000, True)

            Dim sql As String = "select * from m2m_somast where fstatus='Open'"

            Dim dtSqlOpen As DataTable = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable("SELECT * FROM SalesOrderHeader soh WHERE soh.OrderStatus='OPEN'", True)
            Dim dtSqlClosed As DataTable = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable("SELECT * FROM SalesOrderHeader soh WHERE soh.OrderStatus='CLOSE' OR soh.OrderStatus='CLOSEUSR'", True)
            Dim dtFox As DataTable = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(sql, False)
            ' Found marks source orders already matched to a local header; rows never set True
            ' become import candidates below.
            dtFox.Columns.Add("Found", GetType(Boolean))

            ' Sorting the view on fsono is required for dv.Find, which searches the sort key; Find
            ' returns -1 when no row matches.
            Dim dv As New DataView(dtFox, "", "fsono", DataViewRowState.CurrentRows)

            Dim index As Integer

            ' A locally OPEN order whose ExternalID has no open source order is closed through the
            ' data manager so its save rules run.
            For Each dr In dtSqlOpen.Rows
                index = dv.Find(dr("ExternalID"))
                If index < 0 Then
                    dsm.LoadRecord(dr("SalesOrderHeaderID"), False)
                    dsm.DS.SafeSet("CLOSE", "SalesOrderHeader", "OrderStatus", 0)
                    dsm.Save()
                Else
                    dv.Item(index).Row("Found") = True
                End If
            Next

            ' A locally closed order that is open again in the source is reopened and marked Found
            ' so it is not offered for import.
            For Each dr In dtSqlClosed.Rows
                index = dv.Find(dr("ExternalID"))
                If index >= 0 Then
                    dsm.LoadRecord(dr("SalesOrderHeaderID"), False)
                    dsm.DS.SafeSet("OPEN", "SalesOrderHeader", "OrderStatus", 0)
                    dv.Item(index).Row("Found") = True
                    dsm.Save()
                End If
            Next

            Dim msg As String = "Import: " & vbCrLf
            Dim iCountImport As Integer = 0

            ' The answer only decides whether DoAction runs; the count and the list of candidate
            ' orders are built either way.
            Dim bImportNow As Boolean = MessageBox.Show("Import Now?", "DraroVo", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes

            Dim importOrders As IRKbaseAction = CommonRes.LoadProgram("ImportSalesOrder", "OrderProcessing")

            For Each dr As DataRow In dtFox.Rows
                If Not GetBool(dr("Found")) Then
                    ' An unmatched source order is listed only if no local release view row
                    ' carries its number, which skips orders that already exist under another
                    ' status.
                    If GetInt(MSSqlHelper.GlobalMSSqlHelper.ExecuteScalar("SELECT COUNT(*) FROM exact.vSalesOrderRelease AS vsor WHERE vsor.ExternalID=@PARAM0", dr("fsono"))) = 0 Then
                        msg &= dr("fsono").ToString & ", "
                        iCountImport += 1
                        If bImportNow Then importOrders.DoAction("import", dr("fsono"))
                    End If
                End If
            Next

            MessageBox.Show(iCountImport)

            MessageBox.Show(msg)

            ' Runs last so releases of orders reopened or imported above are rebuilt from the
            ' source release rows.
            RecreateReleases()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub SyncDetailLineNo()

    End Sub

    ''' <summary>
    ''' Overwrites the DueDate of each open, not fully shipped release with the source due date from
    ''' fReleaseDueDate_M2M, or clears it when that value is null or not a date.
    ''' </summary>
    Private Sub SyncReleaseDates()
        Dim sql As String = "SELECT vsor.SalesOrderReleaseID, vsor.DueDate, exact.fReleaseDueDate_M2M(vsor.SalesOrderReleaseID) as mdd, vsor.ReleaseQty, exact.fShipQty_M2M(vsor.SalesOrderReleaseID) FROM exact.vSalesOrderRelease AS vsor WHERE vsor.Status='OPEN' AND vsor.OrderStatus='OPEN' AND vsor.ReleaseQty > ISNULL(exact.fShipQty_M2M(vsor.SalesOrderReleaseID),0)"
        Dim relDueDate As Date
        Dim dt As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False)

        For Each dr As DataRow In dt.Rows
            If Date.TryParse(dr("mdd").ToString, relDueDate) Then
                ' Arguments bind to @PARAM0, @PARAM1 by position, so the release ID passed first
                ' fills @PARAM0 even though @PARAM1 appears first in the text.
                GlobalMSSqlHelper.ExecuteNonQuery("UPDATE SalesOrderRelease SET DueDate=@PARAM1 WHERE SalesOrderReleaseID=@PARAM0", dr("SalesOrderReleaseID"), relDueDate)
            Else
                GlobalMSSqlHelper.ExecuteNonQuery("UPDATE SalesOrderRelease SET DueDate=null WHERE SalesOrderReleaseID=@PARAM0", dr("SalesOrderReleaseID"))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Selects details needing a release rebuild: open releases with no source due date, plus
    ''' details whose local release count differs from the source count or is zero; UNION drops
    ''' duplicate detail rows.
    ''' </summary>
    Private Sub RecreateReleases()
        Dim sql As String = "SELECT SalesOrderDetailID, ClassID, Name_Pref FROM exact.vSalesOrderRelease AS vsor 
WHERE vsor.Status='OPEN' AND vsor.OrderStatus='OPEN' AND ISNULL(exact.fReleaseDueDate_M2M(vsor.SalesOrderReleaseID), '')=''
UNION
SELECT SalesOrderDetailID, c.ClassID, c.Name_Pref FROM exact.SalesOrderDetail AS sod
join vCompWithRevision c ON c.ID=sod.ComponentID WHERE exact.fSalesOrderDetailReleaseCount_M2M(sod.SalesOrderDetailID)<>exact.fSalesOrderDetailReleaseCount(sod.SalesOrderDetailID) or exact.fSalesOrderDetailReleaseCount(sod.SalesOrderDetailID)=0"
        Dim dt As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False)

        For Each dr As DataRow In dt.Rows
            ' ClassID is passed as the source part number, so RecreateRelease matches source
            ' releases by fsono and fpartno.
            RecreateRelease(dr("SalesOrderDetailID"), dr("ClassID"))
        Next
    End Sub

    ''' <summary>
    ''' Replaces all release rows of one detail with rows built from the source releases of the same
    ''' order and part; release 000 is excluded.
    ''' </summary>
    Private Sub RecreateRelease(detailID As String, fpartno As String)

        Dim dtRel As New DataTable("SalesOrderRelease")
        Dim dr, newdr As DataRow
        Dim sql As String
        Dim dtFox As DataTable
        Dim sono As String

        Try
            sql = "SELECT soh.ExternalID FROM exact.SalesOrderDetail AS sod
JOIN exact.SalesOrderHeader AS soh ON sod.SalesOrderHeaderID=soh.SalesOrderHeaderID
WHERE sod.SalesOrderDetailID=@PARAM0"

            sono = GlobalMSSqlHelper.ExecuteScalar(sql, detailID).ToString

            ' A detail whose header has no ExternalID, or an empty one, is left unchanged.
            If String.IsNullOrEmpty(sono) Then Return

            sql = "SELECT * FROM exact.m2m_sorels AS ms
WHERE ms.fsono=@PARAM0 AND ms.fpartno=@PARAM1 AND ms.frelease<>'000'"
            dtFox = GlobalMSSqlHelper.LoadDataTable(sql, False, sono, fpartno)
            ' The schema gives dtRel the SalesOrderRelease columns so NewRow can be filled and
            ' later written by Update.
            GlobalMSSqlHelper.FillSchema(dtRel, "SELECT * FROM SalesOrderRelease")

            For Each dr In dtFox.Rows
                Try
                    newdr = dtRel.NewRow

                    ' The release ID joins the detail ID with characters two and three of
                    ' frelease, e.g. detail 4711 and frelease "002" give "4711-02".
                    newdr("SalesOrderReleaseID") = detailID & "-" & dr("frelease").ToString.Substring(1, 2)
                    newdr("SalesOrderDetailID") = detailID
                    newdr("ReleaseQty") = GetInt(dr("forderqty"))
                    ' Null due dates and due dates not after a fixed cutoff date leave DueDate
                    ' null on the new row.
                    If Not dr.IsNull("fduedate") AndAlso GetDate(dr("fduedate")) > New Date(2000, 1, 1) Then
                        newdr("DueDate") = GetDate(dr("fduedate"))
                    End If
                    newdr("ManufactStatus") = "M"

                    dtRel.Columns("ReleaseNo").ColumnMapping = MappingType.Hidden
                    dtRel.Columns("DetailNo").ColumnMapping = MappingType.Hidden
                    dtRel.Rows.Add(newdr)
                Catch ex As Exception
                    ' A row that fails, for example when frelease has fewer than three characters,
                    ' is skipped and only the detail ID is written to the debug output.
                    Debug.WriteLine(detailID)
                End Try
            Next

            ' Existing releases are deleted only when at least one replacement row was built, so a
            ' detail with no usable source releases keeps its current rows.
            If dtRel.Rows.Count > 0 Then
                GlobalMSSqlHelper.ExecuteNonQuery("DELETE SalesOrderRelease WHERE SalesOrderDetailID=@PARAM0", detailID)
                GlobalMSSqlHelper.Update(dtRel)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Compares one local order with its source order and appends any differences to result;
    ''' returns False only on a detail count mismatch, while per-line mismatches are reported but
    ''' still return True.
    ''' </summary>
    Private Function CompareOrders(exact As Integer, m2m As String, ByRef result As String) As Boolean


        Dim dsm As New TelvaRaDSManager(MSSqlHelper.GlobalMSSqlHelper.Connection, MSSqlHelper.GlobalMSSqlHelper.Transaction)
        dsm.Init("OrderProcessing", "SalesOrder", New CommonCalcs)

        dsm.LoadRecord(exact, True)

        Dim dsM2m As DataSet = LoadData(m2m)

        Dim dvDetail As New DataView(dsm.DS.Tables("SalesOrderDetail"), "", "ComponentID", DataViewRowState.CurrentRows)
        Dim dvRelease As New DataView(dsM2m.Tables("SalesOrderRelease"))
        ' dvRelease and dvDetSql are built but the comparison below reads only detail rows and
        ' their D_R children.
        Dim dvDetSql As New DataView(dsm.DS.Tables("SalesOrderRelease"))

        If dsM2m.Tables("SalesOrderDetail").Rows.Count <> dsm.DS.Tables("SalesOrderDetail").Rows.Count Then
            result &= String.Format("{0}:{1} - SalesOrderDetail count mismatch", exact, m2m) & vbCrLf
            Return False
        End If

        For Each drD As DataRow In dsM2m.Tables("SalesOrderDetail").Rows
            ' Each source line is checked against the local details by part, net price of its
            ' first release, revision, header ID and line number; a source line with no child
            ' release throws on index 0.
            If Not MatchDetail(drD("fpartno"),
                               drD.GetChildRows("D_R")(0)("funetprice"),
                               drD("fpartrev"),
                               exact,
                               drD("finumber")) Then

                result &= String.Format("Detail Mismatch: {0} {1} {2} {3} {4} {5}",
                                            drD("fpartno").ToString.Trim,
                                            drD.GetChildRows("D_R")(0)("funetprice"),
                                            drD("fpartrev").ToString.Trim,
                                            exact,
                                            drD("finumber").ToString.Trim,
                                            drD("fsono")) & vbCrLf

                ' Appends a WHERE clause in which only the ClassID condition is active; the other
                ' conditions follow the SQL comment marker.
                result &= String.Format("WHERE vcwr.ClassID='{0}' --AND sod.UnitPrice={1} AND vcwr.Revision='{2}' AND sod.SalesOrderHeaderID={3}  AND [LineNo]={4}",
                                            drD("fpartno").ToString.Trim,
                                            drD.GetChildRows("D_R")(0)("funetprice"),
                                            drD("fpartrev").ToString.Trim,
                                            exact,
                                            drD("finumber").ToString.Trim) & vbCrLf & vbCrLf
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Counts local details that match all five values exactly, compares the count with 1 and
    ''' returns that comparison passed through GetInt, so two or more matches fail as well as none.
    ''' </summary>
    Private Function MatchDetail(id As String, price As Double, revision As String, header As Integer, line As String) As Object
        Dim sql As String = "SELECT count(*) " &
                    "FROM SalesOrderDetail sod " &
                    "JOIN vCompWithRevision vcwr ON sod.ComponentID=vcwr.ID " &
                    "WHERE vcwr.ClassID=@PARAM0 AND sod.UnitPrice=@PARAM1 AND " &
                    "IsNull(vcwr.Revision,'')=@PARAM2 AND sod.SalesOrderHeaderID=@PARAM3 AND [LineNo]=@PARAM4"
        Return GetInt(GlobalMSSqlHelper.ExecuteScalar(sql,
                                           id.Trim, price, revision.Trim, header, line.Trim) = 1)
    End Function

    ''' <summary>
    ''' Builds a three-table DataSet for one source order through a fixed FoxPro connection string,
    ''' with detail-to-release relation D_R on finumber.
    ''' </summary>
    Private Function LoadData(sono As Integer) As DataSet
        Dim fpro As New TelvaRaCommon.FoxProHelper("Driver={Microsoft Visual FoxPro Driver};sourcedb=C:\M2M\M2mData.DBC;sourcetype=DBC;exclusive=No;backgroundfetch=Yes;collate=Machine;null=Yes;deleted=Yes")

        ' The order number is zero-padded to six digits, e.g. 1234 becomes "001234", to match
        ' fsono.
        Dim dtM2mHeader As DataTable = fpro.LoadDataTable("SELECT * FROM Somast WHERE fsono=? ORDER BY forderdate desc, fduedate desc ", True, sono.ToString("D6"))
        dtM2mHeader.TableName = "SalesOrderHeader"

        Dim dtM2mDetail As DataTable = fpro.LoadDataTable("SELECT * FROM soitem WHERE fsono=?", True, sono.ToString("D6"))
        dtM2mDetail.TableName = "SalesOrderDetail"

        Dim dtM2mReleases As DataTable = fpro.LoadDataTable("SELECT fenumber, finumber, fpartno, fpartrev, frelease, sorels.fshptoaddr, sorels.fsono, favailship, fbook, sorels.fduedate, finvamount, finvqty, flngth, flshipdate, fmasterrel, sorels.fduedate, finvamount, finvqty, sorels.forderqty, funetprice FROM sorels " &
         " WHERE fsono=? and fmasterrel=?", True, sono.ToString("D6"), False)
        dtM2mReleases.TableName = "SalesOrderRelease"

        Dim ds As New DataSet("M2M")

        ds.Tables.Add(dtM2mHeader)
        ds.Tables.Add(dtM2mDetail)
        ds.Tables.Add(dtM2mReleases)

        ' Adding the relation requires every release finumber to exist in the detail table; a
        ' release without a matching detail line throws here.
        ds.Relations.Add("D_R", dtM2mDetail.Columns("finumber"), dtM2mReleases.Columns("finumber"))

        Return ds

    End Function

    ''' <summary>
    ''' Re-imports five source tables, then closes details with no unshipped release and closes
    ''' headers with no open detail, reporting the import results first.
    ''' </summary>
    Private Sub Shippers_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try

            Dim msg As String = String.Empty
            msg &= String.Format("shmast: {0}", LorrobexCommon.ImportTable("shmast", False, String.Empty, 0)) & vbCrLf
            msg &= String.Format("shitem: {0}", LorrobexCommon.ImportTable("shitem", False, "fshipno", 0)) & vbCrLf
            msg &= String.Format("somast: {0}", LorrobexCommon.ImportTable("somast", True, String.Empty, 0)) & vbCrLf
            msg &= String.Format("soitem: {0}", LorrobexCommon.ImportTable("soitem", True, "fsono", 0)) & vbCrLf
            msg &= String.Format("sorels: {0}", LorrobexCommon.ImportTable("sorels", True, "fsono", 60000))


            MessageBox.Show(msg)


            Dim sql As String = "SELECT * FROM exact.SalesOrderDetail AS sod WHERE Status='OPEN'"
            Dim dt As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, True)

            For Each dr As DataRow In dt.Rows
                ' A detail closes when none of its releases has shipped quantity below release
                ' quantity, which includes a detail with no releases at all.
                If GetInt(GlobalMSSqlHelper.ExecuteScalar("SELECT COUNT(*) FROM exact.SalesOrderRelease AS sor WHERE sor.SalesOrderDetailID=@PARAM0 and exact.fShipQty(sor.SalesOrderReleaseID)<sor.ReleaseQty", dr("SalesOrderDetailID"))) = 0 Then
                    dr("Status") = "CLOSE"
                End If
            Next

            ' DetailNo is marked Hidden on the table before Update, as ReleaseNo and DetailNo are
            ' in RecreateRelease.
            dt.Columns("DetailNo").ColumnMapping = MappingType.Hidden

            GlobalMSSqlHelper.Update(dt)


            ' Headers are read after the detail update is saved, so details closed just above
            ' count toward closing their header.
            sql = "SELECT * FROM exact.SalesOrderHeader AS soh WHERE soh.OrderStatus='OPEN'"
            dt = GlobalMSSqlHelper.LoadDataTable(sql, True)


            For Each dr As DataRow In dt.Rows
                If GetInt(GlobalMSSqlHelper.ExecuteScalar("SELECT COUNT(*) FROM exact.SalesOrderDetail AS sor WHERE sor.SalesOrderHeaderID=@PARAM0 and sor.Status='OPEN'", dr("SalesOrderHeaderID"))) = 0 Then
                    dr("OrderStatus") = "CLOSE"
                End If
            Next

            GlobalMSSqlHelper.Update(dt)


        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Copies each source customer's fmnotes into ShipingInstructions of the partners with the same
    ''' ExternalID in roles C and B.
    ''' </summary>
    Private Sub lnkSyncCustNotes_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Dim fpro As New TelvaRaCommon.FoxProHelper(CommonRes.SettingStr("M2M"))
            Dim sql As String = "select * from slcdpm"
            Dim dt As DataTable = fpro.LoadDataTable(sql, False)

            For Each dr As DataRow In dt.Rows

                GlobalMSSqlHelper.ExecuteNonQuery("UPDATE Partners SET ShipingInstructions=@PARAM1 WHERE ExternalID=@PARAM0 AND Role IN ('C', 'B')", dr("fcustno"), dr("fmnotes").ToString.Trim)


            Next

        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmSales_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try

            ' lblSyncInventory stays visible for two specific user names only.
            If CommonRes.CurrentUser.UserName <> "daltarix" AndAlso
                CommonRes.CurrentUser.UserName <> "sa" Then
                lblSyncInventory.Visible = False
            End If

            CheckForWarnings()
            ' The initial check shows or hides the notification button at once; the timer then
            ' repeats it.
            tWarning.Start()

        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows btnNotification only while ShippingBacklog warnings exist for the current employee and
    ''' returns each warning's Params text, or an empty list.
    ''' </summary>
    Private Function CheckForWarnings() As List(Of String)
        Dim result As New List(Of String)
        Dim sql As String = "SELECT * FROM exact.Warnings AS w
WHERE Action = 'ShippingBacklog' AND EmplID=@PARAM0"
        Dim dt As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False, CommonRes.CurrentUser.EmployeeID)

        If dt.Rows.Count > 0 Then
            btnNotification.Visible = True
        Else
            btnNotification.Visible = False
        End If

        For Each dr As DataRow In dt.Rows
            result.Add(dr("Params").ToString)
        Next

        Return result
    End Function

    Private Sub btnNotification_Click(sender As Object, e As System.EventArgs) Handles btnNotification.Click
        ' Warnings are read before the delete, so the list raised to subscribers still holds the
        ' rows being removed.
        Dim warnings As List(Of String) = CheckForWarnings()
        Dim sql As String = "DELETE FROM Warnings WHERE Action = 'ShippingBacklog' and EmplID=@PARAM0"
        GlobalMSSqlHelper.ExecuteScalar(sql, CommonRes.CurrentUser.EmployeeID)
        RaiseEvent NotificationClicked(warnings)
        btnNotification.Visible = False
    End Sub

    ''' <summary>
    ''' Hover swaps to dark text on a light background; MouseLeave restores the white on dark red
    ''' colors.
    ''' </summary>
    Private Sub bntNotification_MouseEnter(sender As Object, e As System.EventArgs) Handles btnNotification.MouseEnter
        Try
            btnNotification.ForeColor = Color.Black
            btnNotification.BackColor = Color.LightPink
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnNotification_MouseLeave(sender As Object, e As System.EventArgs) Handles btnNotification.MouseLeave
        Try
            btnNotification.ForeColor = Color.White
            btnNotification.BackColor = Color.Firebrick
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tWarning_Tick(sender As Object, e As System.EventArgs) Handles tWarning.Tick
        Try
            CheckForWarnings()
            ' Start is called again after each check so polling keeps running while the form is
            ' open.
            tWarning.Start()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblShipper_Clicked(sender As Object, e As System.EventArgs) Handles lblShipper.Clicked
        Try
            Cursor = Cursors.WaitCursor
            Dim dicNoLoad As New TelvaRaDictionary

            ' The dictionary carries the value "I" with the field name
            ' WarehouseRequestHeader.Type, which is also passed as the third argument when opening
            ' the new request.
            dicNoLoad.Add("I", "WarehouseRequestHeader.Type")
            TelvaRaControlLib.frmView.OpenViewAsNew("WarehouseRequest", "Warehouse", "WarehouseRequestHeader.Type", dicNoLoad)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lblBrowseShippers_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblBrowseShippers.LinkClicked
        Try
            ' The last argument is 5 here and 0 for the bill of lading browser below.
            TelvaRaControlLib.frmView.OpenView("WarehouseRequest", "Warehouse", String.Empty, String.Empty, False, 5)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub lblCreateBillOfLAding_Clicked(sender As Object, e As System.EventArgs) Handles lblCreateBillOfLAding.Clicked
        Try
            Cursor = Cursors.WaitCursor
            Dim dicNoLoad As New TelvaRaDictionary
            TelvaRaControlLib.frmView.OpenViewAsNew("BillOfLading", "OrderProcessing", "", dicNoLoad)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lblBrowseBillOfLAding_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblBrowseBillOfLAding.LinkClicked
        Try
            TelvaRaControlLib.frmView.OpenView("BillOfLading", "OrderProcessing", String.Empty, String.Empty, False, 0)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads each CustomerPay record in turn into one data manager and runs PaymentCounting on its
    ''' DataSet; the first-load flag is True only for the first record.
    ''' </summary>
    Private Sub lblSyncInventory_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSyncInventory.LinkClicked

        Dim sql As String = "select im.InvoiceID from InvoiceMaster im where im.AccStatus='Close' and im.VATDate<='2014-09-30'"
        Dim dt As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False)
        Dim j As Integer = 0
        sql = "select CustomerPayID from CustomerPay"
        dt = GlobalMSSqlHelper.LoadDataTable(sql, False)
        Dim dsm As New TelvaRaDSManager(MSSqlHelper.GlobalMSSqlHelper.Connection, MSSqlHelper.GlobalMSSqlHelper.Transaction)
        dsm.Init("OrderProcessing", "CustomerPay", New CommonCalcs)

        Dim bFirst As Boolean = True
        For Each dr As DataRow In dt.Rows

            j += 1
            dsm.LoadRecord(dr("CustomerPayID"), bFirst)

            CustCommon.LorrobexCommon.PaymentCounting(dsm.DS)

            bFirst = False
        Next

    End Sub

    ''' <summary>
    ''' Imports a customer's inventory: assigns missing ClassIDs for parts in the customer's default
    ''' folder tree, creates or balances lots from source on-hand rows, then reports source stock
    ''' that has no matching lot.
    ''' </summary>
    Private Sub ImportCustomerInventory(partnersID As Integer, Optional skipImport As Boolean = False, Optional skipCheck As Boolean = False)
        ' The customer's ExternalID is the source customer number used by the stock query below.
        Dim custID As String = GlobalMSSqlHelper.ExecuteScalar("select ExternalID from Partners where PartnersID=@PARAM0", partnersID).ToString

        If String.IsNullOrEmpty(custID) Then
            MessageBox.Show("No Made2Manage customer found!", "DraroVo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim compFolderID As Integer = CommonRes.GetInt(GlobalMSSqlHelper.ExecuteScalar("select DefaultComponentFolderID from Partners where PartnersID=@PARAM0", partnersID))
        If compFolderID = 0 Then
            MessageBox.Show("No default component folder found!", "DraroVo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        If Not skipImport Then
            Dim dv As DataView
            Dim dt As DataTable = CrossMatchParts()
            Dim rebuild As DataTable
            ' rebuild starts as Nothing, so PartsInFolder loads it on the first call and appends
            ' subfolders into the same table.
            PartsInFolder(compFolderID, rebuild)
            Dim classID As String

            For Each dr As DataRow In rebuild.Rows
                classID = String.Empty
                ' With no ClassID it is taken from ID up to the last dot, e.g. ID "PX.02" gives
                ' "PX"; an ID with no dot or a leading dot gives none.
                If dr.IsNull("ClassID") OrElse String.IsNullOrEmpty(dr("ClassID").ToString) Then
                    Dim lookup As String = dr("ID").ToString
                    Dim position As Integer = lookup.LastIndexOf(".")

                    If position > 0 Then
                        classID = lookup.Substring(0, position)
                    End If
                Else
                    ' A ClassID that contains a dot and is longer than ID is cut to the text
                    ' before its first dot, e.g. "PX.A" with ID "PX" gives "PX".
                    If dr("ClassID").ToString.Contains(".") AndAlso dr("ClassID").ToString.Length > dr("ID").ToString.Length Then
                        classID = dr("ClassID").ToString.Split(".")(0)
                    End If
                End If
                If Not String.IsNullOrEmpty(classID) Then
                    GlobalMSSqlHelper.ExecuteNonQuery("update Component set ClassID=@PARAM0 where ID=@PARAM1", classID, dr("ID"))
                End If
            Next

            ' The spreadsheet rows are sorted on the exact column so Find can map a local part ID
            ' to its source part number, revision and location.
            dv = New DataView(dt, "", "exact", DataViewRowState.CurrentRows)

            Dim index As Integer
            Dim m2mPartNo As String
            Dim revision As String
            Dim complete As Boolean
            For Each dr As DataRow In rebuild.Rows
                index = dv.Find(dr("ID"))
                If index >= 0 Then
                    m2mPartNo = dv(index)("part_number").ToString.Trim
                    revision = dv(index)("revision").ToString.Trim
                    ' A spreadsheet location of LD makes ProcessPart read only LD stock; any other
                    ' value reads all other locations.
                    complete = dv(index)("location").ToString.Trim = "LD"
                    ProcessPart(dr("ID"), m2mPartNo, revision, complete)
                Else
                    ' Parts missing from the spreadsheet are processed only if complete, using
                    ' their own ClassID and revision as the source part key.
                    If CommonRes.GetBool(dr("IsComplete")) Then ProcessPart(dr("ID").ToString.Trim, dr("ClassID").ToString.Trim, dr("Revision").ToString.Trim, True)
                End If
            Next
        End If

        If Not skipCheck Then

            Dim sql As String = "select distinct inonhd.fpartno, inonhd.fpartrev, fbinno, flocation, fonhand, soitem.fdesc from soitem " &
                                    "join somast on soitem.fsono=somast.fsono join inonhd on inonhd.fpartno=soitem.fpartno and " &
                                    "inonhd.fpartrev=soitem.fpartrev where somast.fcustno=?"

            Dim fpro As FoxProHelper = New FoxProHelper(CommonRes.SettingStr("M2M"))
            Dim dtAllParts As DataTable = fpro.LoadDataTable(sql, False, custID)
            Dim notFound As String = String.Empty

            For Each dr As DataRow In dtAllParts.Rows
                ' A source stock row counts as present when a warehouse 10 lot has the same class,
                ' revision, location and exact quantity; any quantity difference reports it.
                If Not InvetoryExists(dr("fpartno"), dr("fpartrev"), dr("fonhand"), dr("fbinno")) Then
                    ' Missing LD stock with no complete local part triggers a create prompt; all
                    ' other missing rows are listed in the final message.
                    If dr("flocation").ToString.Trim = "LD" AndAlso
                        Not CompltetePartExists(dr("fpartno"), dr("fpartrev")) Then
                        CreateComponent(dr, partnersID)
                    Else
                        notFound &= String.Format("{0}/{1} {2}-{3} ({4})", dr("flocation").ToString.Trim, dr("fbinno").ToString.Trim, dr("fpartno").ToString.Trim, dr("fpartrev").ToString.Trim, dr("fonhand")) & vbCrLf
                    End If
                End If
            Next

            MessageBox.Show(notFound)
        End If
    End Sub

    ''' <summary>
    ''' Asks before creating a component; returns True only when the user agrees and the
    ''' ComponentDefinition action finishes without an exception.
    ''' </summary>
    Private Function CreateComponent(dr As DataRow, partnerID As Integer) As Boolean
        If MessageBox.Show(String.Format("Part '{0}' does not exist. Would you like to create it now?", dr("fpartno").ToString.Trim), "DraroVo",
                   MessageBoxButtons.YesNo) = DialogResult.Yes Then

            Dim comp As IRKbaseAction = CommonRes.LoadProgram("ComponentDefinition", "BOM")
            Try
                comp.DoAction("create_component_lorrobex", dr("fpartno").ToString.Trim, dr("fdesc").ToString.Trim, dr("fpartrev").ToString.Trim, "", "", "", partnerID)
                Return True
            Catch ex As Exception
                ErrHandler.ShowErr(ex, "")
                Return False
            End Try

        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' True when at least one component with this class and revision is complete by fIsComplete; a
    ''' null revision matches an empty one.
    ''' </summary>
    Private Function CompltetePartExists(partNo As String, partRev As String) As Boolean
        Dim sql As String = "select count(ID) from vCompWithRevision " &
    "where ClassID=@PARAM0 and " &
    "IsNull(Revision, '')=@PARAM1 and " &
    "exact.fIsComplete(ID)=1"

        Return CommonRes.GetInt(GlobalMSSqlHelper.ExecuteScalar(sql, partNo.Trim, partRev.Trim)) > 0
    End Function

    ''' <summary>
    ''' Matches by ClassID and revision in warehouse 10; the overload below matches by component ID
    ''' directly with no warehouse filter.
    ''' </summary>
    Private Function InvetoryExists(partNo As String, partRev As String, qty As Double, location As String) As Boolean
        Dim sql As String = "select count(LotMasterID) from vLotMasterQty l join vCompWithRevision c on l.EntityID=c.ID " &
    "where l.WarehouseMasterID=10 and c.ClassID=@PARAM0 and " &
    "isnull(c.Revision,'')=@PARAM1 and " &
    "l.Location=@PARAM2 and " &
    "l.Qty=@PARAM3"

        Return CommonRes.GetInt(GlobalMSSqlHelper.ExecuteScalar(sql, partNo.Trim, partRev.Trim, location.Trim, qty)) > 0
    End Function

    Private Function InvetoryExists(partNo As String, qty As Double, location As String) As Boolean
        Dim sql As String = "select count(LotMasterID) from vLotMasterQty l " &
    "where l.EntityID=@PARAM0 and " &
    "l.Location=@PARAM1 and " &
    "l.Qty=@PARAM2"
        Return CommonRes.GetInt(GlobalMSSqlHelper.ExecuteScalar(sql, partNo.Trim, location.Trim, qty)) > 0
    End Function

    ''' <summary>
    ''' Reads the part cross-reference sheet, mapping each local part (exact) to a source part
    ''' number, revision and location.
    ''' </summary>
    Private Function CrossMatchParts() As DataTable
        Dim excel As New MSExcelHelper("C:\Users\Daltarix\SkyDrive\WELMENO.xlsx")
        Return excel.LoadDataTable("select part_number, location, exact, revision from [inventory$]", False)

    End Function

    ''' <summary>
    ''' Collects components of a folder and, by recursion, of all its subfolders into one table,
    ''' depth first, so dtResult must be passed ByRef.
    ''' </summary>
    Private Sub PartsInFolder(folderID As Integer, ByRef dtResult As DataTable)
        Dim sql As String = "SELECT ID, ClassID, Revision, exact.fIsComplete(vcwr.ID) AS IsComplete " &
                           "FROM exact.vCompWithRevision AS vcwr WHERE vcwr.FolderID=@PARAM0"
        If dtResult Is Nothing Then
            dtResult = GlobalMSSqlHelper.LoadDataTable(sql, False, folderID)
        Else
            GlobalMSSqlHelper.FillDataTable(dtResult, sql, False, folderID)
        End If


        sql = "SELECT ID FROM exact.ComponentFolder AS cf WHERE ParentID=@PARAM0"
        Dim dt As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False, folderID)

        For Each dr As DataRow In dt.Rows
            PartsInFolder(dr("ID"), dtResult)
        Next
    End Sub


    Private Sub ProcessPart(exactPartNo As String, m2mPartNo As String, rev As String, complete As Boolean)

        Dim fpro As FoxProHelper = New FoxProHelper(CommonRes.SettingStr("M2M"))
        Dim site As String
        Dim rvs As String

        ' The revision filter is added only when rev is not empty.
        If Not String.IsNullOrEmpty(rev) Then rvs = " and fpartrev=?"

        If complete Then
            site = " and flocation='LD'"
        Else
            site = " and flocation<>'LD'"
        End If

        Dim dtLoc As DataTable = fpro.LoadDataTable("select * from inonhd where fpartno=?" & rvs & site, False, m2mPartNo, rev)

        For Each dr As DataRow In dtLoc.Rows
            Debug.WriteLine(String.Format("{0}, Rev. {1} - {2} pcs in location {3}", dr("fpartno").ToString.Trim, dr("fpartrev").ToString.Trim, dr("fonhand"), dr("fbinno")))
            ' Each source on-hand row is checked by exact quantity and bin, so a bin with a
            ' different quantity goes to CreateLot to be balanced.
            If Not InvetoryExists(exactPartNo, GetInt(dr("fonhand")), dr("fbinno").ToString.Trim) Then
                CreateLot(exactPartNo, GetInt(dr("fonhand")), dr("fbinno").ToString.Trim)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Makes the warehouse 10 lot for a component and location hold qty, adjusting the first
    ''' existing lot or creating a new one.
    ''' </summary>
    Private Sub CreateLot(id As String, qty As Integer, location As String)
        Dim sql As String = "SELECT LotMasterID, exact.fGetLotQty(lm.LotMasterID) AS Qty FROM exact.LotMaster AS lm " &
            "WHERE lm.EntityID=@PARAM0 AND lm.Location=@PARAM1 AND lm.WarehouseMasterID=10"
        Dim dtLot As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False, id, location)
        Dim lot As New Lot
        Dim oper As WHOperation

        If dtLot.Rows.Count > 0 Then

            ' An existing lot is corrected by the difference, e.g. a lot at 40 with qty 55 gets a
            ' Balance operation of +15, and at 70 one of -15; an equal quantity writes nothing.
            If CommonRes.GetInt(dtLot.Rows(0)("Qty")) <> qty Then
                oper = New WHOperation
                oper.Qty = qty - CommonRes.GetInt(dtLot.Rows(0)("Qty"))
                oper.LotMasterID = CommonRes.GetInt(dtLot.Rows(0)("LotMasterID"))

                oper.OperCode = "Balance"
                oper.Status = "1"
                oper.OperDate = CommonRes.GetServerDatePart()

                LotHelper.CreateWHOperation(oper)
            End If

            Return
        End If


        lot.EntityID = id
        lot.EntityType = "Comp"
        lot.LotNo = CommonDAL.GetDefaultLotNo()
        lot.Location = location
        lot.Status = "DONOTAPPR"
        lot.WHMasterID = 10
        lot.Closed = 0


        ' CreateLot is expected to set lot.LotMasterID, which the Manufac operation below needs to
        ' book the full quantity.
        LotHelper.CreateLot(lot, True)

        oper = New WHOperation
        oper.Qty = qty

        oper.LotMasterID = lot.LotMasterID

        oper.OperCode = "Manufac"
        oper.Status = "1"
        oper.OperDate = CommonRes.GetServerDatePart()

        LotHelper.CreateWHOperation(oper)

    End Sub

    Private Sub lblZero_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        Try
            Dim frmInvImport As New StartScreen.frmImportInventory
            frmInvImport.Show()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblInvrntotyTransaction_Clicked(sender As Object, e As System.EventArgs) Handles lblInvrntotyTransaction.Clicked
        Try
            Dim program As IRKbaseAction = LoadProgram("WarehouseBrowser", "Warehouse")
            ' The transaction action returns the form shown modally here.
            Dim frmTransaction As Form = program.DoAction("transaction")
            frmTransaction.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub linkSales_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkSales.LinkClicked
        Try
            Dim frmSalesReport As New StartScreen.frmSalesReport
            frmSalesReport.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub
End Class
