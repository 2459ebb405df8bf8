' Maintains a ledger of department inventory movements in the InventoryOperations table for the
' department configured under the QUALITY_DEPT setting. btnAddToQC_Click inserts positive DeptRecv
' rows from time cards and receipts, and btnMoveFromQC_Click writes ManufacUsed removals for
' approved final inspection runs. The same handler then writes Balance rows that offset what
' remains on closed operation details. Every insert goes through MSSqlHelper.GlobalMSSqlHelper
' with positional @PARAMn values, and removals are capped by what exact.fGetDepartmentQty returns
' when the removal is computed. Other buttons seed Balance rows, empty the table, run a report and
' clear closed operations through a shared helper.
Imports TelvaRaCommon
Imports CustCommon
Public Class frmDepartmentInventory
    ''' <summary>
    ''' Writes one Balance row per WorkInProgress row, passing Quantity as both Qty and SignQty, so
    ''' each row counts as a positive amount for the QUALITY_DEPT department.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try

            ' Only work after the end of 2014 is read, newest first, and WorkstationID is bound to
            ' @PARAM0.
            Dim sql As String = <string>
select wip.ComponentID, wip.Quantity, wip.Notes, wip.WorkstationID from WorkInProgress wip
                    where wip.Date>'2014-12-31' and WorkstationID=@PARAM0
                    order by Date desc
                  </string>
            Dim dtComps = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(sql, False, "QC/CNC")
            For Each row As DataRow In dtComps.Rows
                CreateInventoryOperation(CommonRes.SettingInt("QUALITY_DEPT"), row("ComponentID"), row("Quantity"), row("Quantity"), "Balance")
            Next

        Catch ex As Exception
            ErrHandler.ShowErr(ex)
        End Try
    End Sub
    Private Sub CreateInventoryOperation(departmentID As Integer, entityID As String, qty As Integer, signQty As Integer, operationCode As String)
        Dim sql As String = <string>
INSERT INTO InventoryOperations(DepartmentID, EntityType, EntityID, Qty, SignQty, Status, StatusChangedBy,
                                                        StatusChangedDate, Date, OperationCode, CreatedBy, UnitCode)
VALUES(@PARAM0, 'Comp', @PARAM1, @PARAM2, @PARAM3, 1, @PARAM4, @PARAM5, @PARAM5, @PARAM6, @PARAM4, 'EA')
              </string>
        MSSqlHelper.GlobalMSSqlHelper.ExecuteNonQuery(sql, departmentID, entityID, qty, signQty, CommonRes.CurrentUser.EmployeeID, Date.Now, operationCode)

    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        ' Deletes every InventoryOperations row with no filter, including rows written by all the
        ' other buttons.
        MSSqlHelper.GlobalMSSqlHelper.ExecuteNonQuery("delete from InventoryOperations")

    End Sub

    ''' <summary>
    ''' Runs three passes in order: removals for inspections on time cards, removals for inspections
    ''' on receipts, then Balance rows for closed operation details.
    ''' </summary>
    Private Sub btnMoveFromQC_Click(sender As Object, e As EventArgs) Handles btnMoveFromQC.Click
        Try
            ' Approved inspection runs after the start of 2015, reached through the time card,
            ' operation detail and lot.
            Dim sql = <string>
                      select fir.ID, fir.DateInspected, fir.GoodQty, tc.OperationDetailID, l.ComponentFinish, l.MfgLotID, od.ID as OperationDetailID from FinalInspectionRun fir
                        join TimeCard tc on tc.ID=fir.TimeCardID
                        join OperationDetail od on od.ID=tc.OperationDetailID
                        join MfgLot l on l.MfgLotID=od.MfgLotID
                        where fir.Status='APR' and DateInspected>'2015-01-01'
                        order by DateInspected
                  </string>.Value
            Dim dt = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(sql, False)
            For Each dr As DataRow In dt.Rows
                Dim qty As Double = CommonRes.GetDbl(MSSqlHelper.GlobalMSSqlHelper.ExecuteScalar("select exact.fGetDepartmentQty(@PARAM0, @PARAM1, @PARAM2, @PARAM3)", dr("ComponentFinish"), CommonRes.SettingInt("QUALITY_DEPT"), dr("DateInspected"), dr("OperationDetailID")))

                ' The removal never exceeds the inspected good quantity. For example, a department
                ' quantity of 120 with GoodQty 100 removes 100, and a quantity of 0 or below is
                ' skipped by the check that follows.
                qty = Math.Min(qty, dr("GoodQty"))
                If qty > 0 Then
                    RemoveDepartmentInventory(CommonRes.SettingInt("QUALITY_DEPT"), "Comp", dr("ComponentFinish"), qty, CommonRes.CurrentUser.EmployeeID, dr("ID"), "EA", dr("MfgLotID"), dr("OperationDetailID"), dr("DateInspected"))
                End If
            Next

            ' Second pass: approved inspection runs tied to receipts rather than time cards,
            ' ordered by creation date.
            sql = <string>
                      select fir.ID, fir.DateCreated, fir.GoodQty, rr.OperationDetailID, rr.EntityID, rr.MfgLotID from FinalInspectionRun  fir
join ReceiptToRelease rr on rr.ReceiptToReleaseID=fir.ReceiptToReleaseID
where fir.DateCreated>'2015-01-01' and fir.Status='APR'
order by fir.DateCreated
                  </string>.Value
            dt = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(sql, False)
            For Each dr As DataRow In dt.Rows
                ' The shifted time serves both as the lookup date for fGetDepartmentQty and as the
                ' Date of the removal row, so the two match.
                Dim sysdate = CommonRes.GetDate(dr("DateCreated")).AddMinutes(1)
                Dim qty As Double = CommonRes.GetDbl(MSSqlHelper.GlobalMSSqlHelper.ExecuteScalar("select exact.fGetDepartmentQty(@PARAM0, @PARAM1, @PARAM2, @PARAM3)", dr("EntityID"), CommonRes.SettingInt("QUALITY_DEPT"), sysdate, dr("OperationDetailID")))

                qty = Math.Min(qty, dr("GoodQty"))
                If qty > 0 Then
                    RemoveDepartmentInventory(600, "Comp", dr("EntityID"), qty, CommonRes.CurrentUser.EmployeeID, dr("ID"), "EA", dr("MfgLotID"), dr("OperationDetailID"), sysdate)
                End If
            Next

            ' Collects each distinct operation detail, entity and lot that has ledger rows and
            ' whose operation is closed.
            sql = <string>
select distinct od.ID, inv.EntityID, inv.MfgLotID from InventoryOperations inv
join OperationDetail od on od.ID=inv.OperationDetailID
where od.Status in ('Close', 'CloseUsr')
                  </string>.Value
            Dim dtOperDetail = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(sql, False)
            For Each dr As DataRow In dtOperDetail.Rows
                ' The SQL passes a literal null in place of the date, so the Date.Now argument is
                ' not bound to any placeholder. Negation turns a remaining 30 into -30, and since
                ' Balance keeps the sign, the row brings the total to zero.
                Dim qty As Double = -CommonRes.GetDbl(MSSqlHelper.GlobalMSSqlHelper.ExecuteScalar("select exact.fGetDepartmentQty(@PARAM0, @PARAM1, null, @PARAM3)", dr("EntityID"), CommonRes.SettingInt("QUALITY_DEPT"), Date.Now, dr("ID")))
                If qty = 0 Then Continue For
                ' The firID slot gets 0. Balance rows store it as ContainerID and leave SourceID
                ' null.
                BalanceDepartmentInventory(CommonRes.SettingInt("QUALITY_DEPT"), "Comp", dr("EntityID"), qty, CommonRes.CurrentUser.EmployeeID, 0, "EA", dr("MfgLotID"), dr("ID"), Date.Now)
            Next
        Catch ex As Exception
            ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Shared Sub AddDepartmentInventory(departmentID As Integer, entityType As String, entityID As String, qty As Double, employeeNo As Integer,
                           firID As Integer, unitCode As String, mfgLotID As Integer, operationDetailID As Long, dateAdded As Date)
        ' An empty or missing unit code falls back to EA. The same rule is used by the two helpers
        ' below.
        If String.IsNullOrEmpty(unitCode) Then unitCode = "EA"
        Dim sql = "INSERT INTO InventoryOperations(DepartmentID, EntityType, EntityID, Qty, SignQty, Status, StatusChangedBy, StatusChangedDate, Date, OperationCode, SourceID, AutoGenerated, CreatedBy, 
UnitCode, MfgLotID, OperationDetailID, ContainerID, SourceOperID) 
Values(@PARAM0, @PARAM1, @PARAM2, @PARAM3, @PARAM4, 1, @PARAM5, @PARAM6, @PARAM11, 'DeptRecv', @PARAM7, 1, @PARAM5, @PARAM8, @PARAM9, @PARAM10, @PARAM7, null)"
        MSSqlHelper.GlobalMSSqlHelper.ExecuteNonQuery(sql, departmentID, entityType, entityID, qty, qty, employeeNo, Date.Now, firID, unitCode, mfgLotID, operationDetailID, dateAdded)
    End Sub
    ''' <summary>
    ''' Same layout as AddDepartmentInventory, but the code is ManufacUsed and SignQty is negated.
    ''' For example, qty 100 is stored as Qty 100 and SignQty -100.
    ''' </summary>
    Private Shared Sub RemoveDepartmentInventory(departmentID As Integer, entityType As String, entityID As String, qty As Double, employeeNo As Integer,
                           firID As Integer, unitCode As String, mfgLotID As Integer, operationDetailID As Long, dateAdded As Date)
        If String.IsNullOrEmpty(unitCode) Then unitCode = "EA"
        Dim sql = "INSERT INTO InventoryOperations(DepartmentID, EntityType, EntityID, Qty, SignQty, Status, StatusChangedBy, StatusChangedDate, Date, OperationCode, SourceID, AutoGenerated, CreatedBy, 
UnitCode, MfgLotID, OperationDetailID, ContainerID) 
Values(@PARAM0, @PARAM1, @PARAM2, @PARAM3, @PARAM4, 1, @PARAM5, @PARAM6, @PARAM11, 'ManufacUsed', @PARAM7, 1, @PARAM5, @PARAM8, @PARAM9, @PARAM10, @PARAM7)"
        MSSqlHelper.GlobalMSSqlHelper.ExecuteNonQuery(sql, departmentID, entityType, entityID, qty, -qty, employeeNo, Date.Now, firID, unitCode, mfgLotID, operationDetailID, dateAdded)
    End Sub
    ''' <summary>
    ''' Unlike the other two helpers, SignQty is qty unchanged, so the caller chooses the sign, and
    ''' SourceID is written as null.
    ''' </summary>
    Private Shared Sub BalanceDepartmentInventory(departmentID As Integer, entityType As String, entityID As String, qty As Double, employeeNo As Integer,
                           firID As Integer, unitCode As String, mfgLotID As Integer, operationDetailID As Long, dateAdded As Date)
        If String.IsNullOrEmpty(unitCode) Then unitCode = "EA"
        Dim sql = "INSERT INTO InventoryOperations(DepartmentID, EntityType, EntityID, Qty, SignQty, Status, StatusChangedBy, StatusChangedDate, Date, OperationCode, SourceID, AutoGenerated, CreatedBy, 
UnitCode, MfgLotID, OperationDetailID, ContainerID) 
Values(@PARAM0, @PARAM1, @PARAM2, @PARAM3, @PARAM4, 1, @PARAM5, @PARAM6, @PARAM11, 'Balance', null, 1, @PARAM5, @PARAM8, @PARAM9, @PARAM10, @PARAM7)"
        MSSqlHelper.GlobalMSSqlHelper.ExecuteNonQuery(sql, departmentID, entityType, entityID, qty, qty, employeeNo, Date.Now, firID, unitCode, mfgLotID, operationDetailID, dateAdded)
    End Sub

    ''' <summary>
    ''' Opens the DepartmentInventory report for the QUALITY_DEPT department on the same connection
    ''' the helper uses.
    ''' </summary>
    Private Sub btnReport_Click(sender As Object, e As EventArgs) Handles btnReport.Click
        Dim report As New TelvaRaControlLib.frmRep
        report.ItemProperties("Name") = "DepartmentInventory"
        report.ItemProperties("Title") = "DepartmentInventory"
        report.ItemProperties("Copies") = 0
        report.ItemProperties("Destination") = 0
        report.ItemProperties("Parameter1") = CommonRes.SettingInt("QUALITY_DEPT")

        report.Connection = MSSqlHelper.GlobalMSSqlHelper.Connection
        report.Execute()


    End Sub

    Private Sub btnAddToQC_Click(sender As Object, e As EventArgs) Handles btnAddToQC.Click
        Try
            ' Time cards that ended from 2015 on, are not setup runs and have a positive run
            ' quantity. RunQty becomes the added amount, the card's employee becomes the creator,
            ' and EndTime becomes the row date.
            Dim sql = <string>select l.ComponentFinish, exact.fTimeCardRunQty(tc.ID) as RunQty, tc.GoodQty, tc.EmployeeID, l.MfgLotID, tc.OperationDetailID, tc.EndTime from TimeCard tc 
join OperationDetail od on od.ID=tc.OperationDetailID
join MfgLot l on l.MfgLotID=od.MfgLotID
where tc.EndTime>='2015-01-01' and isnull(tc.IsSetup, 0)=0 and exact.fTimeCardRunQty(tc.ID)>0</string>.Value
            Dim dtOper = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(sql, False)
            For Each dr As DataRow In dtOper.Rows
                AddDepartmentInventory(CommonRes.SettingInt("QUALITY_DEPT"), "Comp", dr("ComponentFinish"), dr("RunQty"), dr("EmployeeID"), 0, "EA", dr("MfgLotID"), dr("OperationDetailID"), dr("EndTime"))
            Next

            ' Receipt lines after the start of 2015 that are linked to an operation detail.
            ' ApprovedBy is recorded as the employee and ReceivedOn as the row date.
            sql = <string>select r.ApprovedBy, r.SupplierID, r.ReceivedOn, rr.Qty, rr.EntityID, rr.MfgLotID, rr.OperationDetailID from Receipt r
                            join ReceiptToRelease rr on r.ReceiptID=rr.ReceiptID
                            where r.Date>'2015-01-01' and isnull(rr.OperationDetailID, 0)>0
                  </string>.Value
            dtOper = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(sql, False)
            For Each dr As DataRow In dtOper.Rows
                AddDepartmentInventory(CommonRes.SettingInt("QUALITY_DEPT"), "Comp", dr("EntityID"), dr("Qty"), dr("ApprovedBy"), 0, "EA", dr("MfgLotID"), dr("OperationDetailID"), dr("ReceivedOn"))
            Next
        Catch ex As Exception
            ErrHandler.ShowErr(ex)
        End Try


    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Sums SignQty per closed operation detail and department, dropping department 600 and any
        ' zero sums. An operation detail with nonzero totals in two departments therefore appears
        ' twice, and the helper is called once per row.
        Dim sql = <string>
select od.ID, sum(SignQty), inv.DepartmentID from InventoryOperations inv
join OperationDetail od on od.ID=inv.OperationDetailID
where od.Status in ('Close', 'CloseUsr')
group by od.ID, inv.DepartmentID
having not inv.DepartmentID=600 and not sum(SignQty)=0</string>.Value
        Dim dt = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(sql, False)
        For Each dr As DataRow In dt.Rows
            Call LorrobexCommon.ClearOperationDepartmentInventory(dr("ID"))
        Next
    End Sub
End Class
