Imports CustCommon
Imports System.ComponentModel
Imports RKbaseControlLib
Imports System.Drawing
Imports Launcher
Imports RKbaseCommon
Imports RKbaseCommon.Db
Imports RKbaseCommon.MSSqlHelper

Public Class DAL
    Inherits CustCommon.CommonDAL

#Region "Workload"
    ''' <summary>
    ''' Returns workload jobs whose manufacturing order is in process. IsNull turns a NULL
    ''' OrderStatus into an empty string, so orders with no status are left out along with every
    ''' other status except 'InProc'.
    ''' </summary>
    Public Shared Function GetWLJobs() As DataTable
        Dim sel As String = "  select * from WLJobs j join MfgOrder mfg on mfg.MfgOrderID=j.MfgOrderID where IsNull(mfg.OrderStatus,'')='InProc'"

        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    ''' <summary>
    ''' Loads one workload job row by id. The result is an empty table when the id does not exist.
    ''' </summary>
    Public Shared Function GetWLJob(WLJobID As Integer) As DataTable
        Dim sel As String = "SELECT * FROM WLJobs WHERE WLJobID=@PARAM0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, WLJobID)
    End Function

    Public Shared Function GetWLOperation(WLOperationID As Integer) As DataTable
        Dim sel As String = "SELECT * FROM WLOperations WHERE WLOperationID=@PARAM0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, WLOperationID)
    End Function

    ''' <summary>
    ''' Returns the open operations of one workload job in StartTime order, with good, scrap and QC
    ''' quantities from database functions keyed by the operation detail id. A NULL detail status is
    ''' treated as empty and kept; only 'Close' and 'CloseUsr' are excluded.
    ''' </summary>
    Public Shared Function GetWLOperations(WLJobID As Integer) As DataTable
        Dim sel As String = "SELECT sao.*, o.MachineGroupID, exact.fGetOperGoodQty(od.ID) AS GoodQty, exact.fGetOperScrapQty(od.ID) AS ScrapQty, exact.fGetOperQCQty(od.ID) AS QcQty, o.Name, o.Number, od.OperationID " & _
        " FROM WLOperations sao JOIN OperationDetail od ON sao.OperationDetailID=od.ID JOIN OperationDef o ON o.OperationID=od.OperationID WHERE IsNull(od.Status,'')<>'Close' AND IsNull(od.Status,'')<>'CloseUsr' AND WLJobID=@PARAM0 ORDER BY StartTime "
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, WLJobID)
    End Function

    ''' <summary>
    ''' Same columns and status rules as GetWLOperations, but across all jobs and limited to
    ''' operations that have a machine. A NULL MachineID counts as 0, so it is treated as not
    ''' scheduled.
    ''' </summary>
    Public Shared Function GetScheduledWLOperations() As DataTable
        Dim sel As String = "SELECT sao.*, o.MachineGroupID, exact.fGetOperGoodQty(od.ID) AS GoodQty, exact.fGetOperScrapQty(od.ID) AS ScrapQty, exact.fGetOperQCQty(od.ID) AS QcQty, o.Name, o.Number, od.OperationID " & _
        " FROM WLOperations sao JOIN OperationDetail od ON sao.OperationDetailID=od.ID JOIN OperationDef o ON o.OperationID=od.OperationID WHERE IsNull(sao.MachineID, 0)>0 AND IsNull(od.Status,'')<>'Close' AND IsNull(od.Status,'')<>'CloseUsr' ORDER BY StartTime "
        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    ''' <summary>
    ''' Returns open workload operations with no machine (NULL or 0) plus their order id and
    ''' material. The LEFT JOIN to OperationDetailToMatl repeats an operation once per linked
    ''' material, and leaves MaterialCode and MatlType NULL when none is linked.
    ''' </summary>
    Public Shared Function GetNotScheduledWLOperations() As DataTable
        Dim sel As String = "SELECT sao.*, o.MachineGroupID, o.Name, o.Number, od.OperationID, wlj.MfgOrderID, od2m.MaterialCode, " &
            "exact.fGetMaterialType(od2m.MaterialCode) as MatlType " &
            " FROM WLOperations sao " &
            "JOIN OperationDetail od ON sao.OperationDetailID=od.ID " &
            "LEFT JOIN OperationDetailToMatl od2m ON od2m.OperationDetailID=od.ID " &
            "JOIN OperationDef o ON o.OperationID=od.OperationID " &
            "JOIN WLJobs wlj ON wlj.WLJobID=sao.WLJobID " &
            "WHERE IsNull(sao.MachineID, 0)=0 AND IsNull(od.Status,'')<>'Close' AND IsNull(od.Status,'')<>'CloseUsr' ORDER BY StartTime "
        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    ''' <summary>
    ''' Lots that already have a workload job, limited to those with no previous lot (NULL or 0
    ''' PrevMfgLotID).
    ''' </summary>
    Public Shared Function GetScheduledMfgLots() As DataTable
        Dim sel As String = "SELECT * FROM MfgLot WHERE MfgLotID IN (SELECT DISTINCT MfgLotID FROM WLJobs) AND IsNull(PrevMfgLotID, 0)=0"
        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    ''' <summary>
    ''' Lots with no workload job and an empty or NULL LotStatus, each joined to its order for
    ''' OrderStatus. A lot linked to more than one order appears once per order.
    ''' </summary>
    Public Shared Function GetNotScheduledMfgLots() As DataTable
        Dim sel As String = "SELECT l.*,o.OrderStatus FROM MfgLot l JOIN MfgOrder2MfgLot o2l on l.MfgLotID=o2l.MfgLotID JOIN MfgOrder o on o2l.MfgOrderID=o.MfgOrderID WHERE l.MfgLotID NOT IN (SELECT DISTINCT MfgLotID FROM WLJobs) AND IsNull(l.LotStatus,'')='' "
        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    ''' <summary>
    ''' Lists in-process orders (a NULL status counts as 'InProc') that have no workload job. The
    ''' filter text is inserted verbatim as the list inside NOT IN (...), so it must be
    ''' comma-separated id text such as "12, 15". Each row then gets the material fields of its
    ''' order.
    ''' </summary>
    Public Shared Function GetNotScheduledShopOrders(filter As String) As DataTable
        Dim sel As String = "SELECT DISTINCT o.*, e.EmployeeName, exact.fGetMfgOrderPartnerStr(o.MfgOrderID) AS Partner, exact.fGetMfgOrderSO(o.MfgOrderID) AS SalesOrderHeaderID, exact.fGetMfgOrderFirstOperDepartment(o.MfgOrderID) as FirstDepartment FROM MfgOrder o JOIN MfgOrder2MfgLot o2l ON o.MfgOrderID=o2l.MfgOrderID JOIN EmployeeMaster e ON o.CreatedBy=e.EmployeeNo " &
            "WHERE IsNull(o.OrderStatus,'InProc')='InProc' AND o.MfgOrderID NOT IN (SELECT MfgOrderID FROM WLJobs) " &
            "AND NOT o.MfgOrderID IN (" & filter & ")"

        Dim res = GlobalMSSqlHelper.LoadDataTable(sel)

        ' These columns do not come from the first query. They are added so the per-order material
        ' lookup below has somewhere to write. Rows with no material keep DBNull in all of them
        ' except MatlType.
        res.Columns.Add("MaterialCode", GetType(String))
        res.Columns.Add("MatlType", GetType(String))
        res.Columns.Add("Description", GetType(String))
        res.Columns.Add("FolderID", GetType(Integer))
        res.Columns.Add("MaterialQty", GetType(Double))
        res.Columns.Add("AvailableQty", GetType(Double))
        res.Columns.Add("QtyOnHand", GetType(Double))

        ' Material requirement per order. MaterialQty is the expense rate times the lot quantity;
        ' for example, a rate of 0.5 on a lot of 40 gives 20.
        sel = "select m.MaterialCode, exact.fGetMaterialType(m.MaterialCode) as MatlType, m.Description, m.FolderID, (om.ExpenseRate * l.LotQty) MaterialQty, exact.fGetAvailableQty(m.MaterialCode, 'Matl') as AvailableQty, exact.fGetQtyOnHand(m.MaterialCode, 'Matl') as QtyOnHand " &
            " from MfgOrder o JOIN MfgOrder2MfgLot ol on ol.MfgOrderID=o.MfgOrderID JOIN MfgLot l ON l.MfgLotID=ol.MfgLotID" &
            " JOIN OperationDetail od on od.MfgLotID=ol.MfgLotID JOIN OperationDetailToMatl om ON om.OperationDetailID=od.ID JOIN Materials m ON om.MaterialCode=m.MaterialCode" &
            " WHERE o.MfgOrderID=@PARAM0"
        ' One extra query runs per order row. Only the first material row is copied, so an order
        ' with several materials shows just one of them, in whatever order the database returns.
        For Each dr As DataRow In res.Rows
            Dim tbl = GlobalMSSqlHelper.LoadDataTable(sel, False, dr("MfgOrderID"))
            If tbl.Rows.Count > 0 Then
                dr("MaterialCode") = tbl.Rows(0)("MaterialCode")
                dr("MatlType") = tbl.Rows(0)("MatlType")
                dr("Description") = tbl.Rows(0)("Description")
                dr("FolderID") = tbl.Rows(0)("FolderID")
                dr("MaterialQty") = tbl.Rows(0)("MaterialQty")
                dr("AvailableQty") = tbl.Rows(0)("AvailableQty")
                dr("QtyOnHand") = tbl.Rows(0)("QtyOnHand")
            Else
                ' A marker value for orders that have no material rows, so callers can tell them
                ' apart from rows whose MatlType came from the database.
                dr("MatlType") = "o"
            End If
        Next

        Return res
    End Function


    ''' <summary>
    ''' Operations whose lot has no workload job and whose status is empty, NULL or 'Active', with
    ''' the owning order id resolved by a database function.
    ''' </summary>
    Public Shared Function GetNotScheduledOperations() As DataTable
        Dim sel As String = "SELECT o.*, exact.fGetOperMfgOrder(o.ID) AS MfgOrderID " &
            " FROM OperationDetail o" &
            " WHERE  o.MfgLotID NOT IN (SELECT MfgLotID FROM WLJobs) AND (IsNull(o.Status,'')='' OR IsNull(o.Status,'')='Active') "
        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    ''' <summary>
    ''' Rows for dispatching scheduled operations. The inner joins drop any workload operation that
    ''' lacks a matching workcenter, machine, department or resolvable order, while the employee is
    ''' optional through the LEFT JOIN. Only rows with a machine id above 0 are returned.
    ''' </summary>
    Public Shared Function GetDispachOperations() As DataTable
        Dim sel As String = "SELECT wlo.*,wug.DepartmentID, wug.Name AS WCName, o.Name AS OperationName, o.Number as OperationNumber, mo.MfgOrderID, mo.Priority, mo.EntityID AS ComponentID, wu.Description AS MachineName, " &
            " wug.Name as Workcenter, d.DepartmentName as Department, e.EmployeeName" &
            " FROM WLOperations wlo" &
            " JOIN OperationDetail od ON wlo.OperationDetailID=od.ID" &
            " JOIN OperationDef o ON od.OperationID=o.OperationID" &
            " JOIN WorkUnitGroups wug ON wug.ID=wlo.WorkcenterID" &
            " JOIN MfgOrder mo ON mo.MfgOrderID=exact.fGetOperMfgOrder(od.ID)" &
            " JOIN WorkUnits wu ON wu.WorkUnitsID=wlo.MachineID" &
            " JOIN Departments d ON d.DepartmentID=wug.DepartmentID" &
            " LEFT JOIN EmployeeMaster e ON e.EmployeeNo=wlo.EmployeeNo" &
            " WHERE IsNull(wlo.MachineID,0)>0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, True)
    End Function
