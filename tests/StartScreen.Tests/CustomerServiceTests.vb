Imports StartScreen

''' <summary>The Customer Service bar: the lookup panel and frmCustomerService as frmMain joins them, on rows each test inserts.</summary>
Public Class CustomerServiceTests
    ' Customer Acme (3) with order 31 (part PN-1, due yesterday, 4 of 10 shipped, PO-777) and blanket 32 (PN-2, due in 20 days);
    ' shop orders 7 (open, operations 701/702, time cards 1/2) and 8 (closed); material STL-1 (lot M-200, PO 50) and AL-2
    ' (short, PO 53); an outside PO 51 at Platers for operation 702; receipts 90 (STL-1 goods) and 92 (service of 702).
    Friend Const Seed = "
INSERT INTO EmployeeMaster VALUES (2,'Sam Sales','ssales');
INSERT INTO Partners(PartnersID,PartnerName,Role,Phone) VALUES (3,'Acme','C','555-1'),(4,'Other','C',NULL),(5,'Steelco','S','555-5'),(6,'Platers Ltd','S','555-6'),(8,'FastShip','S',NULL);
INSERT INTO Contact VALUES (1,'Jane Buyer');
INSERT INTO DeliveryAddress VALUES (1,'1 Main St','Springfield','IL','62701');
INSERT INTO Component(ID,ClassID,Revision,Description,Type,Complete,Tag) VALUES ('P1','PN-1','A','Bracket',2,1,'RED'),('C1','PN-2','A','Pin',1,1,NULL);
INSERT INTO ComponentStructure VALUES ('P1','C1',2);
INSERT INTO ComponentQuantity VALUES ('PN-1',12,3,NULL);
INSERT INTO SalesOrderHeader(SalesOrderHeaderID,PartnersID,EmployeeNo,SalesEmployeeID,OrderDate,OrderStatus,CustomerPONo,ExternalID,IsBlanket,DeliveryAddressID,ContactID) VALUES
 (31,3,1,2,NOW()-INTERVAL 10 DAY,'OPEN','PO-777','S31',0,1,1),(32,3,1,2,NOW()-INTERVAL 5 DAY,'OPEN','BL-1','S32',1,NULL,NULL),(41,4,1,1,NOW()-INTERVAL 5 DAY,'OPEN','X-1','S41',0,NULL,NULL);
INSERT INTO SalesOrderDetail(SalesOrderDetailID,SalesOrderHeaderID,ComponentID,`LineNo`) VALUES (311,31,'P1',1),(321,32,'C1',1),(411,41,'C1',1);
INSERT INTO SalesOrderRelease(SalesOrderReleaseID,SalesOrderDetailID,DueDate,ReleaseQty) VALUES ('311-01',311,NOW()-INTERVAL 1 DAY,10),('321-01',321,NOW()+INTERVAL 20 DAY,5),('411-01',411,NOW()+INTERVAL 9 DAY,1);
INSERT INTO MfgOrder(MfgOrderID,MfgType,OrderType,EntityID,OrderQty,OrderStatus,Priority,PartnersID,CreatedDate) VALUES (7,'M','C','P1',10,'InProc',3,3,NOW()-INTERVAL 30 DAY),(8,'M','C','P1',5,'Closed',1,3,NOW()-INTERVAL 60 DAY);
INSERT INTO MfgOrder2Release VALUES (7,'311-01');
INSERT INTO MfgLot(MfgLotID,LotQty,ComponentFinish) VALUES (70,10,'P1'),(80,5,'P1');
INSERT INTO MfgOrder2MfgLot VALUES (7,70),(8,80);
INSERT INTO OperationDef(OperationID,Number,Name) VALUES (1,'10','Turning'),(2,'20','Plating');
INSERT INTO OperationDetail(ID,MfgLotID,OperationID,OrderNum,Status,EstWorkUnitsID) VALUES (701,70,1,1,'Active',1),(702,70,2,2,'Open',1),(801,80,1,1,'Close',1);
INSERT INTO WorkUnits(WorkUnitsID,Name,Description) VALUES (1,'Lathe','Lathe 1');
INSERT INTO TimeCard(ID,OperationDetailID,EmployeeID,IsSetup,EndTime,GoodQty,OTKQty) VALUES (1,701,1,0,NOW()-INTERVAL 2 DAY,4,1),(2,701,2,0,NOW()-INTERVAL 1 DAY,3,2);
INSERT INTO Materials(MaterialCode,Description,UnitCode) VALUES ('STL-1','Steel bar','kg'),('AL-2','Aluminium sheet','kg');
INSERT INTO OperationDetailToMatl VALUES (1,701,'STL-1',2),(2,702,'AL-2',1);
INSERT INTO WarehouseMaster VALUES (1,'Main',0);
INSERT INTO Documents VALUES (900,'CERT-1','cert.txt','certificate'),(901,'PACK-9','pack.txt','packing');
INSERT INTO LotMaster(LotMasterID,LotNo,WarehouseMasterID,Location,UnitCode,Closed,EntityType,EntityID,EntityDesc,Certificate_DucumentID) VALUES
 (1,'L-100',1,'A1','pcs',0,'Comp','P1','Bracket',900),(2,'M-200',1,'B1','kg',0,'Matl','STL-1','Steel bar',900);
INSERT INTO WarehouseOperations(LotMasterID,OperationCode,SourceID,Qty,SignQty,StatusChangedBy,StatusChangedDate,Date) VALUES
 (1,'Manufac',NULL,6,6,1,NOW()-INTERVAL 3 DAY,NOW()-INTERVAL 3 DAY),(1,'Ship',611,2,-2,1,NOW()-INTERVAL 1 DAY,NOW()-INTERVAL 1 DAY),(2,'WHRecv',91,50,50,1,NOW(),NOW()-INTERVAL 2 DAY),(2,'Issue',602,5,-5,1,NOW(),NOW());
INSERT INTO POHeader VALUES (50,5,NOW()-INTERVAL 20 DAY,'OPEN',1,NULL),(51,6,NOW()-INTERVAL 4 DAY,'OPEN',1,60),(52,5,NOW()-INTERVAL 3 DAY,'OPEN',1,NULL),(53,5,NOW()-INTERVAL 2 DAY,'OPEN',1,NULL);
INSERT INTO PODetail(PODetailID,POHeaderID,WarehouseRequestDetailID,EntityType,EntityID,EntityDesc,UnitCode,Qty,Status) VALUES
 (501,50,NULL,'Matl','STL-1','Steel bar','kg',100,'OPEN'),(511,51,601,'Comp','P1','Bracket','pcs',10,'OPEN'),(521,52,NULL,'Comp','C1','Pin','pcs',40,'OPEN'),(531,53,NULL,'Matl','AL-2','Aluminium sheet','kg',30,'OPEN');
INSERT INTO WarehouseRequestHeader(WarehouseRequestHeaderID,Type,Date,GivenBy,ShippingAgentID,TrackingID) VALUES (60,'O',NOW()-INTERVAL 4 DAY,1,NULL,NULL),(61,'S',NOW()-INTERVAL 1 DAY,1,8,'TRK1'),(62,'I',NOW()-INTERVAL 1 DAY,1,NULL,NULL);
INSERT INTO WarehouseRequestDetail VALUES (601,60,702,NULL,'P1',NULL,10),(611,61,NULL,'311-01','P1',1,4),(602,62,701,NULL,'STL-1',2,5);
INSERT INTO Receipt VALUES (90,50,5,CURDATE(),NOW(),1,'PN-9',901),(92,51,6,NOW()-INTERVAL 40 DAY,NOW(),1,'PN-10',901);
INSERT INTO ReceiptToRelease VALUES (91,90,501,'STL-1',50,2,NULL,NULL),(93,92,511,'P1',2,NULL,702,70);
INSERT INTO Departments VALUES (10,'Machining');
INSERT INTO InventoryOperations(DepartmentID,EntityType,EntityID,Qty,SignQty,OperationDetailID,SourceOperID,MfgLotID,Date) VALUES (10,'Comp','P1',3,3,702,701,70,NOW());
INSERT INTO intran VALUES ('STL-1',NOW()-INTERVAL 1 DAY,'I',5,'B1',NULL,'x7 issue'),('STL-1',NOW()-INTERVAL 2 DAY,'R',50,NULL,'B1','Receiving no.CERT-00001');
INSERT INTO OutsideAttributes VALUES ('PLT','Plating');
INSERT INTO m2m.rcmast VALUES ('R00001',NOW()-INTERVAL 3 DAY,'000051','Platers Ltd','PL1');
INSERT INTO m2m.rcitem VALUES ('R00001','PN-1','A',2);"

    ' ---- Lookups from the panel ----

    <Fact>
    Public Sub Customer_FillsEveryTab()
        ' Customer 3 owns orders 31 and 32 but not 41. Of its shop orders 7 and 8, only 7 shows,
        ' because the hide-closed box starts checked and 8 is Closed. Operations 701 and 702 come
        ' through lot 70 of order 7. Materials STL-1 and AL-2 come from those operations' rows in
        ' OperationDetailToMatl. Request 61 is the shipment of release 311-01.
        Using b As New Bar()
            b.Enter(b.Lk.lkpCustomer, "3")
            Assert.Equal("Acme", b.Lk.txtCustomerName.Text)
            Assert.Equal("31,32", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
            Assert.Equal("7", Vals(b.Cs.dgShopOrders, "MfgOrderID"))
            Assert.Equal("701,702", Vals(b.Cs.dgOperations, "ID"))
            Assert.Equal("61", Vals(b.Cs.dgShippingHistory, "WarehouseRequestHeaderID"))
            Assert.Equal("Parts (2)", b.Cs.lblParts.Text)
            Assert.Equal("AL-2,STL-1", Vals(b.Cs.dgMaterials, "MaterialCode"))
            ' PO 51 counts as outside because its request 60 sends P1 out for operation 702.
            ' Receipt 92 is the service received against it for 702. The goods grid stays empty
            ' for this customer even though receipt 90 exists.
            Assert.Equal("51", Vals(b.Cs.dgOutside, "POHeaderID"))
            Assert.Equal("92", Vals(b.Cs.dgReceivedServices, "ReceiptID"))
            Assert.Equal("", Vals(b.Cs.dgReceivedGoods, "ReceiptID"))
        End Using
    End Sub

    ''' <summary>
    ''' PO-777 is order 31's CustomerPONo, so the box shows that order and its customer, and the
    ''' parts grid shows P1 from detail 311.
    ''' </summary>
    <Fact>
    Public Sub CustomerPO_ShowsItsSalesOrder()
        Using b As New Bar()
            b.Enter(b.Lk.lkpPONo, "PO-777")
            Assert.Equal("31 - Acme", b.Lk.txtPoNo.Text)
            Assert.Equal("31", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
            Assert.Equal("P1", Vals(b.Cs.dgParts, "ID"))
            Assert.Equal("61", Vals(b.Cs.dgShippingHistory, "WarehouseRequestHeaderID"))
            Assert.Equal(frmCustomerService.LastQueryEnum.ByCustomerPo, b.Cs.LastQuery)
        End Using
    End Sub

    <Fact>
    Public Sub SalesOrder_ShowsItsReleasesPartsAndShopOrders()
        Using b As New Bar()
            b.Enter(b.Lk.lkpSalesOrder, "32")
            Assert.EndsWith(" - Acme", b.Lk.txtSalesOrder.Text)
            Assert.Equal("32", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
            Assert.Equal("C1", Vals(b.Cs.dgParts, "ID"))
            Assert.Equal("52", Vals(b.Cs.dgPartPOs, "POHeaderID"))
            Assert.Equal("", Vals(b.Cs.dgShopOrders, "MfgOrderID"))
        End Using
    End Sub

    ''' <summary>
    ''' Order 7 makes P1 for customer 3 and reaches order 31 through release 311-01. The work label
    ''' counts time cards 1 and 2, both on operation 701. The material certificate is lot M-200 of
    ''' STL-1, issued to 701 by request detail 602. The service certificate is receipt 92 for 702,
    ''' and the last label counts the single row of m2m.rcmast.
    ''' </summary>
    <Fact>
    Public Sub ShopOrder_ShowsOperationsWorkMaterialsAndCertificates()
        Using b As New Bar()
            b.Enter(b.Lk.lkpShopOrder, "7")
            Assert.Equal("P1 - Acme", b.Lk.txtShopOrder.Text)
            Assert.Equal("31", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
            Assert.Equal("701,702", Vals(b.Cs.dgOperations, "ID"))
            Assert.Equal("Reported Work (2)", b.Cs.lblTimeCards.Text)
            Assert.Equal("AL-2,STL-1", Vals(b.Cs.dgMaterials, "MaterialCode"))
            Assert.Equal("STL-1", Vals(b.Cs.dgMaterialCerts, "EntityID"))
            Assert.Equal("92", Vals(b.Cs.dgServiceCerts, "ReceiptID"))
            Assert.Equal("Made2Manage (1)", b.Cs.lblFindMatlCerts.Text)
        End Using
    End Sub

    ''' <summary>
    ''' With MfgOrder row 7 gone, receipt 92 is still reached through ReceiptToRelease 93, which
    ''' carries operation 702 and lot 70. The assertion joins both grids with a bar, so one check
    ''' covers both.
    ''' </summary>
    <Fact>
    Public Sub ShopOrder_WithoutItsOrderRow_StillShowsReceiptsAndCertificates()
        Using b As New Bar()
            Exec("DELETE FROM MfgOrder WHERE MfgOrderID=7")
            b.Enter(b.Lk.lkpShopOrder, "7")
            Assert.Equal("92|92", Vals(b.Cs.dgServiceCerts, "ReceiptID") & "|" & Vals(b.Cs.dgReceivedServices, "ReceiptID"))
        End Using
    End Sub

    ''' <summary>
    ''' Operation 702 is OperationDef 2 with status Open, which gives "Plating (Open)". Its lot 70
    ''' belongs to order 7, which lands in the shop order box.
    ''' </summary>
    <Fact>
    Public Sub Operation_ResolvesToItsShopOrder()
        Using b As New Bar()
            b.Enter(b.Lk.txtOperID, "702")
            Assert.Equal("Plating (Open)", b.Lk.txtOperName.Text)
            Assert.Equal("7", b.Lk.lkpShopOrder.Text)
            Assert.Equal("7", Vals(b.Cs.dgShopOrders, "MfgOrderID"))
            Assert.Equal(frmCustomerService.LastQueryEnum.ByShopOrder, b.Cs.LastQuery)
        End Using
    End Sub

    ''' <summary>
    ''' Time card 2 is on operation 701 (OperationDef 1, status Active), which leads to order 7. The
    ''' label still counts 2 because cards 1 and 2 both sit on 701.
    ''' </summary>
    <Fact>
    Public Sub TimeCard_ResolvesThroughItsOperationToTheShopOrder()
        Using b As New Bar()
            b.Enter(b.Lk.txtTimeCard, "2")
            Assert.Equal("701", b.Lk.txtOperID.Text)
            Assert.Equal("Turning (Active)", b.Lk.txtOperName.Text)
            Assert.Equal("7", Vals(b.Cs.dgShopOrders, "MfgOrderID"))
            Assert.Equal("Reported Work (2)", b.Cs.lblTimeCards.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Orders 31 and 32 have SalesEmployeeID 2, while 41 has 1. EmployeeNo is 1 on all three, so a
    ''' match on EmployeeNo with 2 would find none. Parts C1 and P1 come from details 321 and 311.
    ''' </summary>
    <Fact>
    Public Sub Employee_ShowsTheOrdersOfTheSalesEmployee()
        Using b As New Bar()
            b.Enter(b.Lk.lkpEmployee, "2")
            Assert.Equal("Sam Sales", b.Lk.txtEmployee.Text)
            Assert.Equal("31,32", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
            Assert.Equal("C1,P1", Vals(b.Cs.dgParts, "ID"))
        End Using
    End Sub

    ''' <summary>
    ''' PN-1 is the ClassID of component P1. Lot L-100 is P1's only lot and has two
    ''' WarehouseOperations rows (Manufac and Ship), so the movement grid lists L-100 twice.
    ''' </summary>
    <Fact>
    Public Sub PartNumber_ShowsThePartEverywhere()
        Using b As New Bar()
            b.Enter(b.Lk.lkpPartNo, "PN-1")
            Assert.Equal("Bracket", b.Lk.txtPartNo.Text)
            Assert.Equal("31", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
            Assert.Equal("P1", Vals(b.Cs.dgParts, "ID"))
            Assert.Equal("L-100", Vals(b.Cs.dgPartInventory, "LotNo"))
            Assert.Equal("L-100,L-100", Vals(b.Cs.dgMovement, "LotNo"))
            Assert.Equal("61", Vals(b.Cs.dgShippingHistory, "WarehouseRequestHeaderID"))
        End Using
    End Sub

    <Fact>
    Public Sub PartTag_ShowsTheTaggedParts()
        Using b As New Bar()
            b.Lk.cboTag.SelectedValue = "RED"
            Pump()
            Assert.Equal("31", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
            Assert.Equal("P1", Vals(b.Cs.dgParts, "ID"))
            Assert.Equal("51", Vals(b.Cs.dgOutside, "POHeaderID"))
        End Using
    End Sub

    <Fact>
    Public Sub Material_ShowsItsLotsPurchaseOrdersAndCertificates()
        Using b As New Bar()
            b.Enter(b.Lk.lkpMaterial, "STL-1")
            Assert.Equal("Steel bar", b.Lk.txtMaterial.Text)
            Assert.Equal("STL-1", Vals(b.Cs.dgMaterials, "MaterialCode"))
            Assert.Equal("M-200", Vals(b.Cs.dgMatlInventory, "LotNo"))
            Assert.Equal("50", Vals(b.Cs.dgMatlPOs, "POHeaderID"))
            Assert.Equal("2", Vals(b.Cs.dgMaterialCerts, "LotMasterID"))
        End Using
    End Sub

    ''' <summary>
    ''' Order 8 is Closed, so it shows only while the box is unchecked. The final sales order lookup
    ''' runs with the box checked again; order 8 is linked to no release of order 31 in any case, so
    ''' only 7 is expected.
    ''' </summary>
    <Fact>
    Public Sub ShowOnlyOpenShopOrders_HidesAndShowsTheClosedOnes()
        Using b As New Bar()
            Assert.True(b.Lk.chbHideClosed.Checked)
            b.Enter(b.Lk.lkpCustomer, "3")
            Assert.Equal("7", Vals(b.Cs.dgShopOrders, "MfgOrderID"))
            b.Lk.chbHideClosed.Checked = False
            Pump()
            Assert.Equal("7,8", Vals(b.Cs.dgShopOrders, "MfgOrderID"))
            b.Lk.chbHideClosed.Checked = True
            Pump()
            Assert.Equal("7", Vals(b.Cs.dgShopOrders, "MfgOrderID"))
            b.Enter(b.Lk.lkpSalesOrder, "31")
            Assert.Equal("7", Vals(b.Cs.dgShopOrders, "MfgOrderID"))
        End Using
    End Sub

    ''' <summary>
    ''' The unknown part is typed inside Ui.Opened rather than through Bar.Enter, because Bar.Enter
    ''' asserts that nothing was opened, and here the not-found box is expected. The unknown
    ''' material goes through Bar.Enter, so it must clear the description without opening any box.
    ''' </summary>
    <Fact>
    Public Sub UnknownPartOrMaterial_ClearsTheFoundDescription()
        Using b As New Bar()
            b.Enter(b.Lk.lkpPartNo, "PN-1")
            Dim boxes = Ui.Opened(Sub() Ui.Enter(b.Lk.lkpPartNo, "NOPE"))
            Assert.Equal("", b.Lk.txtPartNo.Text)
            Assert.Contains("Part No. not found.", Texts(boxes.Single()))
            b.Enter(b.Lk.lkpMaterial, "STL-1")
            b.Enter(b.Lk.lkpMaterial, "NOPE")
            Assert.Equal("", b.Lk.txtMaterial.Text)
        End Using
    End Sub

    ''' <summary>
    ''' After operation 702 the shop order box holds 7, and the material lookup empties it. Entering
    ''' the same operation number again must still fill it in, so an unchanged operation number must
    ''' not be skipped.
    ''' </summary>
    <Fact>
    Public Sub Operation_EnteredAgainAfterAnotherLookup_LoadsItsShopOrder()
        Using b As New Bar()
            b.Enter(b.Lk.txtOperID, "702")
            b.Enter(b.Lk.lkpMaterial, "STL-1")
            Assert.Equal("", b.Lk.lkpShopOrder.Text)
            b.Enter(b.Lk.txtOperID, "702")
            Assert.Equal("7", b.Lk.lkpShopOrder.Text)
            Assert.Equal(frmCustomerService.LastQueryEnum.ByShopOrder, b.Cs.LastQuery)
        End Using
    End Sub

    ''' <summary>
    ''' Three customers are entered, so two Back clicks step from 5 to 4 to 3. The sales order
    ''' lookup's Filter then reads PartnersID=3, which ties it to the restored customer. After two
    ''' PO lookups, one Back restores the first PO and its order text. Each Back is wrapped in
    ''' NoBox, so it must open no box.
    ''' </summary>
    <Fact>
    Public Sub Back_StepsThroughEarlierCustomersAndRestoresAPO()
        Using b As New Bar()
            For Each customer In {"3", "4", "5"}
                b.Enter(b.Lk.lkpCustomer, customer)
            Next
            Bar.NoBox(Sub() Click(b.Lk.btnBack))
            Bar.NoBox(Sub() Click(b.Lk.btnBack))
            Assert.Equal("Acme|PartnersID=3", b.Lk.txtCustomerName.Text & "|" & b.Lk.lkpSalesOrder.Filter)
            b.Enter(b.Lk.lkpPONo, "PO-777")
            b.Enter(b.Lk.lkpPONo, "BL-1")
            Bar.NoBox(Sub() Click(b.Lk.btnBack))
            Assert.Equal("PO-777|31 - Acme", b.Lk.CustomerPO & "|" & b.Lk.txtPoNo.Text)
        End Using
    End Sub

    ''' <summary>
    ''' After customer 3 every listed grid has rows (see the first test), so zero rows in each,
    ''' together with IsClear, show that Clear emptied them rather than the lookup finding nothing.
    ''' </summary>
    <Fact>
    Public Sub ClearAll_EmptiesThePanelAndEveryGrid()
        Using b As New Bar()
            b.Enter(b.Lk.lkpCustomer, "3")
            Bar.NoBox(Sub() Click(b.Lk.btnClear))
            Assert.Equal("", b.Lk.lkpCustomer.Text & b.Lk.txtCustomerName.Text)
            For Each g In {b.Cs.dgSalesOrders, b.Cs.dgShopOrders, b.Cs.dgParts, b.Cs.dgMaterials, b.Cs.dgShippingHistory, b.Cs.dgReceivedServices}
                Assert.Equal(0, g.Rows.Count)
            Next
            Assert.True(b.Cs.IsClear)
        End Using
    End Sub

    ''' <summary>
    ''' Order 41 moves to customer 3 after the lookup has run. It can appear only if Refresh queries
    ''' the database again with the last lookup, giving 31, 32 and now 41.
    ''' </summary>
    <Fact>
    Public Sub Refresh_RunsTheLastLookupAgain()
        Using b As New Bar()
            b.Enter(b.Lk.lkpCustomer, "3")
            Exec("UPDATE SalesOrderHeader SET PartnersID=3 WHERE SalesOrderHeaderID=41")
            Click(b.Lk.btnRefresh)
            Assert.Equal("31,32,41", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
        End Using
    End Sub

    <Fact>
    Public Sub Lookups_AfterOthers_ReloadAndRefreshTheirOwn()
        Using b As New Bar()
            ' A lookup cleared by the one before it (shop order, time card, material) still runs.
            b.Enter(b.Lk.lkpShopOrder, "8")
            ' Each Enter here must open no box. The employee box must keep its 2 even though a
            ' shop order lookup ran just before.
            b.Enter(b.Lk.lkpEmployee, "2")
            Assert.Equal("2", b.Lk.lkpEmployee.Text)
            Assert.Equal("31,32", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
            b.Enter(b.Lk.txtTimeCard, "1")
            b.Enter(b.Lk.txtTimeCard, "2")
            b.Enter(b.Lk.lkpMaterial, "STL-1")
            ' PN-2 is C1's ClassID, so after the time card and material lookups the parts grid
            ' holds only C1.
            b.Enter(b.Lk.lkpPartNo, "PN-2")
            Assert.Equal("C1", Vals(b.Cs.dgParts, "ID"))
            ' Refresh and the open-orders box reload an employee or a tag lookup, not the one before.
            b.Enter(b.Lk.lkpShopOrder, "8")
            b.Enter(b.Lk.lkpEmployee, "2")
            Click(b.Lk.btnRefresh)
            ' No release is linked to shop order 8, so 31 and 32 can only come from rerunning the
            ' employee lookup, not the shop order one.
            Assert.Equal("31,32", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
            b.Lk.cboTag.SelectedValue = "RED"
            Pump()
            b.Lk.chbHideClosed.Checked = False
            Pump()
            ' Both shop orders make P1, the RED part, so with closed orders shown the tag lookup
            ' yields 7 and 8. Order 31 is the only one with a P1 line.
            Assert.Equal("7,8", Vals(b.Cs.dgShopOrders, "MfgOrderID"))
            Assert.Equal("31", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
        End Using
    End Sub

    ' ---- Sales Orders tab ----

    <Fact>
    Public Sub SalesOrders_DisplayDateTypePeriodAndFullLog_QueryAgain()
        Using b As New Bar()
            b.Enter(b.Lk.lkpCustomer, "3")
            ' Blankets leaves only order 32, the one with IsBlanket 1. With All plus the full log,
            ' order 41 of customer 4 appears too.
            b.Cs.cboSalesOrderDisplay.SelectedValue = "Blankets"
            Pump()
            Assert.Equal("32", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
            b.Cs.cboSalesOrderDisplay.SelectedValue = "All"
            b.Cs.chbFullLog.Checked = True
            Pump()
            Assert.Equal("31,32,41", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
            ' Order dates are 10, 5 and 5 days back for 31, 32 and 41, so a From date 7 days back
            ' drops 31.
            b.Cs.cboDateType.SelectedValue = "OrderDate"
            b.Cs.ctlBacklogPeriod.DateFrom = Date.Today.AddDays(-7)
            Pump()
            Assert.Equal("32,41", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
            ' The releases are due 1 day back, 20 days ahead and 9 days ahead, so by DueDate all
            ' three fall after the From date.
            b.Cs.cboDateType.SelectedValue = "DueDate"
            Pump()
            Assert.Equal("31,32,41", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
            ' A To date 10 days ahead drops 32, whose release is due in 20 days.
            b.Cs.ctlBacklogPeriod.DateTo = Date.Today.AddDays(10)
            Pump()
            Assert.Equal("31,41", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
        End Using
    End Sub

    <Fact>
    Public Sub SalesOrders_SelectedOrder_ShowsShipToAndContact()
        Using b As New Bar()
            b.Enter(b.Lk.lkpCustomer, "3")
            ' Order 31 has delivery address 1 and contact 1, and the ship-to text joins city,
            ' street, state and ZIP in that order. Order 32 has both keys NULL, so both boxes must
            ' empty rather than keep 31's values.
            Sel(b.Cs.dgSalesOrders, "SalesOrderHeaderID", 31)
            Assert.Equal("Springfield, 1 Main St, IL, 62701", b.Cs.txtShipTo.Text)
            Assert.Equal("Jane Buyer", b.Cs.txtContact.Text)
            Sel(b.Cs.dgSalesOrders, "SalesOrderHeaderID", 32)
            Assert.Equal("", b.Cs.txtShipTo.Text & b.Cs.txtContact.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SalesOrders_Links_OpenTheOrderPartAndRelease()
        Using b As New Bar()
            b.Enter(b.Lk.lkpSalesOrder, "31")
            ' The titles come from frmView.LoadRecordByKey as view name and key. The part link
            ' therefore opens the product view by component ID P1, not by class PN-1, and the PO
            ' column opens release 311-01.
            Assert.Equal("SalesOrder (key 31)", Link(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
            Assert.Equal("product (key P1)", Link(b.Cs.dgSalesOrders, "ClassID"))
            Assert.Equal("SalesOrderRelease (key 311-01)", Link(b.Cs.dgSalesOrders, "CustomerPONo"))
        End Using
    End Sub

    <Fact>
    Public Sub SalesOrders_Colours_MarkBlanketsLateRowsAndShortQuantities()
        ' Order 31's release was due yesterday, and its cells are pink with a red TIQ. Blanket 32
        ' is the only bold row and is not pink; its release is 20 days ahead.
        Using b As New Bar()
            b.Enter(b.Lk.lkpCustomer, "3")
            Dim g = b.Cs.dgSalesOrders
            Dim late = Row(g, "SalesOrderHeaderID", 31), blanket = Row(g, "SalesOrderHeaderID", 32)
            Assert.Equal(Color.LightPink, Paint(g, late, "Description_Pref").BackColor)
            Assert.Equal(Color.Red, Paint(g, late, "TIQ").BackColor)
            Assert.Equal(Color.LightPink, Paint(g, late, "EOQ").BackColor)
            Assert.True(Paint(g, blanket, "Description_Pref").Font.Bold)
            Assert.False(Paint(g, late, "Description_Pref").Font.Bold)
            Assert.NotEqual(Color.LightPink, Paint(g, blanket, "Description_Pref").BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub SalesOrders_DoubleClick_LooksUpTheOrderAndKeepsTheList()
        ' Double-clicking row 32 looks it up as a sales order and switches to the parts tab, while
        ' the sales order grid keeps the customer's two orders. A later part lookup does replace
        ' the list, and only 31 has a PN-1 line.
        Using b As New Bar()
            b.Enter(b.Lk.lkpCustomer, "3")
            Sel(b.Cs.dgSalesOrders, "SalesOrderHeaderID", 32)
            Invoke(b.Cs.dgSalesOrders, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 30, 0))
            Pump()
            Assert.Equal("32", b.Lk.lkpSalesOrder.Text)
            Assert.Equal("C1", Vals(b.Cs.dgParts, "ID"))
            Assert.Equal("31,32", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
            Assert.Same(b.Cs.tabPartsAvailability, b.Cs.tabItems.SelectedTab)
            b.Enter(b.Lk.lkpPartNo, "PN-1")
            Assert.Equal("31", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
        End Using
    End Sub

    <Fact>
    Public Sub SalesOrders_ContextMenu_QuantitiesAndLotWritesBackAndFilterLooksUp()
        Using b As New Bar()
            b.Enter(b.Lk.lkpCustomer, "3")
            Sel(b.Cs.dgSalesOrders, "SalesOrderHeaderID", 31)
            ' The dialog gets ClassID PN-1 from order 31's part P1. The new TIQ and EOQ must show
            ' in the bound row at once, and EOQ must be stored as EstReleaseQty for PN-1.
            Dim f = InDialog(Of frmComponentQtys)(Sub() b.Cs.mnuQuantities.PerformClick(), Sub(q)
                                                                                             q.txtTIQ.Text = "2"
                                                                                             q.txtEOQ.Text = "20"
                                                                                             q.btnOK.PerformClick()
                                                                                         End Sub)
            Assert.Equal("PN-1", f.ClassID)
            Dim r = CType(b.Cs.dgSalesOrders.SelectedRows(0).DataBoundItem, DataRowView)
            Assert.Equal({2.0, 20.0}, {CDbl(r("TIQ")), CDbl(r("EOQ"))})
            Assert.Equal(20D, CDec(Scalar("SELECT EstReleaseQty FROM ComponentQuantity WHERE ClassID='PN-1'")))
            ' Filter on the context menu looks up the selected order 31 through the sales order
            ' box.
            b.Cs.mnuFilter.PerformClick()
            Pump()
            Assert.Equal("31", b.Lk.lkpSalesOrder.Text)
            Assert.Equal("31", Vals(b.Cs.dgSalesOrders, "SalesOrderHeaderID"))
        End Using
    End Sub

    <Fact>
    Public Sub SalesOrders_Reports_BacklogNewOrdersAndBlankets()
        Using b As New Bar()
            b.Enter(b.Lk.lkpCustomer, "3")
            b.Cs.ctlBacklogPeriod.DateFrom = #1/5/2026#
            b.Cs.ctlBacklogPeriod.DateTo = #2/5/2026#
            ' Report joins the single frmRep's lines with vbLf; Execute writes one "key: value"
            ' line per property. The backlog gets customer 3, the two period dates, two False
            ' flags and a fixed sixth date.
            Dim backlog = Report(Sub() Click(b.Cs.lblBacklog))
            Assert.Contains("Name: SalesOrderBacklog" & vbLf & "Title: Sales Order Backlog", backlog)
            Assert.Contains(String.Format("Parameter1: 3{0}Parameter2: {1}{0}Parameter3: {2}{0}Parameter4: False{0}Parameter5: False{0}Parameter6: {3}", vbLf, #1/5/2026#, #2/5/2026#, #1/1/2000#), backlog)
            ' With the full log checked, the new orders report gets the two dates first and 0 in
            ' the third slot.
            b.Cs.chbFullLog.Checked = True
            Assert.Contains(String.Format("Parameter1: {1}{0}Parameter2: {2}{0}Parameter3: 0", vbLf, #1/5/2026#, #2/5/2026#), Report(Sub() Click(b.Cs.lblNewOrders)))
            Assert.Contains("Name: GWBlankets", Report(Sub() Click(b.Cs.lblBlanketsReport)))
        End Using
    End Sub

    <Fact>
    Public Sub SalesOrders_ExportToExcelAndBlanketsExcel_WriteTheSheets()
        Using b As New Bar()
            b.Enter(b.Lk.lkpCustomer, "3")
            ' Both PO numbers are in the backlog sheet. The blankets sheet holds BL-1 only,
            ' because order 31 is not a blanket.
            Dim backlog = Sheet("Backlog", Sub() Click(b.Cs.lblExportToExcel))
            Assert.Contains(">PO-777<", backlog)
            Assert.Contains(">BL-1<", backlog)
            Dim blankets = Sheet("Blankets", Sub() Click(b.Cs.lblBlanketsExcel))
            Assert.Contains(">Blanket PO No.<", blankets)
            Assert.Contains(">BL-1<", blankets)
            Assert.DoesNotContain(">PO-777<", blankets)
        End Using
    End Sub

    ' ---- Shop Orders tab ----

    <Fact>
    Public Sub ShopOrders_OrderOperationAndWork_FollowTheSelection()
        Using b As New Bar()
            b.Enter(b.Lk.lkpCustomer, "3")
            ' Closed order 8 is shown so that it can be selected; its only operation is 801.
            b.Lk.chbHideClosed.Checked = False
            Pump()
            Sel(b.Cs.dgShopOrders, "MfgOrderID", 8)
            Assert.Equal("801", Vals(b.Cs.dgOperations, "ID"))
            Sel(b.Cs.dgShopOrders, "MfgOrderID", 7)
            Sel(b.Cs.dgOperations, "ID", 701)
            ' Cards 1 and 2 on operation 701 give QC 1+2=3 and good 4+3=7, and 10 matches their
            ' sum. Operation 702 has no cards, so the work grid must empty rather than keep 701's
            ' rows.
            Assert.Equal("1,2", Vals(b.Cs.dgWork, "ID"))
            Assert.Equal("Qty in QC: 3 pcs|Good Qty: 7 pcs|Total Qty: 10 pcs", b.Cs.lblQCQty.Text & "|" & b.Cs.lblGoodQty.Text & "|" & b.Cs.lblTotalQty.Text)
            Sel(b.Cs.dgOperations, "ID", 702)
            Assert.Equal("", Vals(b.Cs.dgWork, "ID"))
            Assert.Equal(Color.LightPink, Paint(b.Cs.dgShopOrders, Row(b.Cs.dgShopOrders, "MfgOrderID", 7), "EntityID").BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub ShopOrders_LinksAndDoubleClick()
        Using b As New Bar()
            b.Enter(b.Lk.lkpCustomer, "3")
            ' The operation's name opens OperationDef 1, and its work unit column opens Machine 1,
            ' the estimated work unit of 701. The double-click at the end hits the grid's only
            ' row, order 7.
            Assert.Equal("mfg_order (key 7)", Link(b.Cs.dgShopOrders, "MfgOrderID"))
            Assert.Equal("product (key P1)", Link(b.Cs.dgShopOrders, "EntityID"))
            Assert.Equal("operation (key 701)", Link(b.Cs.dgOperations, "ID"))
            Assert.Equal("OperationDef (key 1)", Link(b.Cs.dgOperations, "Name"))
            Assert.Equal("Machine (key 1)", Link(b.Cs.dgOperations, "EstWorkUnitsID"))
            Assert.Equal("lot (key 2)", Link(b.Cs.dgWork, "ID"))
            Invoke(b.Cs.dgShopOrders, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 30, 0))
            Pump()
            Assert.Equal("7", b.Lk.lkpShopOrder.Text)
            Assert.Equal(frmCustomerService.LastQueryEnum.ByShopOrder, b.Cs.LastQuery)
        End Using
    End Sub

    ' ---- Shipping History, Parts and Material Availability ----

    <Fact>
    Public Sub ShippingHistory_Links()
        Using b As New Bar()
            b.Enter(b.Lk.lkpSalesOrder, "31")
            ' Request 61 ships release 311-01 of order 31. The tracking link's title carries the
            ' request's shipping agent 8 and its TrackingID TRK1.
            Dim g = b.Cs.dgShippingHistory
            Assert.Equal("WarehouseRequest (key 61)", Link(g, "WarehouseRequestHeaderID"))
            Assert.Equal("product (key P1)", Link(g, "ClassID"))
            Assert.Equal("SalesOrder (key 31)", Link(g, "SalesOrderHeaderID"))
            Assert.Equal("TrackingInfo 8 (key TRK1)", Link(g, "TrackingID"))
            Assert.Equal("SalesOrderRelease (key 311-01)", Link(g, "CustomerPONo"))
        End Using
    End Sub

    <Fact>
    Public Sub PartsAvailability_ShowAllDetailsDepartmentsAndAssemblyComponents()
        Using b As New Bar()
            Exec("UPDATE PODetail SET Status='CLOSE' WHERE PODetailID=521")
            b.Enter(b.Lk.lkpCustomer, "3")
            Assert.Equal("P1", Vals(b.Cs.dgParts, "ID"))
            b.Cs.chbShowAllParts.Checked = True
            Pump()
            Assert.Equal("C1,P1", Vals(b.Cs.dgParts, "ID"))
            Sel(b.Cs.dgParts, "ID", "P1")
            Assert.Equal("L-100", Vals(b.Cs.dgPartInventory, "LotNo"))
            Assert.Equal("51", Vals(b.Cs.dgPartPOs, "POHeaderID"))
            Assert.Equal("10. Turning|20. Plating|7|3.0000", Vals(b.Cs.dgDepartmentInventory, "SourceOperation") & "|" & Vals(b.Cs.dgDepartmentInventory, "DestinationOperation") & "|" & Vals(b.Cs.dgDepartmentInventory, "MfgOrderID") & "|" & Vals(b.Cs.dgDepartmentInventory, "TotalQty"))
            Assert.False(b.Cs.splitAssemblies.Panel2Collapsed)
            Assert.Equal("C1", Vals(b.Cs.dgAssemblyComponent, "ID"))
            Assert.Equal("2", Vals(b.Cs.dgAssemblyComponent, "Count"))
            ' A component's own lot and open PO show, though the assembly's filter was in force.
            Exec("INSERT INTO LotMaster(LotMasterID,LotNo,WarehouseMasterID,EntityType,EntityID) VALUES (3,'L-300',1,'Comp','C1');
                  INSERT INTO WarehouseOperations(LotMasterID,OperationCode,Qty,SignQty,Date) VALUES (3,'Manufac',7,7,NOW());
                  UPDATE PODetail SET Status='OPEN' WHERE PODetailID=521")
            ' Clicking C1 in the assembly grid must show C1's new lot L-300 and reopened PO 52,
            ' not P1's. Selecting C1 in the parts grid collapses the panel, since C1 has no
            ' structure rows of its own.
            Sel(b.Cs.dgAssemblyComponent, "ID", "C1")
            Invoke(b.Cs.dgAssemblyComponent, "OnCellClick", New DataGridViewCellEventArgs(0, 0))
            Assert.Equal("L-300|52", Vals(b.Cs.dgPartInventory, "LotNo") & "|" & Vals(b.Cs.dgPartPOs, "POHeaderID"))
            Sel(b.Cs.dgParts, "ID", "C1")
            Assert.True(b.Cs.splitAssemblies.Panel2Collapsed)
            Assert.Equal("52", Vals(b.Cs.dgPartPOs, "POHeaderID"))
        End Using
    End Sub

    <Fact>
    Public Sub PartsAvailability_LinksAndDoubleClick()
        Using b As New Bar()
            b.Enter(b.Lk.lkpPartNo, "PN-1")
            Assert.Equal("product (key P1)", Link(b.Cs.dgParts, "ID"))
            ' The on-hand column opens the same product view as the ID. Double-clicking the
            ' assembly grid looks up C1 and replaces the parts grid with it.
            Assert.Equal("product (key P1)", Link(b.Cs.dgParts, "OnHand"))
            Assert.Equal("LotMaster (key 1)", Link(b.Cs.dgPartInventory, "LotNo"))
            Assert.Equal("POGoods (key 51)", Link(b.Cs.dgPartPOs, "POHeaderID"))
            Assert.Equal("operation (key 701)", Link(b.Cs.dgDepartmentInventory, "SourceOperation"))
            Assert.Equal("operation (key 702)", Link(b.Cs.dgDepartmentInventory, "DestinationOperation"))
            Assert.Equal("mfg_order (key 7)", Link(b.Cs.dgDepartmentInventory, "MfgOrderID"))
            Sel(b.Cs.dgAssemblyComponent, "ID", "C1")
            Invoke(b.Cs.dgAssemblyComponent, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 30, 0))
            Pump()
            Assert.Equal("C1", b.Lk.lkpPartNo.Text)
            Assert.Equal("C1", Vals(b.Cs.dgParts, "ID"))
        End Using
    End Sub

    <Fact>
    Public Sub MaterialAvailability_SelectionLinksAndDoubleClick()
        Using b As New Bar()
            b.Enter(b.Lk.lkpShopOrder, "7")
            Sel(b.Cs.dgMaterials, "MaterialCode", "STL-1")
            Assert.Equal("M-200", Vals(b.Cs.dgMatlInventory, "LotNo"))
            Assert.Equal("50", Vals(b.Cs.dgMatlPOs, "POHeaderID"))
            ' Row finds STL-1's index, so its links are clicked on that row rather than on row 0,
            ' which may hold AL-2.
            Dim r = Row(b.Cs.dgMaterials, "MaterialCode", "STL-1")
            Assert.Equal("material (key STL-1)", Link(b.Cs.dgMaterials, "MaterialCode", r))
            Assert.Equal("material (key STL-1)", Link(b.Cs.dgMaterials, "Available", r))
            Assert.Equal("LotMaster (key 2)", Link(b.Cs.dgMatlInventory, "LotNo"))
            Assert.Equal("POGoods (key 50)", Link(b.Cs.dgMatlPOs, "POHeaderID"))
            Invoke(b.Cs.dgMaterials, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 30, 0))
            Pump()
            Assert.Equal("STL-1", b.Lk.lkpMaterial.Text)
            Assert.Equal("STL-1", Vals(b.Cs.dgMaterials, "MaterialCode"))
        End Using
    End Sub

    <Fact>
    Public Sub MaterialAvailability_NegativeAvailability_ListsTheShortMaterials()
        ' Only AL-2 is listed: it has no lot, while STL-1's lot took 50 in and 5 out. Distinct
        ' lets the check pass whether PO 53 fills one row or several.
        Using b As New Bar()
            b.Enter(b.Lk.lkpMaterial, "STL-1")
            Bar.NoBox(Sub() Click(b.Cs.lblNegativeAvailability))
            Assert.Equal("AL-2", Vals(b.Cs.dgMaterials, "MaterialCode"))
            Assert.Equal("-10.0000", Vals(b.Cs.dgMaterials, "Available"))
            Sel(b.Cs.dgMaterials, "MaterialCode", "AL-2")
            Assert.Equal({"53"}, Vals(b.Cs.dgMatlPOs, "POHeaderID").Split(","c).Distinct())
            Assert.Equal("", Vals(b.Cs.dgMatlInventory, "LotNo"))
        End Using
    End Sub

    <Fact>
    Public Sub Lookup_WithTheTabShown_DetailGridsFollowTheSelectedMaterialAndOperation()
        Using b As New Bar()
            ' Lot A-300 for AL-2 and card 3 on operation 702 give every detail grid rows for both
            ' masters. The Distinct checks then fail if a grid mixes rows of the selected
            ' operation or material with the other's. Each tab is shown before the lookup or
            ' Refresh runs.
            Exec("INSERT INTO LotMaster(LotMasterID,LotNo,WarehouseMasterID,EntityType,EntityID) VALUES (3,'A-300',1,'Matl','AL-2');
                  INSERT INTO WarehouseOperations(LotMasterID,OperationCode,Qty,SignQty,Date) VALUES (3,'WHRecv',7,7,NOW());
                  INSERT INTO TimeCard(ID,OperationDetailID,EmployeeID,IsSetup,EndTime,GoodQty,OTKQty) VALUES (3,702,1,0,NOW(),1,0)")
            b.Cs.tabItems.SelectedTab = b.Cs.tabShopOrders
            Pump()
            b.Enter(b.Lk.lkpCustomer, "3")
            Dim operation = CType(b.Cs.dgOperations.SelectedRows(0).DataBoundItem, DataRowView)("ID").ToString()
            Assert.Equal({operation}, Vals(b.Cs.dgWork, "OperationDetailID").Split(","c).Distinct())
            b.Cs.tabItems.SelectedTab = b.Cs.tabMaterialAvailability
            Pump()
            Click(b.Lk.btnRefresh)
            Dim material = CType(b.Cs.dgMaterials.SelectedRows(0).DataBoundItem, DataRowView)("MaterialCode").ToString()
            Assert.Equal({material}, Vals(b.Cs.dgMatlInventory, "EntityID").Split(","c).Distinct())
            Assert.Equal({material}, Vals(b.Cs.dgMatlPOs, "EntityID").Split(","c).Distinct())
        End Using
    End Sub

    ' ---- Outside, Received, Movement, Certificates ----

    <Fact>
    Public Sub Outside_LoadsOnEntryAndOnRefresh()
        Using b As New Bar()
            Exec("UPDATE POHeader SET Status='CLOSE' WHERE POHeaderID=51")
            b.Cs.tabItems.SelectedTab = b.Cs.tabOutside
            Pump()
            Assert.Equal("", Vals(b.Cs.dgOutside, "POHeaderID"))
            Exec("UPDATE POHeader SET Status='OPEN' WHERE POHeaderID=51")
            Bar.NoBox(Sub() Click(b.Cs.btnRefresh))
            Assert.Equal("51|P1|Platers Ltd|8.0000", Vals(b.Cs.dgOutside, "POHeaderID") & "|" & Vals(b.Cs.dgOutside, "ID") & "|" & Vals(b.Cs.dgOutside, "PartnerName") & "|" & Vals(b.Cs.dgOutside, "BalQty"))
            Assert.Equal("product (key P1)", Link(b.Cs.dgOutside, "ID"))
            Assert.Equal("POGoods (key 51)", Link(b.Cs.dgOutside, "POHeaderID"))
            Assert.Equal("mfg_order (key 7)", Link(b.Cs.dgOutside, "MfgOrderID"))
        End Using
    End Sub

    <Fact>
    Public Sub Outside_ShowInExcelAndPrint()
        Using b As New Bar()
            b.Cs.tabItems.SelectedTab = b.Cs.tabOutside
            Pump()
            Assert.Contains(">Platers Ltd<", Sheet("What's Outside", Sub() Invoke(b.Cs.lblExport, "OnClick", EventArgs.Empty)))
            ' The first print shows balance 8. Row 93 is then raised to 7 and Refresh run, so the
            ' second print must show 10-7=3; a print that reused the first data would fail.
            For Each qty In {8, 3}
                Dim rep = Ui.Opened(Sub() Click(b.Cs.btnPrint)).OfType(Of RKbaseControlLib.frmRep).Single()
                Assert.Contains("Name: WhatsOutside", Texts(rep))
                Assert.Equal(qty, CInt(CType(rep.Grid.DataSource, DataTable).Rows(0)("BalQty")))
                Exec("UPDATE ReceiptToRelease SET Qty=7 WHERE ReceiptToReleaseID=93")
                Click(b.Cs.btnRefresh)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Received_DateRangeSupplierServiceTypeAndM2M_Refilter()
        Using b As New Bar()
            ' Receipt 90 is dated today and 92 forty days back, so From 60 days back shows both
            ' and To 30 days back drops 90. Moving 90 back 50 days brings it into range before the
            ' supplier is entered.
            b.Cs.ctlDate.DateFrom = Date.Today.AddDays(-60)
            Pump()
            Assert.Equal("90|92", Vals(b.Cs.dgReceivedGoods, "ReceiptID") & "|" & Vals(b.Cs.dgReceivedServices, "ReceiptID"))
            b.Cs.ctlDate.DateTo = Date.Today.AddDays(-30)
            Pump()
            Assert.Equal("|92", Vals(b.Cs.dgReceivedGoods, "ReceiptID") & "|" & Vals(b.Cs.dgReceivedServices, "ReceiptID"))
            Exec("UPDATE Receipt SET Date=NOW()-INTERVAL 50 DAY WHERE ReceiptID=90")
            b.Enter(b.Cs.lkpSupplier, "6")
            Assert.Equal("Platers Ltd", b.Cs.txtSupplier.Text)
            Assert.Equal("90|92", Vals(b.Cs.dgReceivedGoods, "ReceiptID") & "|" & Vals(b.Cs.dgReceivedServices, "ReceiptID"))
            ' Each later step first deletes one receipt's ReceiptToRelease rows, so a grid loses
            ' that receipt only if the next filter change queries again.
            Exec("DELETE FROM ReceiptToRelease WHERE ReceiptID=92")
            b.Enter(b.Cs.RKbaseLookup1, "PLT")
            Assert.Equal("90|", Vals(b.Cs.dgReceivedGoods, "ReceiptID") & "|" & Vals(b.Cs.dgReceivedServices, "ReceiptID"))
            Exec("DELETE FROM ReceiptToRelease WHERE ReceiptID=90")
            b.Cs.chbM2M.Checked = True
            Pump()
            Assert.Equal("|", Vals(b.Cs.dgReceivedGoods, "ReceiptID") & "|" & Vals(b.Cs.dgReceivedServices, "ReceiptID"))
        End Using
    End Sub

    <Fact>
    Public Sub ReceivedServices_Links()
        Using b As New Bar()
            b.Enter(b.Lk.lkpShopOrder, "7")
            Dim g = b.Cs.dgReceivedServices
            Assert.Equal("Receipt (key 92)", Link(g, "ReceiptID"))
            Assert.Equal("POGoods (key 51)", Link(g, "POHeaderID"))
            Assert.Equal("operation (key 702)", Link(g, "OperationDetailID"))
            Assert.Equal("SalesOrder (key 31)", Link(g, "SalesOrderHeaderID"))
            Assert.Equal("mfg_order (key 7)", Link(g, "MfgOrderID"))
            ' Receipt 92's document 901 is the packing note, so the link must write 901_pack.txt
            ' with the text "packing". The file is deleted first, so an earlier run's file cannot
            ' satisfy the read.
            Dim packingNotes = IO.Path.Combine(IO.Path.GetTempPath(), "901_pack.txt")
            IO.File.Delete(packingNotes)
            Link(g, "PackingNotesNo")
            Assert.Equal("packing", IO.File.ReadAllText(packingNotes))
        End Using
    End Sub

    <Fact>
    Public Sub Movement_ColoursLinksAndReport()
        Using b As New Bar()
            b.Enter(b.Lk.lkpPartNo, "PN-1")
            Dim g = b.Cs.dgMovement
            Dim made = Row(g, "OperationCode", "Manufac"), shipped = Row(g, "OperationCode", "Ship")
            ' Lot L-100 took in 6 and shipped 2, giving totals 6 and 4. The in row is green and
            ' the out row red. The Ship row's source 611 is a detail of request 61, which its link
            ' opens.
            Assert.Equal("4,6", Vals(g, "Total"))
            Assert.Equal(Color.FromArgb(216, 255, 216), Paint(g, made, "Qty").BackColor)
            Assert.Equal(Color.FromArgb(255, 216, 216), Paint(g, shipped, "Qty").BackColor)
            Assert.Equal("LotMaster (key 1)", Link(g, "LotNo", made))
            Assert.Equal("Ship (key 61)", Link(g, "SourceHeaderID", shipped))
            ' The report is opened twice and must hold both movement rows each time.
            For i = 1 To 2
                Dim rep = Ui.Opened(Sub() Invoke(b.Cs.lblMovementReport, "OnClick", EventArgs.Empty)).OfType(Of RKbaseControlLib.frmRep).Single()
                Assert.Contains("Name: Movement", Texts(rep))
                Assert.Equal(2, CType(rep.Grid.DataSource, DataTable).Rows.Count)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Certificates_Links()
        Using b As New Bar()
            b.Enter(b.Lk.lkpShopOrder, "7")
            Dim m = b.Cs.dgMaterialCerts, s = b.Cs.dgServiceCerts
            ' The material certificate row is lot master 2, received on PO 50 by receipt 90 and
            ' issued by request 62. The service row is receipt 92 on PO 51.
            Assert.Equal("LotMaster (key 2)", Link(m, "LotMasterID"))
            Assert.Equal("POGoods (key 50)", Link(m, "POHeaderID"))
            Assert.Equal("Receipt (key 90)", Link(m, "ReceiptID"))
            Assert.Equal("WarehouseRequest (key 62)", Link(m, "WarehouseRequestHeaderID"))
            Assert.Equal("Receipt (key 92)", Link(s, "ReceiptID"))
            Assert.Equal("POGoods (key 51)", Link(s, "POHeaderID"))
        End Using
    End Sub

    <Fact>
    Public Sub Certificates_Made2ManageDialogs()
        Using b As New Bar()
            b.Enter(b.Lk.lkpShopOrder, "7")
            ' The material dialog reads STL-1's intran rows: 50 received and 5 issued from bin B1,
            ' with the certificate number taken from the receiving note's text.
            Dim matl = InDialog(Of frmM2MCerts)(Sub() Click(b.Cs.lblFindMatlCerts))
            Assert.Equal("STL-1|50.0000|5.0000|B1|CERT-00001", String.Join("|", {"Material", "ReceivedQty", "IssuedQty", "Bin", "Certificate"}.Select(Function(c) Vals(matl.dgCerts, c))))
            ' The service dialog lists receipt R00001 on PO 000051 for 2 of PN-1, and its Qty
            ' column must format as 2.0000.
            Dim svc = InDialog(Of frmM2MCerts)(Sub() Click(b.Cs.lblFindServiceCerts))
            Assert.True(svc.Service)
            Assert.Equal("000051|Platers Ltd|PN-1|2.0000|R00001", String.Join("|", {"fpono", "fcompany", "fpartno", "fqtyrecv", "Certificate"}.Select(Function(c) Vals(svc.dgCerts, c))))
            Assert.Equal("2.0000", svc.dgCerts.Rows(0).Cells("Qty").FormattedValue)
        End Using
    End Sub

    <Fact>
    Public Sub TabButtons_ShowAllPartsM2MRefreshAndPrint_AreOnScreen()
        Using b As New Bar()
            For Each c As Control In {b.Cs.chbShowAllParts, b.Cs.chbM2M, b.Cs.btnRefresh, b.Cs.btnPrint}
                ' The loop climbs to the control's TabPage and shows it. The control must lie
                ' inside its parent's client area, and the child 8 pixels above its bottom centre
                ' must be the control itself, so nothing covers it.
                Dim page = c.Parent
                While Not TypeOf page Is TabPage
                    page = page.Parent
                End While
                b.Cs.tabItems.SelectedTab = page
                Pump()
                Assert.True(c.Parent.ClientRectangle.Contains(c.Bounds), c.Name)
                Assert.Same(c, c.Parent.GetChildAtPoint(New Point(c.Left + c.Width \ 2, c.Bottom - 8)))
            Next
        End Using
    End Sub

    ' ---- helpers ----

    ''' <summary>The values of a bound field in the grid's visible rows, sorted and joined with commas.</summary>
    Friend Shared Function Vals(g As DataGridView, field As String) As String
        ' Hidden rows and the new row are skipped. Values are sorted as strings, so grid order
        ' does not matter but 10 sorts before 9. An empty grid gives "".
        Return String.Join(",", g.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible AndAlso Not r.IsNewRow).
                           Select(Function(r) CType(r.DataBoundItem, DataRowView)(field).ToString()).OrderBy(Function(v) v))
    End Function

    Friend Shared Function Row(g As DataGridView, field As String, value As Object) As Integer
        ' Values compare by ToString, so 31 and "31" both match. First throws when no row matches.
        Return g.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, DataRowView)(field).ToString() = value.ToString()).Index
    End Function

    Friend Shared Function Col(g As DataGridView, field As String) As Integer
        ' The column is found by its bound field, so tests name fields, not column names.
        Return g.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.DataPropertyName = field).Index
    End Function

    ''' <summary>Selects the row whose field holds the value, as a click on it would.</summary>
    Friend Shared Sub Sel(g As DataGridView, field As String, value As Object)
        ' Setting a cell of the row as current selects that row, in the column bound like column
        ' 0.
        g.CurrentCell = g.Rows(Row(g, field, value)).Cells(Col(g, g.Columns(0).DataPropertyName))
        Pump()
    End Sub

    ''' <summary>Clicks the link of the field in the row and gives the title of the window it opened.</summary>
    Friend Shared Function Link(g As DataGridView, field As String, Optional rowIndex As Integer = 0) As String
        ' The titles of all windows opened by the click are joined with ";", and none opened gives
        ' "".
        Return String.Join(";", Ui.Opened(Sub() Invoke(g, "OnCellContentClick", New DataGridViewCellEventArgs(Col(g, field), rowIndex))).Select(Function(f) f.Text))
    End Function

    ''' <summary>The cell style the grid's painting handlers give the cell.</summary>
    Friend Shared Function Paint(g As DataGridView, rowIndex As Integer, field As String) As DataGridViewCellStyle
        ' The style starts White with the grid's font, so a cell the handlers leave alone reads
        ' White and not bold. The handlers change this object, which is what is returned.
        Dim style As New DataGridViewCellStyle(g.DefaultCellStyle) With {.Font = g.Font, .BackColor = Color.White}
        ' A small bitmap gives the painting event a real Graphics to draw on.
        Using bmp As New Bitmap(10, 10), gr = Graphics.FromImage(bmp)
            Invoke(g, "OnCellPainting", New DataGridViewCellPaintingEventArgs(g, gr, Rectangle.Empty, Rectangle.Empty, rowIndex, Col(g, field), DataGridViewElementStates.None, Nothing, Nothing, "", style, New DataGridViewAdvancedBorderStyle, DataGridViewPaintParts.All))
        End Using
        Return style
    End Function

    ''' <summary>The lines of the report window the action opened.</summary>
    Friend Shared Function Report(action As Action) As String
        ' Single fails unless exactly one frmRep is among the forms Ui.Opened returns.
        Return String.Join(vbLf, Ui.Opened(action).OfType(Of RKbaseControlLib.frmRep).Single().Lines.Items.Cast(Of String))
    End Function

    ''' <summary>The SpreadsheetML file the action wrote under the title.</summary>
    Friend Shared Function Sheet(title As String, action As Action) As String
        ' Only files written from one second before the action count, so an older sheet with the
        ' same title is ignored. Single fails if none or several remain.
        Dim before = Date.Now.AddSeconds(-1)
        Ui.Opened(action)
        Dim file = IO.Directory.GetFiles(IO.Path.GetTempPath(), title & "_*.xml").Where(Function(p) IO.File.GetLastWriteTime(p) >= before).Single()
        Return IO.File.ReadAllText(file)
    End Function

End Class

''' <summary>The start screen on the Customer Service bar, opened after the test's rows are in (the panel reads tags on load).</summary>
Friend Class Bar
    Inherits StartedScreen
    ''' <summary>
    ''' Set from Member(Main, ...) by the names of the panel and form types once the bar is open.
    ''' </summary>
    Public ReadOnly Lk As frmCustomerServiceLookup
    Public ReadOnly Cs As frmCustomerService

    Public Sub New(Optional seed As String = CustomerServiceTests.Seed)
        ' Seeded runs as an argument of the base constructor call, so Db.Reset and the seed finish
        ' before the base constructor starts. It always returns True, which is passed as keepRows.
        MyBase.New(keepRows:=Seeded(seed))
        ' Opening the Customer Service bar must itself open no box.
        NoBox(Sub() Main.btnCustomerService.PerformClick())
        Lk = Member(Main, "frmCustomerServiceLookup")
        Cs = Member(Main, "frmCustomerService")
    End Sub

    Private Shared Function Seeded(seed As String) As Boolean
        Db.Reset()
        Exec(seed)
        Return True
    End Function

    ''' <summary>Types into a box of the panel and leaves it; a lookup that works opens no error box.</summary>
    Public Sub Enter(box As Control, text As String)
        ' The whole typing step goes through NoBox, so any box it opens fails the test.
        NoBox(Sub() Ui.Enter(box, text))
    End Sub

    Public Shared Sub NoBox(action As Action)
        Dim f = Ui.Opened(action)
        ' The failure message names each opened form by its msgbox_text member when that holds a
        ' string, and otherwise by its Text.
        Assert.True(f.Count = 0, String.Join(";", f.Select(Function(x) If(TryCast(Member(x, "msgbox_text"), String), x.Text))))
    End Sub
End Class
