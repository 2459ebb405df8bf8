Imports System.IO
Imports System.IO.Compression
Imports StartScreen

''' <summary>The Quality, Manufacturing and Sales side panels, driven from frmMain's bars.</summary>
Public Class SidePanelTests
    ' Shop order 100 (priority 3) with operation 300: move ticket 500 holding sub-lot 501, lot 502 waiting in QC,
    ' time card 600; time card 601 of the same operation has no inspection run. Order 101 (priority 1, closed) has
    ' lot 503 waiting in QC.
    Private Shared Sub InsertShopOrder()
        ' Each order reaches its lot through MfgOrder2MfgLot, then its operation detail, then its
        ' inspection header, and last its runs.
        Db.Exec("INSERT INTO MfgOrder(MfgOrderID, EntityID, OrderQty, OrderStatus, Priority) VALUES(100, 'P-100', 10, 'InProc', 3), (101, 'P-101', 5, 'Closed', 1)")
        Db.Exec("INSERT INTO MfgLot(MfgLotID) VALUES(200), (201)")
        Db.Exec("INSERT INTO MfgOrder2MfgLot(MfgOrderID, MfgLotID) VALUES(100, 200), (101, 201)")
        Db.Exec("INSERT INTO OperationDef(OperationID, Name) VALUES(10, 'Turning')")
        Db.Exec("INSERT INTO OperationDetail(ID, MfgLotID, OperationID) VALUES(300, 200, 10), (301, 201, 10)")
        Db.Exec("INSERT INTO FinalInspectionHeader(ID, OperationDetailID) VALUES(400, 300), (401, 301)")
        ' Run 500 has HasChildren set and run 501 names it as parent, so 501 appears under 500 in
        ' the tree. Run 502 stands alone, and run 503 belongs to order 101's header.
        Db.Exec("INSERT INTO FinalInspectionRun(ID, FinalInspectionHeaderID, ParentID, HasChildren, TimeCardID, RunQty) VALUES(500, 400, NULL, 1, 600, 4), (501, 400, 500, 0, 600, 4), (502, 400, NULL, 0, 600, 2), (503, 401, NULL, 0, NULL, 1)")
        Db.Exec("INSERT INTO TimeCard(ID, OperationDetailID) VALUES(600, 300), (601, 300)")
    End Sub

    <Fact>
    Public Sub Quality_PriorityCountRefreshesAndOpensTheReport()
        Using s As New StartedScreen()
            s.Main.btnQuality.PerformClick()
            Dim q As frmQuality = s.Panel("frmQualityLeft")
            Assert.Equal("Priority List (0)", q.lblPriority.Text)
            ' With no data, the count is 0 and shown in black.
            Assert.Equal(Color.Black, q.lblPriority.LabelForeColor)
            InsertShopOrder()
            Assert.True(q.Timer1.Enabled)
            ' The timer's tick is invoked directly rather than waited for.
            Ui.Invoke(q.Timer1, "OnTick", EventArgs.Empty)
            Assert.Equal("Priority List (1)", q.lblPriority.Text)
            ' After the tick, one item is counted and the label turns red.
            Assert.Equal(Color.Red, q.lblPriority.LabelForeColor)
            Dim rep = Windows(Sub() Ui.Click(q.lblPriority)).OfType(Of RKbaseControlLib.frmRep).Single()
            Assert.Contains("Name: QCPriorityList.rpt", Ui.Texts(rep))
        End Using
    End Sub

    <Fact>
    Public Sub Quality_BoxesBuildTheTreeAndOpenTheRecord()
        Using s As New StartedScreen()
            InsertShopOrder()
            Dim q As frmQuality = s.Panel("frmQualityLeft")
            s.Main.btnQuality.PerformClick()
            ' The expected tree lines are joined by "|", with two spaces of indent per level: the
            ' operation, then move ticket 500 holding lot 501, then lot 502.
            Const lots = "Operation: 300 - Turning|  Move Ticket No. 500|    Lot No. 501|  Lot No. 502"
            ' Entering shop order 100 builds the tree and shows the order in the main view without
            ' opening any window.
            Assert.Empty(Windows(Sub() Ui.Enter(q.txtShopOrder, "100")))
            Assert.Equal(lots, Tree(q))
            Assert.Equal("mfg_order (key 100) True", Shown(s.Main))
            ' The operation is shown; frmMain.ShowOperation then fails on its grid.
            q.txtOperation.Text = "300"
            ' Any window opened by the Enter key is captured but not checked.
            Windows(Sub() Ui.Invoke(q.txtOperation, "OnKeyDown", New KeyEventArgs(Keys.Enter)))
            Assert.Equal("operation (key 300) True", Shown(s.Main))
            ' The lookup puts the cursor back to default when it ends.
            Assert.Same(Cursors.Default, q.Cursor)
            Assert.Empty(Windows(Sub() Ui.Enter(q.txtLotNo, "502")))
            ' Entering lot 502 shows that lot's run in the lot view.
            Assert.Equal("lot (key 502) True", Shown(s.Main))
            ' Time card 601 has no inspection run: the time card itself is found.
            Assert.Empty(Windows(Sub() Ui.Enter(q.txtTimeCard, "601")))
            Assert.Equal("time_card (key 601) True", Shown(s.Main))
            ' The time-card lookup leaves the tree built for order 100 unchanged.
            Assert.Equal(lots, Tree(q))
        End Using
    End Sub

    <Fact>
    Public Sub Quality_DoubleClickOpensTreeNodes()
        Using s As New StartedScreen()
            InsertShopOrder()
            Dim q As frmQuality = s.Panel("frmQualityLeft")
            s.Main.btnQuality.PerformClick()
            Ui.Enter(q.txtShopOrder, "100")
            Dim op = q.tvLots.Nodes(0)
            ' Each case pairs a node with the record it must show: move ticket 500, then its child
            ' lot 501, then the operation root.
            For Each c In {New With {.Node = op.Nodes(0), .Shows = "move_ticket (key 500) True"}, New With {.Node = op.Nodes(0).Nodes(0), .Shows = "lot (key 501) True"}, New With {.Node = op, .Shows = "operation (key 300) True"}}
                ' The double-click event is raised directly with the node, because no real mouse
                ' click reaches the tree.
                Windows(Sub() Ui.Invoke(q.tvLots, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(c.Node, MouseButtons.Left, 2, 0, 0)))
                Assert.Equal(c.Shows, Shown(s.Main))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Quality_LinkImportsGages()
        Using s As New StartedScreen()
            Db.Exec("INSERT INTO MeasurementInstruments(ID, Name) VALUES('G2', 'Old')")
            ' Under MONO_IOMAP=all the code's C:\Users\... path is the relative path C:/Users/... .
            Dim path = IO.Path.Combine(Environment.CurrentDirectory, "C:", "Users", "jdoe", "Documents", "gages.xls")
            ' The header row comes first, then two gages. G2 already exists with the name Old.
            WriteSheet(path, "list", {"id", "name", "category", "serial", "custodian", "department"}, {"G1", "Caliper", "7", "S-1", "1", "3"}, {"G2", "Micrometer", "7", "S-2", "1", "3"})
            Dim q As frmQuality = s.Panel("frmQualityLeft")
            s.Main.btnQuality.PerformClick()
            Ui.Click(q.LinkLabel1)
            ' G1 is inserted with category 7 as FolderID and with 12 and 5 as interval and
            ' precision. G2 keeps its name Old.
            Assert.Equal("G1 Caliper 7 12 5|G2 Old", Column("SELECT CONCAT_WS(' ', ID, Name, FolderID, CalibrationInterval, `Precision`) FROM MeasurementInstruments ORDER BY ID"))
            ' Items are created for both gages, the existing G2 included, each with serial, gage
            ' ID, custodian and department.
            Assert.Equal("S-1 G1 1 3|S-2 G2 1 3", Column("SELECT CONCAT_WS(' ', SerialNumber, MeasurementInstrID, EmployeeNo, DepartmentID) FROM MeasurementInstrItems ORDER BY ID"))
        End Using
    End Sub

    <Fact>
    Public Sub Manufacturing_LinksOpenTheirPrograms()
        Using s As New StartedScreen()
            s.Main.btnManufacturing.PerformClick()
            Dim m As frmManufacturing = s.Panel("frmManufacturing")
            ' Each link's expected text is the program and module as the window title, followed by
            ' its DATA1 argument.
            For Each c In {New With {.Link = m.quickRoute, .Shows = "TechnologyDefinition - Technology DATA1=quick_route"},
                           New With {.Link = m.createShopOrder, .Shows = "OrderRequirements2 - Manufacturing DATA1=requirements"},
                           New With {.Link = m.internalShopOrder, .Shows = "OrderRequirements2 - Manufacturing DATA1=requirementsComp"}}
                Dim f = Windows(Sub() Ui.Click(c.Link)).OfType(Of RKbaseCommon.ProgramForm).Single()
                ' The fourth line holds "Argument: ...", and that prefix is removed before
                ' comparing.
                Assert.Equal(c.Shows, f.Text & " " & f.Lines.Items(3).ToString().Replace("Argument: ", ""))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Manufacturing_ImportSalesOrderOpensTheSalesOrderView()
        Using s As New StartedScreen()
            s.Main.btnManufacturing.PerformClick()
            Dim m As frmManufacturing = s.Panel("frmManufacturing")
            Dim v = Windows(Sub() Ui.Click(m.importSalesOrder)).OfType(Of TelvaRaControlLib.frmView).Single()
            ' The view opens keyed on the sales-order ID, with AUTOSETFILTER 0.
            Assert.Equal("SalesOrder (OrderProcessing) SalesOrderHeader.SalesOrderHeaderID 0", v.Text & " " & v.ItemProperties("InputKeyField") & " " & v.ItemProperties("AUTOSETFILTER"))
        End Using
    End Sub

    <Fact>
    Public Sub Manufacturing_OpenShopOrdersGridOpensTheRecord()
        Using s As New StartedScreen()
            InsertShopOrder()
            ' Order 102 is also in process, so two open orders are listed; closed order 101 is
            ' not.
            Db.Exec("INSERT INTO MfgOrder(MfgOrderID, EntityID, OrderQty, OrderStatus) VALUES(102, 'P-102', 7, 'InProc')")
            s.Main.btnManufacturing.PerformClick()
            Dim grid = CType(s.Panel("frmManufacturing"), frmManufacturing).Browser.dgData
            Assert.Equal("Shop Order,Part No.,Qty", String.Join(",", grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText)))
            ' Order 102 is listed before order 100.
            Assert.Equal("102,100", String.Join(",", grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value)))
            grid.ClearSelection()
            ' Selecting the second row, order 100, makes the double-click open that order.
            grid.Rows(1).Selected = True
            Assert.Empty(Windows(Sub() Ui.Invoke(grid, "OnDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))))
            Assert.Equal("mfg_order (key 100) True", Shown(s.Main))
            ' The history list is private; its last entry must be the order just opened.
            Dim last = CType(Ui.Member(s.Main, "history"), List(Of HistoryItem)).Last()
            Assert.Equal("mfg_order 100", last.ViewType.ToString() & " " & last.Key.ToString())
        End Using
    End Sub

    <Fact>
    Public Sub Sales_LinksOpenTheirViewsAndPrograms()
        Using s As New StartedScreen()
            Db.Exec("INSERT INTO WarehouseRequestHeader(WarehouseRequestHeaderID, Type) VALUES(900, 'I')")
            s.Main.btnSales.PerformClick()
            Dim p As frmSales = s.Panel("frmSales")
            ' Each expected text holds the window title, the row count and the rows as key=value
            ' pairs. "New" titles are new documents; "(list n)" titles are lists.
            For Each c In {New With {.Link = CObj(p.lblCreateSalesOrder), .Shows = "New SalesOrder (OrderProcessing) 0"},
                           New With {.Link = CObj(p.lblQuote), .Shows = "New Request (OrderProcessing) 0"},
                           New With {.Link = CObj(p.lblShipper), .Shows = "New WarehouseRequest (Warehouse) 1 WarehouseRequestHeader.Type=I"},
                           New With {.Link = CObj(p.lblBrowseShippers), .Shows = "WarehouseRequest (Warehouse) (list 5) 1 900=I"},
                           New With {.Link = CObj(p.lblCreateBillOfLAding), .Shows = "New BillOfLading (OrderProcessing) 0"},
                           New With {.Link = CObj(p.lblBrowseBillOfLAding), .Shows = "BillOfLading (OrderProcessing) (list 0) 0"}}
                Dim v = Windows(Sub() Ui.Click(c.Link)).OfType(Of TelvaRaControlLib.frmView).Single()
                Dim dt = CType(v.Grid.DataSource, DataTable)
                ' A view without a DataTable counts as zero rows.
                Dim rows = If(dt Is Nothing, Enumerable.Empty(Of DataRow), dt.Rows.Cast(Of DataRow))
                ' Trim removes the trailing space left when no rows are printed.
                Assert.Equal(c.Shows, Trim(v.Text & " " & rows.Count() & " " & String.Join(",", rows.Select(Function(r) r(0) & "=" & r(1)))))
            Next
            Dim f = Windows(Sub() Ui.Click(p.lblInvrntotyTransaction)).OfType(Of RKbaseCommon.ProgramForm).Single()
            Assert.Contains("Program: WarehouseBrowser|Module: Warehouse|Action: transaction", Ui.Texts(f).Replace(vbLf, "|"))
        End Using
    End Sub

    <Fact>
    Public Sub Sales_ReportLoadsProducedPartsAndRunsReports()
        Using s As New StartedScreen()
            Dim today = Date.Today
            Db.Exec("INSERT INTO Component(ID, ClassID) VALUES('C1', 'P1'), ('C2', 'P2'), ('C3', 'P3'), ('C4', 'P4'), ('C5', 'P5')")
            Db.Exec("INSERT INTO OperationDef(OperationID, MachineGroupID) VALUES(1, 'WC1'), (2, 'WC2')")
            Db.Exec("INSERT INTO MfgLot(MfgLotID, ComponentFinish) VALUES(1, 'C1'), (2, 'C2'), (3, 'C3'), (4, 'C4'), (5, 'C5')")
            ' Only part C1 meets every filter. C2 uses work units 8, C3 uses operation 2 of WC2,
            ' C4 is in department 4, and C5's time card ended last month.
            Db.Exec("INSERT INTO OperationDetail(ID, MfgLotID, OperationID, EstWorkUnitsID, DepartmentID) VALUES(1, 1, 1, 7, 3), (2, 2, 1, 8, 3), (3, 3, 2, 7, 3), (4, 4, 1, 7, 4), (5, 5, 1, 7, 3)")
            Db.Exec("INSERT INTO TimeCard(ID, OperationDetailID, GoodQty, EndTime) VALUES(1, 1, 5, @PARAM0), (2, 2, 5, @PARAM0), (3, 3, 5, @PARAM0), (4, 4, 5, @PARAM0), (5, 5, 5, @PARAM1)", today, today.AddMonths(-1))
            s.Main.btnSales.PerformClick()
            Dim p As frmSales = s.Panel("frmSales")
            Dim shown As String = Nothing
            Dim reports As New List(Of String)
            ' InDialog opens frmSalesReport through the link and runs the callback on that form.
            Dim opened = InDialog(Of frmSalesReport)(Sub() Ui.Click(p.linkSales),
                Sub(r)
                    r.lupMachine.Text = "7"
                    r.lupWorkcenter.Text = "WC1"
                    r.lupDepartment.Text = "3"
                    r.btnLoadParts.PerformClick()
                    shown = r.Label5.Text & " " & r.txtParts.Text
                    For Each b In {r.Button2, r.Button3, r.Button4}
                        ' Each of the three buttons must open exactly one report; its text is kept
                        ' for the checks below.
                        reports.Add(Ui.Texts(Windows(Sub() b.PerformClick()).OfType(Of RKbaseControlLib.frmRep).Single()))
                    Next
                End Sub)
            Assert.NotNull(opened)
            Assert.Equal("Parts Count: 1 P1", shown)
            ' The reports span the current month, from its first day to its last day.
            Dim first = New Date(today.Year, today.Month, 1)
            For Each name In {"SalesByPartList", "SalesByPartList_PArtners", "SalesByPartList_Date"}
                ' For each report name, the first text containing it must carry the month range
                ' and part P1.
                Assert.Contains(String.Format("Name: {0}|Title: Sales|Copies: 0|Destination: 0|Parameter1: {1}|Parameter2: {2}|Parameter3: P1", name, first, first.AddMonths(1).AddDays(-1)), reports.Select(Function(t) t.Replace(vbLf, "|")).First(Function(t) t.Contains("Name: " & name & "|")))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Sales_BacklogNotificationGoesToTheDashboard()
        Using s As New StartedScreen()
            s.Main.btnSales.PerformClick()
            Dim p As frmSales = s.Panel("frmSales")
            Assert.False(p.btnNotification.Visible)
            ' Employee 1 has two backlog warnings. Employee 2's warning and the Other action's
            ' warning must stay.
            Db.Exec("INSERT INTO Warnings(Action, EmplID, Params) VALUES('ShippingBacklog', 1, 'R-1'), ('ShippingBacklog', 1, 'R-2'), ('ShippingBacklog', 2, 'R-3'), ('Other', 1, 'R-4')")
            ' The warning timer's tick is invoked directly.
            Ui.Invoke(p.tWarning, "OnTick", EventArgs.Empty)
            Assert.True(p.btnNotification.Visible)
            Assert.Empty(Windows(Sub() Ui.Click(p.btnNotification)))
            ' The click opens no window and hides the button again.
            Assert.False(p.btnNotification.Visible)
            Dim dashboard As RKbaseCommon.ProgramForm = Ui.Member(s.Main, "frmShippingDashboard")
            ' The dashboard receives one line for each of the user's backlog releases.
            Assert.Contains("Backlog release: R-1|Backlog release: R-2|", Ui.Texts(dashboard).Replace(vbLf, "|"))
            ' Only the user's backlog warnings were deleted; R-3 and R-4 remain.
            Assert.Equal("R-3|R-4", Column("SELECT Params FROM Warnings ORDER BY Params"))
        End Using
    End Sub

    ''' <summary>Writes a one-sheet workbook (Office Open XML, which the Excel reader detects whatever the file is named).</summary>
    Private Shared Sub WriteSheet(path As String, sheet As String, ParamArray rows()() As String)
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        ' An old file is deleted first so that File.Create starts an empty archive.
        File.Delete(path)
        Const ns = "http://schemas.openxmlformats.org/"
        ' Disposing the archive writes the zip central directory, so the file is complete only
        ' after Using ends.
        Using zip As New ZipArchive(File.Create(path), ZipArchiveMode.Create)
            Dim add = Sub(name As String, xml As String)
                          Using w As New StreamWriter(zip.CreateEntry(name).Open())
                              w.Write("<?xml version=""1.0"" encoding=""UTF-8""?>" & xml)
                          End Using
                      End Sub
            ' The content types declare the workbook part and the sheet part by their paths.
            add("[Content_Types].xml", "<Types xmlns=""" & ns & "package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>")
            ' The package relation points to the workbook, and the workbook relation rId1 points
            ' to sheet1, which the sheet entry in workbook.xml names.
            add("_rels/.rels", "<Relationships xmlns=""" & ns & "package/2006/relationships""><Relationship Id=""rId1"" Type=""" & ns & "officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>")
            add("xl/workbook.xml", "<workbook xmlns=""" & ns & "spreadsheetml/2006/main"" xmlns:r=""" & ns & "officeDocument/2006/relationships""><sheets><sheet name=""" & sheet & """ sheetId=""1"" r:id=""rId1""/></sheets></workbook>")
            add("xl/_rels/workbook.xml.rels", "<Relationships xmlns=""" & ns & "package/2006/relationships""><Relationship Id=""rId1"" Type=""" & ns & "officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>")
            ' Every row becomes a <row> of inline-string cells without cell references. Values are
            ' written as given, so they must be plain text.
            add("xl/worksheets/sheet1.xml", "<worksheet xmlns=""" & ns & "spreadsheetml/2006/main""><sheetData>" &
                String.Concat(rows.Select(Function(r) "<row>" & String.Concat(r.Select(Function(v) "<c t=""inlineStr""><is><t>" & v & "</t></is></c>")) & "</row>")) & "</sheetData></worksheet>")
        End Using
    End Sub

    ''' <summary>The record the main view shows, e.g. "lot (key 502) True" when the record was found.</summary>
    Private Shared Function Shown(main As frmMain) As String
        Dim view = main.View.ViewForm
        ' The second part is True when the view's grid holds at least one row, so a found record
        ' reads like "lot (key 502) True".
        Return view.Text & " " & (CType(view.Grid.DataSource, DataTable).Rows.Count > 0)
    End Function

    ''' <summary>The windows (error boxes among them) that the action opened.</summary>
    Private Shared Function Windows(action As Action) As List(Of Form)
        ' Only top-level windows are kept; forms embedded as panels are dropped.
        Return Ui.Opened(action).Where(Function(f) f.TopLevel).ToList()
    End Function

    Private Shared Function Column(sql As String) As String
        ' The first column of each row, joined by "|".
        Return String.Join("|", Db.Sql().LoadDataTable(sql).Rows.Cast(Of DataRow).Select(Function(r) r(0)))
    End Function

    Private Shared Function Tree(q As frmQuality) As String
        Dim lines As New List(Of String)
        ' walk is declared before the lambda is assigned so that the lambda can call itself for
        ' child nodes.
        Dim walk As Action(Of TreeNodeCollection, String) = Sub(nodes, indent)
                                                               For Each n As TreeNode In nodes
                                                                   lines.Add(indent & n.Text)
                                                                   walk(n.Nodes, indent & "  ")
                                                               Next
                                                           End Sub
        ' A depth-first walk lists each node before its children, indented by two more spaces per
        ' level.
        walk(q.tvLots.Nodes, "")
        Return String.Join("|", lines)
    End Function
End Class