#End Region

    ''' <summary>
    ''' Builds a comma list from the MfgOrderID column of dt and returns every operation whose
    ''' resolved order is in that list. For example, rows 12 and 15 give "12, 15"; the del variable
    ''' is empty before the first item, so no leading comma is written.
    ''' </summary>
    Public Shared Function GetOperations(dt As DataTable) As DataTable
        Dim moFilter As String = String.Empty
        Dim del As String = String.Empty
        For Each dr As DataRow In dt.Rows
            moFilter &= del & dr("MfgOrderID")
            del = ", "
        Next

        ' from Repair shops we dispach operations with jobs now so MfgOrderID list is empty
        If moFilter = String.Empty Then
            ' A single value keeps the IN (...) clause syntactically valid when dt has no rows.
            moFilter = "0"
        End If

        ' The order id is computed per operation by a database function and is used both as a
        ' column and in the filter. Workcenter and department come through LEFT JOINs, so
        ' operations without a machine group are still returned, with those columns NULL.
        Dim sel As String = "SELECT o.*, exact.fGetOperMfgOrder(o.ID) AS MfgOrderID, od.Name, od.Number, od.MachineGroupID, " &
        "g.Name AS WorkcenterName, d.DepartmentName " &
        "FROM OperationDetail o " &
        "JOIN OperationDef od ON od.OperationID=o.OperationID " &
        "LEFT JOIN WorkUnitGroups g ON g.ID=od.MachineGroupID " &
        "LEFT JOIN Departments d ON d.DepartmentID=g.DepartmentID " &
        "WHERE exact.fGetOperMfgOrder(o.ID) IN (" + moFilter + ")"

        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

#Region "ShopOrders"
    ''' <summary>
    ''' Despite its name, this returns the MfgOrder row itself, selected by id.
    ''' </summary>
    Public Shared Function GetOrderLot(mfgOrderID As Integer) As DataTable
        Dim sel As String = "SELECT * FROM MfgOrder WHERE MfgOrderID=@PARAM0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, mfgOrderID)
    End Function

    ''' <summary>
    ''' MIN collapses all linked release due dates into one value, so TOP 1 returns a single row.
    ''' The join to MfgOrder2MfgLot repeats rows once per lot but cannot change the minimum. The
    ''' scalar is converted through GetDate.
    ''' </summary>
    Public Shared Function GetOrderMinDueDate(mfgOrderID As Integer) As Date
        Dim sel As String = "select TOP 1 Min(DueDate) FROM SalesOrderRelease sor " &
            "JOIN MfgOrder2Release o2r ON o2r.SalesOrderReleaseID = sor.SalesOrderReleaseID " &
            "JOIN MfgOrder2MfgLot o2l ON o2l.MfgOrderID = o2r.MfgOrderID " &
            "WHERE o2r.MfgOrderID=@PARAM0"
        Return GetDate(GlobalMSSqlHelper.ExecuteScalar(sel, mfgOrderID))
    End Function

    ''' <summary>
    ''' Same joins as GetOrderMinDueDate without the aggregate. Each due date therefore appears once
    ''' per lot linked to the order, so an order with two lots and one release returns that date
    ''' twice.
    ''' </summary>
    Public Shared Function GetOrderDueDates(mfgOrderID As Integer) As List(Of Date)
        Dim res As New List(Of Date)
        Dim sel As String = "select DueDate FROM SalesOrderRelease sor " &
            "JOIN MfgOrder2Release o2r ON o2r.SalesOrderReleaseID = sor.SalesOrderReleaseID " &
            "JOIN MfgOrder2MfgLot o2l ON o2l.MfgOrderID = o2r.MfgOrderID " &
            "WHERE o2r.MfgOrderID=@PARAM0"
        Dim tbl As DataTable = GlobalMSSqlHelper.LoadDataTable(sel, False, mfgOrderID)
        For Each dr As DataRow In tbl.Rows
            res.Add(GetDate(dr("DueDate")))
        Next

        Return res
    End Function

    ''' <summary>
    ''' Operations of every lot of the order, grouped by lot and then by routing sequence
    ''' (OrderNum), with the operation definition's number and name.
    ''' </summary>
    Public Shared Function GetOperationDetails(mfgOrderID As Integer)
        Dim sel As String = "SELECT od.*, o.Number, o.Name FROM OperationDetail od JOIN OperationDef o ON o.OperationID=od.OperationID JOIN MfgOrder2MfgLot o2l ON o2l.MfgLotID=od.MfgLotID WHERE o2l.MfgOrderID=@PARAM0 ORDER BY od.MfgLotID, od.OrderNum"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, mfgOrderID)
    End Function

    Public Shared Function GetOperationDetail(operationDetailsID As Integer)
        Dim sel As String = "SELECT * FROM OperationDetail WHERE ID=@PARAM0 ORDER BY OrderNum"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, operationDetailsID)
    End Function

    ''' <summary>
    ''' Returns the operation definition's MachineGroupID as text. Workcenter ids are handled as
    ''' strings throughout this class, for example as the argument of GetWorkcenterMachines.
    ''' </summary>
    Public Shared Function GetOperationWorkcenter(operationDefID As Integer) As String
        Dim sel As String = "SELECT MachineGroupID FROM OperationDef WHERE OperationID=@PARAM0"
        Return GlobalMSSqlHelper.ExecuteScalar(sel, operationDefID).ToString
    End Function

    ''' <summary>
    ''' Active machines (Status 'A') that belong to the given workcenter group, returned as ids.
    ''' _GetWorkUnits runs the same query but converts with CInt instead of GetInt.
    ''' </summary>
    Public Shared Function GetWorkcenterMachines(workcenterID As String) As List(Of Integer)
        Dim res As New List(Of Integer)
        Dim sel As String = "SELECT wu2g.WorkUnitsID FROM WorkUnit2Group wu2g JOIN WorkUnits wu ON wu.WorkUnitsID=wu2g.WorkUnitsID WHERE GroupID=@PARAM0 AND wu.Status='A'"
        Dim tbl As DataTable = GlobalMSSqlHelper.LoadDataTable(sel, False, workcenterID)
        For Each dr As DataRow In tbl.Rows
            res.Add(GetInt(dr("WorkUnitsID")))
        Next

        Return res
    End Function

    Public Shared Function GetDepartmentName(departmentID As Integer) As String
        Dim sel As String = "SELECT DepartmentName FROM Departments WHERE DepartmentID=@PARAM0"
        Return GlobalMSSqlHelper.ExecuteScalar(sel, departmentID)
    End Function

    Public Shared Function _GetWorkCenterName(workCenterID As String) As String
        Dim sel As String = "SELECT Name FROM WorkUnitGroups WHERE ID=@PARAM0"
        Return GlobalMSSqlHelper.ExecuteScalar(sel, workCenterID)
    End Function

    Public Shared Function _GetWorkUnitName(workUnitID As Integer) As String
        Dim sel As String = "SELECT Description FROM WorkUnits WHERE WorkUnitsID=@PARAM0"
        Return GlobalMSSqlHelper.ExecuteScalar(sel, workUnitID)
    End Function

    ''' <summary>
    ''' All workcenters ordered by department and then id, so rows of one department are contiguous.
    ''' </summary>
    Public Shared Function GetWorkCenters() As DataTable
        Dim sel As String = "SELECT ID,DepartmentID,Name FROM WorkUnitGroups Order By DepartmentID,ID"
        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function
    Public Shared Function GetWorkCenterDepartment(worcenterID As String) As String
        Dim sel As String = "SELECT DepartmentID FROM WorkUnitGroups WHERE ID=@PARAM0"
        Return GlobalMSSqlHelper.ExecuteScalar(sel, worcenterID)
    End Function

    ''' <summary>
    ''' Ids of every workcenter in a department, converted to strings.
    ''' </summary>
    Public Shared Function _GetWorkCenters(departmentID As Integer) As List(Of String)
        Dim res As New List(Of String)
        Dim sel As String = "SELECT ID FROM WorkUnitGroups WHERE DepartmentID=@PARAM0"
        Dim tbl As DataTable = GlobalMSSqlHelper.LoadDataTable(sel, False, departmentID)
        For Each dr As DataRow In tbl.Rows
            res.Add(CStr(dr("ID")))
        Next

        Return res
    End Function

    ''' <summary>
    ''' Maps department id to name. Dictionary.Add throws if the same DepartmentID were read twice.
    ''' </summary>
    Public Shared Function GetDepartments() As Dictionary(Of Integer, String)
        Dim res As New Dictionary(Of Integer, String)
        Dim sel As String = "SELECT DepartmentID, DepartmentName FROM Departments"
        Dim tbl As DataTable = GlobalMSSqlHelper.LoadDataTable(sel)
        For Each dr As DataRow In tbl.Rows
            res.Add(dr("DepartmentID"), dr("DepartmentName"))
        Next

        Return res
    End Function

    Public Shared Function GetDepartmentsTable() As DataTable
        Dim sel As String = "SELECT * FROM Departments"

        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    ''' <summary>
    ''' Active machine-to-workcenter pairs ordered by group and machine. A machine in two groups
    ''' appears twice.
    ''' </summary>
    Public Shared Function GetWorkUnits() As DataTable
        Dim sel = "SELECT w2g.WorkUnitsID, w2g.GroupID, wu.Description, wu.DepartmentID FROM WorkUnit2Group w2g JOIN WorkUnits wu ON wu.WorkUnitsID=w2g.WorkUnitsID WHERE wu.Status='A' ORDER BY GroupID,WorkUnitsID"
        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    Public Shared Function _GetWorkUnits(workCenterID As String) As List(Of Integer)
        Dim res As New List(Of Integer)
        Dim sel As String = "SELECT wu2g.WorkUnitsID FROM WorkUnit2Group wu2g JOIN WorkUnits wu ON wu.WorkUnitsID=wu2g.WorkUnitsID WHERE GroupID=@PARAM0 AND wu.Status='A'"
        Dim tbl As DataTable = GlobalMSSqlHelper.LoadDataTable(sel, False, workCenterID)
        For Each dr As DataRow In tbl.Rows
            res.Add(CInt(dr("WorkUnitsID")))
        Next

        Return res
    End Function

    ''' <summary>
    ''' The whole work calendar ordered by machine id, so each machine's entries are contiguous.
    ''' </summary>
    Public Shared Function GetWorkCalendar() As DataTable
        Dim sel As String

        sel = "SELECT * FROM WorkCalendar Order By WorkUnitsID"
        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    Public Shared Function _GetWorkCalendar(workUnitID As Integer) As DataTable
        Dim sel = "SELECT * FROM WorkCalendar WHERE WorkUnitsID=@PARAM0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, workUnitID)
    End Function

    ''' <summary>
    ''' One operation with its order, lot finish component, optional partner and sales order, and
    ''' setup and run states from database functions. Partner and sales order come through LEFT
    ''' JOINs on function results, so either may be NULL. A lot linked to several orders yields one
    ''' row per order.
    ''' </summary>
    Public Shared Function GetOperationDetails2(operationDetailID As Long) As DataTable
        Dim sel As String = "SELECT od.ProcessQty, mor.MfgOrderID, p.PartnerName, p.PartnersID, l.ComponentFinish, c.ClassID, soh.SalesOrderHeaderID, soh.CustomerPONo, od.EstSetupMin, od.Status, " &
             "exact.fSetupAccepted(od.ID) AS SetupAccepted, exact.fSetupRejected(od.ID) AS SetupRejected, exact.fSetupInQC(od.ID) AS SetupInQC, " &
             "exact.fSetupRunning(od.ID) AS SetupRunning, exact.fOperRunning(od.ID) AS OperRunning " &
             " FROM OperationDetail od JOIN MfgLot l ON od.MfgLotID=l.MfgLotID" &
             " JOIN MfgOrder2MfgLot o2l ON o2l.MfgLotID=l.MfgLotID" &
             " JOIN MfgOrder mor ON o2l.MfgOrderID=mor.MfgOrderID" &
             " JOIN Component c ON c.ID=l.ComponentFinish" &
             " LEFT JOIN Partners p ON p.PartnersID=exact.fGetOperPartner(od.ID)" &
             " LEFT JOIN SalesOrderHeader soh ON soh.SalesOrderHeaderID=exact.fGetOperSalesOrderHeader(od.ID)" &
             " WHERE od.ID=@PARAM0"

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, operationDetailID)
    End Function

    ''' <summary>
    ''' Same columns as GetOperationDetails2 plus od.ID, for every operation, so callers can match
    ''' rows by id.
    ''' </summary>
    Public Shared Function GetAllOperationDetails2() As DataTable
        Dim sel As String = "SELECT od.ID, od.ProcessQty, mor.MfgOrderID, p.PartnerName, p.PartnersID, l.ComponentFinish, c.ClassID, soh.SalesOrderHeaderID, soh.CustomerPONo, od.EstSetupMin, od.Status, " &
             "exact.fSetupAccepted(od.ID) AS SetupAccepted, exact.fSetupRejected(od.ID) AS SetupRejected, exact.fSetupInQC(od.ID) AS SetupInQC, " &
             "exact.fSetupRunning(od.ID) AS SetupRunning, exact.fOperRunning(od.ID) AS OperRunning " &
             " FROM OperationDetail od JOIN MfgLot l ON od.MfgLotID=l.MfgLotID" &
             " JOIN MfgOrder2MfgLot o2l ON o2l.MfgLotID=l.MfgLotID" &
             " JOIN MfgOrder mor ON o2l.MfgOrderID=mor.MfgOrderID" &
             " JOIN Component c ON c.ID=l.ComponentFinish" &
             " LEFT JOIN Partners p ON p.PartnersID=exact.fGetOperPartner(od.ID)" &
             " LEFT JOIN SalesOrderHeader soh ON soh.SalesOrderHeaderID=exact.fGetOperSalesOrderHeader(od.ID) "

        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    ''' <summary>
    ''' Adds up the elapsed time of all setup time cards of one operation and returns whole minutes.
    ''' For example, cards 08:00 to 08:45 and 09:00 to 09:20 give 45 + 20 = 65. A card whose start
    ''' or end reads back as Date.MinValue is skipped rather than producing a huge span.
    ''' </summary>
    Public Shared Function GetReportedSetup(operationDetailID As Long) As Integer
        Dim sel As String = "SELECT * FROM TimeCard WHERE OperationDetailID=@PARAM0 AND IsSetup=1"
        Dim tbl As DataTable = GlobalMSSqlHelper.LoadDataTable(sel, False, operationDetailID)
        Dim res As TimeSpan
        For Each dr As DataRow In tbl.Rows
            If GetDate(dr("EndTime")) <> Date.MinValue AndAlso GetDate(dr("StartTime")) <> Date.MinValue Then
                res = res.Add(GetDate(dr("EndTime")) - GetDate(dr("StartTime")))
            End If
        Next

        ' CInt rounds the fractional minute total to the nearest integer; for example, 64.5
        ' becomes 64 because VB rounds halves to even.
        Return CInt(res.TotalMinutes)
    End Function

    ''' <summary>
    ''' Sum of good quantity over all inspection runs of the operation's inspection headers. The SUM
    ''' is NULL when there are no runs, and the scalar passes through GetInt.
    ''' </summary>
    Public Shared Function GetPartsCompleated(operationDetailID As Long) As Integer
        Dim res As Integer = 0

        Dim sel As String = "SELECT SUM(fir.GoodQty) FROM FinalInspectionHeader fih JOIN FinalInspectionRun fir ON fir.FinalInspectionHeaderID=fih.ID WHERE fih.OperationDetailID=@PARAM0"

        res = GetInt(GlobalMSSqlHelper.ExecuteScalar(sel, operationDetailID))
        Return res
    End Function

    ''' <summary>
    ''' Distinct partners of sales orders linked to any manufacturing order. Orders whose
    ''' sales-order function result has no matching header drop out through the inner join.
    ''' </summary>
    Public Shared Function GetShopOrderPartners() As DataTable
        Dim sel As String = "SELECT DISTINCT p.PartnersID, p.PartnerName FROM MfgOrder mo JOIN SalesOrderHeader soh ON soh.SalesOrderHeaderID=exact.fGetMfgOrderSO(mo.MfgOrderID) JOIN Partners p ON p.PartnersID = soh.PartnersID"
        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    Public Shared Function GetPartner(partnersID As Integer) As DataTable
        Dim sel As String = "SELECT * FROM Partners WHERE PartnersID=@PARAM0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, partnersID)
    End Function

    Public Shared Function GetMfgOrder(mfgOrderID As Integer) As DataTable
        Dim sel As String = "SELECT mo.*, exact.fGetMfgOrderPartnerStr(MfgOrderID) AS Partner FROM MfgOrder mo WHERE mo.MfgOrderID=@PARAM0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, mfgOrderID)
    End Function

    ''' <summary>
    ''' Returns "EntityID - Partner" for the order, or an empty string unless exactly one row
    ''' matches.
    ''' </summary>
    Public Shared Function GetMfgOrderDescription(mfgOrderID As Integer) As String
        Dim sel As String = "SELECT mo.*, exact.fGetMfgOrderPartnerStr(MfgOrderID) AS Partner FROM MfgOrder mo WHERE mo.MfgOrderID=@PARAM0"
        Dim tbl As DataTable = GlobalMSSqlHelper.LoadDataTable(sel, False, mfgOrderID)
        If tbl.Rows.Count <> 1 Then Return String.Empty

        Return String.Format("{0} - {1}", tbl.Rows(0)("EntityID"), tbl.Rows(0)("Partner"))
    End Function

    Public Shared Function GetSalesOrder(salesOrderID As Integer) As DataTable
        Dim sel As String = "SELECT soh.*, em.EmployeeName, p.PartnerName AS Partner " & _
            "FROM SalesOrderHeader AS soh " & _
            "INNER JOIN EmployeeMaster AS em ON em.EmployeeNo = soh.EmployeeNo " & _
            "INNER JOIN Partners AS p ON p.PartnersID = soh.PartnersID " & _
            "WHERE soh.SalesOrderHeaderID=@PARAM0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, salesOrderID)
    End Function

    ''' <summary>
    ''' Formats the order date with the short date pattern ("d") of the current culture, followed by
    ''' the partner name. It returns an empty string when the header or its partner is not found,
    ''' because the inner join removes the row.
    ''' </summary>
    Public Shared Function GetSalesOrderDescription(salesOrderID As Integer) As String
        Dim sel As String = "SELECT soh.*, p.PartnerName AS Partner " & _
            "FROM SalesOrderHeader AS soh " & _
            "INNER JOIN Partners AS p ON p.PartnersID = soh.PartnersID " & _
            "WHERE soh.SalesOrderHeaderID=@PARAM0"
        Dim tbl As DataTable = GlobalMSSqlHelper.LoadDataTable(sel, False, salesOrderID)
        If tbl.Rows.Count = 0 Then Return String.Empty

        Return String.Format("{0:d} - {1}", tbl.Rows(0)("OrderDate"), tbl.Rows(0)("Partner"))
    End Function

    ''' <summary>
    ''' The scalar is converted implicitly to Integer on return.
    ''' </summary>
    Public Shared Function GetWorkUnitDepartmentID(workUnitsId As String) As Integer
        Dim sel As String = "SELECT DepartmentID FROM WorkUnits WHERE WorkUnitsID=@PARAM0"
        Return GlobalMSSqlHelper.ExecuteScalar(sel, workUnitsId)
    End Function

    ''' <summary>
    ''' Lot ids linked to one order. The argument is typed Object and passed straight through as the
    ''' parameter value.
    ''' </summary>
    Public Shared Function GetMfgLots(mfgOrderID As Object) As List(Of Integer)
        Dim sel As String = "SELECT MfgLotID FROM MfgOrder2MfgLot WHERE MfgOrderID=@PARAM0"
        Dim tbl As DataTable = GlobalMSSqlHelper.LoadDataTable(sel, False, mfgOrderID)
        Dim res As New List(Of Integer)
        For Each dr As DataRow In tbl.Rows
            res.Add(GetInt(dr("MfgLotID")))
        Next

        Return res
    End Function

    ''' <summary>
    ''' Total run quantity over all inspection runs tied to the operation's time cards. Runs without
    ''' a time card are not counted because of the inner join to TimeCard.
    ''' </summary>
    Public Shared Function GetTotalQty(operationDetailID As Long) As Integer
        Dim sel As String = "select Sum(RunQty) FROM FinalInspectionRun fir JOIN TimeCard tc ON tc.ID = fir.TimeCardID " &
            "JOIN OperationDetail od on od.ID=tc.OperationDetailID WHERE od.ID=@PARAM0"
        Return GetInt(GlobalMSSqlHelper.ExecuteScalar(sel, operationDetailID))
    End Function

    ''' <summary>
    ''' An id of 0 returns an empty string at once, without querying the database.
    ''' </summary>
    Public Shared Function GetCustomerPONumber(salesOrderHeaderID As Integer) As String
        If salesOrderHeaderID = 0 Then Return String.Empty

        Dim sel As String = " select CustomerPONo from SalesOrderHeader where SalesOrderHeaderID=@PARAM0"
        Return GlobalMSSqlHelper.ExecuteScalar(sel, salesOrderHeaderID).ToString
    End Function
