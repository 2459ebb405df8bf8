-- Schema of SQL Server schema `exact` (the suite's ERP database) in MariaDB's dialect: the tables, views, functions and procedure that the program's SQL names.
CREATE DATABASE IF NOT EXISTS exact;
USE exact;

CREATE TABLE IF NOT EXISTS Departments(DepartmentID INT PRIMARY KEY, DepartmentName VARCHAR(50));
CREATE TABLE IF NOT EXISTS WorkUnitGroups(ID VARCHAR(20) PRIMARY KEY, DepartmentID INT, Name VARCHAR(50));
CREATE TABLE IF NOT EXISTS WorkUnits(WorkUnitsID INT PRIMARY KEY, Name VARCHAR(50), Description VARCHAR(100), Status CHAR(1), DepartmentID INT);
CREATE TABLE IF NOT EXISTS WorkUnit2Group(WorkUnitsID INT, GroupID VARCHAR(20), PRIMARY KEY(WorkUnitsID, GroupID));
CREATE TABLE IF NOT EXISTS WorkCalendar(WorkCalendarID INT PRIMARY KEY, WorkUnitsID INT);
CREATE TABLE IF NOT EXISTS EmployeeMaster(EmployeeNo INT PRIMARY KEY, EmployeeName VARCHAR(100), UserName VARCHAR(50));
CREATE TABLE IF NOT EXISTS Partners(PartnersID INT PRIMARY KEY, PartnerName VARCHAR(100), Role CHAR(1), ExternalID VARCHAR(20), Phone VARCHAR(30), Address VARCHAR(100), City VARCHAR(50), StateID VARCHAR(10), ShipingInstructions TEXT, DefaultComponentFolderID INT, Rating INT);
CREATE TABLE IF NOT EXISTS Contact(ContactID INT PRIMARY KEY, PersonName VARCHAR(100));
CREATE TABLE IF NOT EXISTS DeliveryAddress(DeliveryAddressID INT PRIMARY KEY, Address VARCHAR(100), City VARCHAR(50), StateID VARCHAR(10), Zip VARCHAR(10));
CREATE TABLE IF NOT EXISTS ComponentFolder(ID INT PRIMARY KEY, ParentID INT);
CREATE TABLE IF NOT EXISTS Component(ID VARCHAR(40) PRIMARY KEY, ClassID VARCHAR(40), Revision VARCHAR(10), Name_Pref VARCHAR(100), Description TEXT, Type INT, Complete TINYINT(1), FolderID INT, Tag VARCHAR(50));
CREATE TABLE IF NOT EXISTS ComponentStructure(ParentID VARCHAR(40), ChildID VARCHAR(40), Quantity DECIMAL(18,4), PRIMARY KEY(ParentID, ChildID));
CREATE TABLE IF NOT EXISTS ComponentQuantity(ClassID VARCHAR(40) PRIMARY KEY, MinStoreQty DECIMAL(18,4), EstReleaseQty DECIMAL(18,4), LotNo VARCHAR(20));
CREATE TABLE IF NOT EXISTS Materials(MaterialCode VARCHAR(40) PRIMARY KEY, Description VARCHAR(200), UnitCode VARCHAR(10), ObjectType CHAR(1), FolderID INT, UnitWeight DECIMAL(18,4));
CREATE TABLE IF NOT EXISTS Material2Supplier(ID INT PRIMARY KEY, MaterialCode VARCHAR(40), PartnersID INT);
CREATE TABLE IF NOT EXISTS StandartMaterialMaster(MaterialID VARCHAR(40) PRIMARY KEY, TempMaterialID VARCHAR(40), MaterialDescription VARCHAR(200), TypeID VARCHAR(10), DimA DECIMAL(18,4), DimB DECIMAL(18,4), Tolerance DECIMAL(18,4), AssortmentID VARCHAR(20), SubTypeNo VARCHAR(10), SubTypeID INT);
CREATE TABLE IF NOT EXISTS StandartMaterialOptions(MaterialID VARCHAR(40), OptionID VARCHAR(20), PRIMARY KEY(MaterialID, OptionID));
CREATE TABLE IF NOT EXISTS StandartMaterialTypeOptions(TypeID VARCHAR(10), ID VARCHAR(20), PRIMARY KEY(TypeID, ID));
CREATE TABLE IF NOT EXISTS StandartMaterialAssortment(ID VARCHAR(20) PRIMARY KEY);
CREATE TABLE IF NOT EXISTS StandartMaterialSubType(SubTypeID INT PRIMARY KEY, MaterialTypeID VARCHAR(10), SubTypeNo VARCHAR(10), Name VARCHAR(50));
CREATE TABLE IF NOT EXISTS SalesOrderHeader(SalesOrderHeaderID INT PRIMARY KEY, PartnersID INT, EmployeeNo INT, SalesEmployeeID INT, OrderDate DATETIME, OrderStatus VARCHAR(10), CustomerPONo VARCHAR(30), ExternalID VARCHAR(20), IsBlanket TINYINT(1), DeliveryAddressID INT, ContactID INT);
CREATE TABLE IF NOT EXISTS SalesOrderDetail(SalesOrderDetailID INT PRIMARY KEY, SalesOrderHeaderID INT, ComponentID VARCHAR(40), UnitPrice DECIMAL(18,4), `LineNo` INT, DetailNo INT AS (`LineNo`) VIRTUAL, Status VARCHAR(10));
CREATE TABLE IF NOT EXISTS SalesOrderRelease(SalesOrderReleaseID VARCHAR(30) PRIMARY KEY, SalesOrderDetailID INT, DueDate DATETIME, ReleaseQty DECIMAL(18,4), ManufactStatus CHAR(1), Status VARCHAR(10), CustomerPONo VARCHAR(30),
  DetailNo VARCHAR(30) AS (SUBSTRING_INDEX(SalesOrderReleaseID, '-', 1)) VIRTUAL, ReleaseNo VARCHAR(30) AS (SUBSTRING_INDEX(SalesOrderReleaseID, '-', -1)) VIRTUAL);
CREATE TABLE IF NOT EXISTS InvoiceMaster(InvoiceID INT PRIMARY KEY, AccStatus VARCHAR(10), VATDate DATETIME);
CREATE TABLE IF NOT EXISTS CustomerPay(CustomerPayID INT PRIMARY KEY);
CREATE TABLE IF NOT EXISTS MfgOrder(MfgOrderID INT PRIMARY KEY, MfgType CHAR(1), OrderType CHAR(1), EntityID VARCHAR(40), OrderQty DECIMAL(18,4), OrderStatus VARCHAR(10), Priority INT, PartnersID INT, NewJob TINYINT(1), Notes TEXT, CreatedBy INT, CreatedDate DATETIME);
CREATE TABLE IF NOT EXISTS MfgLot(MfgLotID INT PRIMARY KEY, PrevMfgLotID INT, LotStatus VARCHAR(10), LotQty DECIMAL(18,4), ComponentBegin VARCHAR(40), ComponentFinish VARCHAR(40));
CREATE TABLE IF NOT EXISTS MfgOrder2MfgLot(MfgOrderID INT, MfgLotID INT, PRIMARY KEY(MfgOrderID, MfgLotID));
CREATE TABLE IF NOT EXISTS MfgOrder2Release(MfgOrderID INT, SalesOrderReleaseID VARCHAR(30), PRIMARY KEY(MfgOrderID, SalesOrderReleaseID));
CREATE TABLE IF NOT EXISTS OperationDef(OperationID INT PRIMARY KEY, Number VARCHAR(10), Name VARCHAR(100), Description TEXT, MachineGroupID VARCHAR(20));
CREATE TABLE IF NOT EXISTS OperationDefToRawMaterial(ID INT PRIMARY KEY, OperationID INT, MaterialCode VARCHAR(40));
CREATE TABLE IF NOT EXISTS OperationDetail(ID INT PRIMARY KEY, MfgLotID INT, OperationID INT, OrderNum INT, Status VARCHAR(10), ProcessQty DECIMAL(18,4), EstSetupMin DECIMAL(18,4), EstWorkUnitsID INT, DepartmentID INT);
CREATE TABLE IF NOT EXISTS OperationDetailToMatl(ID INT PRIMARY KEY, OperationDetailID INT, MaterialCode VARCHAR(40), ExpenseRate DECIMAL(18,4));
CREATE TABLE IF NOT EXISTS WLJobs(WLJobID INT PRIMARY KEY, MfgOrderID INT, MfgLotID INT);
CREATE TABLE IF NOT EXISTS WLOperations(WLOperationID INT PRIMARY KEY, WLJobID INT, OperationDetailID INT, WorkcenterID VARCHAR(20), MachineID INT, EmployeeNo INT, StartTime DATETIME);
CREATE TABLE IF NOT EXISTS TimeCard(ID INT PRIMARY KEY, OperationDetailID INT, EmployeeID INT, IsSetup TINYINT(1), StartTime DATETIME, EndTime DATETIME, GoodQty DECIMAL(18,4), OTKQty DECIMAL(18,4));
CREATE TABLE IF NOT EXISTS FinalInspectionHeader(ID INT PRIMARY KEY, OperationDetailID INT);
CREATE TABLE IF NOT EXISTS FinalInspectionRun(ID INT PRIMARY KEY, FinalInspectionHeaderID INT, ParentID INT, HasChildren TINYINT(1), TimeCardID INT, ReceiptToReleaseID INT, RunQty DECIMAL(18,4), GoodQty DECIMAL(18,4), Status VARCHAR(10), DateCreated DATETIME, DateInspected DATETIME);
CREATE TABLE IF NOT EXISTS WorkInProgress(ID INT PRIMARY KEY, ComponentID VARCHAR(40), Quantity DECIMAL(18,4), Notes TEXT, WorkstationID VARCHAR(20), Date DATETIME);
CREATE TABLE IF NOT EXISTS InventoryOperations(InventoryOperationID INT AUTO_INCREMENT PRIMARY KEY, DepartmentID INT, EntityType VARCHAR(4), EntityID VARCHAR(40), Qty DECIMAL(18,4), SignQty DECIMAL(18,4), UnitCode VARCHAR(10), Status INT, StatusChangedBy INT, StatusChangedDate DATETIME, Date DATETIME,
  OperationCode VARCHAR(20), SourceID INT, AutoGenerated TINYINT(1), CreatedBy INT, MfgLotID INT, OperationDetailID INT, ContainerID INT, SourceOperID INT, Quality INT, Closed TINYINT(1));
CREATE TABLE IF NOT EXISTS WarehouseMaster(WarehouseMasterID INT PRIMARY KEY, WarehouseName VARCHAR(50), Inactive TINYINT(1));
CREATE TABLE IF NOT EXISTS LotMaster(LotMasterID INT AUTO_INCREMENT PRIMARY KEY, LotNo VARCHAR(20), WarehouseMasterID INT, Location VARCHAR(20), UnitCode VARCHAR(10), Closed TINYINT(1), EntityType VARCHAR(4), EntityID VARCHAR(40), EntityCode VARCHAR(40), EntityDesc VARCHAR(200),
  OTKStatus VARCHAR(10), Quality INT, OTKApprovedBy INT, OTKApprovedOn DATETIME, CreatedBy INT, Certificate_DucumentID INT);
CREATE TABLE IF NOT EXISTS WarehouseOperations(WarehouseOperationID INT AUTO_INCREMENT PRIMARY KEY, LotMasterID INT, OperationCode VARCHAR(20), SourceID INT, Qty DECIMAL(18,4), SignQty DECIMAL(18,4), Status INT, StatusChangedBy INT, StatusChangedDate DATETIME, Date DATETIME);
CREATE TABLE IF NOT EXISTS WarehouseRequestHeader(WarehouseRequestHeaderID INT PRIMARY KEY, Type CHAR(1), WarehouseMasterID INT, Date DATETIME, GivenBy INT, ShippingAgentID INT, TrackingID VARCHAR(50));
CREATE TABLE IF NOT EXISTS WarehouseRequestDetail(WarehouseRequestDetailID INT PRIMARY KEY, WarehouseRequestHeaderID INT, OperationDetailID INT, SalesOrderReleaseID VARCHAR(30), EntityID VARCHAR(40), LotMasterID INT, Qty DECIMAL(18,4));
CREATE TABLE IF NOT EXISTS POHeader(POHeaderID INT PRIMARY KEY, SupplierID INT, PODate DATETIME, Status VARCHAR(10), CreatedBy INT, WarehouseRequestHeaderID INT);
CREATE TABLE IF NOT EXISTS PODetail(PODetailID INT PRIMARY KEY, POHeaderID INT, WarehouseRequestDetailID INT, EntityType VARCHAR(4), EntityID VARCHAR(40), EntityCode VARCHAR(40), EntityDesc VARCHAR(200), UnitCode VARCHAR(10), Qty DECIMAL(18,4), Status VARCHAR(10));
CREATE TABLE IF NOT EXISTS Receipt(ReceiptID INT PRIMARY KEY, POHeaderID INT, SupplierID INT, Date DATETIME, ReceivedOn DATETIME, ApprovedBy INT, PackingNotesNo VARCHAR(30), PackingNotes_DocumentID INT);
CREATE TABLE IF NOT EXISTS ReceiptToRelease(ReceiptToReleaseID INT PRIMARY KEY, ReceiptID INT, PODetailID INT, EntityID VARCHAR(40), Qty DECIMAL(18,4), LotMasterID INT, OperationDetailID INT, MfgLotID INT);
CREATE TABLE IF NOT EXISTS OutsideAttributes(ID VARCHAR(20) PRIMARY KEY, Name VARCHAR(100));
CREATE TABLE IF NOT EXISTS MeasurementInstruments(ID VARCHAR(20) PRIMARY KEY, Name VARCHAR(100), FolderID INT, CalibrationInterval INT, `Precision` INT);
CREATE TABLE IF NOT EXISTS MeasurementInstrItems(ID INT AUTO_INCREMENT PRIMARY KEY, SerialNumber VARCHAR(50), MeasurementInstrID VARCHAR(20), EmployeeNo INT, DepartmentID INT);
CREATE TABLE IF NOT EXISTS _temp(old VARCHAR(50));
CREATE TABLE IF NOT EXISTS Documents(DocumentID INT PRIMARY KEY, Title VARCHAR(200), FileName VARCHAR(200), Content LONGBLOB);
CREATE TABLE IF NOT EXISTS Warnings(WarningID INT AUTO_INCREMENT PRIMARY KEY, Action VARCHAR(50), EmplID INT, Params VARCHAR(200));

CREATE OR REPLACE FUNCTION len(p_Value TEXT) RETURNS INT RETURN CHAR_LENGTH(RTRIM(p_Value));
CREATE OR REPLACE FUNCTION fGetLotQty(p_LotMasterID INT) RETURNS DECIMAL(18,4)
  RETURN (SELECT IFNULL(SUM(SignQty), 0) FROM WarehouseOperations WHERE LotMasterID = p_LotMasterID);
CREATE OR REPLACE FUNCTION fGetLotDate(p_LotMasterID INT) RETURNS DATETIME
  RETURN (SELECT MIN(Date) FROM WarehouseOperations WHERE LotMasterID = p_LotMasterID);
CREATE OR REPLACE FUNCTION fGetQtyOnHand(p_EntityID VARCHAR(40), p_EntityType VARCHAR(4)) RETURNS DECIMAL(18,4)
  RETURN (SELECT IFNULL(SUM(fGetLotQty(LotMasterID)), 0) FROM LotMaster WHERE EntityID = p_EntityID AND EntityType = p_EntityType AND IFNULL(Closed, 0) = 0);
CREATE OR REPLACE FUNCTION fGetQtyOnHandWQ(p_EntityID VARCHAR(40), p_EntityType VARCHAR(4), p_Quality INT) RETURNS DECIMAL(18,4)
  RETURN (SELECT IFNULL(SUM(fGetLotQty(LotMasterID)), 0) FROM LotMaster WHERE EntityID = p_EntityID AND EntityType = p_EntityType AND IFNULL(Closed, 0) = 0 AND IFNULL(Quality, 1) = p_Quality);
CREATE OR REPLACE FUNCTION fGetAvailableQty(p_EntityID VARCHAR(40), p_EntityType VARCHAR(4)) RETURNS DECIMAL(18,4)
  RETURN fGetQtyOnHand(p_EntityID, p_EntityType) - IF(p_EntityType = 'Matl',
    (SELECT IFNULL(SUM(om.ExpenseRate * l.LotQty), 0) FROM OperationDetailToMatl om JOIN OperationDetail od ON od.ID = om.OperationDetailID JOIN MfgLot l ON l.MfgLotID = od.MfgLotID
      JOIN MfgOrder2MfgLot m2l ON m2l.MfgLotID = l.MfgLotID JOIN MfgOrder mo ON mo.MfgOrderID = m2l.MfgOrderID
      WHERE om.MaterialCode = p_EntityID AND mo.OrderStatus = 'InProc' AND IFNULL(od.Status, '') NOT IN ('Close', 'CloseUsr')),
    (SELECT IFNULL(SUM(GREATEST(sor.ReleaseQty - fShipQty(sor.SalesOrderReleaseID), 0)), 0) FROM SalesOrderRelease sor JOIN SalesOrderDetail sod ON sod.SalesOrderDetailID = sor.SalesOrderDetailID
      JOIN SalesOrderHeader soh ON soh.SalesOrderHeaderID = sod.SalesOrderHeaderID WHERE sod.ComponentID = p_EntityID AND soh.OrderStatus = 'OPEN'));
CREATE OR REPLACE FUNCTION fGetAvailableQtyWQ(p_EntityID VARCHAR(40), p_EntityType VARCHAR(4), p_Quality INT) RETURNS DECIMAL(18,4)
  RETURN fGetAvailableQty(p_EntityID, p_EntityType) - fGetQtyOnHand(p_EntityID, p_EntityType) + fGetQtyOnHandWQ(p_EntityID, p_EntityType, p_Quality);
CREATE OR REPLACE FUNCTION fGetQtyOnHandFinishedGoods(p_ID VARCHAR(40)) RETURNS DECIMAL(18,4)
  RETURN (SELECT IFNULL(SUM(fGetLotQty(l.LotMasterID)), 0) FROM Component c0
    JOIN Component c ON IFNULL(c.ClassID, c.ID) = IFNULL(c0.ClassID, c0.ID) AND IFNULL(c.Revision, '') = IFNULL(c0.Revision, '')
    JOIN LotMaster l ON l.EntityID = c.ID WHERE c0.ID = p_ID AND c.Complete = 1 AND IFNULL(l.Closed, 0) = 0);
CREATE OR REPLACE FUNCTION fGetPODetailQty(p_PODetailID INT) RETURNS DECIMAL(18,4)
  RETURN (SELECT Qty FROM PODetail WHERE PODetailID = p_PODetailID);
CREATE OR REPLACE FUNCTION fGetPODetailBalQty(p_PODetailID INT) RETURNS DECIMAL(18,4)
  RETURN (SELECT pod.Qty - IFNULL((SELECT SUM(rr.Qty) FROM ReceiptToRelease rr WHERE rr.PODetailID = pod.PODetailID), 0) FROM PODetail pod WHERE pod.PODetailID = p_PODetailID);
CREATE OR REPLACE FUNCTION fGetQtyOutside(p_ID VARCHAR(40)) RETURNS DECIMAL(18,4)
  RETURN (SELECT SUM(fGetPODetailBalQty(pod.PODetailID)) FROM PODetail pod JOIN POHeader poh ON poh.POHeaderID = pod.POHeaderID
    WHERE pod.EntityID = p_ID AND poh.Status = 'OPEN' AND IFNULL(poh.WarehouseRequestHeaderID, 0) > 0);
CREATE OR REPLACE FUNCTION fIsComplete(p_ID VARCHAR(40)) RETURNS INT
  RETURN (SELECT IFNULL(MAX(Complete), 0) FROM Component WHERE ID = p_ID);
CREATE OR REPLACE FUNCTION fIsOnOrder(p_ID VARCHAR(40)) RETURNS INT
  RETURN EXISTS(SELECT 1 FROM MfgOrder WHERE EntityID = p_ID AND OrderStatus = 'InProc')
    OR EXISTS(SELECT 1 FROM PODetail pod JOIN POHeader poh ON poh.POHeaderID = pod.POHeaderID WHERE pod.EntityID = p_ID AND pod.Status = 'OPEN' AND poh.Status = 'OPEN');
CREATE OR REPLACE FUNCTION fComponentTypeStr(p_ID VARCHAR(40)) RETURNS VARCHAR(20)
  RETURN (SELECT IF(Type = 2, 'Assembly', 'Part') FROM Component WHERE ID = p_ID);
CREATE OR REPLACE FUNCTION fGetDepartmentInventory(p_ClassID VARCHAR(40), p_Revision VARCHAR(10)) RETURNS DECIMAL(18,4)
  RETURN (SELECT IFNULL(SUM(inv.SignQty), 0) FROM InventoryOperations inv JOIN Component c ON c.ID = inv.EntityID
    WHERE IFNULL(c.ClassID, c.ID) = p_ClassID AND IFNULL(c.Revision, '') = IFNULL(p_Revision, ''));
CREATE OR REPLACE FUNCTION fGetQtyExtended2(p_ClassID VARCHAR(40), p_Revision VARCHAR(10)) RETURNS DECIMAL(18,4)
  RETURN (SELECT IFNULL(SUM(fGetQtyOnHand(c.ID, 'Comp') + IFNULL(fGetQtyOutside(c.ID), 0)), 0) FROM Component c
    WHERE IFNULL(c.ClassID, c.ID) = p_ClassID AND IFNULL(c.Revision, '') = IFNULL(p_Revision, '')) + fGetDepartmentInventory(p_ClassID, p_Revision);
CREATE OR REPLACE FUNCTION fUndeterminedQty(p_ClassID VARCHAR(40)) RETURNS DECIMAL(18,4)
  RETURN (SELECT IFNULL(SUM(fir.RunQty), 0) FROM FinalInspectionRun fir JOIN FinalInspectionHeader fih ON fih.ID = fir.FinalInspectionHeaderID
    JOIN OperationDetail od ON od.ID = fih.OperationDetailID JOIN MfgLot l ON l.MfgLotID = od.MfgLotID JOIN Component c ON c.ID = l.ComponentFinish
    WHERE IFNULL(c.ClassID, c.ID) = p_ClassID AND fir.DateInspected IS NULL AND IFNULL(fir.HasChildren, 0) = 0);
CREATE OR REPLACE FUNCTION fLastSale(p_ID VARCHAR(40)) RETURNS DATETIME
  RETURN (SELECT MAX(soh.OrderDate) FROM SalesOrderDetail sod JOIN SalesOrderHeader soh ON soh.SalesOrderHeaderID = sod.SalesOrderHeaderID WHERE sod.ComponentID = p_ID);
CREATE OR REPLACE FUNCTION fSaleHistory(p_ClassID VARCHAR(40), p_Revision VARCHAR(10)) RETURNS VARCHAR(100)
  RETURN (SELECT CONCAT_WS(',', ROUND(IFNULL(SUM(IF(soh.OrderDate >= NOW() - INTERVAL 3 MONTH, sor.ReleaseQty, 0)), 0)),
      ROUND(IFNULL(SUM(IF(soh.OrderDate >= NOW() - INTERVAL 6 MONTH, sor.ReleaseQty, 0)), 0)), ROUND(IFNULL(SUM(IF(soh.OrderDate >= NOW() - INTERVAL 1 YEAR, sor.ReleaseQty, 0)), 0)),
      ROUND(IFNULL(SUM(IF(soh.OrderDate >= NOW() - INTERVAL 2 YEAR, sor.ReleaseQty, 0)), 0)), ROUND(IFNULL(SUM(IF(soh.OrderDate >= NOW() - INTERVAL 5 YEAR, sor.ReleaseQty, 0)), 0)))
    FROM SalesOrderRelease sor JOIN SalesOrderDetail sod ON sod.SalesOrderDetailID = sor.SalesOrderDetailID JOIN SalesOrderHeader soh ON soh.SalesOrderHeaderID = sod.SalesOrderHeaderID
    JOIN Component c ON c.ID = sod.ComponentID WHERE IFNULL(c.ClassID, c.ID) = p_ClassID AND IFNULL(c.Revision, '') = IFNULL(p_Revision, ''));
CREATE OR REPLACE FUNCTION fActGoodQty(p_ID INT) RETURNS DECIMAL(18,4)
  RETURN (SELECT IFNULL(SUM(GoodQty), 0) FROM TimeCard WHERE OperationDetailID = p_ID);
CREATE OR REPLACE FUNCTION fActQCQty(p_ID INT) RETURNS DECIMAL(18,4)
  RETURN (SELECT IFNULL(SUM(OTKQty), 0) FROM TimeCard WHERE OperationDetailID = p_ID);
CREATE OR REPLACE FUNCTION fTimeCardRunQty(p_ID INT) RETURNS DECIMAL(18,4)
  RETURN (SELECT IFNULL(SUM(RunQty), 0) FROM FinalInspectionRun WHERE TimeCardID = p_ID AND IFNULL(ParentID, 0) = 0);
CREATE OR REPLACE FUNCTION fGetOperGoodQty(p_ID INT) RETURNS DECIMAL(18,4)
  RETURN (SELECT IFNULL(SUM(fir.GoodQty), 0) FROM FinalInspectionRun fir JOIN FinalInspectionHeader fih ON fih.ID = fir.FinalInspectionHeaderID
    WHERE fih.OperationDetailID = p_ID AND fir.DateInspected IS NOT NULL AND IFNULL(fir.HasChildren, 0) = 0);
CREATE OR REPLACE FUNCTION fGetOperScrapQty(p_ID INT) RETURNS DECIMAL(18,4)
  RETURN (SELECT IFNULL(SUM(fir.RunQty - IFNULL(fir.GoodQty, 0)), 0) FROM FinalInspectionRun fir JOIN FinalInspectionHeader fih ON fih.ID = fir.FinalInspectionHeaderID
    WHERE fih.OperationDetailID = p_ID AND fir.DateInspected IS NOT NULL AND IFNULL(fir.HasChildren, 0) = 0);
CREATE OR REPLACE FUNCTION fGetOperQCQty(p_ID INT) RETURNS DECIMAL(18,4)
  RETURN (SELECT IFNULL(SUM(fir.RunQty), 0) FROM FinalInspectionRun fir JOIN FinalInspectionHeader fih ON fih.ID = fir.FinalInspectionHeaderID
    WHERE fih.OperationDetailID = p_ID AND fir.DateInspected IS NULL AND IFNULL(fir.HasChildren, 0) = 0);
CREATE OR REPLACE FUNCTION fSetupRunning(p_ID INT) RETURNS INT
  RETURN EXISTS(SELECT 1 FROM TimeCard WHERE OperationDetailID = p_ID AND IsSetup = 1 AND EndTime IS NULL);
CREATE OR REPLACE FUNCTION fOperRunning(p_ID INT) RETURNS INT
  RETURN EXISTS(SELECT 1 FROM TimeCard WHERE OperationDetailID = p_ID AND IFNULL(IsSetup, 0) = 0 AND EndTime IS NULL);
CREATE OR REPLACE FUNCTION fSetupInQC(p_ID INT) RETURNS INT
  RETURN EXISTS(SELECT 1 FROM FinalInspectionRun fir JOIN TimeCard tc ON tc.ID = fir.TimeCardID WHERE tc.OperationDetailID = p_ID AND tc.IsSetup = 1 AND fir.DateInspected IS NULL);
CREATE OR REPLACE FUNCTION fSetupAccepted(p_ID INT) RETURNS INT
  RETURN EXISTS(SELECT 1 FROM FinalInspectionRun fir JOIN TimeCard tc ON tc.ID = fir.TimeCardID WHERE tc.OperationDetailID = p_ID AND tc.IsSetup = 1 AND fir.Status = 'APR');
CREATE OR REPLACE FUNCTION fSetupRejected(p_ID INT) RETURNS INT
  RETURN EXISTS(SELECT 1 FROM FinalInspectionRun fir JOIN TimeCard tc ON tc.ID = fir.TimeCardID WHERE tc.OperationDetailID = p_ID AND tc.IsSetup = 1 AND fir.Status = 'REJ');
CREATE OR REPLACE FUNCTION fGetOperMfgOrder(p_ID INT) RETURNS INT
  RETURN (SELECT MIN(m2l.MfgOrderID) FROM OperationDetail od JOIN MfgOrder2MfgLot m2l ON m2l.MfgLotID = od.MfgLotID WHERE od.ID = p_ID);
CREATE OR REPLACE FUNCTION fGetMfgOrderSO(p_ID INT) RETURNS INT
  RETURN (SELECT MIN(sod.SalesOrderHeaderID) FROM MfgOrder2Release m2r JOIN SalesOrderRelease sor ON sor.SalesOrderReleaseID = m2r.SalesOrderReleaseID
    JOIN SalesOrderDetail sod ON sod.SalesOrderDetailID = sor.SalesOrderDetailID WHERE m2r.MfgOrderID = p_ID);
CREATE OR REPLACE FUNCTION fGetMfgOrderCustomer(p_ID INT) RETURNS INT
  RETURN (SELECT PartnersID FROM SalesOrderHeader WHERE SalesOrderHeaderID = fGetMfgOrderSO(p_ID));
CREATE OR REPLACE FUNCTION fGetMfgOrderPartnerStr(p_ID INT) RETURNS VARCHAR(500)
  RETURN IFNULL((SELECT GROUP_CONCAT(DISTINCT p.PartnerName SEPARATOR ', ') FROM MfgOrder2Release m2r JOIN SalesOrderRelease sor ON sor.SalesOrderReleaseID = m2r.SalesOrderReleaseID
      JOIN SalesOrderDetail sod ON sod.SalesOrderDetailID = sor.SalesOrderDetailID JOIN SalesOrderHeader soh ON soh.SalesOrderHeaderID = sod.SalesOrderHeaderID
      JOIN Partners p ON p.PartnersID = soh.PartnersID WHERE m2r.MfgOrderID = p_ID),
    (SELECT p.PartnerName FROM MfgOrder mo JOIN Partners p ON p.PartnersID = mo.PartnersID WHERE mo.MfgOrderID = p_ID));
CREATE OR REPLACE FUNCTION fGetMfgOrderFirstOperDepartment(p_ID INT) RETURNS INT
  RETURN (SELECT od.DepartmentID FROM OperationDetail od JOIN MfgOrder2MfgLot m2l ON m2l.MfgLotID = od.MfgLotID WHERE m2l.MfgOrderID = p_ID ORDER BY od.MfgLotID, od.OrderNum LIMIT 1);
CREATE OR REPLACE FUNCTION fGetOperPartner(p_ID INT) RETURNS INT
  RETURN IFNULL(fGetMfgOrderCustomer(fGetOperMfgOrder(p_ID)), (SELECT PartnersID FROM MfgOrder WHERE MfgOrderID = fGetOperMfgOrder(p_ID)));
CREATE OR REPLACE FUNCTION fGetOperSalesOrderHeader(p_ID INT) RETURNS INT
  RETURN fGetMfgOrderSO(fGetOperMfgOrder(p_ID));
CREATE OR REPLACE FUNCTION fGetMaterialType(p_MaterialCode VARCHAR(40)) RETURNS VARCHAR(10)
  RETURN (SELECT TypeID FROM StandartMaterialMaster WHERE MaterialID = p_MaterialCode);
CREATE OR REPLACE FUNCTION fGetWHOperSourceHeaderID(p_WarehouseOperationID INT, p_OperationCode VARCHAR(20), p_SourceID INT) RETURNS INT
  RETURN CASE p_OperationCode WHEN 'Balance' THEN p_WarehouseOperationID
    WHEN 'WHRecv' THEN (SELECT ReceiptID FROM ReceiptToRelease WHERE ReceiptToReleaseID = p_SourceID)
    WHEN 'Manufac' THEN (SELECT MIN(m2l.MfgOrderID) FROM FinalInspectionRun fir JOIN FinalInspectionHeader fih ON fih.ID = fir.FinalInspectionHeaderID
      JOIN OperationDetail od ON od.ID = fih.OperationDetailID JOIN MfgOrder2MfgLot m2l ON m2l.MfgLotID = od.MfgLotID WHERE fir.ID = p_SourceID)
    ELSE (SELECT WarehouseRequestHeaderID FROM WarehouseRequestDetail WHERE WarehouseRequestDetailID = p_SourceID) END;
CREATE OR REPLACE FUNCTION fGetDepartmentQty(p_EntityID VARCHAR(40), p_DepartmentID INT, p_AsOf DATETIME, p_OperationDetailID INT) RETURNS DECIMAL(18,4)
  RETURN (SELECT IFNULL(SUM(SignQty), 0) FROM InventoryOperations WHERE EntityID = p_EntityID AND DepartmentID = p_DepartmentID
    AND OperationDetailID = p_OperationDetailID AND (p_AsOf IS NULL OR Date <= p_AsOf));
CREATE OR REPLACE FUNCTION fShipQty(p_ID VARCHAR(30)) RETURNS DECIMAL(18,4)
  RETURN (SELECT IFNULL(SUM(Qty), 0) FROM WarehouseRequestDetail WHERE SalesOrderReleaseID = p_ID);
CREATE OR REPLACE FUNCTION fSalesOrderDetailReleaseCount(p_ID INT) RETURNS INT
  RETURN (SELECT COUNT(*) FROM SalesOrderRelease WHERE SalesOrderDetailID = p_ID);
CREATE OR REPLACE FUNCTION fSalesOrderDetailReleaseCount_M2M(p_ID INT) RETURNS INT
  RETURN (SELECT COUNT(*) FROM SalesOrderDetail sod JOIN SalesOrderHeader soh ON soh.SalesOrderHeaderID = sod.SalesOrderHeaderID JOIN Component c ON c.ID = sod.ComponentID
    JOIN m2m_sorels ms ON ms.fsono = soh.ExternalID AND ms.fpartno = c.ClassID WHERE sod.SalesOrderDetailID = p_ID AND ms.frelease <> '000');
CREATE OR REPLACE FUNCTION fReleaseDueDate_M2M(p_ID VARCHAR(30)) RETURNS DATETIME
  RETURN (SELECT MIN(ms.fduedate) FROM SalesOrderRelease sor JOIN SalesOrderDetail sod ON sod.SalesOrderDetailID = sor.SalesOrderDetailID
    JOIN SalesOrderHeader soh ON soh.SalesOrderHeaderID = sod.SalesOrderHeaderID JOIN Component c ON c.ID = sod.ComponentID
    JOIN m2m_sorels ms ON ms.fsono = soh.ExternalID AND ms.fpartno = c.ClassID AND SUBSTRING(ms.frelease, 2, 2) = sor.ReleaseNo WHERE sor.SalesOrderReleaseID = p_ID);
CREATE OR REPLACE FUNCTION fShipQty_M2M(p_ID VARCHAR(30)) RETURNS DECIMAL(18,4)
  RETURN (SELECT SUM(sh.fshipqty) FROM SalesOrderRelease sor JOIN SalesOrderDetail sod ON sod.SalesOrderDetailID = sor.SalesOrderDetailID
    JOIN SalesOrderHeader soh ON soh.SalesOrderHeaderID = sod.SalesOrderHeaderID JOIN Component c ON c.ID = sod.ComponentID
    JOIN m2m_shitem sh ON sh.fsono = soh.ExternalID AND sh.fpartno = c.ClassID AND SUBSTRING(sh.frelease, 2, 2) = sor.ReleaseNo WHERE sor.SalesOrderReleaseID = p_ID);

CREATE OR REPLACE VIEW vCompWithRevision AS SELECT ID, ClassID, Revision, Name_Pref, Description, Type, Complete, FolderID, Tag FROM Component;
CREATE OR REPLACE VIEW vCompWithRevision2 AS SELECT ID, ClassID, Revision, Name_Pref, Description, Type, Complete, FolderID, Tag FROM Component;
CREATE OR REPLACE VIEW vTags AS SELECT DISTINCT Tag AS Value FROM Component WHERE IFNULL(Tag, '') <> '';
CREATE OR REPLACE VIEW vCustomers AS SELECT PartnersID, PartnerName, City, Address FROM Partners WHERE Role IN ('C', 'B');
CREATE OR REPLACE VIEW vSupplier AS SELECT PartnersID, PartnerName, City, Address, StateID FROM Partners WHERE Role IN ('S', 'B');
CREATE OR REPLACE VIEW vEmployee AS SELECT EmployeeNo, EmployeeName FROM EmployeeMaster;
CREATE OR REPLACE VIEW vOutsideAttributes AS SELECT ID, Name FROM OutsideAttributes;
CREATE OR REPLACE VIEW vMfgOrder AS SELECT MfgOrderID, EntityID, OrderQty FROM MfgOrder;
CREATE OR REPLACE VIEW vSalesOrderHeader AS SELECT soh.SalesOrderHeaderID, soh.OrderDate, e.EmployeeName, soh.PartnersID, p.PartnerName, p.Address
  FROM SalesOrderHeader soh LEFT JOIN EmployeeMaster e ON e.EmployeeNo = soh.EmployeeNo LEFT JOIN Partners p ON p.PartnersID = soh.PartnersID;
CREATE OR REPLACE VIEW vSalesOrderRelease AS SELECT sor.SalesOrderReleaseID, sor.SalesOrderDetailID, soh.SalesOrderHeaderID, soh.PartnersID, soh.OrderDate, soh.OrderStatus, soh.ExternalID, soh.IsBlanket,
    soh.SalesEmployeeID, IFNULL(sor.CustomerPONo, soh.CustomerPONo) AS CustomerPONo, sod.DetailNo, sor.ReleaseNo, sod.ComponentID, c.ClassID, c.Revision, c.Name_Pref, c.Description AS Description_Pref, c.Tag,
    sor.DueDate, sor.ReleaseQty, sor.Status
  FROM SalesOrderRelease sor JOIN SalesOrderDetail sod ON sod.SalesOrderDetailID = sor.SalesOrderDetailID JOIN SalesOrderHeader soh ON soh.SalesOrderHeaderID = sod.SalesOrderHeaderID
  LEFT JOIN Component c ON c.ID = sod.ComponentID;
CREATE OR REPLACE VIEW vSalesOrderReleaseBalQty2 AS SELECT r.*, p.PartnerName, cq.MinStoreQty AS TIQ, cq.EstReleaseQty AS EOQ, r.ReleaseQty - fShipQty(r.SalesOrderReleaseID) AS BalQty,
    fGetQtyOnHandFinishedGoods(r.ComponentID) AS OnHandFinished,
    (SELECT IFNULL(SUM(fGetLotQty(l.LotMasterID)), 0) FROM Component c2 JOIN LotMaster l ON l.EntityID = c2.ID
      WHERE c2.ClassID = r.ClassID AND IFNULL(c2.Complete, 0) = 0 AND IFNULL(l.Closed, 0) = 0) AS OnHandIncomplete,
    fGetQtyOutside(r.ComponentID) AS OutsideQty
  FROM vSalesOrderRelease r LEFT JOIN Partners p ON p.PartnersID = r.PartnersID LEFT JOIN ComponentQuantity cq ON cq.ClassID = r.ClassID;
CREATE OR REPLACE VIEW fGetFirstRelease AS SELECT r.ComponentID, r.SalesOrderReleaseID, r.DueDate, r.BalQty FROM vSalesOrderReleaseBalQty2 r
  WHERE r.SalesOrderReleaseID = (SELECT r2.SalesOrderReleaseID FROM vSalesOrderReleaseBalQty2 r2 WHERE r2.ComponentID = r.ComponentID AND r2.OrderStatus = 'OPEN' AND r2.BalQty > 0
    ORDER BY r2.DueDate IS NULL, r2.DueDate, r2.SalesOrderReleaseID LIMIT 1);
CREATE OR REPLACE VIEW vCustomerPOs AS SELECT DISTINCT r.SalesOrderHeaderID, p.PartnerName, r.CustomerPONo FROM vSalesOrderRelease r LEFT JOIN Partners p ON p.PartnersID = r.PartnersID
  WHERE IFNULL(r.CustomerPONo, '') <> '';
CREATE OR REPLACE VIEW vShipments AS SELECT wrh.WarehouseRequestHeaderID, wrh.Date, wrh.GivenBy, e.EmployeeName AS GivenByName, wrd.EntityID, c.ClassID, c.Revision, c.Description AS Description_Pref, wrd.Qty,
    soh.SalesOrderHeaderID, sor.SalesOrderReleaseID, soh.ExternalID, soh.PartnersID, p.PartnerName, wrh.ShippingAgentID, sa.PartnerName AS ShippingAgentDesc, wrh.TrackingID,
    IFNULL(sor.CustomerPONo, soh.CustomerPONo) AS CustomerPONo, da.Address, da.City, da.Zip AS ZIP
  FROM WarehouseRequestDetail wrd JOIN WarehouseRequestHeader wrh ON wrh.WarehouseRequestHeaderID = wrd.WarehouseRequestHeaderID
  JOIN SalesOrderRelease sor ON sor.SalesOrderReleaseID = wrd.SalesOrderReleaseID JOIN SalesOrderDetail sod ON sod.SalesOrderDetailID = sor.SalesOrderDetailID
  JOIN SalesOrderHeader soh ON soh.SalesOrderHeaderID = sod.SalesOrderHeaderID LEFT JOIN Component c ON c.ID = wrd.EntityID LEFT JOIN Partners p ON p.PartnersID = soh.PartnersID
  LEFT JOIN Partners sa ON sa.PartnersID = wrh.ShippingAgentID LEFT JOIN DeliveryAddress da ON da.DeliveryAddressID = soh.DeliveryAddressID LEFT JOIN EmployeeMaster e ON e.EmployeeNo = wrh.GivenBy;
CREATE OR REPLACE VIEW vBlankets AS SELECT c.ClassID, c.Revision, soh.SalesOrderHeaderID, soh.CustomerPONo AS HeaderCustomerPONo, sor.CustomerPONo,
    (SELECT SUM(s2.ReleaseQty) FROM SalesOrderRelease s2 WHERE s2.SalesOrderDetailID = sod.SalesOrderDetailID) AS BlanketQty, sor.ReleaseQty, sor.DueDate AS ReleaseDate,
    s.WarehouseRequestHeaderID AS PackingNoteNo, s.Date AS ShipDate, s.Qty AS ShippedQty, s.GivenByName AS ShippedBy
  FROM SalesOrderHeader soh JOIN SalesOrderDetail sod ON sod.SalesOrderHeaderID = soh.SalesOrderHeaderID JOIN SalesOrderRelease sor ON sor.SalesOrderDetailID = sod.SalesOrderDetailID
  LEFT JOIN Component c ON c.ID = sod.ComponentID LEFT JOIN vShipments s ON s.SalesOrderReleaseID = sor.SalesOrderReleaseID WHERE soh.IsBlanket = 1;
CREATE OR REPLACE VIEW vReceivedGoods AS SELECT r.ReceiptID, r.POHeaderID, r.Date, r.ReceivedOn, e.EmployeeName, sup.PartnerName AS SupplierName, r.PackingNotesNo, rr.Qty, pod.UnitCode,
    rr.OperationDetailID, od.OperationID, lm.Certificate_DucumentID AS Certificate_DocumentID, rr.EntityID, pod.EntityType, c.Tag AS EntityTag, c.ClassID, c.Revision, m2l.MfgOrderID,
    cu.PartnerName, cu.PartnersID AS PartnerID, fGetMfgOrderSO(m2l.MfgOrderID) AS SalesOrderHeaderID, IF(IFNULL(rr.OperationDetailID, 0) > 0, 'S', 'M') AS GoodType, r.PackingNotes_DocumentID
  FROM Receipt r JOIN ReceiptToRelease rr ON rr.ReceiptID = r.ReceiptID LEFT JOIN PODetail pod ON pod.PODetailID = rr.PODetailID LEFT JOIN Partners sup ON sup.PartnersID = r.SupplierID
  LEFT JOIN EmployeeMaster e ON e.EmployeeNo = r.ApprovedBy LEFT JOIN OperationDetail od ON od.ID = rr.OperationDetailID LEFT JOIN MfgOrder2MfgLot m2l ON m2l.MfgLotID = IFNULL(rr.MfgLotID, od.MfgLotID)
  LEFT JOIN Component c ON c.ID = rr.EntityID LEFT JOIN LotMaster lm ON lm.LotMasterID = rr.LotMasterID LEFT JOIN Partners cu ON cu.PartnersID = fGetMfgOrderCustomer(m2l.MfgOrderID);
CREATE OR REPLACE VIEW vEntityCertificates AS SELECT lm.EntityID, lm.EntityDesc, lm.LotMasterID, r.POHeaderID, r.ReceiptID, wrd.WarehouseRequestHeaderID,
    lm.Certificate_DucumentID AS Certificate_DocumentID, r.PackingNotes_DocumentID
  FROM ReceiptToRelease rr JOIN Receipt r ON r.ReceiptID = rr.ReceiptID JOIN LotMaster lm ON lm.LotMasterID = rr.LotMasterID LEFT JOIN PODetail pod ON pod.PODetailID = rr.PODetailID
  LEFT JOIN WarehouseRequestDetail wrd ON wrd.WarehouseRequestDetailID = pod.WarehouseRequestDetailID;
CREATE OR REPLACE VIEW vMfgOrderMaterialCerts AS SELECT m2l.MfgOrderID, lm.EntityID, lm.EntityDesc, lm.LotMasterID, r.POHeaderID, r.ReceiptID, wrd.WarehouseRequestHeaderID,
    lm.Certificate_DucumentID AS Certificate_DocumentID, r.PackingNotes_DocumentID
  FROM WarehouseRequestDetail wrd JOIN OperationDetail od ON od.ID = wrd.OperationDetailID JOIN MfgOrder2MfgLot m2l ON m2l.MfgLotID = od.MfgLotID
  JOIN LotMaster lm ON lm.LotMasterID = wrd.LotMasterID LEFT JOIN ReceiptToRelease rr ON rr.LotMasterID = lm.LotMasterID LEFT JOIN Receipt r ON r.ReceiptID = rr.ReceiptID WHERE lm.EntityType = 'Matl';
CREATE OR REPLACE VIEW vMfgOrderServiceCerts AS SELECT m2l.MfgOrderID, r.ReceiptID, r.POHeaderID, sup.PartnerName, r.PackingNotes_DocumentID, lm.Certificate_DucumentID AS Certificate_DocumentID,
    rr.Qty, rr.EntityID, o.Description
  FROM ReceiptToRelease rr JOIN Receipt r ON r.ReceiptID = rr.ReceiptID JOIN OperationDetail od ON od.ID = rr.OperationDetailID JOIN OperationDef o ON o.OperationID = od.OperationID
  JOIN MfgOrder2MfgLot m2l ON m2l.MfgLotID = od.MfgLotID LEFT JOIN Partners sup ON sup.PartnersID = r.SupplierID LEFT JOIN LotMaster lm ON lm.LotMasterID = rr.LotMasterID;
CREATE OR REPLACE VIEW vLotMasterQty AS SELECT LotMasterID, EntityID, WarehouseMasterID, Location, fGetLotQty(LotMasterID) AS Qty FROM LotMaster WHERE IFNULL(Closed, 0) = 0;
CREATE OR REPLACE VIEW vOperDetlInQC AS SELECT ID, MfgLotID, OperationID FROM OperationDetail WHERE fGetOperQCQty(ID) > 0;

CREATE OR REPLACE PROCEDURE fGetProducedPArts(p_Start DATETIME, p_End DATETIME, p_WorkUnitsID INT, p_WorkUnitGroupID VARCHAR(20), p_DepartmentID INT)
  SELECT DISTINCT c.ClassID FROM TimeCard tc JOIN OperationDetail od ON od.ID = tc.OperationDetailID JOIN OperationDef o ON o.OperationID = od.OperationID
    JOIN MfgLot l ON l.MfgLotID = od.MfgLotID JOIN Component c ON c.ID = l.ComponentFinish
  WHERE tc.GoodQty > 0 AND (p_Start IS NULL OR DATE(tc.EndTime) >= DATE(p_Start)) AND (p_End IS NULL OR DATE(tc.EndTime) <= DATE(p_End))
    AND (p_WorkUnitsID IS NULL OR od.EstWorkUnitsID = p_WorkUnitsID) AND (p_WorkUnitGroupID IS NULL OR o.MachineGroupID = p_WorkUnitGroupID)
    AND (p_DepartmentID IS NULL OR od.DepartmentID = p_DepartmentID) ORDER BY c.ClassID;
