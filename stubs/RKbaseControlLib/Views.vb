' Stand-ins for the suite's document views and report renderer, which are not rebuilt: frmView shows the record
' of the named view by key (a small map from view name to table and key column), a new record with its presets,
' or the list of the view's records; ctlView embeds one; frmRep names the report, its parameters and its rows.
Imports RKbaseCommon

Namespace TelvaRaControlLib
    Public Class frmView
        Inherits Form

        Private Shared ReadOnly Tables As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
            {"SalesOrder", {"SalesOrderHeader", "SalesOrderHeaderID"}}, {"WarehouseRequest", {"WarehouseRequestHeader", "WarehouseRequestHeaderID"}},
            {"POGoods", {"POHeader", "POHeaderID"}}, {"purchase_order", {"POHeader", "POHeaderID"}}, {"PurchaseOrder", {"POHeader", "POHeaderID"}}, {"Receipt", {"Receipt", "ReceiptID"}},
            {"mfg_order", {"MfgOrder", "MfgOrderID"}}, {"LifeCycleSubView", {"MfgOrder", "MfgOrderID"}}, {"move_ticket", {"FinalInspectionRun", "ID"}},
            {"lot", {"FinalInspectionRun", "ID"}}, {"operation", {"OperationDetail", "ID"}}, {"time_card", {"TimeCard", "ID"}},
            {"material", {"Materials", "MaterialCode"}}, {"product", {"Component", "ID"}}, {"OperationDef", {"OperationDef", "OperationID"}},
            {"Drawing", {"Component", "ClassID"}}, {"LotMaster", {"LotMaster", "LotMasterID"}}, {"InventoryLot", {"LotMaster", "LotNo"}},
            {"Machine", {"WorkUnits", "WorkUnitsID"}}, {"Partner", {"Partners", "PartnersID"}}, {"SalesOrderRelease", {"vSalesOrderRelease", "SalesOrderReleaseID"}},
            {"WarehouseOperation", {"WarehouseOperations", "WarehouseOperationID"}}}

        Public ReadOnly Property ViewName As String
        Public ReadOnly Property ModuleName As String
        Public ReadOnly Property ItemProperties As New CommonRes.RKbaseDictionary
        Public ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

        Public Sub New(view As String, moduleName As String)
            ViewName = view
            Me.ModuleName = moduleName
            Text = view & " (" & moduleName & ")"
            Controls.Add(Grid)
        End Sub

        ''' <summary>Shows the record's fields and values; Nothing, "" and 0 show an empty view.</summary>
        Private Shared Function FieldTable() As DataTable
            Dim record As New DataTable
            record.Columns.Add("Field")
            record.Columns.Add("Value")
            Return record
        End Function

        ''' <summary>A view that its caller opens with item properties and no record shows those properties.</summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            If Grid.DataSource Is Nothing Then
                Dim record = FieldTable()
                For Each key In ItemProperties.Keys
                    record.Rows.Add(key, CommonRes.GetStr(ItemProperties(key)))
                Next
                Grid.DataSource = record
            End If
            MyBase.OnLoad(e)
        End Sub

        Public Sub LoadRecordByKey(key As Object)
            Dim record = FieldTable()
            Dim map As String() = Nothing
            If Tables.TryGetValue(ViewName, map) AndAlso key IsNot Nothing AndAlso key.ToString() <> "" AndAlso key.ToString() <> "0" Then
                Dim dt = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(String.Format("SELECT * FROM {0} WHERE {1}=@PARAM0", map(0), map(1)), False, key)
                If dt.Rows.Count > 0 Then
                    For Each col As DataColumn In dt.Columns
                        record.Rows.Add(col.ColumnName, CommonRes.GetStr(dt.Rows(0)(col)))
                    Next
                End If
            End If
            Text = String.Format("{0} (key {1})", ViewName, key)
            Grid.DataSource = record
        End Sub

        ''' <summary>Opens a new, unsaved record of the view with the preset fields filled from values.</summary>
        Public Shared Function OpenViewAsNew(view As String, moduleName As String, presetFields As String, values As CommonRes.RKbaseDictionary, Optional state As FormWindowState = FormWindowState.Normal) As frmView
            Dim f As New frmView(view, moduleName) With {.WindowState = state}
            Dim record = FieldTable()
            For Each field In presetFields.Split(","c).Where(Function(x) x <> "")
                record.Rows.Add(field, CommonRes.GetStr(values(field)))
            Next
            f.Text = "New " & f.Text
            f.Grid.DataSource = record
            f.Show()
            Return f
        End Function

        ''' <summary>Opens the list of the view's records; list picks one of the view's predefined lists.</summary>
        Public Shared Function OpenView(view As String, moduleName As String, filter As String, sort As String, modal As Boolean, list As Integer) As frmView
            Dim f As New frmView(view, moduleName)
            f.Text = String.Format("{0} (list {1})", f.Text, list)
            Dim map As String() = Nothing
            If Tables.TryGetValue(view, map) Then f.Grid.DataSource = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable("SELECT * FROM " & map(0))
            If modal Then f.ShowDialog() Else f.Show()
            Return f
        End Function
    End Class

    Public Class ctlView
        Inherits RKbaseControlLib.ctlView
    End Class

    Public Class frmRep
        Inherits RKbaseControlLib.frmRep
    End Class
End Namespace

Namespace RKbaseControlLib
    Public Class ctlView
        Inherits UserControl

        Public Enum Views
            NA = 1
            purchase_order
            PurchaseOrder = purchase_order
            receipt
            mfg_order
            move_ticket
            operation
            lot
            time_card
            material
            product
            LifeCycleSubView
        End Enum

        Public Property ViewType As Views
        Public Property Key As Object
        Public Property ViewTitle As String
        Public Property ViewForm As TelvaRaControlLib.frmView

        ''' <summary>Shows the view of ViewType with the record of key.</summary>
        Public Sub LoadView(key As Object)
            Controls.Clear()
            ViewForm = New TelvaRaControlLib.frmView(ViewType.ToString(), "") With {.TopLevel = False, .FormBorderStyle = FormBorderStyle.None, .Dock = DockStyle.Fill}
            Controls.Add(ViewForm)
            ViewForm.Show()
            LoadRecord(key)
        End Sub

        Public Sub LoadRecord(key As Object)
            Me.Key = key
            ViewForm.LoadRecordByKey(key)
        End Sub
    End Class

    Public Class frmRep
        Inherits Form

        Public ReadOnly Property ItemProperties As New CommonRes.RKbaseDictionary
        Public Property Connection As Object
        Public Property DataSource As DataSet
        Public Property NonERPFormatted As Boolean
        Public ReadOnly Lines As New ListBox With {.Dock = DockStyle.Top, .Height = 150}
        Public ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

        ''' <summary>Shows the report: its name, its parameters and the rows of its first data source table.</summary>
        Public Sub Execute()
            Text = CommonRes.GetStr(ItemProperties("Title"))
            Lines.Items.Clear()
            For Each key In ItemProperties.Keys
                Dim value = ItemProperties(key)
                If TypeOf value Is Collection Then
                    For Each item In CType(value, Collection)
                        Lines.Items.Add(key & ": " & item.ToString())
                    Next
                Else
                    Lines.Items.Add(key & ": " & CommonRes.GetStr(value))
                End If
            Next
            If DataSource IsNot Nothing AndAlso DataSource.Tables.Count > 0 Then Grid.DataSource = DataSource.Tables(0)
            Controls.Add(Grid)
            Controls.Add(Lines)
            Show()
        End Sub
    End Class
End Namespace