#End Region

#Region "Lookup"
    ''' <summary>
    ''' Component rows from vCompWithRevision with on-hand and available quantities placed in front
    ''' of all view columns.
    ''' </summary>
    Public Shared Function GetComponent(id As String) As DataTable
        Dim sel As String = "select exact.fGetQtyOnHandWQ(c.ID, 'Comp', 1) as OnHand, exact.fGetAvailableQtyWQ(c.ID, 'Comp', 1) as Available, * from vCompWithRevision c where ID=@PARAM0"

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, id)
    End Function

    ''' <summary>
    ''' Tries the value as a component id first. If nothing matches, the same value is treated as a
    ''' ClassID, and only components for which the fIsComplete function returns above 0 are listed.
    ''' </summary>
    Public Shared Function GetComponentLookup(id As String) As DataTable
        Dim sel As String = "select c.* from vCompWithRevision c where ID=@PARAM0"
        Dim tbl = GlobalMSSqlHelper.LoadDataTable(sel, False, id)
        If tbl.Rows.Count > 0 Then
            Return tbl
        End If

        sel = "select c.* from vCompWithRevision c where ClassID=@PARAM0 and exact.fIsComplete(c.ID)>0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, id)
    End Function

    Public Shared Function GetSalesOrders_Component(id As String, startDate As Date, endDate As Date, compareTo As String)
        Dim sel As String = "select * from vSalesOrderReleaseBalQty2 r 
