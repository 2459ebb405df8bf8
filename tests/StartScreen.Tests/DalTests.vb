Imports StartScreen

''' <summary>The data layer as the forms call it, against rows each test inserts.</summary>
Public Class DalTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so this constructor runs Db.Reset
    ''' before every test, ahead of any rows that test inserts.
    ''' </summary>
    Public Sub New()
        Db.Reset()
    End Sub

    ''' <summary>
    ''' Shop order 7 runs through lot 70 with two operations. Operation 701 has two time cards (good
    ''' 4+3=7, QC 1+2=3), and operation 702 has one (good 5, QC 0), so the sums differ per
    ''' operation.
    ''' </summary>
    Private Shared Sub ShopOrderWithOperations()
        Exec("INSERT INTO MfgOrder(MfgOrderID, EntityID, OrderQty, OrderStatus) VALUES(7, 'P1', 10, 'InProc')")
        Exec("INSERT INTO MfgLot(MfgLotID, LotQty) VALUES(70, 10)")
        Exec("INSERT INTO MfgOrder2MfgLot(MfgOrderID, MfgLotID) VALUES(7, 70)")
        Exec("INSERT INTO OperationDef(OperationID, Number, Name) VALUES(1, '10', 'Turning'), (2, '20', 'Milling')")
        Exec("INSERT INTO OperationDetail(ID, MfgLotID, OperationID, OrderNum) VALUES(701, 70, 1, 1), (702, 70, 2, 2)")
        Exec("INSERT INTO TimeCard(ID, OperationDetailID, EmployeeID, GoodQty, OTKQty) VALUES(1, 701, 1, 4, 1), (2, 701, 1, 3, 2), (3, 702, 1, 5, 0)")
    End Sub

    <Fact>
    Public Sub FillOperations_SumsGoodAndQCQuantitiesOfTheTimeCards()
        ShopOrderWithOperations()
        Dim dt As DataTable = Nothing
        DAL.FillOperations(dt, 7)
        Dim turning = dt.Select("ID=701")(0)
        ' TotalQty is good plus QC: 7+3=10 for turning and 5+0=5 for milling. The expected values
        ' are Decimal literals, so the columns must come back as Decimal for element-wise equality
        ' to hold.
        Assert.Equal({7D, 3D, 10D}, {turning("GoodQty"), turning("QCQty"), turning("TotalQty")})
        Assert.Equal(5D, CDec(dt.Select("ID=702")(0)("TotalQty")))
    End Sub

    <Fact>
    Public Sub FillOperations_OfAnEmptyListOfShopOrders_AddsNothing()
        ShopOrderWithOperations()
        Dim dt As DataTable = Nothing
        ' dt starts as Nothing, so reading Rows after this call also checks that the empty-list
        ' overload still creates the table rather than leaving it unset.
        DAL.FillOperations(dt, New List(Of Integer))
        Assert.Equal(0, dt.Rows.Count)
    End Sub

    ''' <summary>
    ''' Customer 3 has order 31 (Jan 5, open), order 32 (Mar 1, open) and order 33 (Jan 7, closed);
    ''' customer 4 has order 41 (Jan 6, open). Each order has one line of part P1 with a single
    ''' release of 5.
    ''' </summary>
    Private Shared Sub CustomerOrders()
        Exec("INSERT INTO Partners(PartnersID, PartnerName, Role) VALUES(3, 'Acme', 'C'), (4, 'Other', 'C')")
        Exec("INSERT INTO Component(ID, ClassID, Revision) VALUES('P1', 'PN-1', 'A')")
        Exec("INSERT INTO SalesOrderHeader(SalesOrderHeaderID, PartnersID, OrderDate, OrderStatus) VALUES(31, 3, '2026-01-05', 'OPEN'), (32, 3, '2026-03-01', 'OPEN'), (41, 4, '2026-01-06', 'OPEN'), (33, 3, '2026-01-07', 'CLOSE')")
        Exec("INSERT INTO SalesOrderDetail(SalesOrderDetailID, SalesOrderHeaderID, ComponentID, `LineNo`) VALUES(311, 31, 'P1', 1), (321, 32, 'P1', 1), (411, 41, 'P1', 1), (331, 33, 'P1', 1)")
        Exec("INSERT INTO SalesOrderRelease(SalesOrderReleaseID, SalesOrderDetailID, DueDate, ReleaseQty) VALUES('311-01', 311, '2026-02-01', 5), ('321-01', 321, '2026-04-01', 5), ('411-01', 411, '2026-02-01', 5), ('331-01', 331, '2026-02-01', 5)")
    End Sub

    <Fact>
    Public Sub GetSalesOrders_Customer_KeepsTheCustomersOpenOrdersOfThePeriod()
        CustomerOrders()
        ' Of customer 3's orders, 31 and 33 fall in January by OrderDate, but 33 is closed and 32
        ' falls in March, so only release 311-01 remains. With nothing shipped, BalQty equals its
        ' ReleaseQty of 5.
        Dim dt = DAL.GetSalesOrders_Customer(3, #1/1/2026#, #1/31/2026#, "OrderDate", "All", False)
        Assert.Equal({"311-01"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("SalesOrderReleaseID").ToString()).ToArray())
        Assert.Equal(5D, CDec(dt.Rows(0)("BalQty")))
    End Sub

    <Fact>
    Public Sub GetSalesOrders_Customer_FullLogIgnoresTheCustomerAndShippedReleasesDrop()
        CustomerOrders()
        ' A request for the full 5 of release 411-01 leaves it no balance, so it should drop from
        ' the result.
        Exec("INSERT INTO WarehouseRequestDetail(WarehouseRequestDetailID, SalesOrderReleaseID, Qty) VALUES(1, '411-01', 5)")
        ' With the full log, customer 0 and the unset dates are expected to filter nothing. Only
        ' closed 331-01 and shipped 411-01 fall out, and the IDs are sorted because row order is
        ' not asserted.
        Dim dt = DAL.GetSalesOrders_Customer(0, Date.MinValue, Date.MinValue, "DueDate", "All", True)
        Assert.Equal({"311-01", "321-01"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("SalesOrderReleaseID").ToString()).OrderBy(Function(x) x).ToArray())
    End Sub

    <Fact>
    Public Sub FillParts_ThroughTheFirstReleaseApply_GivesTheEarliestOpenRelease()
        CustomerOrders()
        Dim dt As DataTable = Nothing
        ' Class PN-1 maps to component P1. Its open releases fall due Feb 1 (311-01 and 411-01)
        ' and Apr 1 (321-01), so the single row carries Feb 1, and the test pins 311-01 among the
        ' two on that date.
        DAL.FillParts(dt, "PN-1")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(#2/1/2026#, dt.Rows(0)("DueDate"))
        Assert.Equal("311-01", dt.Rows(0)("SalesOrderReleaseID"))
    End Sub

    <Fact>
    Public Sub GetShopOrders_OfAPartAndACustomer_GivesTheOrdersOfBoth()
        ShopOrderWithOperations()
        ' Order 7 builds P1 of class PN-1 and matches by part. Order 9 builds P2 of another class
        ' but belongs to customer 3, so it matches only by customer.
        Exec("INSERT INTO Component(ID, ClassID, Revision) VALUES('P1', 'PN-1', 'A'), ('P2', 'PN-2', 'A')")
        Exec("INSERT INTO MfgOrder(MfgOrderID, EntityID, OrderQty, OrderStatus, PartnersID) VALUES(9, 'P2', 1, 'InProc', 3)")
        Dim dt As New DataTable
        DAL.GetShopOrders(dt, "PN-1", 3)
        Assert.Equal({7, 9}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("MfgOrderID"))).OrderBy(Function(x) x).ToArray())
    End Sub

    <Fact>
    Public Sub FillPartInventory_OfAClassWithSeveralRevisions_ListsEachLotOnce()
        ' Two revisions share class PN-1, but the only lot, L-100, is on P1. Joining over every
        ' component of the class must not repeat it, in either the single-class or the list
        ' overload.
        Exec("INSERT INTO Component(ID, ClassID, Revision) VALUES('P1', 'PN-1', 'A'), ('P1B', 'PN-1', 'B')")
        Exec("INSERT INTO WarehouseMaster VALUES (1, 'Main', 0)")
        Exec("INSERT INTO LotMaster(LotMasterID, LotNo, WarehouseMasterID, Closed, EntityType, EntityID) VALUES(1, 'L-100', 1, 0, 'Comp', 'P1')")
        Exec("INSERT INTO WarehouseOperations(LotMasterID, OperationCode, Qty, SignQty, Date) VALUES(1, 'Manufac', 6, 6, NOW())")
        Dim one As DataTable = Nothing, many As DataTable = Nothing
        DAL.FillPartInventory(one, "PN-1")
        DAL.FillPartInventory(many, New List(Of String)({"PN-1"}))
        Assert.Equal({1, 1}, {one.Rows.Count, many.Rows.Count})
    End Sub

    <Fact>
    Public Sub GetMfgOrderDescription_NamesThePartAndTheCustomer()
        ShopOrderWithOperations()
        Exec("INSERT INTO Partners(PartnersID, PartnerName, Role) VALUES(3, 'Acme', 'C')")
        Exec("UPDATE MfgOrder SET PartnersID=3 WHERE MfgOrderID=7")
        ' The description joins the order's EntityID and the customer's name with " - ". Order 8
        ' does not exist and gives an empty string.
        Assert.Equal("P1 - Acme", DAL.GetMfgOrderDescription(7))
        Assert.Equal("", DAL.GetMfgOrderDescription(8))
    End Sub
End Class
