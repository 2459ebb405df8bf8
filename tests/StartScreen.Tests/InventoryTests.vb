Imports StartScreen
Imports TelvaRaControlLib

''' <summary>The Inventory &amp; Purchasing panel as frmMain hosts it, and the QC department-inventory window it opens.</summary>
Public Class InventoryTests
    ''' <summary>Shows the Inventory &amp; Purchasing bar and returns its panel.</summary>
    Private Shared Function Bar(s As StartedScreen) As frmInventory
        ' Clicking the Warehouse button must open no top-level window; the texts of any such
        ' window, an error box for example, would make the string non-empty and appear in the
        ' failure message.
        Assert.Equal("", String.Concat(Opened(Sub() s.Main.btnWarehouse.PerformClick()).Where(Function(f) f.TopLevel).Select(Function(f) Texts(f))))
        ' The result is assigned to Bar rather than returned, so the Visible check can follow.
        Bar = s.Panel("frmInventory")
        Assert.True(Bar.Visible)
    End Function

    Private Shared Function Shown(f As frmView) As String
        ' Each row of the view's grid becomes its items joined by "=", and rows are joined by ";".
        ' For example, a row holding "WarehouseRequestHeader.Type" and "S" gives
        ' "WarehouseRequestHeader.Type=S". A grid with no rows gives "".
        Return String.Join(";", CType(f.Grid.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) String.Join("=", r.ItemArray)))
    End Function

    ''' <summary>
    ''' Each case names the link member, the view it must open and the preset rows that the new
    ''' document's grid must hold; "" means no presets.
    ''' </summary>
    <Theory>
    <InlineData("lblOutsideService", "WarehouseRequest", "WarehouseRequestHeader.Type=S;WarehouseRequestHeader.WarehouseMasterID=8")>
    <InlineData("lblIssueMaterial", "WarehouseRequest", "WarehouseRequestHeader.Type=R;WarehouseRequestHeader.WarehouseMasterID=2")>
    <InlineData("ImageLink1", "WarehouseRequest", "WarehouseRequestHeader.Type=D;WarehouseRequestHeader.WarehouseMasterID=2")>
    <InlineData("lblShipping", "WarehouseRequest", "WarehouseRequestHeader.Type=I;WarehouseRequestHeader.WarehouseMasterID=8")>
    <InlineData("lblPurchaseOrder", "POGoods", "")>
    <InlineData("lblPurchaseTools", "POGoods", "POHeader.IsMisc=1;POHeader.Type=oGoods")>
    <InlineData("lblReceipt", "Receipt", "")>
    Public Sub DocumentLink_OpensANewDocumentWithItsPresets(link As String, view As String, presets As String)
        Using s As New StartedScreen()
            Dim inv = Bar(s)
            ' Member fetches the link by the name the case passes as a string.
            Dim forms = Opened(Sub() Click(Member(inv, link)))
            Dim f As frmView = Assert.Single(forms)
            ' View and presets are compared as one array, so a failure shows both together.
            Assert.Equal({view, presets}, {f.ViewName, Shown(f)})
        End Using
    End Sub

    ''' <summary>
    ''' Each case first inserts a record with key 41, so the list the link opens must show that
    ''' record; the number is the list index that the window title ends with.
    ''' </summary>
    <Theory>
    <InlineData("lnkViewRequisitions", "WarehouseRequest", 3, "INSERT INTO WarehouseRequestHeader(WarehouseRequestHeaderID, Type) VALUES(41, 'R')")>
    <InlineData("lnkViewMaterialIssues", "WarehouseRequest", 1, "INSERT INTO WarehouseRequestHeader(WarehouseRequestHeaderID, Type) VALUES(41, 'R')")>
    <InlineData("lnkViewPurchaseOrders", "POGoods", 5, "INSERT INTO POHeader(POHeaderID, Status) VALUES(41, 'OPEN')")>
    <InlineData("lblBrowsePOOther", "POGoods", 7, "INSERT INTO POHeader(POHeaderID, Status) VALUES(41, 'OPEN')")>
    <InlineData("lnkViewReceipts", "Receipt", 0, "INSERT INTO Receipt(ReceiptID) VALUES(41)")>
    Public Sub BrowseLink_OpensTheListOfTheView(link As String, view As String, list As Integer, insert As String)
        Using s As New StartedScreen()
            Exec(insert)
            Dim inv = Bar(s)
            Dim forms = Opened(Sub() Click(Member(inv, link)))
            Dim f As frmView = Assert.Single(forms)
            Assert.Equal(view, f.ViewName)
            Assert.EndsWith("(list " & list & ")", f.Text)
            ' The first cell of the first row is the key of the inserted record.
            Assert.Equal(41, CType(f.Grid.DataSource, DataTable).Rows(0)(0))
        End Using
    End Sub

    <Fact>
    Public Sub Inventory_OpensTheProductBrowser()
        Using s As New StartedScreen()
            Dim inv = Bar(s)
            Dim forms = Opened(Sub() Click(inv.lblWarehouseBrowser))
            Dim f As RKbaseCommon.ProgramForm = Assert.Single(forms)
            ' The product browser opens as a ProgramForm whose Lines record the program, module,
            ' action and argument it was started with.
            Assert.Equal({"Program: ProductBrowser", "Module: TechEquipment", "Action: execute", "Argument: DATA1=browser"}, f.Lines.Items.Cast(Of String).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub POsTab_ListsOpenOrdersAndDoubleClickShowsTheOrder()
        Using s As New StartedScreen()
            Exec("INSERT INTO Partners(PartnersID, PartnerName) VALUES(3, 'Acme')")
            ' Two open orders and one closed order from the same supplier; the closed order must
            ' not be listed.
            Exec("INSERT INTO POHeader(POHeaderID, SupplierID, PODate, Status) VALUES(11, 3, '2026-01-05', 'OPEN'), (12, 3, '2026-01-06', 'OPEN'), (13, 3, '2026-01-07', 'CLOSED')")
            Dim inv = Bar(s)
            Dim grid = inv.BrowsePOs.dgData
            ' Rows come in descending order by number, 12 before 11, and closed order 13 is
            ' absent.
            Assert.Equal({"12=Acme", "11=Acme"}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "=" & r.Cells(1).Value).ToArray())
            Assert.Equal("No.,Supplier,Date", String.Join(",", grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText)))
            grid.ClearSelection()
            ' Only the second row, order 11, is selected, so the double-click has one record to
            ' open.
            grid.Rows(1).Selected = True
            ' OnDoubleClick is invoked directly; the order opens in frmMain's own view, so no
            ' window opens.
            Assert.Empty(Opened(Sub() Invoke(grid, "OnDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))))
            Assert.Contains("POHeaderID=11;SupplierID=3", Shown(s.Main.View.ViewForm))
        End Using
    End Sub

    <Fact>
    Public Sub ReceiptsTab_SwitchesTheViewAndDoubleClickShowsTheReceipt()
        Using s As New StartedScreen()
            Exec("INSERT INTO Receipt(ReceiptID, POHeaderID, ReceivedOn) VALUES(21, 11, '2026-01-05'), (22, 12, '2026-01-06')")
            Dim inv = Bar(s)
            ' Switching to the receipts tab may create embedded forms but no top-level window.
            Assert.True(Opened(Sub() inv.TabBrowseItems.SelectedTab = inv.tabReceipts).All(Function(f) Not f.TopLevel))
            ' The main view follows the tab and switches to receipts.
            Assert.Equal(RKbaseControlLib.ctlView.Views.receipt, s.Main.View.ViewType)
            Dim grid = inv.BrowseReceipts.dgData
            ' Receipts are listed in descending order, each paired with its PO number.
            Assert.Equal({"22=12", "21=11"}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "=" & r.Cells(1).Value).ToArray())
            grid.ClearSelection()
            ' Row 0 is receipt 22, the receipt whose record must appear in the main view.
            grid.Rows(0).Selected = True
            Assert.Empty(Opened(Sub() Invoke(grid, "OnDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))))
            Assert.Contains("ReceiptID=22;POHeaderID=12", Shown(s.Main.View.ViewForm))
            Opened(Sub() inv.TabBrowseItems.SelectedTab = inv.tabPOs)
            ' Switching back to the POs tab restores the purchase-order view.
            Assert.Equal(RKbaseControlLib.ctlView.Views.purchase_order, s.Main.View.ViewType)
        End Using
    End Sub

    ''' <summary>Opens the department-inventory window through the panel's Sync link.</summary>
    Private Shared Function Sync(s As StartedScreen) As frmDepartmentInventory
        Dim inv = Bar(s)
        ' The Sync link must open exactly one window, the department-inventory form.
        Return Assert.Single(Opened(Sub() Click(inv.lblSyncInventory)))
    End Function

    Private Shared Function Operations() As String
        Dim dt = Sql().LoadDataTable("SELECT DepartmentID, EntityID, OperationCode, SignQty, OperationDetailID FROM InventoryOperations ORDER BY InventoryOperationID", False)
        ' Each operation prints as "department entity code qty detail"; the 0.## format drops
        ' trailing zeros, so a SignQty of -5.00 prints as -5.
        Return String.Join(";", dt.Rows.Cast(Of DataRow).Select(Function(r) String.Format("{0} {1} {2} {3:0.##} {4}", r.ItemArray)))
    End Function

    Private Shared Sub Stock(dept As Integer, entity As String, qty As Integer, od As Integer)
        ' Adds qty units of a component to a department as a DeptRecv operation of lot 70. @PARAM2
        ' fills both Qty and SignQty.
        Exec("INSERT INTO InventoryOperations(DepartmentID, EntityType, EntityID, Qty, SignQty, Status, Date, OperationCode, MfgLotID, OperationDetailID) VALUES(@PARAM0, 'Comp', @PARAM1, @PARAM2, @PARAM2, 1, '2026-01-01', 'DeptRecv', 70, @PARAM3)", dept, entity, qty, od)
    End Sub

    Private Shared Sub Lot()
        ' Lot 70 finishes component C1. Operation 701 is open and 702 and 703 are closed.
        ' Operation 701 has one production card and one setup card, and receipt 5 releases C2
        ' against 702 and C3 against no operation.
        Exec("INSERT INTO MfgLot(MfgLotID, ComponentFinish) VALUES(70, 'C1')")
        Exec("INSERT INTO OperationDetail(ID, MfgLotID, Status) VALUES(701, 70, 'Open'), (702, 70, 'Close'), (703, 70, 'Close')")
        Exec("INSERT INTO TimeCard(ID, OperationDetailID, EmployeeID, IsSetup, EndTime) VALUES(1, 701, 1, 0, '2026-01-10'), (2, 701, 1, 1, '2026-01-10')")
        Exec("INSERT INTO Receipt(ReceiptID, Date, ReceivedOn, ApprovedBy) VALUES(5, '2026-01-02', '2026-01-03', 1)")
        Exec("INSERT INTO ReceiptToRelease(ReceiptToReleaseID, ReceiptID, EntityID, Qty, OperationDetailID, MfgLotID) VALUES(51, 5, 'C2', 3, 702, 70), (52, 5, 'C3', 9, NULL, 70)")
    End Sub

    <Fact>
    Public Sub AddToQC_ReceivesRunTimeCardsAndReceiptLinesIntoQC()
        Using s As New StartedScreen()
            Lot()
            ' Run 1 is on the production card with 5 pieces, and run 2 is on the setup card with
            ' 4.
            Exec("INSERT INTO FinalInspectionRun(ID, TimeCardID, RunQty) VALUES(1, 1, 5), (2, 2, 4)")
            Dim f = Sync(s)
            Assert.Empty(Opened(Sub() Click(f.btnAddToQC)))
            ' Only the production run brings 5 of C1 into department 600 under 701, and the
            ' receipt line tied to 702 brings 3 of C2. The setup card's run and the receipt line
            ' without an operation add nothing.
            Assert.Equal("600 C1 DeptRecv 5 701;600 C2 DeptRecv 3 702", Operations())
        End Using
    End Sub

    <Fact>
    Public Sub RemoveFromQC_TakesApprovedRunsUpToTheStockOutOfQCAndBalancesClosedOperations()
        Using s As New StartedScreen()
            Lot()
            ' CloseUsr puts 701 among the closed operations, so its remainder is balanced too.
            Exec("UPDATE OperationDetail SET Status='CloseUsr' WHERE ID=701")
            Stock(600, "C1", 8, 701)
            Stock(600, "C2", 3, 702)
            ' Runs 1 and 2 are approved with 5 good pieces each. Run 3 is NEW and must not move
            ' stock.
            Exec("INSERT INTO FinalInspectionRun(ID, TimeCardID, ReceiptToReleaseID, GoodQty, Status, DateCreated, DateInspected) VALUES(1, 1, NULL, 5, 'APR', '2026-01-10', '2026-01-10'), (2, NULL, 51, 5, 'APR', '2026-01-10', '2026-01-11'), (3, 1, NULL, 9, 'NEW', '2026-01-10', '2026-01-10')")
            Dim f = Sync(s)
            Assert.Empty(Opened(Sub() Click(f.btnMoveFromQC)))
            ' C1 holds 8, so the approved 5 become ManufacUsed -5. C2 holds only 3, so its
            ' approved 5 are capped at -3. Closed 701 still holds 3 of C1, which is balanced with
            ' -3. C2 under 702 is already at 0 and gets no Balance row.
            Assert.Equal("600 C1 DeptRecv 8 701;600 C2 DeptRecv 3 702;600 C1 ManufacUsed -5 701;600 C2 ManufacUsed -3 702;600 C1 Balance -3 701", Operations())
        End Using
    End Sub

    <Fact>
    Public Sub Clear_DeletesEveryDepartmentsOperations()
        Using s As New StartedScreen()
            Stock(600, "C1", 8, 701)
            ' Stock in department 100 as well shows that Clear removes rows of every department,
            ' not only QC.
            Stock(100, "C1", 2, 701)
            Dim f = Sync(s)
            Assert.Empty(Opened(Sub() Click(f.btnClear)))
            Assert.Equal("", Operations())
        End Using
    End Sub

    <Fact>
    Public Sub Report_ShowsTheDepartmentInventoryReportOfQC()
        Using s As New StartedScreen()
            Dim f = Sync(s)
            Dim rep As RKbaseControlLib.frmRep = Assert.Single(Opened(Sub() Click(f.btnReport)))
            ' The report runs for department 600 as its single parameter.
            Assert.Equal({"Name: DepartmentInventory", "Title: DepartmentInventory", "Copies: 0", "Destination: 0", "Parameter1: 600"}, rep.Lines.Items.Cast(Of String).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Button2_BalancesClosedOperationsOutsideQC()
        Using s As New StartedScreen()
            Lot()
            Stock(600, "C2", 3, 702)
            Stock(100, "C3", 4, 703)
            Stock(100, "C1", 6, 701)
            Dim f = Sync(s)
            Assert.Empty(Opened(Sub() Click(f.Button2)))
            ' Only 703's stock in department 100 is balanced, with -4. Operation 702's stock lies
            ' in 600 and 701 is open, so both are left alone.
            Assert.Equal("600 C2 DeptRecv 3 702;100 C3 DeptRecv 4 703;100 C1 DeptRecv 6 701;100 C3 Balance -4 703", Operations())
        End Using
    End Sub
End Class