where (r.ClassID=@PARAM0 Or r.ComponentID=@PARAM0) And r.BalQty>0 And r.OrderStatus='OPEN'"

        If startDate > Date.MinValue Then
            sel &= " and " & compareTo & ">=@PARAM1"
        End If

        If endDate > Date.MinValue Then
            sel &= " and " & compareTo & "<=@PARAM2"
        End If

        sel &= " ORDER BY r.OrderDate " & GetSortOrder()

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, id, startDate, endDate)
    End Function

    Public Shared Function GetSalesOrders_Customer(id As Integer, startDate As Date, endDate As Date, compareTo As String, display As String, fullLog As Boolean) As DataTable
        Dim params As New List(Of Object)

        Dim sel As String
        sel = "select * from vSalesOrderReleaseBalQty2 r "

        Dim where As String = "where r.BalQty>0 and r.OrderStatus='OPEN' "
        ' fullLog drops the customer condition entirely, so the result covers all partners.
        If Not fullLog Then
            where &= " and r.PartnersID=@PARAM" & params.Count
            params.Add(id)
        End If

        ' In "Blankets" mode the date range is applied only when the comparison column is
        ' OrderDate; any other column is ignored in that mode.
        If display <> "Blankets" OrElse compareTo = "OrderDate" Then
            If startDate > Date.MinValue Then
                where &= " and " & compareTo & ">=@PARAM" & params.Count
                params.Add(startDate)
            End If

            If endDate > Date.MinValue Then
                where &= " and " & compareTo & "<=@PARAM" & params.Count
                params.Add(endDate)
            End If
        End If

        If display = "Scheduled" Then
            where &= " and IsNull(DueDate,'')<>''"
        End If

        If display = "Blankets" Then
            where &= " and ISNull(IsBlanket,0)=1"
        End If

        sel &= where

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, params.ToArray)
    End Function

    ''' <summary>
    ''' Same rules as GetSalesOrders_Customer, but the optional first condition matches the release
    ''' Tag instead of the partner.
    ''' </summary>
    Public Shared Function GetSalesOrders_Tag(tag As String, startDate As Date, endDate As Date, compareTo As String, display As String, fullLog As Boolean) As DataTable
        Dim params As New List(Of Object)

        Dim sel As String
        sel = "select * from vSalesOrderReleaseBalQty2 r "

        Dim where As String = "where r.BalQty>0 and r.OrderStatus='OPEN' "
        If Not fullLog Then
            where &= " and r.Tag=@PARAM" & params.Count
            params.Add(tag)
        End If

        If display <> "Blankets" OrElse compareTo = "OrderDate" Then
            If startDate > Date.MinValue Then
                where &= " and " & compareTo & ">=@PARAM" & params.Count
                params.Add(startDate)
            End If

            If endDate > Date.MinValue Then
                where &= " and " & compareTo & "<=@PARAM" & params.Count
                params.Add(endDate)
            End If
        End If

        If display = "Scheduled" Then
            where &= " and IsNull(DueDate,'')<>''"
        End If

        If display = "Blankets" Then
            where &= " and ISNull(IsBlanket,0)=1"
        End If

        sel &= where

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, params.ToArray)
    End Function

    Public Shared Function GetSalesOrders_Employee(id As Integer, startDate As Date, endDate As Date, compareTo As String) As DataTable
        Dim sel As String = "select * from vSalesOrderReleaseBalQty2 r where r.SalesEmployeeID=@PARAM0 and r.BalQty>0 and r.OrderStatus='OPEN'"

        If startDate > Date.MinValue Then
            sel &= " and " & compareTo & ">=@PARAM1"
        End If

        If endDate > Date.MinValue Then
            sel &= " and " & compareTo & "<=@PARAM2"
        End If

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, id, startDate, endDate)
    End Function

    Public Shared Function GetSalesOrders_SalesOrder(id As Integer, startDate As Date, endDate As Date, compareTo As String) As DataTable
        Dim params As New List(Of Object)
        params.Add(id)
        Dim sel As String = "select * from vSalesOrderReleaseBalQty2 r where r.SalesOrderHeaderID=@PARAM0"

        If startDate > Date.MinValue Then
            sel &= " and " & compareTo & ">=@PARAM" & params.Count
            params.Add(startDate)
        End If

        If endDate > Date.MinValue Then
            sel &= " and " & compareTo & "<=@PARAM" & params.Count
            params.Add(endDate)
        End If

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, params.ToArray)
    End Function

    Public Shared Function GetSalesOrders_MfgOrder(id As Integer, startDate As Date, endDate As Date, compareTo As String) As DataTable
        Dim sel As String = "select * from vSalesOrderReleaseBalQty2 r join MfgOrder2Release m2r on m2r.SalesOrderReleaseID=r.SalesOrderReleaseID where m2r.MfgOrderID=@PARAM0"

        If startDate > Date.MinValue Then
            sel &= " and " & compareTo & ">=@PARAM1"
        End If

        If endDate > Date.MinValue Then
            sel &= " and " & compareTo & "<=@PARAM2"
        End If

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, id, startDate, endDate)
    End Function

    ''' <summary>
    ''' Open releases with header, detail and release columns for one component, matched on the
    ''' detail's ComponentID.
    ''' </summary>
    Public Shared Function GetSalesOrderReleases_Component(id As String) As DataTable
        Dim sel As String = "select * from SalesOrderHeader soh" &
            " join SalesOrderDetail sod on sod.SalesOrderHeaderID=soh.SalesOrderHeaderID" &
            " join SalesOrderRelease sor on sor.SalesOrderDetailID=sod.SalesOrderDetailID" &
            " where IsNull(soh.OrderStatus,'')='OPEN' AND sod.ComponentID=@PARAM0 "

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, id)
    End Function

    Public Shared Function GetSalesOrderReleases_Customer(id As Integer) As DataTable
        Dim sel As String = "select * from SalesOrderHeader soh" &
            " join SalesOrderDetail sod on sod.SalesOrderHeaderID=soh.SalesOrderHeaderID" &
            " join SalesOrderRelease sor on sor.SalesOrderDetailID=sod.SalesOrderDetailID" &
            " where IsNull(soh.OrderStatus,'')='OPEN' AND  soh.PartnersID=@PARAM0 "

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, id)
    End Function

    Public Shared Function GetSalesOrderReleases_Employee(id As Integer) As DataTable
        Dim sel As String = "select * from SalesOrderHeader soh" &
            " join SalesOrderDetail sod on sod.SalesOrderHeaderID=soh.SalesOrderHeaderID" &
            " join SalesOrderRelease sor on sor.SalesOrderDetailID=sod.SalesOrderDetailID" &
            " where IsNull(soh.OrderStatus,'')='OPEN' AND  soh.SalesEmployeeID=@PARAM0 "

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, id)
    End Function

    Public Shared Function GetSalesOrderReleases_SalesOrder(id As Integer) As DataTable
        Dim sel As String = "select * from SalesOrderHeader soh" &
            " join SalesOrderDetail sod on sod.SalesOrderHeaderID=soh.SalesOrderHeaderID" &
            " join SalesOrderRelease sor on sor.SalesOrderDetailID=sod.SalesOrderDetailID" &
            " where soh.SalesOrderHeaderID=@PARAM0 "

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, id)
    End Function

    ''' <summary>
    ''' Open purchase orders raised from warehouse requests, with the linked operation, order and
    ''' component. LEFT JOINs keep purchase lines that have no operation link. One RichTextBox
    ''' converts each operation's RTF description into plain text in place, and it is disposed after
    ''' the loop.
    ''' </summary>
    Public Shared Function LoadOutside_All() As DataTable
        Dim rtb As New RichTextBox
        Dim sel As String
        sel = "select c.ID, c.ClassID, c.Revision, poh.POHeaderID, em.EmployeeName, m2l.MfgOrderID,p.PartnersID, p.Phone, m2l.MfgOrderID, 
