' Looking up a record by one key fills the data shown in the control. Each lookup property setter
' stores its key in a backing field and, when the key is usable, calls the matching LoadDataBy
' routine; HideClosed instead calls Reload. When the control first loads, InitControls picks font
' size, font face and tab padding from the screen width. It then builds each grid's columns before
' styling that grid with SetGridUI, sets up the two date controls and binds the two combo boxes to
' small in-memory tables. The mInitializing flag is set for the whole of this setup and cleared
' only at its end.
Imports RKbaseControlLib.RKbaseUIHelper
Imports RKbaseControlLib.RKbaseEditingControls

Imports CustCommon
Imports RKbaseCommon
Imports RKbaseControlLib

Partial Public Class frmCustomerService
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Filter only stores the lookup form reference and triggers no load, unlike the key properties
    ''' below.
    ''' </summary>
    Public Property Filter() As frmCustomerServiceLookup
        Get
            Return mFilter
        End Get
        Set(ByVal Value As frmCustomerServiceLookup)
            mFilter = Value
        End Set
    End Property

    Public Property LastQuery As LastQueryEnum
        Get
            Return mLastQuery
        End Get
        Set(value As LastQueryEnum)
            mLastQuery = value
        End Set
    End Property

    ''' <summary>
    ''' The key is always stored, but loading happens only for positive values, so assigning 0 or a
    ''' negative number records it without refreshing the data already shown.
    ''' </summary>
    Public Property Customer As Integer
        Get
            Return mCustomer
        End Get
        Set(value As Integer)
            mCustomer = value
            If value > 0 Then
                LoadDataByCustomer(mCustomer)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null or empty PO is stored without loading, which leaves the current results in place.
    ''' </summary>
    Public Property CustomerPO As String
        Get
            Return mCustomerPO
        End Get
        Set(value As String)
            mCustomerPO = value
            If Not String.IsNullOrEmpty(value) Then
                LoadDataByCustomerPO(mCustomerPO)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule as Customer: only a positive sales order number triggers LoadDataBySalesOrder.
    ''' </summary>
    Public Property SalesOrder As Integer
        Get
            Return mSalesOrder
        End Get
        Set(value As Integer)
            mSalesOrder = value
            If value > 0 Then
                LoadDataBySalesOrder(mSalesOrder)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The shop order number is passed to LoadDataByMfgOrder, and only when it is positive.
    ''' </summary>
    Public Property ShopOrder As Integer
        Get
            Return mShopOrder
        End Get
        Set(value As Integer)
            mShopOrder = value
            If value > 0 Then
                LoadDataByMfgOrder(mShopOrder)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The raw value is passed to LoadDataByPart; null or empty is stored but loads nothing.
    ''' </summary>
    Public Property Component As String
        Get
            Return mComponent
        End Get
        Set(value As String)
            mComponent = value
            If Not String.IsNullOrEmpty(value) Then
                LoadDataByPart(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tag lookups follow the same null-or-empty rule as Component.
    ''' </summary>
    Public Property ComponentTag As String
        Get
            Return mComponentTag
        End Get
        Set(value As String)
            mComponentTag = value
            If Not String.IsNullOrEmpty(value) Then
                LoadDataByTag(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only a positive employee number triggers LoadDataByEmployee.
    ''' </summary>
    Public Property Employee As Integer
        Get
            Return mEmployee
        End Get
        Set(value As Integer)
            mEmployee = value
            If value > 0 Then
                LoadDataByEmployee(mEmployee)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null or empty material is stored without calling LoadDataByMaterial.
    ''' </summary>
    Public Property Material As String
        Get
            Return mMaterial
        End Get
        Set(value As String)
            mMaterial = value
            If Not String.IsNullOrEmpty(value) Then
                LoadDataByMaterial(mMaterial)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every assignment calls Reload, even when the new value equals the old one, so setting this
    ''' property always refetches.
    ''' </summary>
    Public Property HideClosed As Boolean
        Get
            Return mHideClosed
        End Get
        Set(value As Boolean)
            mHideClosed = value
            Reload()
        End Set
    End Property

    ''' <summary>
    ''' A plain flag with no side effects, set to True once initialization succeeds.
    ''' </summary>
    Public Property IsClear As Boolean
        Get
            Return mIsClear
        End Get
        Set(value As Boolean)
            mIsClear = value
        End Set
    End Property

#Region " Form Load "

    ''' <summary>
    ''' Any exception from InitControls is shown through ErrHandler.ShowErr with an empty context
    ''' string, and IsClear is then left unset because the assignment comes after the call.
    ''' </summary>
    Private Sub frmCustomerService_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            InitControls()
            IsClear = True
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub InitControls()
        ' Stays True while grids and combo boxes are built and is cleared only after the last
        ' combo is bound and HideAssemblyComponent has run.
        mInitializing = True

        Dim fontSize As Single = 10
        Dim fontName As String = "Arial"
        Dim tabPadding As Integer = 40
        ' Widths are tested in ascending order, so the first matching bound wins. For example, a
        ' 1366-pixel screen skips the first two branches and lands in the 1440 branch: size 9,
        ' Arial kept, padding 18, tab font unchanged. Screens wider than 1600 keep the defaults of
        ' 10, Arial and 40.
        If My.Computer.Screen.Bounds.Width <= 1024 Then
            fontSize = 8
            fontName = "Arial Narrow"
            tabPadding = 4
            tabItems.Font = New System.Drawing.Font("Arial", 7.5F)
        ElseIf My.Computer.Screen.Bounds.Width <= 1280 Then
            fontSize = 9
            fontName = "Arial Narrow"
            tabPadding = 8
            tabItems.Font = New System.Drawing.Font("Arial", 8.25F)
        ElseIf My.Computer.Screen.Bounds.Width <= 1440 Then
            fontSize = 9
            tabPadding = 18
        ElseIf My.Computer.Screen.Bounds.Width <= 1600 Then
            fontName = "Arial Narrow"
            tabPadding = 24
        End If
        ' Only the horizontal tab padding depends on screen width; the vertical padding is fixed
        ' at 4.
        tabItems.Padding = New Drawing.Point(tabPadding, 4)
        ' Each grid's columns are created before SetGridUI styles it, and the size passed is an
        ' offset from the base. On a 1280 screen the base is 9, so the sales order grid gets 8 and
        ' the parts grid gets 7; on a 1024 screen the parts grid drops to 6.
        InitSalesOrderGrid()
        SetGridUI(dgSalesOrders, fontSize - 1, fontName)

        InitOperationGrid()
        SetGridUI(dgOperations, fontSize, fontName)
        InitShopOrdersGrid()
        SetGridUI(dgShopOrders, fontSize, fontName)
        InitTimeCardGrid()
        SetGridUI(dgWork, fontSize, fontName)
        InitPartsGrid()
        SetGridUI(dgParts, fontSize - 2, fontName)
        InitAssemblyComponentGrid()
        SetGridUI(Me.dgAssemblyComponent, fontSize, fontName)
        InitPartsInventoryGrid()
        SetGridUI(dgPartInventory, fontSize - 1, fontName)
        InitPartPOsGrid()
        SetGridUI(dgPartPOs, fontSize - 1, fontName)
        InitDepartmentInventoryGrid()
        SetGridUI(dgDepartmentInventory, fontSize - 1, fontName)
        InitMaterialGrid()
        SetGridUI(Me.dgMaterials, fontSize, fontName)
        InitMaterialPOsGrid()
        SetGridUI(dgMatlPOs, fontSize, fontName)
        InitMaterialInventoryGrid()
        SetGridUI(Me.dgMatlInventory, fontSize, fontName)
        InitPOGrid()
        SetGridUI(dgMatlPOs, fontSize, fontName)
        InitOutsideGrid()
        SetGridUI(dgOutside, fontSize, fontName)
        InitReceivedServicesGrid()
        ' The received-services and received-goods grids always use Arial Narrow, whatever the
        ' screen width.
        SetGridUI(dgReceivedServices, fontSize - 1, "Arial Narrow")
        InitReceivedGoodsGrid()
        SetGridUI(dgReceivedGoods, fontSize - 1, "Arial Narrow")
        InitMovementGrid()
        SetGridUI(dgMovement, fontSize, fontName)
        InitMaterialCertsGrid()
        SetGridUI(dgMaterialCerts, fontSize, fontName)
        InitServiceCertsGrid()
        SetGridUI(dgServiceCerts, fontSize, fontName)
        InitShippingHistoryGrid()
        SetGridUI(dgShippingHistory, fontSize - 1, fontName)

        ctlDate.Init("tw")
        ctlBacklogPeriod.Init("")
        ' The combo is bound with Name as the displayed field and ID as the value field. The final
        ' argument matches an ID row in GetDateTypes.
        BindComboBox(cboDateType, GetDateTypes(), "Name", "ID", "DueDate")
        BindComboBox(cboSalesOrderDisplay, GetSalesOrderDisplayTypes(), "Name", "ID", "All")
        HideAssemblyComponent()

        mInitializing = False
    End Sub

    ''' <summary>
    ''' Builds the date-type choices as ID and Name pairs, so code reads the ID while the user sees
    ''' the friendlier Name.
    ''' </summary>
    Private Function GetDateTypes() As DataTable
        Dim table As New DataTable
        table.Columns.Add("ID", GetType(String))
        table.Columns.Add("Name", GetType(String))

        table.Rows.Add(New Object() {"DueDate", "Due Date"})
        table.Rows.Add(New Object() {"OrderDate", "Order Date"})

        Return table
    End Function

    ''' <summary>
    ''' Here ID and Name are identical, so the stored value is the same text the user sees.
    ''' </summary>
    Private Function GetSalesOrderDisplayTypes() As DataTable
        Dim table As New DataTable
        table.Columns.Add("ID", GetType(String))
        table.Columns.Add("Name", GetType(String))

        table.Rows.Add(New Object() {"All", "All"})
        table.Rows.Add(New Object() {"Scheduled", "Scheduled"})
        table.Rows.Add(New Object() {"Blankets", "Blankets"})

        Return table
    End Function

    ''' <summary>
    ''' Layout is suspended while columns are added and resumed once at the end, giving a single
    ''' layout pass instead of one per column.
    ''' </summary>
    Private Sub InitSalesOrderGrid()
        dgSalesOrders.SuspendLayout()

        ' Turning off auto-generation means only the columns defined below appear, even if the
        ' bound source has extra fields. Each DataPropertyName must match a source column name for
        ' its cell to fill.
        dgSalesOrders.AutoGenerateColumns = False
        dgSalesOrders.AllowDelete = False
        dgSalesOrders.AllowNew = False
        dgSalesOrders.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgSalesOrders.ReadOnly = True

        ' Clearing first means calling this method again rebuilds the columns instead of
        ' duplicating them.
        dgSalesOrders.Columns.Clear()

        Dim col As RKbaseTextColumn
        ' The order number, part number and PO number columns are link columns so they render as
        ' clickable links; all other columns use RKbaseTextColumn.
        Dim linkCol As New DataGridViewLinkColumn

        linkCol.Name = "SalesOrderHeaderID"
        linkCol.DataPropertyName = "SalesOrderHeaderID"
        linkCol.HeaderText = "Order"
        linkCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        linkCol.Width = 70
        linkCol.SortMode = DataGridViewColumnSortMode.Automatic
        dgSalesOrders.Columns.Add(linkCol)

        col = New RKbaseTextColumn
        col.Name = "OrderDate"
        col.DataPropertyName = "OrderDate"
        col.HeaderText = "Date"
        col.Width = 75
        dgSalesOrders.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "PartnerName"
        col.DataPropertyName = "PartnerName"
        col.HeaderText = "Customer"
        ' Fill columns share the width left over after the fixed-width columns, in proportion to
        ' FillWeight. The four fill columns total 550 (150, 110, 200 and 90), so Description gets
        ' about 200 out of 550, or roughly 36 percent of that space.
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 150
        col.SortMode = DataGridViewColumnSortMode.Automatic
        dgSalesOrders.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "DetailNo"
        col.DataPropertyName = "DetailNo"
        col.HeaderText = "Item"
        col.Width = 60
        dgSalesOrders.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "ReleaseNo"
        col.DataPropertyName = "ReleaseNo"
        col.HeaderText = "Rel."
        col.Width = 60
        dgSalesOrders.Columns.Add(col)

        linkCol = New DataGridViewLinkColumn
        linkCol.Name = "ClassID"
        linkCol.DataPropertyName = "ClassID"
        linkCol.HeaderText = "Part No."
        linkCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        linkCol.FillWeight = 110
        linkCol.SortMode = DataGridViewColumnSortMode.Automatic
        dgSalesOrders.Columns.Add(linkCol)

        col = New RKbaseTextColumn
        col.Name = "Revision"
        col.DataPropertyName = "Revision"
        col.HeaderText = "Rev"
        col.Width = 70
        dgSalesOrders.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "Description_Pref"
        col.DataPropertyName = "Description_Pref"
        col.HeaderText = "Description"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 200
        dgSalesOrders.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "TIQ"
        col.DataPropertyName = "TIQ"
        col.HeaderText = "TIQ"
        ' The tooltip gives the expansion of the short TIQ header.
        col.ToolTipText = "Threshold Inventory Quantity"
        col.Width = 60
        dgSalesOrders.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "EOQ"
        col.DataPropertyName = "EOQ"
        col.HeaderText = "EOQ"
        ' The tooltip gives the expansion of the short EOQ header.
        col.ToolTipText = "Estimated Order Quantity"
        col.Width = 60
        dgSalesOrders.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "ReleaseQty"
        col.DataPropertyName = "ReleaseQty"
        col.HeaderText = "Rel. Qty"
        col.Width = 90
        dgSalesOrders.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "BalQty"
        col.DataPropertyName = "BalQty"
        col.HeaderText = "Balance"
        col.Width = 90
        dgSalesOrders.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "OnHandFinished"
        col.DataPropertyName = "OnHandFinished"
        col.HeaderText = "On Hand"
        col.Width = 90
        dgSalesOrders.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "OnHandIncomplete"
        col.DataPropertyName = "OnHandIncomplete"
        col.HeaderText = "Incomplete"
        col.Width = 90
        dgSalesOrders.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "OutsideQty"
        col.DataPropertyName = "OutsideQty"
        col.HeaderText = "Outside"
        col.Width = 90
        dgSalesOrders.Columns.Add(col)

        col = New RKbaseTextColumn
        col.Name = "DueDate"
        col.DataPropertyName = "DueDate"
        col.HeaderText = "Due Date"
        col.Width = 100
        dgSalesOrders.Columns.Add(col)

        linkCol = New DataGridViewLinkColumn
        linkCol.Name = "CustomerPONo"
        linkCol.DataPropertyName = "CustomerPONo"
        linkCol.HeaderText = "PO No."
        linkCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        linkCol.FillWeight = 90
        linkCol.SortMode = DataGridViewColumnSortMode.Automatic
        dgSalesOrders.Columns.Add(linkCol)

        ' Resuming only after the last column is added means the grid lays out its full column set
        ' at once.
        dgSalesOrders.ResumeLayout()

    End Sub

#End Region

End Class
