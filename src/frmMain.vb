' Hosts the application's main window. It stacks embedded module forms in a table layout and shows
' one "bar" at a time: launcher, sales, manufacturing, quality, warehouse or customer service.
' Records open in one shared ctlView in the right panel of splitData, and every Show method can
' append a HistoryItem so the Previous and Next buttons can replay earlier views. When a node is
' selected in the launcher's tree, the launcher's top-level menus are copied onto MainMenuStrip as
' buttons. Lookup events are passed on to the customer service form, and the chosen bar is saved
' to the registry on close and read back on load.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Public Class frmMain
    ''' <summary>
    ''' Current bar number, 0 to 5, in the order used by Load's Select Case and by SetBar; any other
    ''' value read from the registry shows no bar at start.
    ''' </summary>
    Dim index As Integer
    ''' <summary>
    ''' Views visited in order; historyIndex marks the entry currently shown, and the Prev and Next
    ''' buttons move it.
    ''' </summary>
    Dim history As List(Of HistoryItem)
    Dim historyIndex As Integer
    Private mView As RKbaseControlLib.ctlView
    Dim ready As Boolean = False
    ''' <summary>
    ''' When True, each launcher tree selection replaces the mirrored buttons instead of appending
    ''' to the ones already on MainMenuStrip.
    ''' </summary>
    Dim clearMenu As Boolean = True
    ''' <summary>
    ''' WithEvents so the lookup relays below can reach it; ShowCustomerServiceBar creates it once
    ''' and reuses it.
    ''' </summary>
    Private WithEvents frmCustomerService As frmCustomerService
    ''' <summary>
    ''' Built once from the shipping dashboard program by ShowSalesBar, then reused each time the
    ''' sales bar is shown.
    ''' </summary>
    Private WithEvents frmShippingDashboard As Form
    Private WithEvents mLauncherMainMenu As MenuStrip
    ''' <summary>
    ''' Declared WithEvents so AfterSelect is handled for whichever tree the Launcher setter last
    ''' assigned.
    ''' </summary>
    Private WithEvents mLauncherTreeView As TreeView
    Private mLauncher As Form
    ''' <summary>
    ''' Win32 call that flashes a window's caption or taskbar button; the structure is passed by
    ''' reference as the API expects.
    ''' </summary>
    Declare Function FlashWindowEx Lib "user32.dll" (ByRef pInfo As FlashWindowInfo) As Boolean
    ''' <summary>
    ''' Guards ShowIndevtoryItem so the inventory tab handler is attached only once, not on every
    ''' call.
    ''' </summary>
    Dim isTabChangedAttached As Boolean
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.WindowState = FormWindowState.Maximized

    End Sub
    ''' <summary>
    ''' Stays Nothing until the first ShowView call creates the control.
    ''' </summary>
    Public ReadOnly Property View() As RKbaseControlLib.ctlView
        Get
            Return mView
        End Get
    End Property
    ''' <summary>
    ''' Embeds the launcher in column 0, row 1 of tableMain, which is the row SetBar(0) expands.
    ''' </summary>
    Public Property Launcher() As Form
        Get
            Return mLauncher
        End Get
        Set(ByVal value As Form)
            mLauncher = value
            RKbaseControlLib.RKbaseUIHelper.PrepareEmbededForm(mLauncher)
            ' Late-bound call: the member is resolved at run time, and a launcher without
            ' OnActivated raises MissingMemberException here.
            CObj(mLauncher).OnActivated()
            tableMain.Controls.Add(mLauncher, 0, 1)
            mLauncher.Show()

            ' Assigning these WithEvents fields hooks AfterSelect to this launcher's tree, so they
            ' are set only after the form is shown.
            mLauncherMainMenu = CObj(mLauncher).MainMenu()
            mLauncherTreeView = CObj(mLauncher).tvModules
        End Set
    End Property

    ''' <summary>
    ''' Finds the launcher's top menus by Tag and mirrors the Views, Programs and Reports entries as
    ''' buttons, using image indexes 0, 1 and 2.
    ''' </summary>
    Private Sub mLauncherTreeView_AfterSelect(sender As Object, e As EventArgs) Handles mLauncherTreeView.AfterSelect
        Dim files = FindMenuItem(mLauncherMainMenu, "File")
        Dim views = FindMenuItem(mLauncherMainMenu, "Views")
        Dim programs = FindMenuItem(mLauncherMainMenu, "Programs")
        Dim reports = FindMenuItem(mLauncherMainMenu, "Reports")
        Dim admin = FindMenuItem(mLauncherMainMenu, "Admin")
        Dim help = FindMenuItem(mLauncherMainMenu, "Help")

        If clearMenu Then MainMenuStrip.Items.Clear()

        ShowMenuItems(views, 0)
        ShowMenuItems(programs, 1)
        ShowMenuItems(reports, 2)
    End Sub

    ''' <summary>
    ''' Compares each top-level item's Tag with name and returns the first match, or Nothing. Every
    ''' top-level item must be a ToolStripMenuItem, or the loop's cast fails.
    ''' </summary>
    Private Function FindMenuItem(menu As MenuStrip, name As String) As ToolStripMenuItem
        For Each child As ToolStripMenuItem In menu.Items
            If child.Tag = name Then Return child
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' For each child of an enabled menu, adds a button with the same text, and the image at
    ''' position type in the ImageList set by InitControls. For example, a Programs menu with three
    ''' children adds three buttons, each with ImageIndex 1. Only one level of children is copied.
    ''' </summary>
    Private Sub ShowMenuItems(mi As ToolStripMenuItem, type As Integer)
        If mi IsNot Nothing AndAlso mi.Enabled Then
            If mi.DropDownItems.Count > 0 Then
                For Each child As ToolStripDropDownItem In mi.DropDownItems
                    Dim btn As New ToolStripButton
                    btn.Text = child.Text
                    btn.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    btn.ImageIndex = type
                    AttachHandler(child, btn)

                    MainMenuStrip.Items.Add(btn)
                Next
            End If

        End If

    End Sub
    Private Sub AttachHandler(source As ToolStripDropDownItem, destination As ToolStripButton)
        ' The source menu item rides in Tag so Menu_Clicked can find it again.
        destination.Tag = source
        AddHandler destination.Click, AddressOf Menu_Clicked
    End Sub
    ''' <summary>
    ''' Forwards a mirrored button's click: PerformClick raises the original launcher item's Click,
    ''' so the launcher's own handlers do the work.
    ''' </summary>
    Private Sub Menu_Clicked(sender As Object, e As EventArgs)
        Dim item As ToolStripMenuItem = sender.Tag
        item.PerformClick()
    End Sub
    ''' <summary>
    ''' Looks at root nodes and their direct children only. Setting SelectedNode raises AfterSelect,
    ''' which rebuilds the mirrored menu. If several nodes match, the last one assigned stays
    ''' selected, and with no match the selection is unchanged.
    ''' </summary>
    Private Sub SelectLauncherNode(text As String)

        For Each node As TreeNode In mLauncherTreeView.Nodes
            If node.Text = text Then
                mLauncherTreeView.SelectedNode = node
            Else
                FindNode(node, text)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Searches only the immediate children of parent, not deeper levels.
    ''' </summary>
    Private Sub FindNode(parent As TreeNode, text As String)
        For Each child As TreeNode In parent.Nodes
            If child.Text = text Then mLauncherTreeView.SelectedNode = child
        Next
    End Sub
    ''' <summary>
    ''' This handles the form's own Load event. Any exception is shown and ends it, and every later
    ''' step is skipped. For example, if CustCommon.dll is missing, the warnings manager stays unset
    ''' and the help button stays hidden.
    ''' </summary>
    Private Sub frmCustomerService_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim path As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.System)
            ' ODBCCONF registers a system DSN for SQL Server. Wait is False, so Shell returns at
            ' once and the 1000 ms timeout has no effect.
            ' A configurator that fails to start is reported, and the window is still built.
            Try
                Shell(path & "\ODBCCONF.exe CONFIGDSN " _
                    & ControlChars.Quote & "SQL Server" & ControlChars.Quote & " " _
                    & ControlChars.Quote & "DSN=lorrobex" & "|" _
                    & "Description=DraroVo Reports Connection" & "| " _
                    & "SERVER=192.168.111.151" & "|" _
                    & "Trusted_Connection=No" & "|" _
                    & "Database=lorrobex" & ControlChars.Quote, AppWinStyle.Hide, False, 1000)
            Catch ex As Exception
                RKbaseCommon.ErrHandler.ShowErr(ex)
            End Try


            ' Must exist before any Show method runs, because each one calls AddHistory.
            history = New List(Of HistoryItem)
            btnNext.Enabled = False
            btnPrev.Enabled = False
            InitControls()
            LoadSelection()
            ' The left panel takes a fifth of the screen width; on a 1920-pixel screen that gives
            ' 384.
            splitMain.SplitterDistance = My.Computer.Screen.Bounds.Width / 5
            ' index comes from LoadSelection. Bars 2 and 4 open their default view with key 0,
            ' which ShowView treats as "no specific record".
            Select Case index
                Case 0
                    ShowLauncherBar()
                Case 1
                    ShowSalesBar(False)
                Case 2
                    ShowMfgOrder(0)
                Case 3
                    ShowQualityBar()
                Case 4
                    ShowWarehouseBar(True)
                Case 5
                    ShowCustomerServiceBar()
            End Select
            ' The relative path is resolved against the process's working directory.
            Dim asm As Assembly = Assembly.LoadFrom("CustCommon.dll")

            ' CreateInstance returns Nothing if the type is not found. Assigning to the WithEvents
            ' field hooks StatusChanged.
            mFrmWarnings = asm.CreateInstance("CustCommon.clsWarnings")
            ' The help button appears only for these three employee IDs.
            If RKbaseCommon.CommonRes.CurrentUser.EmployeeID = 5 OrElse RKbaseCommon.CommonRes.CurrentUser.EmployeeID = 28 OrElse RKbaseCommon.CommonRes.CurrentUser.EmployeeID = 110 Then btnHelp.Visible = True
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Embeds the module forms in the odd rows of tableMain that SetBar switches between: sales in
    ''' 3, manufacturing in 5, quality in 7, inventory in 9 and lookup in 11. This must run before
    ''' any Show method, because they use frmManufacturing and frmInventory.
    ''' </summary>
    Private Sub InitControls()
        frmQualityLeft = New frmQuality
        RKbaseControlLib.RKbaseUIHelper.PrepareEmbededForm(frmQualityLeft)
        tableMain.Controls.Add(frmQualityLeft, 0, 7)
        frmQualityLeft.Show()

        frmManufacturing = New frmManufacturing
        RKbaseControlLib.RKbaseUIHelper.PrepareEmbededForm(frmManufacturing)
        tableMain.Controls.Add(frmManufacturing, 0, 5)
        frmManufacturing.Show()

        frmSales = New frmSales
        RKbaseControlLib.RKbaseUIHelper.PrepareEmbededForm(frmSales)
        tableMain.Controls.Add(frmSales, 0, 3)
        frmSales.Show()

        frmCustomerServiceLookup = New frmCustomerServiceLookup
        RKbaseControlLib.RKbaseUIHelper.PrepareEmbededForm(frmCustomerServiceLookup)
        tableMain.Controls.Add(frmCustomerServiceLookup, 0, 11)
        frmCustomerServiceLookup.Show()

        frmInventory = New frmInventory
        RKbaseControlLib.RKbaseUIHelper.PrepareEmbededForm(frmInventory)
        tableMain.Controls.Add(frmInventory, 0, 9)
        frmInventory.Show()

        ' Supplies the images that ShowMenuItems picks by ImageIndex.
        MainMenuStrip.ImageList = mainStripMenuImages
    End Sub

    ''' <summary>
    ''' These relays run requests raised by the search results and the quality panel, and show any
    ''' exception here so it does not return into the control that raised the event.
    ''' </summary>
    Private Sub ShowMfgOrder_Requested(mfgOrderID As Integer) Handles results.ShowMfgOrder_Requested, frmQualityLeft.ShowMfgOrder_Requested
        Try
            ShowMfgOrder(mfgOrderID)
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub
    Private Sub ShowOperation_Requested(id As Long) Handles results.ShowOperation_Requested, frmQualityLeft.ShowOperation_Requested
        Try
            ShowOperation(id)
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub
    Private Sub ShowMoveTicket_Requested(id As Integer) Handles frmQualityLeft.ShowMoveTicket_Requested
        Try
            ShowMoveTicket(id)
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub
    Private Sub ShowLot_Requested(id As Integer) Handles results.ShowLot_Requested, frmQualityLeft.ShowLot_Requested
        Try
            ShowLot(id)
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub ShowTimeCard_Requested(id As Integer) Handles frmQualityLeft.ShowTimeCard_Requested
        Try
            ShowTimeCard(id)
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub
    Private Sub ShowMaterial_Requested(id As String) Handles results.ShowMaterial_Requested
        Try
            ShowMaterial(id)
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub
    Private Sub ShowPart_Requested(id As String) Handles results.ShowPart_Requested
        Try
            ShowPart(id)
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Sales orders open through the shared helper, not the embedded view, so no history entry is
    ''' added.
    ''' </summary>
    Private Sub ShowSalesOrder_Requested(id As Integer) Handles results.ShowSalesOrder_Requested
        Try
            CustCommon.LorrobexCommon.ShowSalesOrder(id)
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Bar k lives in table row 2k+1. That row is set to fill 100 percent and every other odd row
    ''' drops to height 0; even rows keep their style. For example, SetBar(3) expands row 7 and
    ''' collapses rows 1, 3, 5, 9 and 11. All bar buttons are then reset to regular, and the caller
    ''' bolds its own.
    ''' </summary>
    Private Sub SetBar(rowIndex As Integer)

        index = rowIndex
        tableMain.RowStyles(2 * rowIndex + 1).SizeType = SizeType.Percent
        tableMain.RowStyles(2 * rowIndex + 1).Height = 100
        For i = 1 To tableMain.RowCount - 1 Step 2
            If i <> 2 * rowIndex + 1 Then
                tableMain.RowStyles(i).SizeType = SizeType.Absolute
                tableMain.RowStyles(i).Height = 0
            End If

        Next

        SetToolStripMenuItem(toolSales, btnSales, False)
        SetToolStripMenuItem(toolManufacturing, btnManufacturing, False)
        SetToolStripMenuItem(toolQuality, btnQuality, False)
        SetToolStripMenuItem(toolWarehouse, btnWarehouse, False)
        SetToolStripMenuItem(ToolStrip1, btnLauncher, False)
        SetToolStripMenuItem(toolCustomerService, btnCustomerService, False)
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' A selected button gets a bold font one point larger than its strip's font; the strip is used
    ''' only as the font source.
    ''' </summary>
    Private Sub SetToolStripMenuItem(tool As ToolStrip, item As ToolStripButton, selected As Boolean)
        If selected Then
            item.Font = New Font(tool.Font.FontFamily, tool.Font.Size + 1, FontStyle.Bold)
            item.ForeColor = SystemColors.ControlText
        Else
            item.Font = New Font(tool.Font, FontStyle.Regular)
            item.ForeColor = SystemColors.ControlText
        End If
    End Sub
    Private Sub ShowLauncherBar()
        SetBar(0)
        SetToolStripMenuItem(toolLauncher, btnLauncher, True)
    End Sub
    ''' <summary>
    ''' Replaces whatever is in the right panel, such as the view or the customer service form, with
    ''' the shipping dashboard.
    ''' </summary>
    Private Sub ShowSalesBar(Optional loadLast As Boolean = True)

        SetBar(1)
        SetToolStripMenuItem(toolSales, btnSales, True)
        SelectLauncherNode("Sales")
        If frmShippingDashboard Is Nothing Then
            ' DoAction is asked for the form without showing it. DirectCast throws
            ' InvalidCastException if the result is not a Form.
            frmShippingDashboard = DirectCast(CType(RKbaseCommon.CommonRes.LoadProgram("ShippingDashboard", "OrderProcessing"), RKbaseCommon.CommonRes.IRKbaseAction).DoAction("noshow"), Form)
            RKbaseControlLib.RKbaseUIHelper.PrepareEmbededForm(frmShippingDashboard)
        End If

        splitData.Panel2.Controls.Clear()
        splitData.Panel2.Controls.Add(frmShippingDashboard)
        frmShippingDashboard.Show()

    End Sub
    ''' <summary>
    ''' With loadLast True this goes through ShowMfgOrder(0), which opens the order view and then
    ''' calls back here with False to switch the bar.
    ''' </summary>
    Private Sub ShowManufacturingBar(Optional loadLast As Boolean = True)
        If loadLast Then
            ShowMfgOrder(0)
        Else
            SetBar(2)
            SetToolStripMenuItem(toolManufacturing, btnManufacturing, True)
            SelectLauncherNode("Manufacturing")
        End If
    End Sub
    Private Sub ShowQualityBar()
        SetBar(3)
        SetToolStripMenuItem(toolQuality, btnQuality, True)
        SelectLauncherNode("QC")
    End Sub

    ''' <summary>
    ''' Same pattern as manufacturing: True routes through ShowIndevtoryItem(0), which calls back
    ''' with False.
    ''' </summary>
    Private Sub ShowWarehouseBar(Optional loadLast As Boolean = True)
        If loadLast Then
            ShowIndevtoryItem(0)
        Else
            SetBar(4)
            SetToolStripMenuItem(toolWarehouse, btnWarehouse, True)
            SelectLauncherNode("Warehouse")
        End If
    End Sub
    ''' <summary>
    ''' The customer service form is created on first use and given the lookup form as its Filter;
    ''' later calls only put it back into the right panel.
    ''' </summary>
    Private Sub ShowCustomerServiceBar()
        SetBar(5)
        SetToolStripMenuItem(toolCustomerService, btnCustomerService, True)
        SelectLauncherNode("Sales")
        If frmCustomerService Is Nothing Then
            frmCustomerService = New frmCustomerService
            frmCustomerService.Filter = frmCustomerServiceLookup
        End If

        splitData.Panel2.Controls.Clear()
        splitData.Panel2.Controls.Add(frmCustomerService)
        frmCustomerService.Dock = DockStyle.Fill
        frmCustomerService.Show()
    End Sub
    ''' <summary>
    ''' Has three paths. On the first call it creates the view, adds it to the panel and falls
    ''' through to set the type and load. If the type is unchanged, it loads a record only for a key
    ''' that is non-empty and not "0", so key 0 keeps the current record, and then returns. For a
    ''' different type it sets ViewType and calls LoadView(key).
    ''' </summary>
    Private Sub ShowView(type As RKbaseControlLib.ctlView.Views, key As Object)

        If View Is Nothing Then
            mView = New RKbaseControlLib.ctlView
            mView.Dock = DockStyle.Fill
            splitData.Panel2.Controls.Clear()
            splitData.Panel2.Controls.Add(mView)

        ElseIf View.ViewType = type Then
            If key IsNot Nothing AndAlso key.ToString <> "" AndAlso key.ToString <> "0" Then
                View.LoadRecord(key)
            End If
            ' Other bars may have swapped the panel's contents, so a visible view is added back.
            If View.Visible Then
                splitData.Panel2.Controls.Clear()
                splitData.Panel2.Controls.Add(mView)
            End If
            Return
        End If
        View.ViewType = type
        View.LoadView(key)
        If View.Visible Then
            splitData.Panel2.Controls.Clear()
            splitData.Panel2.Controls.Add(mView)

        End If

    End Sub
    Private Sub ShowShippingDashboard()
    End Sub
    ''' <summary>
    ''' Shows a purchase order or a receipt, depending on the inventory tab currently chosen.
    ''' ShowView must run first, because EmbedForm needs View.ViewForm and View is Nothing before
    ''' the first call.
    ''' </summary>
    Private Sub ShowIndevtoryItem(id As Integer, Optional addHistory As Boolean = True)
        ' Changing the tab re-enters this method with key 0, so the handler is added just once.
        If Not isTabChangedAttached Then
            AddHandler frmInventory.TabBrowseItems.SelectedIndexChanged, AddressOf frmInventory_TabBrowseItems_SelectedIndexChanged
            isTabChangedAttached = True
        End If

        If frmInventory.CurrentItem = Global.StartScreen.frmInventory.CurrentInventoryItem.PO Then

            ' Lists open purchase orders for the browse list; the captions string gives one
            ' comma-separated caption per selected column.
            Dim purchase_orders As String = "select poh.POHeaderID, p.PartnerName, poh.PODate from POHeader poh join Partners p ON p.PartnersID=poh.SupplierID where poh.Status='OPEN' "

            ShowView(RKbaseControlLib.ctlView.Views.purchase_order, id)
            frmInventory.BrowsePOs.EmbedForm(View.ViewForm, RKbaseControlLib.ctlView.Views.purchase_order, purchase_orders, "No.,Supplier,Date")
            If addHistory Then Me.AddHistory(RKbaseControlLib.ctlView.Views.purchase_order, id)

            ShowWarehouseBar(False)
            frmInventory.BrowsePOs.SelectItem(id)
        Else
            ' The receipt browse list is capped at 400 rows.
            Dim receipts As String = "select top 400 r.ReceiptID, r.POHeaderID, r.ReceivedOn from Receipt r"
            ShowView(RKbaseControlLib.ctlView.Views.receipt, id)
            frmInventory.BrowseReceipts.EmbedForm(View.ViewForm, RKbaseControlLib.ctlView.Views.receipt, receipts, "NO.,PO No.,Date")
            If addHistory Then Me.AddHistory(RKbaseControlLib.ctlView.Views.receipt, id)

            ShowWarehouseBar(False)
            frmInventory.BrowseReceipts.SelectItem(id)

        End If
    End Sub

    ''' <summary>
    ''' On a tab switch, shows the default view for the newly chosen tab.
    ''' </summary>
    Private Sub frmInventory_TabBrowseItems_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            ShowIndevtoryItem(0)
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Lists orders in progress in the manufacturing browser, with the order view embedded; the
    ''' browser then selects id.
    ''' </summary>
    Private Sub ShowMfgOrder(id As Integer, Optional addHistory As Boolean = True)
        Dim mfgOrders As String = "select mo.MfgOrderID, mo.EntityID, mo.OrderQty from MfgOrder mo where mo.OrderStatus='InProc'"
        ShowView(RKbaseControlLib.ctlView.Views.mfg_order, id)

        frmManufacturing.Browser.EmbedForm(View.ViewForm, RKbaseControlLib.ctlView.Views.mfg_order, mfgOrders, "Shop Order,Part No.,Qty")
        If addHistory Then Me.AddHistory(RKbaseControlLib.ctlView.Views.mfg_order, id)

        ShowManufacturingBar(False)
        frmManufacturing.Browser.SelectItem(id)

    End Sub
    ''' <summary>
    ''' Move tickets, lots, time cards and materials change only the view and leave the current bar
    ''' as it is.
    ''' </summary>
    Private Sub ShowMoveTicket(id As Integer, Optional addHistory As Boolean = True)


        ShowView(RKbaseControlLib.ctlView.Views.move_ticket, id)

        If addHistory Then Me.AddHistory(RKbaseControlLib.ctlView.Views.move_ticket, id)
    End Sub
    Private Sub ShowOperation(id As Long, Optional addHistory As Boolean = True)
        ShowView(RKbaseControlLib.ctlView.Views.operation, id)

        ' Operations reuse the manufacturing browser with the OperationDetail list.
        frmManufacturing.Browser.EmbedForm(View.ViewForm, RKbaseControlLib.ctlView.Views.operation, "select ID, EstWorkUnitsID, DepartmentID from OperationDetail", "No.,Machine,Department")

        ShowManufacturingBar(False)
        If addHistory Then Me.AddHistory(RKbaseControlLib.ctlView.Views.operation, id)
        frmManufacturing.Browser.SelectItem(id)

    End Sub
    Private Sub ShowLot(id As Integer, Optional addHistory As Boolean = True)
        ShowView(RKbaseControlLib.ctlView.Views.lot, id)

        If addHistory Then Me.AddHistory(RKbaseControlLib.ctlView.Views.lot, id)
    End Sub
    Private Sub ShowTimeCard(id As Integer, Optional addHistory As Boolean = True)
        ShowView(RKbaseControlLib.ctlView.Views.time_card, id)

        If addHistory Then Me.AddHistory(RKbaseControlLib.ctlView.Views.time_card, id)
    End Sub
    Private Sub ShowMaterial(id As String, Optional addHistory As Boolean = True)
        ShowView(RKbaseControlLib.ctlView.Views.material, id)

        If addHistory Then Me.AddHistory(RKbaseControlLib.ctlView.Views.material, id)
    End Sub
    ''' <summary>
    ''' Opens the part in a separate window from the component program; it does not use the shared
    ''' view or history.
    ''' </summary>
    Private Sub ShowPart(id As String)
        Dim componentProgram As RKbaseCommon.CommonRes.IRKbaseAction = RKbaseCommon.CommonRes.LoadProgram("ComponentDefinition", "BOM")
        Dim partForm As Form = componentProgram.DoAction("edit_component", id)
        partForm.Show()
    End Sub
    Private Sub SaveSelection()
        ' The bar number is stored under "Start"/"Bar" and read back by LoadSelection on the next
        ' start.
        RKbaseCommon.CommonRes.SaveValueInRegistry("Start", "Bar", index)
    End Sub
    ''' <summary>
    ''' If reading fails, index keeps its default of 0 and Load shows the launcher bar.
    ''' </summary>
    Private Sub LoadSelection()

        Try
            index = RKbaseCommon.CommonRes.GetInt(RKbaseCommon.CommonRes.GetValueFromRegistry("Start", "Bar"))
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Always appends at the end, even after stepping back, and moves historyIndex to the new last
    ''' entry. For example, with 3 entries and historyIndex 1, a new view becomes entry 3, Next is
    ''' disabled and Prev is enabled.
    ''' </summary>
    Private Sub AddHistory(type As RKbaseControlLib.ctlView.Views, key As Object)
        Dim item = New HistoryItem
        item.ViewType = type
        item.Key = key
        history.Add(item)
        historyIndex = history.Count - 1
        btnPrev.Enabled = historyIndex > 0
        btnNext.Enabled = historyIndex < history.Count - 1
    End Sub
    ''' <summary>
    ''' Replays an entry with addHistory False so the list is not changed. The product type and
    ''' types not listed show nothing, but the buttons are still recalculated. The parameter hides
    ''' the index field.
    ''' </summary>
    Private Sub GoToHistory(index As Integer)
        Select Case history(index).ViewType
            Case RKbaseControlLib.ctlView.Views.lot
                ShowLot(history(index).Key, False)
            Case RKbaseControlLib.ctlView.Views.material
                ShowMaterial(history(index).Key, False)
            Case RKbaseControlLib.ctlView.Views.mfg_order
                ShowMfgOrder(history(index).Key, False)
            Case RKbaseControlLib.ctlView.Views.move_ticket
                ShowMoveTicket(history(index).Key, False)
            Case RKbaseControlLib.ctlView.Views.operation
                ShowOperation(history(index).Key, False)
            Case RKbaseControlLib.ctlView.Views.product
            Case RKbaseControlLib.ctlView.Views.time_card
                ShowTimeCard(history(index).Key, False)
        End Select

        btnPrev.Enabled = historyIndex > 0
        btnNext.Enabled = historyIndex < history.Count - 1
    End Sub

    Private Sub btnLauncher_Click(sender As Object, e As EventArgs) Handles btnLauncher.Click
        Try
            ShowLauncherBar()
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' These button handlers use the default loadLast True, so manufacturing and warehouse open
    ''' their default view with key 0.
    ''' </summary>
    Private Sub btnSales_Click(sender As Object, e As EventArgs) Handles btnSales.Click
        Try
            ShowSalesBar()
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub btnManufacturing_Click(sender As Object, e As EventArgs) Handles btnManufacturing.Click
        Try
            ShowManufacturingBar()
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub btnQuality_Click(sender As Object, e As EventArgs) Handles btnQuality.Click
        Try
            ShowQualityBar()
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub btnWarehouse_Click(sender As Object, e As EventArgs) Handles btnWarehouse.Click
        Try
            ShowWarehouseBar()
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' An empty box hides the results panel. Otherwise the results are filtered, and the panel
    ''' opens only when something matches; with no matches it stays as it was.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        Try
            If String.IsNullOrEmpty(txtSearch.Text) Then
                splitData.Panel1Collapsed = True
            Else
                results.Filter(txtSearch.Text)
                If results.Count > 0 Then
                    splitData.Panel1Collapsed = False
                End If
            End If
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closing the results also clears the search box, which raises TextChanged with empty text.
    ''' </summary>
    Private Sub results_Close(sender As Object, e As EventArgs) Handles results.Close
        Try
            splitData.Panel1Collapsed = True
            txtSearch.Clear()
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps splitMain just below the menu strip while its bottom edge stays put. For example, an
    ''' old top of 53 and a strip height of 30 give a new top of 59, so the height shrinks by 6. A
    ''' zero height is skipped.
    ''' </summary>
    Private Sub MainMenuStrip_Resize(sender As Object, e As EventArgs) Handles MainMenuStrip.Resize
        Try
            If MainMenuStrip.Height = 0 Then
                Return
            End If
            Dim oldtop As Integer = splitMain.Top
            splitMain.Top = 29 + MainMenuStrip.Height
            splitMain.Height += (oldtop - splitMain.Top)
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Records are loaded from the sales and manufacturing browsers this way.
    ''' </summary>
    Private Sub Browse_KeyLoaded(type As RKbaseControlLib.ctlView.Views, key As Object) Handles frmManufacturing.KeyLoaded, frmSales.KeyLoaded
        Try
            AddHistory(type, key)
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub btnPopOut_Click(sender As Object, e As EventArgs) Handles btnPopOut.Click
        Try
            ' Opens a separate launcher as a modal dialog, using the embedded launcher's sign-in
            ' values read by late binding.
            Dim launcherForm As New Global.Launcher.frmMain
            launcherForm.UserName = CObj(mLauncher).UserName
            launcherForm.Password = CObj(mLauncher).Password
            launcherForm.ShowDialog()

        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' Saves the bar number and window position, then refreshes the starter executable and its
    ''' config from the ViewsPath folder into the working directory.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            SaveSelection()
            RKbaseCommon.CommonRes.SaveFormPos(Me, "StartScreen")
            ProcessFile(IO.Path.Combine(Configuration.ConfigurationManager.AppSettings("ViewsPath"), "DraroVoStarter.exe"), "DraroVoStarter.exe")
            ProcessFile(IO.Path.Combine(Configuration.ConfigurationManager.AppSettings("ViewsPath"), "DraroVoStarter.exe.config"), "DraroVoStarter.exe.config")
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Copies source over dest when dest is missing or their last write times differ in either
    ''' direction. For example, a source written at 10:00 and a dest at 11:00 still copy. A missing
    ''' source does nothing. The subfolder is created only when it is given.
    ''' </summary>
    Private Sub ProcessFile(sourceFile As String, destFile As String, Optional subfolder As String = "")
        Dim sourceExists As Boolean = File.Exists(sourceFile)
        Dim destExists As Boolean = File.Exists(destFile)
        Dim dateSource As Date
        Dim dateDest As Date
        If sourceExists Then
            dateSource = File.GetLastWriteTime(sourceFile)
        End If
        If destExists Then
            dateDest = File.GetLastWriteTime(destFile)
        End If
        If sourceExists Then
            If Not destExists OrElse dateSource <> dateDest Then
                If Not String.IsNullOrEmpty(subfolder) AndAlso Not Directory.Exists(subfolder) Then
                    Directory.CreateDirectory(subfolder)
                End If
                File.Copy(sourceFile, destFile, True)
            End If
        End If
    End Sub
    Private Sub btnPrev_Click(sender As Object, e As EventArgs) Handles btnPrev.Click
        Try
            ' The index changes before the replay; the enabled state of Prev and Next keeps it
            ' within the list.
            historyIndex -= 1
            GoToHistory(historyIndex)
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        Try
            historyIndex += 1
            GoToHistory(historyIndex)
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub btnCustomerService_Click(sender As Object, e As EventArgs) Handles btnCustomerService.Click

        Try
            ShowCustomerServiceBar()

        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Each lookup relay sets the matching property on the customer service form under a wait
    ''' cursor. Finally restores the cursor even when the setter throws.
    ''' </summary>
    Private Sub frmCustomerServiceLookup_ComponentChange(value As Object) Handles frmCustomerServiceLookup.ComponentChange
        Try
            Me.Cursor = Cursors.WaitCursor
            frmCustomerService.Component = value
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmCustomerServiceLookup_ComponentTagChange(value As Object) Handles frmCustomerServiceLookup.ComponentTagChanged
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Skipped until ShowCustomerServiceBar has created the form.
            If Me.frmCustomerService IsNot Nothing Then
                frmCustomerService.ComponentTag = value
            End If
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub frmCustomerServiceLookup_CustomerChange(value As Object) Handles frmCustomerServiceLookup.CustomerChange
        Try
            Me.Cursor = Cursors.WaitCursor
            frmCustomerService.Customer = value
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmCustomerServiceLookup_EmployeeChange(value As Object) Handles frmCustomerServiceLookup.EmployeeChange
        Try
            Me.Cursor = Cursors.WaitCursor
            frmCustomerService.Employee = value
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmCustomerServiceLookup_MaterialChange(value As Object) Handles frmCustomerServiceLookup.MaterialChange
        Try
            Me.Cursor = Cursors.WaitCursor
            frmCustomerService.Material = value
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub frmCustomerServiceLookup_SalesOrderChange(value As Object) Handles frmCustomerServiceLookup.SalesOrderChange
        Try
            Me.Cursor = Cursors.WaitCursor
            frmCustomerService.SalesOrder = value
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub frmCustomerServiceLookup_HideClosedChanged(value As Object) Handles frmCustomerServiceLookup.HideClosedChanged
        Try
            Me.Cursor = Cursors.WaitCursor
            frmCustomerService.HideClosed = value
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmCustomerServiceLookup_ShopOrderChange(value As Object) Handles frmCustomerServiceLookup.ShopOrderChange
        Try
            Me.Cursor = Cursors.WaitCursor
            frmCustomerService.ShopOrder = value
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmCustomerServiceLookup_Clear(sender As Object, e As EventArgs) Handles frmCustomerServiceLookup.Clear
        Try
            Me.Cursor = Cursors.WaitCursor
            frmCustomerService.ClearData()
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub frmCustomerServiceLookup_Refresh(sender As Object, e As EventArgs) Handles frmCustomerServiceLookup.Refresh
        Try
            Me.Cursor = Cursors.WaitCursor
            frmCustomerService.Reload()
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub frmCustomerServiceLookup_CustomerPOChange(value As Object) Handles frmCustomerServiceLookup.CustomerPOChange
        Try
            Me.Cursor = Cursors.WaitCursor
            frmCustomerService.CustomerPO = value
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Passes the release list to the dashboard by a late-bound call; the dashboard exists only
    ''' after the sales bar has been shown once.
    ''' </summary>
    Private Sub frmSales_NotificationClicked(releases As List(Of String)) Handles frmSales.NotificationClicked
        Try
            CObj(frmShippingDashboard).ShowBacklogNotifications(releases)
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub

    Private Sub btnNotifications_Click(sender As Object, e As EventArgs) Handles btnNotifications.Click
        Try
            mFrmWarnings.ShowUI()
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Fills FLASHWINFO and calls the API only when the form is minimized or the request is
    ''' FLASHW_STOP; otherwise nothing happens. cbSize must hold the structure's marshalled size for
    ''' the call to accept it.
    ''' </summary>
    Public Sub FlashWindow(ByVal frmForm As Form, ByVal FlashWindowInfoFlags As enuFlashOptions, Optional ByVal intFlashTimes As UInt32 = 5)
        Dim flashInfo As New FlashWindowInfo()

        With flashInfo

            If frmForm.WindowState = FormWindowState.Minimized Or FlashWindowInfoFlags = enuFlashOptions.FLASHW_STOP Then

                .cbSize = Marshal.SizeOf(flashInfo)

                .dwFlags = FlashWindowInfoFlags

                .dwTimeout = 0

                .hwnd = frmForm.Handle

                .uCount = intFlashTimes

                Call FlashWindowEx(flashInfo)

            End If

        End With
    End Sub
    ''' <summary>
    ''' A positive count shows the button with its count, for example "Notifications (3)", and
    ''' flashes the taskbar entry once; FlashWindow only does so when the window is minimized. Zero
    ''' or less hides the button.
    ''' </summary>
    Private Sub mfrmWarnings_StatusChanged(count As Integer) Handles mFrmWarnings.StatusChanged
        If count > 0 Then
            btnNotifications.Text = String.Format("Notifications ({0})", count)
            btnNotifications.Visible = True
            FlashWindow(Me, enuFlashOptions.FLASHW_TRAY, 1)
        Else
            btnNotifications.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Assigned in Load; its StatusChanged event drives the notifications button.
    ''' </summary>
    Private WithEvents mFrmWarnings As RKbaseCommon.CommonRes.IWarningMgr

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' The first ViewsPath value gives the folder, and the PDF opens in whatever program
            ' the shell associates with it.
            Dim helpPath As String = Configuration.ConfigurationManager.AppSettings.GetValues("ViewsPath")(0)
            helpPath = Path.Combine(helpPath, "DraroVo.pdf")
            Diagnostics.Process.Start(helpPath)
        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Bit flags for FLASHWINFO.dwFlags. FLASHW_ALL is CAPTION or TRAY (1 or 2 gives 3), and
    ''' FLASHW_TIMERNOFG (&amp;HC) contains the FLASHW_TIMER bit &amp;H4.
    ''' </summary>
    Public Enum enuFlashOptions As UInt32
        FLASHW_ALL = &H3
        FLASHW_CAPTION = &H1
        FLASHW_STOP = 0
        FLASHW_TIMER = &H4
        FLASHW_TIMERNOFG = &HC
        FLASHW_TRAY = &H2
    End Enum

    ''' <summary>
    ''' Field order and sizes must match the native FLASHWINFO layout, since the structure is
    ''' marshalled directly to FlashWindowEx.
    ''' </summary>
    Public Structure FlashWindowInfo
        Dim cbSize As Integer
        Dim hwnd As IntPtr
        Dim dwFlags As UInt32
        Dim uCount As UInt32
        Dim dwTimeout As UInt32
    End Structure
End Class