o.Description, p.PartnerName, poh.PODate, exact.fGetPODetailQty(pod.PODetailID) as Qty, exact.fGetPODetailBalQty(pod.PODetailID) as BalQty from POHeader poh
join Partners p on p.PartnersID=poh.SupplierID 
join EmployeeMaster em on em.EmployeeNo=poh.CreatedBy
join PODetail pod on pod.POHeaderID=poh.POHeaderID
join WarehouseRequestDetail wrd on wrd.WarehouseRequestDetailID=pod.WarehouseRequestDetailID
left join OperationDetail od on od.ID=wrd.OperationDetailID
left join MfgOrder2MfgLot m2l ON m2l.MfgLotID=od.MfgLotID
left join OperationDef o on o.OperationID=od.OperationID 
join vCompWithRevision c on pod.EntityID=c.ID
where ISNULL(poh.WarehouseRequestHeaderID, 0) > 0  and poh.Status='OPEN'"

        Dim res As DataTable = GlobalMSSqlHelper.LoadDataTable(sel)
        For Each r As DataRow In res.Rows
            ' Reading Text after assigning Rtf yields the plain text of the RTF content, which
            ' replaces the stored value in the row.
            rtb.Rtf = r("Description").ToString
            r("Description") = rtb.Text
        Next
        rtb.Dispose()

        Return res
    End Function

    ''' <summary>
    ''' Same data as LoadOutside_All, restricted to the given order ids and sorted by PO date. Inner
    ''' joins drop purchase lines with no operation or order link. The RTF goes into its own Rtf
    ''' column and Description starts as an empty string, so every row is converted.
    ''' </summary>
    Public Shared Function LoadOutside(mfgOrderIDs As List(Of Integer)) As DataTable
        Dim sel As String
        Dim rtb As New RichTextBox
        sel = "select c.ID, c.ClassID, c.Revision, poh.POHeaderID, em.EmployeeName, m2l.MfgOrderID,p.PartnersID, p.Phone, m2l.MfgOrderID, 
o.Description As Rtf, '' as Description, p.PartnerName, poh.PODate, exact.fGetPODetailQty(pod.PODetailID) as Qty, exact.fGetPODetailBalQty(pod.PODetailID) as BalQty from POHeader poh
Join Partners p On p.PartnersID=poh.SupplierID
Join EmployeeMaster em On em.EmployeeNo=poh.CreatedBy
join PODetail pod On pod.POHeaderID=poh.POHeaderID
join WarehouseRequestDetail wrd On wrd.WarehouseRequestDetailID=pod.WarehouseRequestDetailID
join OperationDetail od On od.ID=wrd.OperationDetailID
join MfgOrder2MfgLot m2l On m2l.MfgLotID=od.MfgLotID
join OperationDef o On o.OperationID=od.OperationID 
join vCompWithRevision c On pod.EntityID=c.ID
where ISNULL(poh.WarehouseRequestHeaderID, 0) > 0  
and poh.Status='OPEN' and m2l.MfgOrderID " + InClauseList(mfgOrderIDs) +
        "ORDER BY poh.PODate " & GetSortOrder()

        Dim res As DataTable = GlobalMSSqlHelper.LoadDataTable(sel)
        For Each r As DataRow In res.Rows
            If r("Description").ToString = String.Empty Then
                rtb.Rtf = r("Rtf").ToString
                r("Description") = rtb.Text
            End If
        Next
        rtb.Dispose()

        Return res
    End Function

    Public Shared Function LoadReceived(startDate As Date, endDate As Date) As DataTable
        Dim sel As String
        Dim where As String = String.Empty
        Dim del As String = String.Empty
        Dim params As New List(Of Object)
        If startDate <> Date.MinValue Then
            where &= del & "[Date] >= @PARAM" & params.Count
            ' From here on, each further condition is preceded by AND.
            del = " AND"
            params.Add(startDate)
        End If

        If endDate <> Date.MinValue Then
            where &= del & "[Date] <= @PARAM" & params.Count
            del = " AND"
            params.Add(endDate)
        End If

        If params.Count > 0 Then
            where = " WHERE " & where
        End If

        sel = "SELECT * FROM vReceivedGoods" & where

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, params.ToArray)
    End Function

    Public Shared Function LoadReceived_ShopOrder(mfgOrderID As Integer) As DataTable
        Dim sel As String = "SELECT * FROM vReceivedGoods
WHERE MfgOrderID=@PARAM0"

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, mfgOrderID)
    End Function

    ''' <summary>
    ''' IsNull maps a NULL sales order id to 0, so passing 0 returns receipts that have no sales
    ''' order.
    ''' </summary>
    Public Shared Function LoadReceived_SalesOrder(salesOrderHeaderID As Integer) As DataTable
        Dim sel As String = "SELECT * FROM vReceivedGoods
WHERE IsNull(SalesOrderHeaderID,0)=@PARAM0"

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, salesOrderHeaderID)
    End Function

    ''' <summary>
    ''' A NULL PartnerID is compared as 0, so passing 0 lists receipts with no partner.
    ''' </summary>
    Public Shared Function LoadReceived_Customer(partnersID As Integer) As DataTable
        Dim sel As String = "SELECT * FROM vReceivedGoods
WHERE IsNull(PartnerID,0)=@PARAM0"

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, partnersID)
    End Function

    Public Shared Function LoadReceived_Tag(tag As String) As DataTable
        Dim sel As String = "SELECT * FROM vReceivedGoods
