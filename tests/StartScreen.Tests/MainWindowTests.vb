Imports RKbaseCommon
Imports RKbaseControlLib
Imports StartScreen

''' <summary>The main window as the start builds it, driven through its buttons.</summary>
Public Class MainWindowTests
    Private Shared Function ShownBar(s As StartedScreen) As Integer
        ' tableMain alternates header and panel rows, so bar n's panel is row 2n+1 and the shown
        ' bar's row takes 100 percent. Exactly one row may match, and its index 0 to 5 is
        ' returned.
        Dim rows = Enumerable.Range(0, 6).Where(Function(n) s.Main.tableMain.RowStyles(2 * n + 1).SizeType = SizeType.Percent AndAlso s.Main.tableMain.RowStyles(2 * n + 1).Height = 100).ToList()
        Assert.Single(rows)
        Return rows(0)
    End Function

    Private Shared Function SelectedModule(s As StartedScreen) As String
        ' The launcher's module tree is reached by member name; with no node selected, the ?.
        ' operator returns Nothing.
        Return CType(Member(s.Main.Launcher, "tvModules"), TreeView).SelectedNode?.Text
    End Function

    Private Shared Function Errors(forms As IEnumerable(Of Form)) As String
        ' The texts of all error windows, one per line; "" when none opened.
        Return String.Join(vbLf, forms.Where(Function(f) f.Text = "Error").Select(Function(f) Texts(f)))
    End Function

    Private Shared Function ViewRecord(s As StartedScreen) As String
        ' The record in the main view as "field=value" pairs joined by commas.
        Return String.Join(",", CType(s.Main.View.ViewForm.Grid.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r(0) & "=" & r(1)))
    End Function

    <Fact>
    Public Sub Start_BuildsEveryPanelAndRunsLoadToItsEnd()
        Using s As New StartedScreen()
            For Each name In {"frmQualityLeft", "frmManufacturing", "frmSales", "frmCustomerServiceLookup", "frmInventory"}
                ' Each side panel is a Form hosted directly in tableMain.
                Assert.Same(s.Main.tableMain, CType(s.Panel(name), Form).Parent)
            Next
            ' Load ran to its end: the current user is filled in, the warnings object exists and
            ' help is hidden for the default employee.
            Assert.Equal("John Doe", CommonRes.CurrentUser.EmployeeName)
            Assert.IsType(Of CustCommon.clsWarnings)(s.Panel("mFrmWarnings"))
            Assert.False(s.Main.btnHelp.Visible)
            ' Start writes an ODBC configuration file in the user profile that holds this
            ' data-source section.
            Assert.Contains("[lorrobex]", IO.File.ReadAllText(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".odbc.ini")))
        End Using
    End Sub

    <Fact>
    Public Sub Start_WithoutTheOdbcConfigurator_ShowsTheErrorAndStillBuildsThePanels()
        ' Started from an empty folder, the configurator that the working directory holds is not found.
        Dim folder = Environment.CurrentDirectory
        ' Starting from an empty temp folder hides the configurator; the original folder is
        ' restored in Finally so later tests find their files.
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "no-odbcconf")).FullName
        Try
            Dim s As StartedScreen = Nothing
            ' The screen is constructed inside Opened so that the error box shown during start is
            ' captured; s is set from inside the lambda.
            Dim shown = Opened(Sub() s = New StartedScreen())
            Using s
                Assert.StartsWith("Error" & vbLf & "File not found.", Errors(shown))
                Assert.Same(s.Main.tableMain, CType(s.Panel("frmCustomerServiceLookup"), Form).Parent)
            End Using
        Finally
            Environment.CurrentDirectory = folder
        End Try
    End Sub

    <Fact>
    Public Sub LauncherAndQualityBars_ShowTheirPanelAndSelectTheirModule()
        Using s As New StartedScreen()
            Click(s.Main.btnQuality)
            ' The Quality button shows bar 3 and selects the QC module in the launcher tree.
            Assert.Equal(3, ShownBar(s))
            Assert.Equal("QC", SelectedModule(s))
            Click(s.Main.btnLauncher)
            ' The Launcher button brings back bar 0.
            Assert.Equal(0, ShownBar(s))
        End Using
    End Sub

    <Fact>
    Public Sub SalesBar_EmbedsTheShippingDashboardAndMirrorsTheSalesMenus()
        Using s As New StartedScreen()
            Click(s.Main.btnSales)
            Assert.Equal(1, ShownBar(s))
            ' The Sales bar puts exactly one ProgramForm, the shipping dashboard, in the data
            ' pane.
            Dim dashboard = s.Main.splitData.Panel2.Controls.OfType(Of ProgramForm).Single()
            Assert.Contains("Program: ShippingDashboard", Texts(dashboard))
            Assert.Equal({"Sales Orders", "Bills of Lading", "Shipping Dashboard", "Sales Order Backlog"}, s.Main.MainMenuStrip.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray())
            ' Chosen again, the same dashboard fills the pane anew.
            Click(s.Main.btnManufacturing)
            Click(s.Main.btnSales)
            ' The same instance is reused when the bar is chosen again, not a new dashboard.
            Assert.Same(dashboard, s.Main.splitData.Panel2.Controls.OfType(Of ProgramForm).Single())
            Assert.Equal(s.Main.splitData.Panel2.ClientRectangle, dashboard.Bounds)
            ' The Lines list fills the dashboard to within one item height of its client area.
            Assert.InRange(dashboard.Lines.Height, dashboard.ClientSize.Height - dashboard.Lines.ItemHeight, dashboard.ClientSize.Height)
        End Using
    End Sub

    <Fact>
    Public Sub LauncherMenuButtons_ReplayTheLauncherItems()
        Using s As New StartedScreen()
            ' Selecting the QC node in the launcher fills the main menu strip with that module's
            ' items.
            CType(Member(s.Main.Launcher, "tvModules"), TreeView).SelectedNode = CType(Member(s.Main.Launcher, "tvModules"), TreeView).Nodes("QC")
            Dim buttons = s.Main.MainMenuStrip.Items.Cast(Of ToolStripItem).ToList()
            Assert.Equal({"Final Inspections", "QC Priority List"}, buttons.Select(Function(i) i.Text).ToArray())
            ' The buttons keep the image indexes of the launcher items they copy.
            Assert.Equal({0, 2}, buttons.Select(Function(i) i.ImageIndex).ToArray())
            ' The second button replays its launcher item and opens a report window.
            Dim report = Opened(Sub() Click(buttons(1))).OfType(Of frmRep).Single()
            Assert.Equal("QC Priority List", report.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ManufacturingBar_ListsOpenShopOrdersBesideTheShopOrderView()
        Using s As New StartedScreen()
            ' Order 7 is in process and order 8 is closed; only 7 may be listed.
            Exec("INSERT INTO MfgOrder(MfgOrderID, EntityID, OrderQty, OrderStatus) VALUES(7, 'P1', 10, 'InProc'), (8, 'P2', 5, 'Closed')")
            ' The Launcher bar is shown first, so Manufacturing is chosen after switching away
            ' from another bar.
            Click(s.Main.btnLauncher)
            Click(s.Main.btnManufacturing)
            Assert.Equal(2, ShownBar(s))
            Dim panel As Form = s.Panel("frmManufacturing")
            ' A height over 100 shows that the panel row has expanded, not merely turned visible.
            Assert.True(panel.Visible AndAlso panel.Height > 100)
            Assert.Equal(ctlView.Views.mfg_order, s.Main.View.ViewType)
            Dim grid As DataGridView = Member(CType(s.Panel("frmManufacturing"), frmManufacturing).Browser, "dgData")
            Assert.Equal({7}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells(0).Value)).ToArray())
            Assert.Equal("Shop Order", grid.Columns(0).HeaderText)
        End Using
    End Sub

    <Fact>
    Public Sub InventoryBar_ListsOpenPurchaseOrdersBesideThePurchaseOrderView()
        Using s As New StartedScreen()
            Exec("INSERT INTO Partners(PartnersID, PartnerName, Role) VALUES(5, 'Steel Inc', 'S')")
            ' Order 50 is open and order 51 is closed; only 50 may be listed, with its supplier
            ' name.
            Exec("INSERT INTO POHeader(POHeaderID, SupplierID, PODate, Status) VALUES(50, 5, '2026-01-02', 'OPEN'), (51, 5, '2026-01-03', 'CLOSE')")
            Click(s.Main.btnWarehouse)
            Assert.Equal(4, ShownBar(s))
            Assert.Equal("Warehouse", SelectedModule(s))
            Assert.Equal(ctlView.Views.purchase_order, s.Main.View.ViewType)
            Dim grid As DataGridView = Member(CType(s.Panel("frmInventory"), frmInventory).BrowsePOs, "dgData")
            Assert.Equal({"50 Steel Inc"}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & " " & r.Cells(1).Value).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub CustomerServiceBar_HostsTheCustomerServiceControlFilteredByTheLookupPanel()
        Using s As New StartedScreen()
            Click(s.Main.btnCustomerService)
            Assert.Equal(5, ShownBar(s))
            Dim cs = s.Main.splitData.Panel2.Controls.OfType(Of frmCustomerService).Single()
            ' The lookup panel of the Customer Service bar is the filter of the control in the
            ' data pane.
            Assert.Same(s.Panel("frmCustomerServiceLookup"), cs.Filter)
        End Using
    End Sub

    ''' <summary>
    ''' Every record carries "77" in its key, so one search for "77" hits a component, a sales
    ''' order, a shop order, a material, an operation and an inspection run.
    ''' </summary>
    Private Shared Sub SearchData()
        Exec("INSERT INTO Partners(PartnersID, PartnerName, Role) VALUES(3, 'Acme', 'C')")
        Exec("INSERT INTO Component(ID, ClassID, Name_Pref) VALUES('77P', 'PN-77', 'Bolt')")
        Exec("INSERT INTO SalesOrderHeader(SalesOrderHeaderID, PartnersID, OrderStatus) VALUES(771, 3, 'OPEN')")
        Exec("INSERT INTO MfgOrder(MfgOrderID, EntityID, OrderQty, OrderStatus) VALUES(772, '77P', 3, 'InProc')")
        Exec("INSERT INTO Materials(MaterialCode, Description) VALUES('77M', 'Steel bar')")
        Exec("INSERT INTO OperationDef(OperationID, Name) VALUES(1, 'Turning')")
        Exec("INSERT INTO OperationDetail(ID, OperationID, EstWorkUnitsID, DepartmentID) VALUES(773, 1, 4, 600)")
        Exec("INSERT INTO FinalInspectionRun(ID, GoodQty) VALUES(774, 2)")
    End Sub

    Private Shared Function Hits(s As StartedScreen) As List(Of ctlSearchResultItem)
        ' Hit controls are read from the results control's inner container, fetched by member
        ' name.
        Return CType(Member(s.Main.results, "results"), Control).Controls.OfType(Of ctlSearchResultItem).ToList()
    End Function

    <Fact>
    Public Sub Search_ShowsThePanelOnlyForHitsAndCloses()
        Using s As New StartedScreen()
            SearchData()
            s.Main.txtSearch.Text = "zz"
            ' A search with no hits leaves the results pane collapsed.
            Assert.True(s.Main.splitData.Panel1Collapsed)
            s.Main.txtSearch.Text = "77"
            Assert.False(s.Main.splitData.Panel1Collapsed)
            ' IDs are sorted before comparing, because the order of the hits is not checked.
            Assert.Equal({"771", "772", "773", "774", "77M", "77P"}, Hits(s).Select(Function(h) h.Item.ID).OrderBy(Function(x) x).ToArray())
            Dim first = Hits(s)
            s.Main.txtSearch.Text = "771"
            ' A new search disposes the previous hit controls rather than hiding them.
            Assert.True(first.All(Function(h) h.IsDisposed))
            Click(Member(s.Main.results, "btnClose"))
            Assert.True(s.Main.splitData.Panel1Collapsed)
            ' Closing the results collapses the pane and empties the search box.
            Assert.Equal("", s.Main.txtSearch.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SearchHits_OpenTheirRecords()
        Using s As New StartedScreen()
            SearchData()
            ' Searches for the full key, so exactly one hit is shown, clicks its ID label and
            ' returns every form that opened.
            Dim open = Function(id As String) As List(Of Form)
                           s.Main.txtSearch.Text = id
                           Return Opened(Sub() Click(Member(Hits(s).Single(), "lblID")))
                       End Function
            Assert.Contains("Action: edit_component", Texts(open("77P").OfType(Of ProgramForm).Single()))
            Assert.Equal("SalesOrder (key 771)", open("771").OfType(Of TelvaRaControlLib.frmView).Single().Text)
            ' A shop order opens in the main view and switches to bar 2, the Manufacturing bar.
            Assert.Equal("", Errors(open("772")))
            Assert.Contains("MfgOrderID=772", ViewRecord(s))
            Assert.Equal(2, ShownBar(s))
            Assert.Equal("", Errors(open("77M")))
            Assert.Contains("MaterialCode=77M", ViewRecord(s))
            Assert.Equal("", Errors(open("773")))
            Assert.Contains("OperationID=1", ViewRecord(s))
            Dim grid As DataGridView = Member(CType(s.Panel("frmManufacturing"), frmManufacturing).Browser, "dgData")
            ' Opening operation 773 also lists it in the manufacturing browser with its work units
            ' and department, and selects it.
            Assert.Equal({"773 4 600"}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & " " & r.Cells(1).Value & " " & r.Cells(2).Value).ToArray())
            Assert.True(grid.Rows(0).Selected)
            Assert.Equal("", Errors(open("774")))
            ' An inspection run opens in the lot view.
            Assert.Equal(ctlView.Views.lot, s.Main.View.ViewType)
            Assert.Contains("GoodQty=2", ViewRecord(s))
        End Using
    End Sub

    <Fact>
    Public Sub BackAndForward_ReplayTheRecordsOpened()
        Using s As New StartedScreen()
            SearchData()
            ' The record handlers are invoked directly; each one adds an entry to the history.
            Invoke(s.Main, "ShowMfgOrder_Requested", 772)
            Invoke(s.Main, "ShowMaterial_Requested", "77M")
            ' Next is disabled at the newest entry, and Prev steps back to the shop order.
            Assert.False(s.Main.btnNext.Enabled)
            Click(s.Main.btnPrev)
            Assert.Contains("MfgOrderID=772", ViewRecord(s))
            Assert.True(s.Main.btnNext.Enabled)
            Click(s.Main.btnNext)
            Assert.Contains("MaterialCode=77M", ViewRecord(s))
            Assert.False(s.Main.btnNext.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Notifications_CountTheUsersWarningsAndListThem()
        ' The database is reset here and keepRows is passed, so these warnings are still present
        ' when the screen starts.
        Db.Reset()
        ' Employee 1 has two warnings and employee 2 has one; the count shows 2, the current
        ' user's warnings only.
        Exec("INSERT INTO Warnings(Action, EmplID, Params) VALUES('ShippingBacklog', 1, '311-01'), ('ShippingBacklog', 1, '311-02'), ('ShippingBacklog', 2, '411-01')")
        Using s As New StartedScreen(keepRows:=True)
            ' The count is filled in after start, so messages are pumped before it is read.
            Pump(1500)
            Assert.True(s.Main.btnNotifications.Visible)
            Assert.Equal("Notifications (2)", s.Main.btnNotifications.Text)
            Dim list = Opened(Sub() Click(s.Main.btnNotifications)).Single(Function(f) f.Text = "Notifications")
            Assert.Equal(2, CType(list.Controls(0), DataGridView).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub HelpAndPopOut_ShowTheManualToItsEmployeesAndOpenASecondLauncher()
        ' Help is shown for employee 28.
        Using s As New StartedScreen(employeeNo:=28)
            Assert.True(s.Main.btnHelp.Visible)
            Dim launcher = Opened(Sub() Click(s.Main.btnPopOut)).OfType(Of Launcher.frmMain).Single()
            ' The second launcher receives the current user's login name.
            Assert.Equal("jdoe", launcher.UserName)
        End Using
    End Sub

    <Fact>
    Public Sub Close_SavesTheBarAndRefreshesTheStarter_AndTheNextStartRestoresTheBar()
        IO.Directory.CreateDirectory("Views")
        ' The ticks make the starter content unique per run, so a copy made on close can be
        ' recognised.
        IO.File.WriteAllText(IO.Path.Combine("Views", "DraroVoStarter.exe"), "starter " & Date.Now.Ticks)
        Using s As New StartedScreen()
            Click(s.Main.btnQuality)
            s.Main.Close()
        End Using
        ' Closing saves the shown bar, 3, under Start/Bar in the registry.
        Assert.Equal(3, CommonRes.GetInt(CommonRes.GetValueFromRegistry("Start", "Bar")))
        ' Closing also copies the starter from Views into the working directory.
        Assert.Equal(IO.File.ReadAllText(IO.Path.Combine("Views", "DraroVoStarter.exe")), IO.File.ReadAllText("DraroVoStarter.exe"))
        Using s As New StartedScreen()
            ' The next start reads the saved value and shows bar 3 again.
            Assert.Equal(3, ShownBar(s))
        End Using
    End Sub
End Class
