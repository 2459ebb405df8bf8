' Stand-in for the company's common library: shared data access of the suite (CommonDAL), the viewers of other
' modules (LorrobexCommon, shown as the frmView stand-in on the matching record), the notifications manager
' (clsWarnings) and the document and part grid columns.
Imports RKbaseCommon
Imports TelvaRaControlLib

Namespace CustCommon
    Public Class CommonDAL
        Protected Shared ReadOnly Property Sql As MSSqlHelper
            Get
                Return MSSqlHelper.GlobalMSSqlHelper
            End Get
        End Property

        Public Shared Function GetPartnerName(partnersID As Integer) As String
            Return CommonRes.GetStr(Sql.ExecuteScalar("SELECT PartnerName FROM Partners WHERE PartnersID=@PARAM0", partnersID))
        End Function

        Public Shared Function GetEmployeeName(employeeNo As Integer) As String
            Return CommonRes.GetStr(Sql.ExecuteScalar("SELECT EmployeeName FROM EmployeeMaster WHERE EmployeeNo=@PARAM0", employeeNo))
        End Function

        Public Shared Function GetMaterialData(materialCode As String) As DataTable
            Return Sql.LoadDataTable("SELECT * FROM Materials WHERE MaterialCode=@PARAM0", False, materialCode)
        End Function

        ''' <summary>The warehouse operation codes in use (ID and Name).</summary>
        Public Shared Function GetWHOperationCodes() As DataTable
            Return Sql.LoadDataTable("SELECT DISTINCT OperationCode AS ID, OperationCode AS Name FROM WarehouseOperations WHERE OperationCode IS NOT NULL")
        End Function

        ''' <summary>The next lot number of the year: yy/nnnnn.</summary>
        Public Shared Function GetDefaultLotNo() As String
            Dim prefix = Date.Today.ToString("yy") & "/"
            Return prefix & (CommonRes.GetInt(Sql.ExecuteScalar("SELECT COUNT(*) FROM LotMaster WHERE LotNo LIKE @PARAM0", prefix & "%")) + 1).ToString("00000")
        End Function

        ''' <summary>"IN (...)" over the values; an empty list gives "IN (NULL)", which matches nothing.</summary>
        Public Shared Function InClauseList(Of T)(values As List(Of T)) As String
            If values Is Nothing OrElse values.Count = 0 Then Return " IN (NULL) "
            Return " IN (" & String.Join(",", values.Select(Function(v) If(TypeOf v Is String, "'" & v.ToString().Replace("'", "''") & "'", CommonRes.GetStr(v)))) & ") "
        End Function
    End Class

    Public Class CommonCalcs
    End Class

    Public Class LorrobexCommon
        Private Shared Sub Show(view As String, key As Object, Optional state As FormWindowState = FormWindowState.Normal)
            Dim f As New frmView(view, "") With {.WindowState = state}
            f.LoadRecordByKey(key)
            f.Show()
        End Sub

        Public Shared Sub ShowSalesOrder(id As Integer, Optional state As FormWindowState = FormWindowState.Normal)
            Show("SalesOrder", id, state)
        End Sub

        Public Shared Sub ShowPOOrder(externalID As Object, salesOrderReleaseID As Object)
            Show("SalesOrderRelease", salesOrderReleaseID)
        End Sub

        ''' <summary>Shows the part of a component ID or, failing that, of a part number (ClassID).</summary>
        Public Shared Sub ShowDrawing(part As String)
            Dim id = MSSqlHelper.GlobalMSSqlHelper.ExecuteScalar("SELECT ID FROM Component WHERE ID=@PARAM0 OR ClassID=@PARAM0 ORDER BY ID=@PARAM0 DESC LIMIT 1", part)
            Show("product", If(id, part))
        End Sub

        Public Shared Sub ShowShopOrder(mfgOrderID As Integer)
            Show("mfg_order", mfgOrderID)
        End Sub

        Public Shared Sub ShowDashboard_ShopOrder(mfgOrderID As Integer)
            Show("mfg_order", mfgOrderID)
        End Sub

        Public Shared Sub ShowDashboard_Machine(workUnitsID As Object)
            Show("Machine", workUnitsID)
        End Sub

        Public Shared Sub ShowOperationDetail(id As Long)
            Show("operation", id)
        End Sub

        Public Shared Sub ShowOperationDef(operationID As Object)
            Show("OperationDef", operationID)
        End Sub

        Public Shared Sub ShowAllocations(entityID As String)
            Show(If(CommonRes.GetInt(MSSqlHelper.GlobalMSSqlHelper.ExecuteScalar("SELECT COUNT(*) FROM Component WHERE ID=@PARAM0", entityID)) > 0, "product", "material"), entityID)
        End Sub

        Public Shared Sub ShowStandartMaterial(materialCode As String)
            Show("material", materialCode)
        End Sub

        Public Shared Sub ShowLot(id As Object)
            Show("lot", id)
        End Sub

        Public Shared Sub ShowPurchaseOrder(poHeaderID As Integer)
            Show("POGoods", poHeaderID)
        End Sub

        Public Shared Sub ShowReceipt(receiptID As Integer)
            Show("Receipt", receiptID)
        End Sub

        Public Shared Sub ShowTrackingInfo(shippingAgentID As Object, trackingID As Object)
            Show("TrackingInfo " & CommonRes.GetStr(shippingAgentID), trackingID)
        End Sub

        Public Shared Sub ShowWarehouseRequest(id As Integer, Optional state As FormWindowState = FormWindowState.Normal)
            Show("WarehouseRequest", id, state)
        End Sub

        ''' <summary>Shows the warehouse lot of a lot number or of a LotMasterID.</summary>
        Public Shared Sub ShowInventoryLot(lot As Object)
            Show("LotMaster", If(MSSqlHelper.GlobalMSSqlHelper.ExecuteScalar("SELECT LotMasterID FROM LotMaster WHERE LotNo=@PARAM0 OR LotMasterID=@PARAM0 ORDER BY LotNo=@PARAM0 DESC LIMIT 1", lot), lot))
        End Sub

        Public Shared Sub ShowLotMaster(lotMasterID As Object)
            Show("LotMaster", lotMasterID)
        End Sub

        Public Shared Sub ShowWarehouseOperationSource(operationCode As String, sourceHeaderID As Object)
            Show(operationCode, sourceHeaderID)
        End Sub

        ''' <summary>Opens the stored document titled with the certificate number.</summary>
        Public Shared Sub ShowCertificate(certificate As Object)
            Dim id = CommonRes.GetInt(MSSqlHelper.GlobalMSSqlHelper.ExecuteScalar("SELECT DocumentID FROM exact.Documents WHERE Title=@PARAM0", CommonRes.GetStr(certificate).Trim()))
            If id = 0 Then Throw New ApplicationException("Certificate " & CommonRes.GetStr(certificate) & " not found.")
            FileTransferHelper.ShowDocument(id, CommonRes.CurrentUser.EmployeeID)
        End Sub

        Public Shared Sub PaymentCounting(ds As DataSet)
            For Each dt As DataTable In ds.Tables
                MSSqlHelper.GlobalMSSqlHelper.Update(dt)
            Next
        End Sub

        ''' <summary>Copies the Made2Manage table into exact.m2m_table (emptied first, or dropped and recreated); returns the rows copied.</summary>
        Public Shared Function ImportTable(table As String, dropTable As Boolean, primaryKey As String, maxRows As Integer) As Integer
            Dim sql = MSSqlHelper.GlobalMSSqlHelper
            If dropTable Then sql.ExecuteNonQuery(String.Format("DROP TABLE IF EXISTS exact.m2m_{0}", table))
            sql.ExecuteNonQuery(String.Format("CREATE TABLE IF NOT EXISTS exact.m2m_{0} AS SELECT * FROM m2m.{0} WHERE 1=0", table))
            sql.ExecuteNonQuery(String.Format("DELETE FROM exact.m2m_{0}", table))
            Return sql.ExecuteNonQuery(String.Format("INSERT INTO exact.m2m_{0} SELECT * FROM m2m.{0}{1}", table, If(maxRows > 0, " LIMIT " & maxRows, "")))
        End Function

        ''' <summary>Balances to zero what the operation detail has left in each department.</summary>
        Public Shared Function ClearOperationDepartmentInventory(operationDetailID As Long) As Integer
            Return MSSqlHelper.GlobalMSSqlHelper.ExecuteNonQuery("INSERT INTO InventoryOperations(DepartmentID, EntityType, EntityID, Qty, SignQty, Status, StatusChangedBy, StatusChangedDate, Date, OperationCode, AutoGenerated, UnitCode, MfgLotID, OperationDetailID, ContainerID) " &
                "SELECT DepartmentID, EntityType, EntityID, ABS(SUM(SignQty)), -SUM(SignQty), 1, @PARAM1, NOW(), NOW(), 'Balance', 1, MAX(UnitCode), MfgLotID, OperationDetailID, 0 FROM InventoryOperations " &
                "WHERE OperationDetailID=@PARAM0 GROUP BY DepartmentID, EntityType, EntityID, MfgLotID, OperationDetailID HAVING SUM(SignQty)<>0", operationDetailID, CommonRes.CurrentUser.EmployeeID)
        End Function
    End Class

    ''' <summary>Counts the signed-in user's notifications in exact.Warnings (soon after creation, then every minute) and lists them.</summary>
    Public Class clsWarnings
        Implements CommonRes.IWarningMgr
        Private WithEvents mTimer As New Timer With {.Interval = 1000, .Enabled = True}

        Public Event StatusChanged(count As Integer) Implements CommonRes.IWarningMgr.StatusChanged

        Public Function LoadWarnings() As DataTable
            Return MSSqlHelper.GlobalMSSqlHelper.LoadDataTable("SELECT Action, Params FROM exact.Warnings WHERE EmplID=@PARAM0", False, CommonRes.CurrentUser.EmployeeID)
        End Function

        Private Sub mTimer_Tick(sender As Object, e As EventArgs) Handles mTimer.Tick
            mTimer.Interval = 60000
            RaiseEvent StatusChanged(LoadWarnings().Rows.Count)
        End Sub

        Public Sub ShowUI() Implements CommonRes.IWarningMgr.ShowUI
            Dim f As New Form With {.Text = "Notifications"}
            f.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .DataSource = LoadWarnings()})
            f.Show()
        End Sub
    End Class

    ''' <summary>A link column of stored document IDs; clicking one opens the document.</summary>
    Public Class DocumentLookupColumn
        Inherits DataGridViewLinkColumn
        Public Sub New()
            CellTemplate = New DocumentLookupCell
        End Sub
    End Class

    Public Class DocumentLookupCell
        Inherits DataGridViewLinkCell
        Protected Overrides Sub OnContentClick(e As DataGridViewCellEventArgs)
            MyBase.OnContentClick(e)
            If CommonRes.GetInt(Value) > 0 Then FileTransferHelper.ShowDocument(CommonRes.GetInt(Value), CommonRes.CurrentUser.EmployeeID)
        End Sub
    End Class

    ''' <summary>A link column of part IDs; clicking one shows the part.</summary>
    Public Class ComponentColumn
        Inherits DataGridViewLinkColumn
        Public Sub New()
            CellTemplate = New ComponentCell
        End Sub
    End Class

    Public Class ComponentCell
        Inherits DataGridViewLinkCell
        Protected Overrides Sub OnContentClick(e As DataGridViewCellEventArgs)
            MyBase.OnContentClick(e)
            If Not String.IsNullOrEmpty(CommonRes.GetStr(Value)) Then LorrobexCommon.ShowDrawing(Value)
        End Sub
    End Class
End Namespace