WHERE IsNull(EntityTag,'')=@PARAM0"

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, tag)
    End Function

    ''' <summary>
    ''' The component's ClassID is looked up in vCompWithRevision. When that lookup reports failure,
    ''' the given value is used as the class id itself, so either a component id or a class id can
    ''' be passed.
    ''' </summary>
    Public Shared Function LoadReceived_Part(componentID As String) As DataTable
        Dim clsID As String
        If Not afFileLookUp("vCompWithRevision", clsID, "ClassID", "ID", componentID) Then
            clsID = componentID
        End If

        Dim sel As String = "SELECT * FROM vReceivedGoods
WHERE ClassID=@PARAM0
ORDER BY ReceivedOn " & GetSortOrder()

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, clsID)
    End Function

    ''' <summary>
    ''' Warehouse movements of every lot of a component class, in ascending date order, plus a
    ''' running Total column. Each row's Total is the sum of SignQty up to and including that row;
    ''' for example, signed quantities +10, -3 and +5 give totals 10, 7 and 12. The date order is
    ''' what makes the running total meaningful.
    ''' </summary>
    Public Shared Function LoadMovement(entityID As String) As DataTable
        Dim total As Double = 0
        Dim sel As String
        sel = "Select  exact.fGetWHOperSourceHeaderID(WarehouseOperationID, OperationCode, SourceID) As SourceHeaderID, l.LotMasterID, l.LotNo, l.Location, wo.Qty, wo.SignQty, l.UnitCode, wo.OperationCode, wo.StatusChangedDate, e.EmployeeName, l.Certificate_DucumentID, d.Title" &
" from WarehouseOperations wo" &
" join LotMaster l On l.LotMasterID=wo.LotMasterID" &
" join vCompWithRevision c On c.ID=l.EntityID" &
" left join EmployeeMaster e On e.EmployeeNo=wo.StatusChangedBy" &
" LEFT JOIN exact.Documents As d On d.DocumentID=l.Certificate_DucumentID" &
" where c.ClassID=@PARAM0" &
" order by Date asc"

        Dim dt As DataTable = GlobalMSSqlHelper.LoadDataTable(sel, False, entityID)
        ' The table is given a fixed name before being returned.
        dt.TableName = "Movement"
        dt.Columns.Add("Total", GetType(Double))
        For Each dr As DataRow In dt.Rows
            total += GetDbl(dr("SignQty"))
            dr("Total") = total
        Next

        Return dt
    End Function

    ''' <summary>
    ''' Shipments matched on the component's class id or its own id, so one argument covers both
    ''' kinds of key.
    ''' </summary>
    Public Shared Function GetShippingHistoryByPart(componentID As String)
        Dim sel As String = "Select * from vShipments s
join vCompWithRevision c On c.ID=s.EntityID
where c.ClassID=@PARAM0 Or c.ID=@PARAM0
ORDER BY Date " & GetSortOrder()
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, componentID)
    End Function

    Public Shared Function GetShippingHistoryPartnersID(partnersID As Integer)
        Dim sel As String = "Select * from vShipments s
where s.PartnersID=@PARAM0
ORDER BY Date " & GetSortOrder()
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, partnersID)
    End Function

    Public Shared Function GetShippingHistoryBySalesOrder(salerOrderHeaderID As Integer)
        Dim sel As String = "Select * from vShipments s 
where s.SalesOrderHeaderID=@PARAM0 
ORDER BY Date " & GetSortOrder()

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, salerOrderHeaderID)
    End Function

    Public Shared Function GetShippingHistoryByCustomerPO(customerPONo As String)
        Dim sel As String = "Select * from vShipments s 
where s.CustomerPONo=@PARAM0
ORDER BY Date " & GetSortOrder()

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, customerPONo)
    End Function

    Public Shared Function GetShippingHistoryByEmployee(employeeNo As Integer)
        Dim sel As String = "Select * from vShipments s 
where s.GivenBy=@PARAM0
ORDER BY Date " & GetSortOrder()

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, employeeNo)
    End Function

    ''' <summary>
    ''' Fills dt with orders matching any of the given criteria. Each supplied criterion adds a
    ''' SELECT, and UNION joins them, which also removes an order matched twice. Values are appended
    ''' to params in the same order the placeholders are numbered, and an empty id, zero id or empty
    ''' tag skips that criterion.
    ''' </summary>
    Public Shared Sub GetShopOrders(dt As DataTable, Optional id As String = "", Optional partnersID As Integer = 0, Optional mfgOrderID As Integer = 0, Optional operID As Long = 0, Optional onlyOpened As Boolean = False, Optional tag As String = "")
        Dim params As New List(Of Object)

        Dim sel As String
        Dim openedIdWhere As String
        If Not String.IsNullOrEmpty(id) Then

            If onlyOpened Then
                openedIdWhere = "IsNull(mfg.OrderStatus,'')='InProc' AND "
            Else
                openedIdWhere = String.Empty
            End If

            ' {1} receives the optional in-process condition. This block is built first and later
            ' blocks are prepended, so its ORDER BY CreatedDate stays at the very end and sorts
            ' the whole union.
            sel = String.Format("select mfg.* from MfgOrder mfg join vCompWithRevision c on c.ID=mfg.EntityID where {1} (c.ClassID=@PARAM0 or c.ID=@PARAM0) ORDER BY CreatedDate " & GetSortOrder(), params.Count, openedIdWhere)
            params.Add(id)
        End If

        If partnersID > 0 Then
            If Not String.IsNullOrEmpty(sel) Then
                ' Putting UNION in front of the existing text lets the new SELECT be prepended
                ' before it. For example, id "A" and partner 5 give "select mo... @PARAM1 UNION
                ' select mfg... @PARAM0 ORDER BY ...", with params holding "A" and then 5.
                sel = vbCrLf & "UNION " & sel & vbCrLf
            End If

            If onlyOpened Then
                openedIdWhere = "IsNull(mo.OrderStatus,'')='InProc' AND "
            Else
                openedIdWhere = String.Empty
            End If
            ' A partner matches either through the order's own PartnersID or through the customer
            ' resolved by a database function. A NULL on either side is compared as 0.
            sel = String.Format("select mo.* from MfgOrder mo where {1} (IsNull(PartnersID,0)=@PARAM{0} OR IsNull(exact.fGetMfgOrderCustomer(mo.MfgOrderID),0)=@PARAM{0})", params.Count, openedIdWhere) & sel
            params.Add(partnersID)
        End If

        If mfgOrderID > 0 Then
            If Not String.IsNullOrEmpty(sel) Then
                sel = vbCrLf & "UNION " & sel & vbCrLf
            End If

            sel = String.Format("select mo.* from MfgOrder mo where MfgOrderID=@PARAM{0}", params.Count) & sel
            params.Add(mfgOrderID)
        End If

        If operID > 0 Then
            If Not String.IsNullOrEmpty(sel) Then
                sel = vbCrLf & "UNION " & sel & vbCrLf
            End If

            sel = String.Format("select mo.* from OperationDetail od join MfgOrder2MfgLot o2l on o2l.MfgLotID=od.MfgLotID join MfgOrder mo on mo.MfgOrderID=o2l.MfgOrderID where od.ID=@PARAM{0}", params.Count) & sel
            params.Add(operID)
        End If

        If Not String.IsNullOrEmpty(tag) Then
            If Not String.IsNullOrEmpty(sel) Then
                sel = vbCrLf & "UNION " & sel & vbCrLf
            End If
            ' The openedIdWhere variable is reused here to hold the tag condition. The tag filter
            ' never adds the in-process restriction.
            openedIdWhere = "isnull(c.Tag, '')=@PARAM" & params.Count
            params.Add(tag)
            sel = String.Format("select mo.* from MfgOrder mo join vCompWithRevision c on c.ID=mo.EntityID where {0}", openedIdWhere) & sel
        End If

        GlobalMSSqlHelper.FillDataTable(dt, sel, False, params.ToArray)
    End Sub

    ''' <summary>
    ''' Returns the ORDER BY direction with a leading space, so it can be appended directly after a
    ''' column name. When the CustomerServiceScreenRecentOnTop setting is true the default is "
    ''' desc"; revert swaps the two results.
    ''' </summary>
    Private Shared Function GetSortOrder(Optional revert As Boolean = False) As String
        If SettingStr("CustomerServiceScreenRecentOnTop") Then
            If revert Then
                Return " asc"
            Else
                Return " desc"
            End If
        Else
            If revert Then
                Return " desc"
            Else
                Return " asc"
            End If
        End If
    End Function

    ''' <summary>
    ''' Fills the caller's table with one order's operations, lot and definition columns. TotalQty
    ''' is actual good plus QC quantity; for example, 8 good and 2 in QC give 10. If dt is Nothing,
    ''' a new table is created and handed back through ByRef.
    ''' </summary>
    Public Shared Sub FillOperations(ByRef dt As DataTable, mfgOrderID As Integer)
        Dim sel As String = "select *, (exact.fActGoodQty(od.ID) + exact.fActQCQty(od.ID)) as TotalQty,exact.fActGoodQty(od.ID) as GoodQty, exact.fActQCQty(od.ID) as QCQty " &
            "from OperationDetail od join MfgLot l ON l.MfgLotID=od.MfgLotID join MfgOrder2MfgLot ml on ml.MfgLotID=l.MfgLotID join OperationDef o ON o.OperationID=od.OperationID " &
            "where  ml.MfgOrderID=@PARAM0"

        If dt Is Nothing Then
            dt = New DataTable
        End If
        GlobalMSSqlHelper.FillDataTable(dt, sel, False, mfgOrderID)
    End Sub

    ''' <summary>
    ''' Multi-order form of FillOperations. The list of order ids is turned into an IN clause by
    ''' InClauseList instead of being bound as parameters.
    ''' </summary>
    Public Shared Sub FillOperations(ByRef dt As DataTable, mfgOrderIDs As List(Of Integer))
        Dim sel As String = "select *, (exact.fActGoodQty(od.ID) + exact.fActQCQty(od.ID)) as TotalQty," &
            "exact.fActGoodQty(od.ID) as GoodQty, exact.fActQCQty(od.ID) as QCQty " &
            "from OperationDetail od join MfgLot l ON l.MfgLotID=od.MfgLotID join MfgOrder2MfgLot ml on ml.MfgLotID=l.MfgLotID join " &
            "OperationDef o ON o.OperationID=od.OperationID " &
            "where ml.MfgOrderID " + InClauseList(mfgOrderIDs)

        If dt Is Nothing Then
            dt = New DataTable
        End If
        GlobalMSSqlHelper.FillDataTable(dt, sel)
    End Sub

    ''' <summary>
    ''' One operation with the same quantity columns as FillOperations, plus the order id resolved
    ''' by a database function, since no lot or order join is made here.
    ''' </summary>
    Public Shared Sub FillOperationsByID(ByRef dt As DataTable, id As Long)
        Dim sel As String = "select *, exact.fGetOperMfgOrder(od.ID) as MfgOrderID, (exact.fActGoodQty(od.ID) + exact.fActQCQty(od.ID)) as TotalQty," &
            "exact.fActGoodQty(od.ID) as GoodQty, exact.fActQCQty(od.ID) as QCQty " &
            "from OperationDetail od " &
            "where  od.ID=@PARAM0"

        If dt Is Nothing Then
            dt = New DataTable
        End If
        GlobalMSSqlHelper.FillDataTable(dt, sel, False, id)
    End Sub

    ''' <summary>
    ''' Time cards with employee details for every operation of one order, found through the order's
    ''' lots.
    ''' </summary>
    Public Shared Sub FillTimeCards(ByRef dt As DataTable, mfgOrderID As Integer)
        Dim sel As String = "select * from TimeCard tc " &
            "join EmployeeMaster em on tc.EmployeeID=em.EmployeeNo " &
            "where tc.OperationDetailID IN ( " &
            "select od.ID from OperationDetail od join MfgLot l ON l.MfgLotID=od.MfgLotID " &
            "join MfgOrder2MfgLot ml on ml.MfgLotID=l.MfgLotID " &
            "where  ml.MfgOrderID=@PARAM0 " &
            ") "

        If dt Is Nothing Then
            dt = New DataTable
        End If
        GlobalMSSqlHelper.FillDataTable(dt, sel, False, mfgOrderID)
    End Sub

    ''' <summary>
    ''' Multi-order variant of FillTimeCards, sorted by time card end time in the configured
    ''' direction.
    ''' </summary>
    Public Shared Sub FillTimeCards(ByRef dt As DataTable, mfgOrderIDs As List(Of Integer))
        Dim sel As String = "select * from TimeCard tc " &
            "join EmployeeMaster em on tc.EmployeeID=em.EmployeeNo " &
            "where tc.OperationDetailID IN ( " &
            "select od.ID from OperationDetail od join MfgLot l ON l.MfgLotID=od.MfgLotID " &
            "join MfgOrder2MfgLot ml on ml.MfgLotID=l.MfgLotID " &
            "where  ml.MfgOrderID " + InClauseList(mfgOrderIDs) &
            ") order by tc.EndTime " & GetSortOrder()

        If dt Is Nothing Then
            dt = New DataTable
        End If
        GlobalMSSqlHelper.FillDataTable(dt, sel)
    End Sub

    ''' <summary>
    ''' Component rows with stock, outside, completion, order, sales and first-release columns.
    ''' Total is outside quantity plus finished-goods on hand, each NULL counted as 0. OUTER APPLY
    ''' keeps components for which fGetFirstRelease returns no row. The argument matches either an
    ''' id or a class id.
    ''' </summary>
    Public Shared Sub FillParts(ByRef dt As DataTable, id As String)
        Dim sel As String = "select exact.fGetQtyOnHandFinishedGoods(c.ID) as OnHand, exact.fGetAvailableQtyWQ(c.ID, 'Comp', 1) as Available, IsNull(exact.fGetQtyOutside(c.ID), 0) as OutsideQty, (IsNull(exact.fGetQtyOutside(c.ID), 0) + IsNull(exact.fGetQtyOnHandFinishedGoods(c.ID), 0)) As Total, exact.fIsComplete(c.ID) as IsComplete, exact.fIsOnOrder(c.ID) as OnOrder, exact.fComponentTypeStr(c.ID) as TypeStr, exact.fGetQtyExtended2(c.ClassID, c.Revision) As Extended, exact.fGetDepartmentInventory(c.ClassID, c.Revision) As WipQty, exact.fUndeterminedQty(c.ClassID) as UndeterminedQty, exact.fLastSale(c.ID) as LastSale, exact.fSaleHistory(c.ClassID, c.Revision) as SaleHistory, c.*, fr.* from vCompWithRevision c outer apply exact.fGetFirstRelease(c.ID) fr where c.ID=@PARAM0 or c.ClassID=@PARAM0"

        If dt Is Nothing Then
            dt = New DataTable
        End If
        GlobalMSSqlHelper.FillDataTable(dt, sel, False, id)
    End Sub

    ''' <summary>
    ''' Expands each given id to every component sharing its ClassID and revision, with NULL
    ''' revisions treated as equal through IsNull. For example, one id of a class and revision that
    ''' has three rows returns all three.
    ''' </summary>
    Public Shared Sub FillParts(ByRef dt As DataTable, ids As List(Of String))
        Dim sel As String = "select exact.fGetQtyOnHandFinishedGoods(c.ID) as OnHand, exact.fGetAvailableQtyWQ(c.ID, 'Comp', 1) as Available, IsNull(exact.fGetQtyOutside(c.ID), 0) as OutsideQty, (IsNull(exact.fGetQtyOutside(c.ID), 0) + IsNull(exact.fGetQtyOnHandFinishedGoods(c.ID), 0)) As Total, exact.fIsComplete(c.ID) as IsComplete, exact.fIsOnOrder(c.ID) as OnOrder, exact.fComponentTypeStr(c.ID) as TypeStr, exact.fGetQtyExtended2(c.ClassID, c.Revision) As Extended, exact.fLastSale(c.ID) as LastSale, exact.fSaleHistory(c.ClassID, c.Revision) as SaleHistory, c.*, fr.*, exact.fUndeterminedQty(c.ClassID) as UndeterminedQty from vCompWithRevision2 c join vCompWithRevision2 c2 on c.ClassID=c2.ClassID and isnull(c.Revision,'')=isnull(c2.Revision,'') outer apply exact.fGetFirstRelease(c2.ID) fr where c2.ID " + InClauseList(ids)

        If dt Is Nothing Then
            dt = New DataTable
        End If
        GlobalMSSqlHelper.FillDataTable(dt, sel, False)
    End Sub

    ''' <summary>
    ''' Open lots (Closed=0) of a component class, with the latest warehouse operation date per lot
    ''' from the grouped subquery. Lots with no warehouse operation are dropped by the inner join to
    ''' that subquery.
    ''' </summary>
    Public Shared Sub FillPartInventory(ByRef dt As DataTable, id As String)
        Dim sel As String = "SELECT  l.*,o1.MaxDate,exact.fGetLotQty(l.LotMasterID) as Qty, w.WarehouseName, exact.fUndeterminedQty(c.ClassID) as UndeterminedQty " &
            "from Component c join LotMaster l on l.EntityID=c.[ID] join ( select LotMasterID,Max(Date) as MaxDate from WarehouseOperations group by LotMasterID ) o1 on o1.LotMasterID=l.LotMasterID " &
            "JOIN WarehouseMaster w on w.WarehouseMasterID=l.WarehouseMasterID  WHERE  c.ClassID=@PARAM0 and l.Closed=0"
        If dt Is Nothing Then
            dt = New DataTable
        End If
        GlobalMSSqlHelper.FillDataTable(dt, sel, False, id)
    End Sub

    ''' <summary>
    ''' Multi-class variant of FillPartInventory, reading components from vCompWithRevision instead
    ''' of Component.
    ''' </summary>
    Public Shared Sub FillPartInventory(ByRef dt As DataTable, ids As List(Of String))
        Dim sel As String = "SELECT l.*,o1.MaxDate,exact.fGetLotQty(l.LotMasterID) as Qty, w.WarehouseName, exact.fUndeterminedQty(c.ClassID) as UndeterminedQty " +
            "from vCompWithRevision c join LotMaster l on l.EntityID=c.[ID] join ( select LotMasterID,Max(Date) as MaxDate from WarehouseOperations group by LotMasterID ) o1 on o1.LotMasterID=l.LotMasterID " +
            "JOIN WarehouseMaster w on w.WarehouseMasterID=l.WarehouseMasterID  WHERE  l.Closed=0 and c.ClassID " + InClauseList(ids)
        If dt Is Nothing Then
            dt = New DataTable
        End If
        GlobalMSSqlHelper.FillDataTable(dt, sel, False)
    End Sub


    ''' <summary>
    ''' Resolves a component id to its ClassID when the view returns exactly one row with a ClassID;
    ''' otherwise the value is used unchanged.
    ''' </summary>
    Public Shared Function GetDepartmentInventory(componentID As String) As DataTable
        Dim sel As String = "select * from vCompWithRevision2 c where c.ID=@PARAM0"
        Dim tbl = GlobalMSSqlHelper.LoadDataTable(sel, False, componentID)
        If tbl.Rows.Count = 1 AndAlso Not tbl.Rows(0).IsNull("ClassID") Then
            componentID = GetStr(tbl.Rows(0)("ClassID"))
        End If

        ' Groups inventory by entity, department, destination and source operation, and order, and
        ' keeps only groups with a positive net quantity. For example, +10 then -10 in one group
        ' nets 0 and is dropped. IsNull(c.ClassID, c.ID) lets a component without a class match on
        ' its own id.
        sel = "select sum(inv.SignQty) as TotalQty, min(d.DepartmentName) as DepartmentName, inv.EntityID,
inv.OperationDetailID as Destination_OperationDetailID,
inv.SourceOperID as Source_OperationDetailID,
(o1.Number + '. ' + o1.Name) as DestinationOperation,
(o2.Number + '. ' + o2.Name) as SourceOperation,
m2l.MfgOrderID as MfgOrderID
from InventoryOperations inv
join vCompWithRevision2 c on c.ID=inv.EntityID
join Departments d on d.DepartmentID=inv.DepartmentID
left join OperationDetail od1 on od1.ID=inv.OperationDetailID
left join OperationDef o1 on o1.OperationID=od1.OperationID
left join OperationDetail od2 on od2.ID=inv.SourceOperID
left join OperationDef o2 on o2.OperationID=od2.OperationID
left join MfgOrder2MfgLot m2l on m2l.MfgLotID=inv.MfgLotID
--left join FinalInspectionRun fir on fir.ID=inv.ContainerID
where IsNull(c.ClassID, c.ID)=@PARAM0  --and not (fir.Status='REJ' and inv.OperationCode='Manufac')
group by inv.EntityID, d.DepartmentID, inv.OperationDetailID, inv.SourceOperID, o1.Number, o1.Name, o2.Number, o2.Name, m2l.MfgOrderID
having sum(inv.SignQty) > 0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, componentID)
    End Function

    ''' <summary>
    ''' Materials used by one order's operations, with on-hand and available quantities. A material
    ''' used by several operations appears once per use, because this form has no DISTINCT.
    ''' </summary>
    Public Shared Sub FillMaterial(ByRef dt As DataTable, mfgOrderID As Integer)
        Dim sel As String = "Select exact.fGetQtyOnHandWQ(matl.MaterialCode, 'Matl', 1) as OnHand, exact.fGetAvailableQtyWQ(matl.MaterialCode, 'Matl', 1) as Available, matl.* from " &
                " OperationDetail od join OperationDetailToMatl rm on rm.OperationDetailID=od.ID join Materials matl on matl.MaterialCode=rm.MaterialCode " &
                " join MfgLot l ON l.MfgLotID=od.MfgLotID join MfgOrder2MfgLot ml on ml.MfgLotID=l.MfgLotID" &
                " where  ml.MfgOrderID=@PARAM0"

        If dt Is Nothing Then
            dt = New DataTable
        End If
        GlobalMSSqlHelper.FillDataTable(dt, sel, False, mfgOrderID)
    End Sub

    ''' <summary>
    ''' Materials whose available quantity is below zero. The same function is evaluated once in the
    ''' select list and again in the filter.
    ''' </summary>
    Public Shared Function NegativeAvailabilityMaterials() As DataTable
        Dim sel As String = "select exact.fGetQtyOnHandWQ(matl.MaterialCode, 'Matl', 1) as OnHand, exact.fGetAvailableQtyWQ(matl.MaterialCode, 'Matl', 1) as Available, matl.* from " &
                            "Materials matl where  exact.fGetAvailableQtyWQ(matl.MaterialCode, 'Matl', 1)  < 0"

        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    ''' <summary>
    ''' Multi-order material list. DISTINCT removes repeats that occur when a material is used by
    ''' several operations.
    ''' </summary>
    Public Shared Sub FillMaterial(ByRef dt As DataTable, mfgOrderIDs As List(Of Integer))
        Dim sel As String = "select distinct exact.fGetQtyOnHandWQ(matl.MaterialCode, 'Matl', 1) as OnHand, 
exact.fGetAvailableQtyWQ(matl.MaterialCode, 'Matl', 1) as Available, 
matl.* from  OperationDetail od 
Join OperationDetailToMatl rm On rm.OperationDetailID=od.ID
join Materials matl on matl.MaterialCode=rm.MaterialCode 
join MfgLot l On l.MfgLotID=od.MfgLotID 
Join MfgOrder2MfgLot ml on ml.MfgLotID=l.MfgLotID
where  ml.MfgOrderID " + InClauseList(mfgOrderIDs)

        If dt Is Nothing Then
            dt = New DataTable
        End If
        GlobalMSSqlHelper.FillDataTable(dt, sel)
    End Sub

    Public Shared Function LoadMaterial(materialCode As String) As DataTable
        Dim sel As String = "select exact.fGetQtyOnHandWQ(matl.MaterialCode, 'Matl', 1) as OnHand, exact.fGetAvailableQtyWQ(matl.MaterialCode, 'Matl', 1) as Available, matl.* from " &
                " Materials matl where  matl.MaterialCode=@PARAM0 "
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, materialCode)
    End Function

    ''' <summary>
    ''' Purchase order lines whose item is a material used by the order's operations. One PO line
    ''' repeats for each operation that uses its material.
    ''' </summary>
    Public Shared Sub FillPOs(ByRef dt As DataTable, mfgOrderID As Integer)
        Dim sel As String = "select poh.*, pod.* from " &
                " OperationDetail od join OperationDetailToMatl rm on rm.OperationDetailID=od.ID join PODetail pod on pod.EntityID=rm.MaterialCode join POHeader poh on pod.POHeaderID=poh.POHeaderID" &
                " join MfgLot l ON l.MfgLotID=od.MfgLotID join MfgOrder2MfgLot ml on ml.MfgLotID=l.MfgLotID" &
                " where  ml.MfgOrderID=@PARAM0"

        If dt Is Nothing Then
            dt = New DataTable
        End If
        GlobalMSSqlHelper.FillDataTable(dt, sel, False, mfgOrderID)
    End Sub

    Public Shared Sub FillPOs(ByRef dt As DataTable, entityIDs As List(Of String))
        Dim sel As String = "select poh.*, pod.* from" &
                " PODetail pod join POHeader poh on pod.POHeaderID=poh.POHeaderID" &
                " where  pod.EntityID " + InClauseList(entityIDs)

        If dt Is Nothing Then
            dt = New DataTable
        End If
        GlobalMSSqlHelper.FillDataTable(dt, sel)
    End Sub

    Public Shared Sub FillPOs(ByRef dt As DataTable, mfgOrderIDs As List(Of Integer))
        Dim sel As String = "select poh.*, pod.* from " &
                " OperationDetail od join OperationDetailToMatl rm on rm.OperationDetailID=od.ID join PODetail pod on pod.EntityID=rm.MaterialCode join POHeader poh on pod.POHeaderID=poh.POHeaderID" &
                " join MfgLot l ON l.MfgLotID=od.MfgLotID join MfgOrder2MfgLot ml on ml.MfgLotID=l.MfgLotID" &
                " where  ml.MfgOrderID " + InClauseList(mfgOrderIDs)

        If dt Is Nothing Then
            dt = New DataTable
        End If
        GlobalMSSqlHelper.FillDataTable(dt, sel)
    End Sub

    ''' <summary>
    ''' Open lines of open purchase orders for the given item ids, with balance quantity and
    ''' supplier, sorted by PO date.
    ''' </summary>
    Public Shared Function GetPurchaseOrders(parts As List(Of String)) As DataTable
        Dim sel As String = "select poh.POHeaderID, pod.EntityID, pod.EntityType, pod.EntityDesc, exact.fGetPODetailBalQty(pod.PODetailID) as BalQty, pod.UnitCode, poh.PODate, p.PartnerName from POHeader poh
Join PODetail pod On pod.POHeaderID=poh.POHeaderID
join Partners p on poh.SupplierID=p.PartnersID 
where pod.Status='OPEN' and poh.Status='OPEN' and EntityID " & InClauseList(parts) & "ORDER BY poh.PODate " & GetSortOrder()

        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    ''' <summary>
    ''' Lots with positive quantity for every component sharing a class and revision with any listed
    ''' id. Plain equality on Revision means rows whose Revision is NULL do not pair. The quantity
    ''' column has no alias.
    ''' </summary>
    Public Shared Function GetLots_Class(parts As List(Of String)) As DataTable
        Dim sel As String = "select LotMasterID, LotNo, l.Location, l.UnitCode, l.EntityType, l.EntityID, 
