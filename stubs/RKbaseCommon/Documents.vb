' Stand-ins for the framework's document manager (loads and saves one document's tables) and its warehouse lot
' helper (creates lots and warehouse operations).
Namespace TelvaRaCommon
    Public Class RKbaseDataSet
        Inherits DataSet
        Public Sub SafeSet(value As Object, table As String, column As String, rowIndex As Integer)
            Tables(table).Rows(rowIndex)(column) = If(value, DBNull.Value)
        End Sub
    End Class

    Public Class TelvaRaDSManager
        ' Each document's tables: the header first, then the tables that hold its key as a column.
        Private Shared ReadOnly Documents As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
            {"SalesOrder", {"SalesOrderHeader", "SalesOrderDetail"}},
            {"StandartMaterialMaster", {"StandartMaterialMaster", "StandartMaterialOptions"}}}
        Private mTables As String()
        Private mKey As String
        Public Property DS As RKbaseDataSet

        Public Sub New(conn As Object, trans As Object)
        End Sub

        Public Sub Init(moduleName As String, document As String, calcs As Object)
            If Not Documents.TryGetValue(document, mTables) Then mTables = {document}
        End Sub

        Public Sub LoadRecord(key As Object, firstLoad As Boolean)
            DS = New RKbaseDataSet
            For Each t In mTables
                Dim dt As New DataTable(t)
                RKbaseCommon.MSSqlHelper.GlobalMSSqlHelper.FillSchema(dt, "SELECT * FROM " & t)
                If mKey Is Nothing Then mKey = dt.PrimaryKey(0).ColumnName
                RKbaseCommon.MSSqlHelper.GlobalMSSqlHelper.FillDataTable(dt, String.Format("SELECT * FROM {0} WHERE {1}=@PARAM0", t, mKey), True, key)
                DS.Tables.Add(dt)
            Next
        End Sub

        Public Sub AddNew(flag As Boolean)
            If DS Is Nothing Then LoadRecord(DBNull.Value, True)
            DS.Tables(0).Rows.Add(DS.Tables(0).NewRow())
        End Sub

        Public Sub Save()
            For Each dt As DataTable In DS.Tables
                RKbaseCommon.MSSqlHelper.GlobalMSSqlHelper.Update(dt)
            Next
        End Sub
    End Class

    Public Class Lot
        Public Property EntityID As String
        Public Property EntityType As String
        Public Property LotNo As String
        Public Property Location As String
        Public Property Status As String
        Public Property WHMasterID As Integer
        Public Property Closed As Integer
        Public Property LotMasterID As Integer
    End Class

    Public Class WHOperation
        Public Property Qty As Double
        Public Property LotMasterID As Integer
        Public Property OperCode As String
        Public Property Status As String
        Public Property OperDate As Date
    End Class

    Public Class LotHelper
        Public Shared Sub CreateLot(lot As Lot, approve As Boolean)
            Dim sql = RKbaseCommon.MSSqlHelper.GlobalMSSqlHelper
            sql.ExecuteNonQuery("INSERT INTO LotMaster(LotNo, EntityType, EntityID, Location, WarehouseMasterID, Closed, OTKStatus) VALUES(@PARAM0, @PARAM1, @PARAM2, @PARAM3, @PARAM4, @PARAM5, @PARAM6)",
                                lot.LotNo, lot.EntityType, lot.EntityID, lot.Location, lot.WHMasterID, lot.Closed, lot.Status)
            lot.LotMasterID = RKbaseCommon.CommonRes.GetInt(sql.ExecuteScalar("SELECT LAST_INSERT_ID()"))
        End Sub

        Public Shared Sub CreateWHOperation(oper As WHOperation)
            RKbaseCommon.MSSqlHelper.GlobalMSSqlHelper.ExecuteNonQuery("INSERT INTO WarehouseOperations(LotMasterID, Qty, SignQty, OperationCode, Status, Date, StatusChangedBy, StatusChangedDate) VALUES(@PARAM0, @PARAM1, @PARAM2, @PARAM3, @PARAM4, @PARAM5, @PARAM6, @PARAM5)",
                                oper.LotMasterID, Math.Abs(oper.Qty), oper.Qty, oper.OperCode, oper.Status, oper.OperDate, RKbaseCommon.CommonRes.CurrentUser.EmployeeID)
        End Sub
    End Class
End Namespace