exact.fGetLotQty(l.LotMasterID), WarehouseName from LotMaster l
Join vCompWithRevision vcwr On vcwr.ID=l.EntityID 
JOIN vCompWithRevision vcwr2 ON vcwr2.ClassID = vcwr.ClassID AND vcwr2.Revision = vcwr.Revision 
join WarehouseMaster w On w.WarehouseMasterID=l.WarehouseMasterID 
where exact.fGetLotQty(l.LotMasterID)>0 and vcwr2.ID " & InClauseList(parts) & " ORDER BY exact.fGetLotDate(l.LotMasterID) " & GetSortOrder()
        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    ''' <summary>
    ''' Lots with positive quantity in active warehouses (a NULL Inactive counts as active) for
    ''' exactly the listed entity ids, sorted by lot date.
    ''' </summary>
    Public Shared Function GetLots(parts As List(Of String)) As DataTable
        Dim sel As String = "select LotMasterID, LotNo, l.Location, l.UnitCode, l.EntityType, l.EntityID, exact.fGetLotQty(l.LotMasterID) as Qty, WarehouseName 
From LotMaster l 
join WarehouseMaster w on w.WarehouseMasterID=l.WarehouseMasterID 
Where IsNull(w.Inactive,0)=0 And exact.fGetLotQty(l.LotMasterID)>0 And l.EntityID " & InClauseList(parts) & " ORDER BY exact.fGetLotDate(l.LotMasterID) " & GetSortOrder()
        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    ''' <summary>
    ''' Like GetLots, but it filters on lots not being closed (a NULL Closed counts as open) rather
    ''' than on the warehouse being active.
    ''' </summary>
    Public Shared Function GetMaterialLots(parts As List(Of String)) As DataTable
        Dim sel As String = "Select LotMasterID, LotNo, l.Location, l.UnitCode, l.EntityType, l.EntityID, exact.fGetLotQty(l.LotMasterID) As Qty, WarehouseName from LotMaster l join WarehouseMaster w On w.WarehouseMasterID=l.WarehouseMasterID where isnull(l.Closed, 0)=0 and exact.fGetLotQty(l.LotMasterID)>0 And l.EntityID " & InClauseList(parts) & " ORDER BY exact.fGetLotDate(l.LotMasterID) " & GetSortOrder()
        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    Public Shared Function GetOperationDetail(id As Long) As DataTable
        Dim sel As String = "Select * from OperationDetail od join OperationDef o On o.OperationID=od.OperationID where od.ID=@PARAM0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, id)
    End Function

    ''' <summary>
    ''' Minimal operation row: id, status, order and name. One row is returned per order linked to
    ''' the operation's lot.
    ''' </summary>
    Public Shared Function GetOperationDetail2(id As Long) As DataTable
        Dim sel As String = "Select od.ID, od.Status, m2l.MfgOrderID, o.Name from OperationDetail od join MfgOrder2MfgLot m2l On m2l.MfgLotID=od.MfgLotID join OperationDef o On o.OperationID=od.OperationID WHERE od.ID=@PARAM0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, id)
    End Function

    Public Shared Function GetTimeCardOperation(id As Integer) As Long
        Dim sel As String = "Select OperationDetailID FROM TimeCard WHERE ID=@PARAM0"
        Return GetLong(GlobalMSSqlHelper.ExecuteScalar(sel, id))
    End Function

    ''' <summary>
    ''' Inspection runs of the operation that have child runs (HasChildren = 1).
    ''' </summary>
    Public Shared Function GetOperationMoveTickets(id As Long) As DataTable
        Dim sel As String = "Select * from FinalInspectionRun fir join FinalInspectionHeader fih On fir.FinalInspectionHeaderID=fih.ID where IsNull(HasChildren, 0)=1 And fih.OperationDetailID=@PARAM0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, id)
    End Function

    ''' <summary>
    ''' Runs whose parent is the given id. A NULL ParentID is compared as 0, so passing 0 lists the
    ''' top-level runs of every header.
    ''' </summary>
    Public Shared Function GetSubLots(id As Integer) As DataTable
        Dim sel As String = "Select * from FinalInspectionRun fir where isnull(fir.ParentID, 0)=@PARAM0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, id)
    End Function

    ''' <summary>
    ''' Top-level runs of the operation that have no children: NULL ParentID and HasChildren are
    ''' both treated as 0.
    ''' </summary>
    Public Shared Function GetLots(id As Long) As DataTable
        Dim sel As String = "Select fir.* from FinalInspectionRun fir join FinalInspectionHeader fih On fir.FinalInspectionHeaderID=fih.ID where fih.OperationDetailID=@PARAM0 And isnull(fir.ParentID, 0)=0 And ISNULL(fir.HasChildren,0)=0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, id)
    End Function

    Public Shared Function GetTimeCard(id As Integer) As DataTable
        Dim sel As String = "Select * from TimeCard tc join OperationDetail od On od.ID=tc.OperationDetailID join MfgOrder2MfgLot m2l On m2l.MfgLotID=od.MfgLotID where tc.ID=@PARAM0"
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, id)
    End Function

    ''' <summary>
    ''' Inspection records filtered by exactly one key. Each positive argument overwrites the
    ''' previous WHERE and value, so the priority is time card, then operation, then order, then run
    ''' id. For example, id 5 with timeCardID 9 filters on tc.ID = 9. When all are 0, no WHERE is
    ''' added and paramValue stays Nothing.
    ''' </summary>
    Public Shared Function GetInspectionRecord(id As Integer, mfgOrderID As Integer, operationID As Long, timeCardID As Integer) As DataTable
        Dim sel As String
        Dim paramValue As Object
        Dim where As String = String.Empty
        sel = "Select * from FinalInspectionRun fir join FinalInspectionHeader fih On fir.FinalInspectionHeaderID=fih.ID left join TimeCard tc On tc.ID=fir.TimeCardID join OperationDetail od On od.ID=fih.OperationDetailID join OperationDef o On o.OperationID=od.OperationID join MfgOrder2MfgLot o2l On o2l.MfgLotID=od.MfgLotID "
        If id > 0 Then
            paramValue = id
            where = " where fir.ID=@PARAM0"
        End If

        If mfgOrderID > 0 Then
            paramValue = mfgOrderID
            where = " where o2l.MfgOrderID=@PARAM0"
        End If

        If operationID > 0 Then
            paramValue = operationID
            where = " where od.ID=@PARAM0 "
        End If

        If timeCardID > 0 Then
            paramValue = timeCardID
            where = " where tc.ID=@PARAM0 "
        End If

        sel += where

        Return GlobalMSSqlHelper.LoadDataTable(sel, False, paramValue)
    End Function

    ''' <summary>
    ''' COUNT(*) always returns one row, so the result is true exactly when at least one order row
    ''' has that id.
    ''' </summary>
    Public Shared Function MfgOrderExists(mfgOrderID As Integer) As Boolean
        Dim sel As String = "Select COUNT(*) FROM MfgOrder WHERE MfgORderID=@PARAM0"
        Return GetInt(GlobalMSSqlHelper.ExecuteScalar(sel, mfgOrderID)) > 0
    End Function

    ''' <summary>
    ''' Material certificates of one order, ordered by receipt id in the configured direction.
    ''' </summary>
    Public Shared Function GetMaterialCerts(mfgOrderID As Integer)
        Dim sel As String = "Select * from vMfgOrderMaterialCerts where MfgOrderID=@PARAM0
ORDER By ReceiptID " & GetSortOrder()
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, mfgOrderID)
    End Function

    Public Shared Function GetMaterialCerts(materialCode As String)
        Dim sel As String = "Select * from vEntityCertificates where EntityID=@PARAM0
ORDER By ReceiptID " & GetSortOrder()
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, materialCode)
    End Function

    Public Shared Function GetPartCerts(componentID As String)
        Dim sel As String = "Select * from vEntityCertificates where EntityID=@PARAM0
ORDER BY ReceiptID" & GetSortOrder()
        Return GlobalMSSqlHelper.LoadDataTable(sel, False, componentID)
    End Function

    ''' <summary>
    ''' Reads the intran table through the main helper. Each issue row t1 is paired with earlier
    ''' receipt rows t2 of type 'R' for the same part, where the receipt's to-bin equals the issue's
    ''' from-bin. Issues are chosen by a comment that starts with 'x' followed by the order id. The
    ''' id is formatted straight into the text because it is an Integer.
    ''' </summary>
    Public Shared Function Get_M2M_MaterialCerts(mfgOrderID As Integer) As DataTable
        Dim sel As String = String.Format("select t1.fpartno AS Material, t2.fdate AS ReceivedOn, t2.fqty AS ReceivedQty, t1.fdate AS IssuedOn, t1.fqty as IssuedQty, t1.ffrombin as Bin, " +
            "substring(t2.fcomment, 14, 10) as Certificate from intran t1 " +
            "join intran t2 on t1.ffrombin=t2.ftobin And t1.fpartno=t2.fpartno And t2.ftype='R' and t2.fdate<t1.fdate where t1.fcomment like 'x{0}%'", mfgOrderID)

        Return GlobalMSSqlHelper.LoadDataTable(sel)
    End Function

    ''' <summary>
    ''' Service certificates of one order, with each RTF Description converted to plain text by one
    ''' RichTextBox that is disposed after the loop.
    ''' </summary>
    Public Shared Function GetServiceCerts(mfgOrderID As Integer)
        Dim sel As String = "select * from vMfgOrderServiceCerts where MfgOrderID=@PARAM0"
        Dim tbl As DataTable = GlobalMSSqlHelper.LoadDataTable(sel, False, mfgOrderID)
        Dim rtb As New RichTextBox
        For Each r As DataRow In tbl.Rows
            rtb.Rtf = r("Description").ToString
            r("Description") = rtb.Text
        Next
        rtb.Dispose()

        Return tbl
    End Function

    ''' <summary>
    ''' Combines both stores. The part class id and the order creation date come from the main
    ''' database, then receipts newer than that date are read through a FoxProHelper built from the
    ''' "M2M" setting.
    ''' </summary>
    Public Shared Function Get_M2M_ServiceCerts(mfgOrderID As Integer) As DataTable
        Dim helper As New FoxProHelper(CommonRes.SettingStr("M2M"))

        Dim sel As String = "select top 1 c.ClassID from MfgOrder o join vCompWithRevision c on o.EntityID=c.ID where o.MfgOrderID=@PARAM0"
        Dim partNo As String = GlobalMSSqlHelper.ExecuteScalar(sel, mfgOrderID)

        sel = "select CreatedDate from MfgOrder where MfgOrderID=@PARAM0"
        Dim startDate As Date = GlobalMSSqlHelper.ExecuteScalar(sel, mfgOrderID)

        ' The "?" markers are positional, so the values must be passed as partNo and then
        ' startDate, matching the placeholder order.
        sel = "select fdaterecv, fpono, fcompany, fpacklist, fpartno, fpartrev, " +
            " fqtyrecv, rcmast.freceiver as Certificate" +
            " from rcmast" +
            " join rcitem on rcitem.freceiver=rcmast.freceiver" +
            " where fpartno=? and fdaterecv>?"

        Return helper.LoadDataTable(sel, False, partNo, startDate)
    End Function

    ''' <summary>
    ''' Returns "SalesOrderHeaderID - PartnerName" from the first matching customer PO row, or an
    ''' empty string when none matches.
    ''' </summary>
    Public Shared Function GetPOString(customerPO As String)
        Dim sel As String = "SELECT * FROM vCustomerPOs WHERE CustomerPONo=@PARAM0"
        Dim tbl As DataTable = GlobalMSSqlHelper.LoadDataTable(sel, False, customerPO)
        If tbl.Rows.Count > 0 Then
            Return String.Format("{0} - {1}", tbl.Rows(0)("SalesOrderHeaderID"), tbl.Rows(0)("PartnerName"))
        End If

        Return String.Empty
    End Function

#End Region
End Class
