Partial Public Class frmCustomerService
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerService))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.mnuSalesOrder = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOpen_SalesOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrint_SalesOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShopOrder = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOpen_ShopOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrintMaterialCard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrint_ShopOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrint_Shipping = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabMaterialAvailability = New System.Windows.Forms.TabPage()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.lblLateMaterialPOs = New System.Windows.Forms.LinkLabel()
        Me.lblNegativeAvailability = New System.Windows.Forms.LinkLabel()
        Me.lblMaterials = New System.Windows.Forms.Label()
        Me.dgMaterials = New RKbaseControlLib.RKbaseFilterGrid()
        Me.SplitContainer8 = New System.Windows.Forms.SplitContainer()
        Me.lblMatlInventory = New System.Windows.Forms.Label()
        Me.dgMatlInventory = New RKbaseControlLib.RKbaseFilterGrid()
        Me.dgMatlPOs = New RKbaseControlLib.RKbaseFilterGrid()
        Me.lblPurchaseOrders = New System.Windows.Forms.Label()
        Me.tabPartsAvailability = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.splitAssemblies = New System.Windows.Forms.SplitContainer()
        Me.chbShowAllParts = New System.Windows.Forms.CheckBox()
        Me.dgParts = New RKbaseControlLib.RKbaseFilterGrid()
        Me.lblParts = New System.Windows.Forms.Label()
        Me.dgAssemblyComponent = New RKbaseControlLib.RKbaseFilterGrid()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.dgPartInventory = New RKbaseControlLib.RKbaseFilterGrid()
        Me.lblPartsInventory = New System.Windows.Forms.Label()
        Me.SplitContainer10 = New System.Windows.Forms.SplitContainer()
        Me.dgDepartmentInventory = New RKbaseControlLib.RKbaseFilterGrid()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.dgPartPOs = New RKbaseControlLib.RKbaseFilterGrid()
        Me.lblPartPOs = New System.Windows.Forms.Label()
        Me.tabShopOrders = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.lblShopOrders = New System.Windows.Forms.Label()
        Me.dgShopOrders = New RKbaseControlLib.RKbaseFilterGrid()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.dgOperations = New RKbaseControlLib.RKbaseFilterGrid()
        Me.lblOperations = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblTimeCards = New System.Windows.Forms.Label()
        Me.dgWork = New RKbaseControlLib.RKbaseFilterGrid()
        Me.tabSalesOrders = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.dg = New System.Windows.Forms.DataGridView()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.txtShipTo = New System.Windows.Forms.TextBox()
        Me.chbFullLog = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboSalesOrderDisplay = New System.Windows.Forms.ComboBox()
        Me.cboDateType = New System.Windows.Forms.ComboBox()
        Me.ctlBacklogPeriod = New RKbaseControlLib.ctlDatePeriod()
        Me.lblNewOrders = New System.Windows.Forms.LinkLabel()
        Me.lblBlanketsReport = New System.Windows.Forms.LinkLabel()
        Me.lblBlanketsExcel = New System.Windows.Forms.LinkLabel()
        Me.lblExportToExcel = New System.Windows.Forms.LinkLabel()
        Me.lblBacklog = New System.Windows.Forms.LinkLabel()
        Me.dgSalesOrders = New RKbaseControlLib.RKbaseFilterGrid()
        Me.lblReleases = New System.Windows.Forms.Label()
        Me.dgSalesOrderReleases = New RKbaseControlLib.RKbaseFilterGrid()
        Me.tabItems = New System.Windows.Forms.TabControl()
        Me.tabShippingHistory = New System.Windows.Forms.TabPage()
        Me.dgShippingHistory = New RKbaseControlLib.RKbaseGrid()
        Me.tabOutside = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblExport = New System.Windows.Forms.LinkLabel()
        Me.dgOutside = New RKbaseControlLib.RKbaseFilterGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.tabReceived = New System.Windows.Forms.TabPage()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.ctlDate = New RKbaseControlLib.ctlDatePeriod()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtSupplier = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dgReceivedServices = New RKbaseControlLib.RKbaseFilterGrid()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lkpSupplier = New RKbaseControlLib.RKbaseLookup()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chbM2M = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RKbaseLookup1 = New RKbaseControlLib.RKbaseLookup()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dgReceivedGoods = New RKbaseControlLib.RKbaseFilterGrid()
        Me.tabMovement = New System.Windows.Forms.TabPage()
        Me.lblMovementReport = New System.Windows.Forms.LinkLabel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dgMovement = New RKbaseControlLib.RKbaseFilterGrid()
        Me.tabCerts = New System.Windows.Forms.TabPage()
        Me.SplitContainer9 = New System.Windows.Forms.SplitContainer()
        Me.lblFindMatlCerts = New System.Windows.Forms.LinkLabel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.dgMaterialCerts = New RKbaseControlLib.RKbaseFilterGrid()
        Me.lblFindServiceCerts = New System.Windows.Forms.LinkLabel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.dgServiceCerts = New RKbaseControlLib.RKbaseFilterGrid()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuComponents = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuQuantities = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblQCQty = New System.Windows.Forms.Label()
        Me.lblGoodQty = New System.Windows.Forms.Label()
        Me.lblTotalQty = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.mnuSalesOrder.SuspendLayout()
        Me.mnuShopOrder.SuspendLayout()
        Me.tabMaterialAvailability.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.dgMaterials, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer8.Panel1.SuspendLayout()
        Me.SplitContainer8.Panel2.SuspendLayout()
        Me.SplitContainer8.SuspendLayout()
        CType(Me.dgMatlInventory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgMatlPOs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPartsAvailability.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.splitAssemblies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitAssemblies.Panel1.SuspendLayout()
        Me.splitAssemblies.Panel2.SuspendLayout()
        Me.splitAssemblies.SuspendLayout()
        CType(Me.dgParts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgAssemblyComponent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        CType(Me.dgPartInventory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer10.Panel1.SuspendLayout()
        Me.SplitContainer10.Panel2.SuspendLayout()
        Me.SplitContainer10.SuspendLayout()
        CType(Me.dgDepartmentInventory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgPartPOs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabShopOrders.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.dgShopOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.dgOperations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.dgWork, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSalesOrders.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgSalesOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgSalesOrderReleases, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabItems.SuspendLayout()
        Me.tabShippingHistory.SuspendLayout()
        CType(Me.dgShippingHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOutside.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.dgOutside, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabReceived.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgReceivedServices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.dgReceivedGoods, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMovement.SuspendLayout()
        CType(Me.dgMovement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCerts.SuspendLayout()
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer9.Panel1.SuspendLayout()
        Me.SplitContainer9.Panel2.SuspendLayout()
        Me.SplitContainer9.SuspendLayout()
        CType(Me.dgMaterialCerts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgServiceCerts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuComponents.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuSalesOrder
        '
        Me.mnuSalesOrder.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpen_SalesOrder, Me.mnuPrint_SalesOrder})
        Me.mnuSalesOrder.Name = "mnuSalesOrder"
        Me.mnuSalesOrder.Size = New System.Drawing.Size(104, 48)
        '
        'mnuOpen_SalesOrder
        '
        Me.mnuOpen_SalesOrder.Name = "mnuOpen_SalesOrder"
        Me.mnuOpen_SalesOrder.Size = New System.Drawing.Size(103, 22)
        Me.mnuOpen_SalesOrder.Text = "Open"
        '
        'mnuPrint_SalesOrder
        '
        Me.mnuPrint_SalesOrder.Image = CType(resources.GetObject("mnuPrint_SalesOrder.Image"), System.Drawing.Image)
        Me.mnuPrint_SalesOrder.Name = "mnuPrint_SalesOrder"
        Me.mnuPrint_SalesOrder.Size = New System.Drawing.Size(103, 22)
        Me.mnuPrint_SalesOrder.Text = "Print"
        '
        'mnuShopOrder
        '
        Me.mnuShopOrder.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpen_ShopOrder, Me.PrintToolStripMenuItem})
        Me.mnuShopOrder.Name = "mnuShopOrder"
        Me.mnuShopOrder.Size = New System.Drawing.Size(104, 48)
        '
        'mnuOpen_ShopOrder
        '
        Me.mnuOpen_ShopOrder.Name = "mnuOpen_ShopOrder"
        Me.mnuOpen_ShopOrder.Size = New System.Drawing.Size(103, 22)
        Me.mnuOpen_ShopOrder.Text = "Open"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrintMaterialCard, Me.mnuPrint_ShopOrder, Me.mnuPrint_Shipping})
        Me.PrintToolStripMenuItem.Image = CType(resources.GetObject("PrintToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'mnuPrintMaterialCard
        '
        Me.mnuPrintMaterialCard.Name = "mnuPrintMaterialCard"
        Me.mnuPrintMaterialCard.Size = New System.Drawing.Size(186, 22)
        Me.mnuPrintMaterialCard.Text = "Material Card"
        '
        'mnuPrint_ShopOrder
        '
        Me.mnuPrint_ShopOrder.Name = "mnuPrint_ShopOrder"
        Me.mnuPrint_ShopOrder.Size = New System.Drawing.Size(186, 22)
        Me.mnuPrint_ShopOrder.Text = "Shop Order"
        '
        'mnuPrint_Shipping
        '
        Me.mnuPrint_Shipping.Name = "mnuPrint_Shipping"
        Me.mnuPrint_Shipping.Size = New System.Drawing.Size(186, 22)
        Me.mnuPrint_Shipping.Text = "Shipping Instructions"
        '
        'tabMaterialAvailability
        '
        Me.tabMaterialAvailability.Controls.Add(Me.SplitContainer4)
        Me.tabMaterialAvailability.Location = New System.Drawing.Point(4, 27)
        Me.tabMaterialAvailability.Name = "tabMaterialAvailability"
        Me.tabMaterialAvailability.Size = New System.Drawing.Size(192, 69)
        Me.tabMaterialAvailability.TabIndex = 3
        Me.tabMaterialAvailability.Text = "Material Availability"
        Me.tabMaterialAvailability.UseVisualStyleBackColor = True
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.lblLateMaterialPOs)
        Me.SplitContainer4.Panel1.Controls.Add(Me.lblNegativeAvailability)
        Me.SplitContainer4.Panel1.Controls.Add(Me.lblMaterials)
        Me.SplitContainer4.Panel1.Controls.Add(Me.dgMaterials)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer8)
        Me.SplitContainer4.Size = New System.Drawing.Size(192, 69)
        Me.SplitContainer4.SplitterDistance = 25
        Me.SplitContainer4.TabIndex = 0
        '
        'lblLateMaterialPOs
        '
        Me.lblLateMaterialPOs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLateMaterialPOs.AutoSize = True
        Me.lblLateMaterialPOs.Location = New System.Drawing.Point(-109, 4)
        Me.lblLateMaterialPOs.Name = "lblLateMaterialPOs"
        Me.lblLateMaterialPOs.Size = New System.Drawing.Size(137, 16)
        Me.lblLateMaterialPOs.TabIndex = 2
        Me.lblLateMaterialPOs.TabStop = True
        Me.lblLateMaterialPOs.Text = "Late Purchase Orders"
        '
        'lblNegativeAvailability
        '
        Me.lblNegativeAvailability.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNegativeAvailability.AutoSize = True
        Me.lblNegativeAvailability.Location = New System.Drawing.Point(58, 4)
        Me.lblNegativeAvailability.Name = "lblNegativeAvailability"
        Me.lblNegativeAvailability.Size = New System.Drawing.Size(130, 16)
        Me.lblNegativeAvailability.TabIndex = 2
        Me.lblNegativeAvailability.TabStop = True
        Me.lblNegativeAvailability.Text = "Negative Availability"
        '
        'lblMaterials
        '
        Me.lblMaterials.AutoSize = True
        Me.lblMaterials.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblMaterials.Location = New System.Drawing.Point(3, 3)
        Me.lblMaterials.Name = "lblMaterials"
        Me.lblMaterials.Size = New System.Drawing.Size(67, 15)
        Me.lblMaterials.TabIndex = 1
        Me.lblMaterials.Text = "Materials"
        '
        'dgMaterials
        '
        Me.dgMaterials._Name = Nothing
        Me.dgMaterials.AllowPasteRows = False
        Me.dgMaterials.AllowUserToAddRows = False
        Me.dgMaterials.AllowUserToDeleteRows = False
        Me.dgMaterials.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgMaterials.Caption = Nothing
        Me.dgMaterials.ChildGrid = Nothing
        Me.dgMaterials.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMaterials.DBTable = Nothing
        Me.dgMaterials.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgMaterials.EnabledInput = True
        Me.dgMaterials.Filter = Nothing
        Me.dgMaterials.IsChildGrid = False
        Me.dgMaterials.Location = New System.Drawing.Point(3, 23)
        Me.dgMaterials.MasterGrid = Nothing
        Me.dgMaterials.MultiSelect = False
        Me.dgMaterials.Name = "dgMaterials"
        Me.dgMaterials.ParentHolder = Nothing
        Me.dgMaterials.ReadOnly = True
        Me.dgMaterials.RowHeadersWidth = 30
        Me.dgMaterials.RowTemplate.Height = 20
        Me.dgMaterials.ShowCopyMenu = False
        Me.dgMaterials.ShowRowHeaderNumbers = False
        Me.dgMaterials.ShowSummaryTooltip = False
        Me.dgMaterials.Size = New System.Drawing.Size(186, 0)
        Me.dgMaterials.SortFields = Nothing
        Me.dgMaterials.TabIndex = 0
        Me.dgMaterials.TabStop = False
        Me.ToolTip.SetToolTip(Me.dgMaterials, "Double click to filter by Material")
        '
        'SplitContainer8
        '
        Me.SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer8.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer8.Name = "SplitContainer8"
        '
        'SplitContainer8.Panel1
        '
        Me.SplitContainer8.Panel1.Controls.Add(Me.lblMatlInventory)
        Me.SplitContainer8.Panel1.Controls.Add(Me.dgMatlInventory)
        '
        'SplitContainer8.Panel2
        '
        Me.SplitContainer8.Panel2.Controls.Add(Me.dgMatlPOs)
        Me.SplitContainer8.Panel2.Controls.Add(Me.lblPurchaseOrders)
        Me.SplitContainer8.Size = New System.Drawing.Size(192, 40)
        Me.SplitContainer8.SplitterDistance = 81
        Me.SplitContainer8.TabIndex = 2
        '
        'lblMatlInventory
        '
        Me.lblMatlInventory.AutoSize = True
        Me.lblMatlInventory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblMatlInventory.Location = New System.Drawing.Point(3, 2)
        Me.lblMatlInventory.Name = "lblMatlInventory"
        Me.lblMatlInventory.Size = New System.Drawing.Size(64, 15)
        Me.lblMatlInventory.TabIndex = 2
        Me.lblMatlInventory.Text = "Inventory"
        '
        'dgMatlInventory
        '
        Me.dgMatlInventory._Name = Nothing
        Me.dgMatlInventory.AllowPasteRows = False
        Me.dgMatlInventory.AllowUserToAddRows = False
        Me.dgMatlInventory.AllowUserToDeleteRows = False
        Me.dgMatlInventory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgMatlInventory.Caption = Nothing
        Me.dgMatlInventory.ChildGrid = Nothing
        Me.dgMatlInventory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMatlInventory.DBTable = Nothing
        Me.dgMatlInventory.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgMatlInventory.EnabledInput = True
        Me.dgMatlInventory.Filter = Nothing
        Me.dgMatlInventory.IsChildGrid = False
        Me.dgMatlInventory.Location = New System.Drawing.Point(3, 22)
        Me.dgMatlInventory.MasterGrid = Nothing
        Me.dgMatlInventory.MultiSelect = False
        Me.dgMatlInventory.Name = "dgMatlInventory"
        Me.dgMatlInventory.ParentHolder = Nothing
        Me.dgMatlInventory.ReadOnly = True
        Me.dgMatlInventory.RowHeadersWidth = 30
        Me.dgMatlInventory.RowTemplate.Height = 20
        Me.dgMatlInventory.ShowCopyMenu = False
        Me.dgMatlInventory.ShowRowHeaderNumbers = False
        Me.dgMatlInventory.ShowSummaryTooltip = False
        Me.dgMatlInventory.Size = New System.Drawing.Size(75, 15)
        Me.dgMatlInventory.SortFields = Nothing
        Me.dgMatlInventory.TabIndex = 0
        Me.dgMatlInventory.TabStop = False
        '
        'dgMatlPOs
        '
        Me.dgMatlPOs._Name = Nothing
        Me.dgMatlPOs.AllowPasteRows = False
        Me.dgMatlPOs.AllowUserToAddRows = False
        Me.dgMatlPOs.AllowUserToDeleteRows = False
        Me.dgMatlPOs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgMatlPOs.Caption = Nothing
        Me.dgMatlPOs.ChildGrid = Nothing
        Me.dgMatlPOs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMatlPOs.DBTable = Nothing
        Me.dgMatlPOs.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgMatlPOs.EnabledInput = True
        Me.dgMatlPOs.Filter = Nothing
        Me.dgMatlPOs.IsChildGrid = False
        Me.dgMatlPOs.Location = New System.Drawing.Point(3, 22)
        Me.dgMatlPOs.MasterGrid = Nothing
        Me.dgMatlPOs.MultiSelect = False
        Me.dgMatlPOs.Name = "dgMatlPOs"
        Me.dgMatlPOs.ParentHolder = Nothing
        Me.dgMatlPOs.ReadOnly = True
        Me.dgMatlPOs.RowHeadersWidth = 30
        Me.dgMatlPOs.RowTemplate.Height = 20
        Me.dgMatlPOs.ShowCopyMenu = False
        Me.dgMatlPOs.ShowRowHeaderNumbers = False
        Me.dgMatlPOs.ShowSummaryTooltip = False
        Me.dgMatlPOs.Size = New System.Drawing.Size(101, 15)
        Me.dgMatlPOs.SortFields = Nothing
        Me.dgMatlPOs.TabIndex = 0
        Me.dgMatlPOs.TabStop = False
        '
        'lblPurchaseOrders
        '
        Me.lblPurchaseOrders.AutoSize = True
        Me.lblPurchaseOrders.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblPurchaseOrders.Location = New System.Drawing.Point(3, 2)
        Me.lblPurchaseOrders.Name = "lblPurchaseOrders"
        Me.lblPurchaseOrders.Size = New System.Drawing.Size(114, 15)
        Me.lblPurchaseOrders.TabIndex = 1
        Me.lblPurchaseOrders.Text = "Purchase Orders"
        '
        'tabPartsAvailability
        '
        Me.tabPartsAvailability.Controls.Add(Me.SplitContainer3)
        Me.tabPartsAvailability.Location = New System.Drawing.Point(4, 27)
        Me.tabPartsAvailability.Name = "tabPartsAvailability"
        Me.tabPartsAvailability.Size = New System.Drawing.Size(895, 542)
        Me.tabPartsAvailability.TabIndex = 2
        Me.tabPartsAvailability.Text = "Parts Availability"
        Me.tabPartsAvailability.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.splitAssemblies)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.SplitContainer7)
        Me.SplitContainer3.Size = New System.Drawing.Size(895, 542)
        Me.SplitContainer3.SplitterDistance = 267
        Me.SplitContainer3.TabIndex = 0
        '
        'splitAssemblies
        '
        Me.splitAssemblies.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitAssemblies.Location = New System.Drawing.Point(0, 0)
        Me.splitAssemblies.Name = "splitAssemblies"
        Me.splitAssemblies.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitAssemblies.Panel1
        '
        Me.splitAssemblies.Panel1.Controls.Add(Me.chbShowAllParts)
        Me.splitAssemblies.Panel1.Controls.Add(Me.TableLayoutPanel4)
        '
        'splitAssemblies.Panel2
        '
        Me.splitAssemblies.Panel2.Controls.Add(Me.TableLayoutPanel5)
        Me.splitAssemblies.Size = New System.Drawing.Size(895, 267)
        Me.splitAssemblies.SplitterDistance = 123
        Me.splitAssemblies.TabIndex = 2
        '
        'chbShowAllParts
        '
        Me.chbShowAllParts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbShowAllParts.AutoSize = True
        Me.chbShowAllParts.Location = New System.Drawing.Point(781, 0)
        Me.chbShowAllParts.Name = "chbShowAllParts"
        Me.chbShowAllParts.Size = New System.Drawing.Size(111, 20)
        Me.chbShowAllParts.TabIndex = 2
        Me.chbShowAllParts.Text = "Show All Parts"
        Me.chbShowAllParts.UseVisualStyleBackColor = True
        '
        'dgParts
        '
        Me.dgParts._Name = Nothing
        Me.dgParts.AllowPasteRows = False
        Me.dgParts.AllowUserToAddRows = False
        Me.dgParts.AllowUserToDeleteRows = False
        Me.dgParts.Caption = Nothing
        Me.dgParts.ChildGrid = Nothing
        Me.dgParts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgParts.DBTable = Nothing
        Me.dgParts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgParts.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgParts.EnabledInput = True
        Me.dgParts.Filter = Nothing
        Me.dgParts.IsChildGrid = False
        Me.dgParts.Location = New System.Drawing.Point(3, 24)
        Me.dgParts.MasterGrid = Nothing
        Me.dgParts.MultiSelect = False
        Me.dgParts.Name = "dgParts"
        Me.dgParts.ParentHolder = Nothing
        Me.dgParts.ReadOnly = True
        Me.dgParts.RowHeadersWidth = 30
        Me.dgParts.RowTemplate.Height = 20
        Me.dgParts.ShowCopyMenu = False
        Me.dgParts.ShowRowHeaderNumbers = False
        Me.dgParts.ShowSummaryTooltip = False
        Me.dgParts.Size = New System.Drawing.Size(889, 96)
        Me.dgParts.SortFields = Nothing
        Me.dgParts.TabIndex = 0
        Me.dgParts.TabStop = False
        Me.ToolTip.SetToolTip(Me.dgParts, "Double click to filter by Part No.")
        '
        'lblParts
        '
        Me.lblParts.AutoSize = True
        Me.lblParts.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblParts.Location = New System.Drawing.Point(3, 3)
        Me.lblParts.Margin = New System.Windows.Forms.Padding(3)
        Me.lblParts.Name = "lblParts"
        Me.lblParts.Size = New System.Drawing.Size(40, 15)
        Me.lblParts.TabIndex = 1
        Me.lblParts.Text = "Parts"
        '
        'dgAssemblyComponent
        '
        Me.dgAssemblyComponent._Name = Nothing
        Me.dgAssemblyComponent.AllowPasteRows = False
        Me.dgAssemblyComponent.AllowUserToAddRows = False
        Me.dgAssemblyComponent.AllowUserToDeleteRows = False
        Me.dgAssemblyComponent.Caption = Nothing
        Me.dgAssemblyComponent.ChildGrid = Nothing
        Me.dgAssemblyComponent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgAssemblyComponent.DBTable = Nothing
        Me.dgAssemblyComponent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgAssemblyComponent.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgAssemblyComponent.EnabledInput = True
        Me.dgAssemblyComponent.Filter = Nothing
        Me.dgAssemblyComponent.IsChildGrid = False
        Me.dgAssemblyComponent.Location = New System.Drawing.Point(3, 23)
        Me.dgAssemblyComponent.MasterGrid = Nothing
        Me.dgAssemblyComponent.MultiSelect = False
        Me.dgAssemblyComponent.Name = "dgAssemblyComponent"
        Me.dgAssemblyComponent.ParentHolder = Nothing
        Me.dgAssemblyComponent.ReadOnly = True
        Me.dgAssemblyComponent.RowHeadersWidth = 30
        Me.dgAssemblyComponent.RowTemplate.Height = 20
        Me.dgAssemblyComponent.ShowCopyMenu = False
        Me.dgAssemblyComponent.ShowRowHeaderNumbers = False
        Me.dgAssemblyComponent.ShowSummaryTooltip = False
        Me.dgAssemblyComponent.Size = New System.Drawing.Size(889, 114)
        Me.dgAssemblyComponent.SortFields = Nothing
        Me.dgAssemblyComponent.TabIndex = 0
        Me.dgAssemblyComponent.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.Location = New System.Drawing.Point(3, 3)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(151, 14)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Assembly Components"
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7.Name = "SplitContainer7"
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.TableLayoutPanel6)
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.Controls.Add(Me.SplitContainer10)
        Me.SplitContainer7.Size = New System.Drawing.Size(895, 271)
        Me.SplitContainer7.SplitterDistance = 289
        Me.SplitContainer7.TabIndex = 2
        '
        'dgPartInventory
        '
        Me.dgPartInventory._Name = Nothing
        Me.dgPartInventory.AllowPasteRows = False
        Me.dgPartInventory.AllowUserToAddRows = False
        Me.dgPartInventory.AllowUserToDeleteRows = False
        Me.dgPartInventory.Caption = Nothing
        Me.dgPartInventory.ChildGrid = Nothing
        Me.dgPartInventory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPartInventory.DBTable = Nothing
        Me.dgPartInventory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgPartInventory.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgPartInventory.EnabledInput = True
        Me.dgPartInventory.Filter = Nothing
        Me.dgPartInventory.IsChildGrid = False
        Me.dgPartInventory.Location = New System.Drawing.Point(3, 24)
        Me.dgPartInventory.MasterGrid = Nothing
        Me.dgPartInventory.MultiSelect = False
        Me.dgPartInventory.Name = "dgPartInventory"
        Me.dgPartInventory.ParentHolder = Nothing
        Me.dgPartInventory.ReadOnly = True
        Me.dgPartInventory.RowHeadersWidth = 30
        Me.dgPartInventory.RowTemplate.Height = 20
        Me.dgPartInventory.ShowCopyMenu = False
        Me.dgPartInventory.ShowRowHeaderNumbers = False
        Me.dgPartInventory.ShowSummaryTooltip = False
        Me.dgPartInventory.Size = New System.Drawing.Size(283, 244)
        Me.dgPartInventory.SortFields = Nothing
        Me.dgPartInventory.TabIndex = 0
        Me.dgPartInventory.TabStop = False
        '
        'lblPartsInventory
        '
        Me.lblPartsInventory.AutoSize = True
        Me.lblPartsInventory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblPartsInventory.Location = New System.Drawing.Point(3, 3)
        Me.lblPartsInventory.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPartsInventory.Name = "lblPartsInventory"
        Me.lblPartsInventory.Size = New System.Drawing.Size(140, 15)
        Me.lblPartsInventory.TabIndex = 1
        Me.lblPartsInventory.Text = "Warehouse Inventory"
        '
        'SplitContainer10
        '
        Me.SplitContainer10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer10.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer10.Name = "SplitContainer10"
        '
        'SplitContainer10.Panel1
        '
        Me.SplitContainer10.Panel1.Controls.Add(Me.TableLayoutPanel7)
        '
        'SplitContainer10.Panel2
        '
        Me.SplitContainer10.Panel2.Controls.Add(Me.TableLayoutPanel8)
        Me.SplitContainer10.Size = New System.Drawing.Size(602, 271)
        Me.SplitContainer10.SplitterDistance = 320
        Me.SplitContainer10.TabIndex = 3
        '
        'dgDepartmentInventory
        '
        Me.dgDepartmentInventory._Name = Nothing
        Me.dgDepartmentInventory.AllowPasteRows = False
        Me.dgDepartmentInventory.AllowUserToAddRows = False
        Me.dgDepartmentInventory.AllowUserToDeleteRows = False
        Me.dgDepartmentInventory.Caption = Nothing
        Me.dgDepartmentInventory.ChildGrid = Nothing
        Me.dgDepartmentInventory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDepartmentInventory.DBTable = Nothing
        Me.dgDepartmentInventory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgDepartmentInventory.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgDepartmentInventory.EnabledInput = True
        Me.dgDepartmentInventory.Filter = Nothing
        Me.dgDepartmentInventory.IsChildGrid = False
        Me.dgDepartmentInventory.Location = New System.Drawing.Point(3, 24)
        Me.dgDepartmentInventory.MasterGrid = Nothing
        Me.dgDepartmentInventory.MultiSelect = False
        Me.dgDepartmentInventory.Name = "dgDepartmentInventory"
        Me.dgDepartmentInventory.ParentHolder = Nothing
        Me.dgDepartmentInventory.ReadOnly = True
        Me.dgDepartmentInventory.RowHeadersWidth = 30
        Me.dgDepartmentInventory.RowTemplate.Height = 20
        Me.dgDepartmentInventory.ShowCopyMenu = False
        Me.dgDepartmentInventory.ShowRowHeaderNumbers = False
        Me.dgDepartmentInventory.ShowSummaryTooltip = False
        Me.dgDepartmentInventory.Size = New System.Drawing.Size(314, 244)
        Me.dgDepartmentInventory.SortFields = Nothing
        Me.dgDepartmentInventory.TabIndex = 0
        Me.dgDepartmentInventory.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15.Location = New System.Drawing.Point(3, 3)
        Me.Label15.Margin = New System.Windows.Forms.Padding(3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(143, 15)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Department Inventory"
        '
        'dgPartPOs
        '
        Me.dgPartPOs._Name = Nothing
        Me.dgPartPOs.AllowPasteRows = False
        Me.dgPartPOs.AllowUserToAddRows = False
        Me.dgPartPOs.AllowUserToDeleteRows = False
        Me.dgPartPOs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgPartPOs.Caption = Nothing
        Me.dgPartPOs.ChildGrid = Nothing
        Me.dgPartPOs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPartPOs.DBTable = Nothing
        Me.dgPartPOs.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgPartPOs.EnabledInput = True
        Me.dgPartPOs.Filter = Nothing
        Me.dgPartPOs.IsChildGrid = False
        Me.dgPartPOs.Location = New System.Drawing.Point(3, 24)
        Me.dgPartPOs.MasterGrid = Nothing
        Me.dgPartPOs.MultiSelect = False
        Me.dgPartPOs.Name = "dgPartPOs"
        Me.dgPartPOs.ParentHolder = Nothing
        Me.dgPartPOs.ReadOnly = True
        Me.dgPartPOs.RowHeadersWidth = 30
        Me.dgPartPOs.RowTemplate.Height = 20
        Me.dgPartPOs.ShowCopyMenu = False
        Me.dgPartPOs.ShowRowHeaderNumbers = False
        Me.dgPartPOs.ShowSummaryTooltip = False
        Me.dgPartPOs.Size = New System.Drawing.Size(272, 244)
        Me.dgPartPOs.SortFields = Nothing
        Me.dgPartPOs.TabIndex = 0
        Me.dgPartPOs.TabStop = False
        '
        'lblPartPOs
        '
        Me.lblPartPOs.AutoSize = True
        Me.lblPartPOs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblPartPOs.Location = New System.Drawing.Point(3, 3)
        Me.lblPartPOs.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPartPOs.Name = "lblPartPOs"
        Me.lblPartPOs.Size = New System.Drawing.Size(114, 15)
        Me.lblPartPOs.TabIndex = 2
        Me.lblPartPOs.Text = "Purchase Orders"
        '
        'tabShopOrders
        '
        Me.tabShopOrders.Controls.Add(Me.SplitContainer2)
        Me.tabShopOrders.Location = New System.Drawing.Point(4, 27)
        Me.tabShopOrders.Name = "tabShopOrders"
        Me.tabShopOrders.Size = New System.Drawing.Size(895, 542)
        Me.tabShopOrders.TabIndex = 1
        Me.tabShopOrders.Text = "Shop Orders"
        Me.tabShopOrders.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel3)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer2.Size = New System.Drawing.Size(895, 542)
        Me.SplitContainer2.SplitterDistance = 196
        Me.SplitContainer2.TabIndex = 0
        '
        'lblShopOrders
        '
        Me.lblShopOrders.AutoSize = True
        Me.lblShopOrders.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblShopOrders.Location = New System.Drawing.Point(3, 3)
        Me.lblShopOrders.Margin = New System.Windows.Forms.Padding(3)
        Me.lblShopOrders.Name = "lblShopOrders"
        Me.lblShopOrders.Size = New System.Drawing.Size(87, 15)
        Me.lblShopOrders.TabIndex = 1
        Me.lblShopOrders.Text = "Shop Orders"
        '
        'dgShopOrders
        '
        Me.dgShopOrders._Name = Nothing
        Me.dgShopOrders.AllowPasteRows = False
        Me.dgShopOrders.AllowUserToAddRows = False
        Me.dgShopOrders.AllowUserToDeleteRows = False
        Me.dgShopOrders.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgShopOrders.Caption = Nothing
        Me.dgShopOrders.ChildGrid = Nothing
        Me.dgShopOrders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgShopOrders.DBTable = Nothing
        Me.dgShopOrders.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgShopOrders.EnabledInput = True
        Me.dgShopOrders.Filter = Nothing
        Me.dgShopOrders.IsChildGrid = False
        Me.dgShopOrders.Location = New System.Drawing.Point(3, 24)
        Me.dgShopOrders.MasterGrid = Nothing
        Me.dgShopOrders.MultiSelect = False
        Me.dgShopOrders.Name = "dgShopOrders"
        Me.dgShopOrders.ParentHolder = Nothing
        Me.dgShopOrders.ReadOnly = True
        Me.dgShopOrders.RowHeadersWidth = 30
        Me.dgShopOrders.RowTemplate.Height = 20
        Me.dgShopOrders.ShowCopyMenu = False
        Me.dgShopOrders.ShowRowHeaderNumbers = False
        Me.dgShopOrders.ShowSummaryTooltip = False
        Me.dgShopOrders.Size = New System.Drawing.Size(889, 169)
        Me.dgShopOrders.SortFields = Nothing
        Me.dgShopOrders.TabIndex = 0
        Me.dgShopOrders.TabStop = False
        Me.ToolTip.SetToolTip(Me.dgShopOrders, "Double click to filter by Shop Order")
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.Panel5)
        Me.SplitContainer5.Size = New System.Drawing.Size(895, 342)
        Me.SplitContainer5.SplitterDistance = 480
        Me.SplitContainer5.TabIndex = 2
        '
        'dgOperations
        '
        Me.dgOperations._Name = Nothing
        Me.dgOperations.AllowPasteRows = False
        Me.dgOperations.AllowUserToAddRows = False
        Me.dgOperations.AllowUserToDeleteRows = False
        Me.dgOperations.Caption = Nothing
        Me.dgOperations.ChildGrid = Nothing
        Me.dgOperations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgOperations.DBTable = Nothing
        Me.dgOperations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgOperations.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgOperations.EnabledInput = True
        Me.dgOperations.Filter = Nothing
        Me.dgOperations.IsChildGrid = False
        Me.dgOperations.Location = New System.Drawing.Point(3, 24)
        Me.dgOperations.MasterGrid = Nothing
        Me.dgOperations.MultiSelect = False
        Me.dgOperations.Name = "dgOperations"
        Me.dgOperations.ParentHolder = Nothing
        Me.dgOperations.ReadOnly = True
        Me.dgOperations.RowHeadersWidth = 30
        Me.dgOperations.RowTemplate.Height = 20
        Me.dgOperations.ShowCopyMenu = False
        Me.dgOperations.ShowRowHeaderNumbers = False
        Me.dgOperations.ShowSummaryTooltip = False
        Me.dgOperations.Size = New System.Drawing.Size(474, 315)
        Me.dgOperations.SortFields = Nothing
        Me.dgOperations.TabIndex = 0
        Me.dgOperations.TabStop = False
        '
        'lblOperations
        '
        Me.lblOperations.AutoSize = True
        Me.lblOperations.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblOperations.Location = New System.Drawing.Point(3, 3)
        Me.lblOperations.Margin = New System.Windows.Forms.Padding(3)
        Me.lblOperations.Name = "lblOperations"
        Me.lblOperations.Size = New System.Drawing.Size(77, 15)
        Me.lblOperations.TabIndex = 1
        Me.lblOperations.Text = "Operations"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(411, 342)
        Me.Panel5.TabIndex = 4
        '
        'lblTimeCards
        '
        Me.lblTimeCards.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblTimeCards, 3)
        Me.lblTimeCards.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblTimeCards.Location = New System.Drawing.Point(3, 3)
        Me.lblTimeCards.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTimeCards.Name = "lblTimeCards"
        Me.lblTimeCards.Size = New System.Drawing.Size(102, 15)
        Me.lblTimeCards.TabIndex = 1
        Me.lblTimeCards.Text = "Reported Work"
        '
        'dgWork
        '
        Me.dgWork._Name = Nothing
        Me.dgWork.AllowPasteRows = False
        Me.dgWork.AllowUserToAddRows = False
        Me.dgWork.AllowUserToDeleteRows = False
        Me.dgWork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgWork.Caption = Nothing
        Me.dgWork.ChildGrid = Nothing
        Me.dgWork.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel2.SetColumnSpan(Me.dgWork, 3)
        Me.dgWork.DBTable = Nothing
        Me.dgWork.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgWork.EnabledInput = True
        Me.dgWork.Filter = Nothing
        Me.dgWork.IsChildGrid = False
        Me.dgWork.Location = New System.Drawing.Point(3, 24)
        Me.dgWork.MasterGrid = Nothing
        Me.dgWork.MultiSelect = False
        Me.dgWork.Name = "dgWork"
        Me.dgWork.ParentHolder = Nothing
        Me.dgWork.ReadOnly = True
        Me.dgWork.RowHeadersWidth = 30
        Me.dgWork.RowTemplate.Height = 20
        Me.dgWork.ShowCopyMenu = False
        Me.dgWork.ShowRowHeaderNumbers = False
        Me.dgWork.ShowSummaryTooltip = False
        Me.dgWork.Size = New System.Drawing.Size(405, 299)
        Me.dgWork.SortFields = Nothing
        Me.dgWork.TabIndex = 2
        Me.dgWork.TabStop = False
        '
        'tabSalesOrders
        '
        Me.tabSalesOrders.Controls.Add(Me.SplitContainer1)
        Me.tabSalesOrders.Location = New System.Drawing.Point(4, 27)
        Me.tabSalesOrders.Name = "tabSalesOrders"
        Me.tabSalesOrders.Size = New System.Drawing.Size(895, 542)
        Me.tabSalesOrders.TabIndex = 0
        Me.tabSalesOrders.Text = "Sales Orders"
        Me.tabSalesOrders.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dg)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label10)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label9)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtContact)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtShipTo)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chbFullLog)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label8)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboSalesOrderDisplay)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboDateType)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ctlBacklogPeriod)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblNewOrders)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblBlanketsReport)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblBlanketsExcel)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblExportToExcel)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblBacklog)
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgSalesOrders)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblReleases)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgSalesOrderReleases)
        Me.SplitContainer1.Panel2Collapsed = True
        Me.SplitContainer1.Size = New System.Drawing.Size(895, 542)
        Me.SplitContainer1.SplitterDistance = 261
        Me.SplitContainer1.TabIndex = 0
        '
        'dg
        '
        Me.dg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.Location = New System.Drawing.Point(882, 518)
        Me.dg.Name = "dg"
        Me.dg.Size = New System.Drawing.Size(10, 22)
        Me.dg.TabIndex = 9
        Me.dg.Visible = False
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(528, 520)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 16)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Contact"
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 518)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 16)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Ship To"
        '
        'txtContact
        '
        Me.txtContact.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtContact.Location = New System.Drawing.Point(587, 517)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.ReadOnly = True
        Me.txtContact.Size = New System.Drawing.Size(195, 22)
        Me.txtContact.TabIndex = 7
        '
        'txtShipTo
        '
        Me.txtShipTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtShipTo.Location = New System.Drawing.Point(64, 517)
        Me.txtShipTo.Name = "txtShipTo"
        Me.txtShipTo.ReadOnly = True
        Me.txtShipTo.Size = New System.Drawing.Size(458, 22)
        Me.txtShipTo.TabIndex = 7
        '
        'chbFullLog
        '
        Me.chbFullLog.AutoSize = True
        Me.chbFullLog.Location = New System.Drawing.Point(185, 19)
        Me.chbFullLog.Name = "chbFullLog"
        Me.chbFullLog.Size = New System.Drawing.Size(73, 20)
        Me.chbFullLog.TabIndex = 6
        Me.chbFullLog.Text = "Full Log"
        Me.chbFullLog.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 16)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Display"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(346, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 16)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Filter By"
        '
        'cboSalesOrderDisplay
        '
        Me.cboSalesOrderDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesOrderDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cboSalesOrderDisplay.FormattingEnabled = True
        Me.cboSalesOrderDisplay.Location = New System.Drawing.Point(65, 19)
        Me.cboSalesOrderDisplay.Name = "cboSalesOrderDisplay"
        Me.cboSalesOrderDisplay.Size = New System.Drawing.Size(114, 21)
        Me.cboSalesOrderDisplay.TabIndex = 4
        '
        'cboDateType
        '
        Me.cboDateType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDateType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cboDateType.FormattingEnabled = True
        Me.cboDateType.Location = New System.Drawing.Point(408, 19)
        Me.cboDateType.Name = "cboDateType"
        Me.cboDateType.Size = New System.Drawing.Size(96, 21)
        Me.cboDateType.TabIndex = 4
        '
        'ctlBacklogPeriod
        '
        Me.ctlBacklogPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlBacklogPeriod.DisplayMode = RKbaseControlLib.ctlDatePeriod.DisplayModeEnum.Both
        Me.ctlBacklogPeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ctlBacklogPeriod.Location = New System.Drawing.Point(511, 4)
        Me.ctlBacklogPeriod.Margin = New System.Windows.Forms.Padding(4)
        Me.ctlBacklogPeriod.Name = "ctlBacklogPeriod"
        Me.ctlBacklogPeriod.PeriodControlWidth = 97
        Me.ctlBacklogPeriod.Size = New System.Drawing.Size(295, 38)
        Me.ctlBacklogPeriod.TabIndex = 3
        Me.ctlBacklogPeriod.WaitForDateToChange = False
        '
        'lblNewOrders
        '
        Me.lblNewOrders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNewOrders.AutoSize = True
        Me.lblNewOrders.Location = New System.Drawing.Point(813, 24)
        Me.lblNewOrders.Name = "lblNewOrders"
        Me.lblNewOrders.Size = New System.Drawing.Size(78, 16)
        Me.lblNewOrders.TabIndex = 2
        Me.lblNewOrders.TabStop = True
        Me.lblNewOrders.Text = "New Orders"
        '
        'lblBlanketsReport
        '
        Me.lblBlanketsReport.AutoSize = True
        Me.lblBlanketsReport.Location = New System.Drawing.Point(268, 0)
        Me.lblBlanketsReport.Name = "lblBlanketsReport"
        Me.lblBlanketsReport.Size = New System.Drawing.Size(103, 16)
        Me.lblBlanketsReport.TabIndex = 2
        Me.lblBlanketsReport.TabStop = True
        Me.lblBlanketsReport.Text = "Blankets Report"
        '
        'lblBlanketsExcel
        '
        Me.lblBlanketsExcel.AutoSize = True
        Me.lblBlanketsExcel.Location = New System.Drawing.Point(135, 0)
        Me.lblBlanketsExcel.Name = "lblBlanketsExcel"
        Me.lblBlanketsExcel.Size = New System.Drawing.Size(95, 16)
        Me.lblBlanketsExcel.TabIndex = 2
        Me.lblBlanketsExcel.TabStop = True
        Me.lblBlanketsExcel.Text = "Blankets Excel"
        '
        'lblExportToExcel
        '
        Me.lblExportToExcel.AutoSize = True
        Me.lblExportToExcel.Location = New System.Drawing.Point(3, 0)
        Me.lblExportToExcel.Name = "lblExportToExcel"
        Me.lblExportToExcel.Size = New System.Drawing.Size(95, 16)
        Me.lblExportToExcel.TabIndex = 2
        Me.lblExportToExcel.TabStop = True
        Me.lblExportToExcel.Text = "Export to Excel"
        '
        'lblBacklog
        '
        Me.lblBacklog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBacklog.AutoSize = True
        Me.lblBacklog.Location = New System.Drawing.Point(834, 3)
        Me.lblBacklog.Name = "lblBacklog"
        Me.lblBacklog.Size = New System.Drawing.Size(57, 16)
        Me.lblBacklog.TabIndex = 2
        Me.lblBacklog.TabStop = True
        Me.lblBacklog.Text = "Backlog"
        '
        'dgSalesOrders
        '
        Me.dgSalesOrders._Name = Nothing
        Me.dgSalesOrders.AllowPasteRows = False
        Me.dgSalesOrders.AllowUserToAddRows = False
        Me.dgSalesOrders.AllowUserToDeleteRows = False
        Me.dgSalesOrders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSalesOrders.Caption = Nothing
        Me.dgSalesOrders.ChildGrid = Nothing
        Me.dgSalesOrders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSalesOrders.DBTable = Nothing
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.PeachPuff
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgSalesOrders.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgSalesOrders.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgSalesOrders.EnabledInput = True
        Me.dgSalesOrders.Filter = Nothing
        Me.dgSalesOrders.IsChildGrid = False
        Me.dgSalesOrders.Location = New System.Drawing.Point(3, 49)
        Me.dgSalesOrders.MasterGrid = Nothing
        Me.dgSalesOrders.MultiSelect = False
        Me.dgSalesOrders.Name = "dgSalesOrders"
        Me.dgSalesOrders.ParentHolder = Nothing
        Me.dgSalesOrders.ReadOnly = True
        Me.dgSalesOrders.RowHeadersWidth = 30
        Me.dgSalesOrders.RowTemplate.Height = 20
        Me.dgSalesOrders.ShowCopyMenu = False
        Me.dgSalesOrders.ShowRowHeaderNumbers = False
        Me.dgSalesOrders.ShowSummaryTooltip = False
        Me.dgSalesOrders.Size = New System.Drawing.Size(889, 462)
        Me.dgSalesOrders.SortFields = Nothing
        Me.dgSalesOrders.TabIndex = 0
        Me.dgSalesOrders.TabStop = False
        Me.ToolTip.SetToolTip(Me.dgSalesOrders, "Double click to filter by Sales Order")
        '
        'lblReleases
        '
        Me.lblReleases.AutoSize = True
        Me.lblReleases.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblReleases.Location = New System.Drawing.Point(3, 3)
        Me.lblReleases.Name = "lblReleases"
        Me.lblReleases.Size = New System.Drawing.Size(67, 15)
        Me.lblReleases.TabIndex = 1
        Me.lblReleases.Text = "Releases"
        '
        'dgSalesOrderReleases
        '
        Me.dgSalesOrderReleases._Name = Nothing
        Me.dgSalesOrderReleases.AllowPasteRows = False
        Me.dgSalesOrderReleases.AllowUserToAddRows = False
        Me.dgSalesOrderReleases.AllowUserToDeleteRows = False
        Me.dgSalesOrderReleases.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgSalesOrderReleases.Caption = Nothing
        Me.dgSalesOrderReleases.ChildGrid = Nothing
        Me.dgSalesOrderReleases.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSalesOrderReleases.DBTable = Nothing
        Me.dgSalesOrderReleases.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgSalesOrderReleases.EnabledInput = True
        Me.dgSalesOrderReleases.Filter = Nothing
        Me.dgSalesOrderReleases.IsChildGrid = False
        Me.dgSalesOrderReleases.Location = New System.Drawing.Point(3, 23)
        Me.dgSalesOrderReleases.MasterGrid = Nothing
        Me.dgSalesOrderReleases.MultiSelect = False
        Me.dgSalesOrderReleases.Name = "dgSalesOrderReleases"
        Me.dgSalesOrderReleases.ParentHolder = Nothing
        Me.dgSalesOrderReleases.ReadOnly = True
        Me.dgSalesOrderReleases.RowHeadersWidth = 30
        Me.dgSalesOrderReleases.RowTemplate.Height = 20
        Me.dgSalesOrderReleases.ShowCopyMenu = False
        Me.dgSalesOrderReleases.ShowRowHeaderNumbers = False
        Me.dgSalesOrderReleases.ShowSummaryTooltip = False
        Me.dgSalesOrderReleases.Size = New System.Drawing.Size(1045, 251)
        Me.dgSalesOrderReleases.SortFields = Nothing
        Me.dgSalesOrderReleases.TabIndex = 0
        Me.dgSalesOrderReleases.TabStop = False
        '
        'tabItems
        '
        Me.tabItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabItems.Controls.Add(Me.tabSalesOrders)
        Me.tabItems.Controls.Add(Me.tabShopOrders)
        Me.tabItems.Controls.Add(Me.tabShippingHistory)
        Me.tabItems.Controls.Add(Me.tabPartsAvailability)
        Me.tabItems.Controls.Add(Me.tabMaterialAvailability)
        Me.tabItems.Controls.Add(Me.tabOutside)
        Me.tabItems.Controls.Add(Me.tabReceived)
        Me.tabItems.Controls.Add(Me.tabMovement)
        Me.tabItems.Controls.Add(Me.tabCerts)
        Me.tabItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tabItems.Location = New System.Drawing.Point(0, 0)
        Me.tabItems.Name = "tabItems"
        Me.tabItems.Padding = New System.Drawing.Point(8, 4)
        Me.tabItems.SelectedIndex = 0
        Me.tabItems.Size = New System.Drawing.Size(903, 573)
        Me.tabItems.TabIndex = 5
        '
        'tabShippingHistory
        '
        Me.tabShippingHistory.Controls.Add(Me.dgShippingHistory)
        Me.tabShippingHistory.Location = New System.Drawing.Point(4, 27)
        Me.tabShippingHistory.Name = "tabShippingHistory"
        Me.tabShippingHistory.Size = New System.Drawing.Size(895, 542)
        Me.tabShippingHistory.TabIndex = 8
        Me.tabShippingHistory.Text = "Shipping History"
        Me.tabShippingHistory.UseVisualStyleBackColor = True
        '
        'dgShippingHistory
        '
        Me.dgShippingHistory._Name = Nothing
        Me.dgShippingHistory.AllowPasteRows = False
        Me.dgShippingHistory.Caption = Nothing
        Me.dgShippingHistory.ChildGrid = Nothing
        Me.dgShippingHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgShippingHistory.DBTable = Nothing
        Me.dgShippingHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgShippingHistory.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgShippingHistory.EnabledInput = True
        Me.dgShippingHistory.Filter = Nothing
        Me.dgShippingHistory.IsChildGrid = False
        Me.dgShippingHistory.Location = New System.Drawing.Point(0, 0)
        Me.dgShippingHistory.Margin = New System.Windows.Forms.Padding(3, 20, 3, 3)
        Me.dgShippingHistory.MasterGrid = Nothing
        Me.dgShippingHistory.MultiSelect = False
        Me.dgShippingHistory.Name = "dgShippingHistory"
        Me.dgShippingHistory.ParentHolder = Nothing
        Me.dgShippingHistory.RowHeadersWidth = 30
        Me.dgShippingHistory.RowTemplate.Height = 20
        Me.dgShippingHistory.ShowCopyMenu = False
        Me.dgShippingHistory.ShowRowHeaderNumbers = False
        Me.dgShippingHistory.ShowSummaryTooltip = False
        Me.dgShippingHistory.Size = New System.Drawing.Size(895, 542)
        Me.dgShippingHistory.SortFields = Nothing
        Me.dgShippingHistory.TabIndex = 0
        '
        'tabOutside
        '
        Me.tabOutside.Controls.Add(Me.Panel4)
        Me.Panel4.Controls.Add(Me.btnPrint)
        Me.Panel4.Controls.Add(Me.btnRefresh)
        Me.tabOutside.Location = New System.Drawing.Point(4, 27)
        Me.tabOutside.Name = "tabOutside"
        Me.tabOutside.Size = New System.Drawing.Size(192, 69)
        Me.tabOutside.TabIndex = 4
        Me.tabOutside.Text = "Outside"
        Me.tabOutside.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblExport)
        Me.Panel4.Controls.Add(Me.dgOutside)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(192, 69)
        Me.Panel4.TabIndex = 7
        '
        'lblExport
        '
        Me.lblExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExport.AutoSize = True
        Me.lblExport.Location = New System.Drawing.Point(-630, 4)
        Me.lblExport.Name = "lblExport"
        Me.lblExport.Size = New System.Drawing.Size(89, 16)
        Me.lblExport.TabIndex = 7
        Me.lblExport.TabStop = True
        Me.lblExport.Text = "Show in Excel"
        '
        'dgOutside
        '
        Me.dgOutside._Name = Nothing
        Me.dgOutside.AllowPasteRows = False
        Me.dgOutside.AllowUserToAddRows = False
        Me.dgOutside.AllowUserToDeleteRows = False
        Me.dgOutside.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgOutside.Caption = Nothing
        Me.dgOutside.ChildGrid = Nothing
        Me.dgOutside.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgOutside.DBTable = Nothing
        Me.dgOutside.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgOutside.EnabledInput = True
        Me.dgOutside.Filter = Nothing
        Me.dgOutside.IsChildGrid = False
        Me.dgOutside.Location = New System.Drawing.Point(3, 23)
        Me.dgOutside.MasterGrid = Nothing
        Me.dgOutside.MultiSelect = False
        Me.dgOutside.Name = "dgOutside"
        Me.dgOutside.ParentHolder = Nothing
        Me.dgOutside.ReadOnly = True
        Me.dgOutside.RowHeadersWidth = 30
        Me.dgOutside.RowTemplate.Height = 20
        Me.dgOutside.ShowCopyMenu = False
        Me.dgOutside.ShowRowHeaderNumbers = False
        Me.dgOutside.ShowSummaryTooltip = False
        Me.dgOutside.Size = New System.Drawing.Size(186, 43)
        Me.dgOutside.SortFields = Nothing
        Me.dgOutside.TabIndex = 2
        Me.dgOutside.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Inventory"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.Location = New System.Drawing.Point(-430, 0)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(81, 25)
        Me.btnPrint.TabIndex = 5
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(-531, 0)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(91, 25)
        Me.btnRefresh.TabIndex = 4
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'tabReceived
        '
        Me.tabReceived.Controls.Add(Me.SplitContainer6)
        Me.tabReceived.Location = New System.Drawing.Point(4, 27)
        Me.tabReceived.Name = "tabReceived"
        Me.tabReceived.Size = New System.Drawing.Size(192, 69)
        Me.tabReceived.TabIndex = 5
        Me.tabReceived.Text = "Received"
        Me.tabReceived.UseVisualStyleBackColor = True
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.ctlDate)
        Me.SplitContainer6.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer6.Panel1.Controls.Add(Me.dgReceivedServices)
        Me.SplitContainer6.Panel1.Controls.Add(Me.Panel2)
        Me.SplitContainer6.Panel1.Controls.Add(Me.chbM2M)
        Me.SplitContainer6.Panel1.Controls.Add(Me.Panel3)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer6.Panel2.Controls.Add(Me.dgReceivedGoods)
        Me.SplitContainer6.Size = New System.Drawing.Size(192, 69)
        Me.SplitContainer6.SplitterDistance = 37
        Me.SplitContainer6.TabIndex = 1
        '
        'ctlDate
        '
        Me.ctlDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlDate.AutoSize = True
        Me.ctlDate.DisplayMode = RKbaseControlLib.ctlDatePeriod.DisplayModeEnum.Both
        Me.ctlDate.Location = New System.Drawing.Point(-446, 3)
        Me.ctlDate.Margin = New System.Windows.Forms.Padding(28, 17, 28, 17)
        Me.ctlDate.Name = "ctlDate"
        Me.ctlDate.PeriodControlWidth = 437
        Me.ctlDate.Size = New System.Drawing.Size(635, 52)
        Me.ctlDate.TabIndex = 9
        Me.ctlDate.WaitForDateToChange = False
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.txtSupplier)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Location = New System.Drawing.Point(327, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(178, 52)
        Me.Panel1.TabIndex = 18
        '
        'txtSupplier
        '
        Me.txtSupplier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSupplier.Location = New System.Drawing.Point(1, 27)
        Me.txtSupplier.Name = "txtSupplier"
        Me.txtSupplier.ReadOnly = True
        Me.txtSupplier.Size = New System.Drawing.Size(174, 22)
        Me.txtSupplier.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 16)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Supplier Name"
        '
        'dgReceivedServices
        '
        Me.dgReceivedServices._Name = Nothing
        Me.dgReceivedServices.AllowPasteRows = False
        Me.dgReceivedServices.AllowUserToAddRows = False
        Me.dgReceivedServices.AllowUserToDeleteRows = False
        Me.dgReceivedServices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgReceivedServices.Caption = Nothing
        Me.dgReceivedServices.ChildGrid = Nothing
        Me.dgReceivedServices.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgReceivedServices.DBTable = Nothing
        Me.dgReceivedServices.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgReceivedServices.EnabledInput = True
        Me.dgReceivedServices.Filter = Nothing
        Me.dgReceivedServices.IsChildGrid = False
        Me.dgReceivedServices.Location = New System.Drawing.Point(3, 55)
        Me.dgReceivedServices.MasterGrid = Nothing
        Me.dgReceivedServices.MultiSelect = False
        Me.dgReceivedServices.Name = "dgReceivedServices"
        Me.dgReceivedServices.ParentHolder = Nothing
        Me.dgReceivedServices.ReadOnly = True
        Me.dgReceivedServices.RowHeadersWidth = 30
        Me.dgReceivedServices.RowTemplate.Height = 20
        Me.dgReceivedServices.ShowCopyMenu = False
        Me.dgReceivedServices.ShowRowHeaderNumbers = False
        Me.dgReceivedServices.ShowSummaryTooltip = False
        Me.dgReceivedServices.Size = New System.Drawing.Size(186, 0)
        Me.dgReceivedServices.SortFields = Nothing
        Me.dgReceivedServices.TabIndex = 0
        Me.dgReceivedServices.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lkpSupplier)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Location = New System.Drawing.Point(230, 3)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(95, 48)
        Me.Panel2.TabIndex = 18
        '
        'lkpSupplier
        '
        Me.lkpSupplier._Name = Nothing
        Me.lkpSupplier.AcceptZero = False
        Me.lkpSupplier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lkpSupplier.AutoSize = True
        Me.lkpSupplier.BigSize = False
        Me.lkpSupplier.BoundColumn = "PartnersID"
        Me.lkpSupplier.CancelFlag = False
        Me.lkpSupplier.Caption = Nothing
        Me.lkpSupplier.ChangeDataOnSelection = False
        Me.lkpSupplier.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.lkpSupplier.ColorValidationStr = Nothing
        Me.lkpSupplier.ColumnHeaders = "No.,Name,City,Address,State"
        Me.lkpSupplier.ColumnsFormat = Nothing
        Me.lkpSupplier.Command = Nothing
        Me.lkpSupplier.CommandParameter = Nothing
        Me.lkpSupplier.CommonValidationStr = Nothing
        Me.lkpSupplier.Conn = Nothing
        Me.lkpSupplier.CustomParams = Nothing
        Me.lkpSupplier.DataField = Nothing
        Me.lkpSupplier.DataFormat = Nothing
        Me.lkpSupplier.DBTable = Nothing
        Me.lkpSupplier.DisplayedFields = "PartnersID,PartnerName,City,Address,StateID"
        Me.lkpSupplier.DropDownOnly = False
        Me.lkpSupplier.EditingControlDataGridView = Nothing
        Me.lkpSupplier.EditingControlFormattedValue = ""
        Me.lkpSupplier.EditingControlRowIndex = 0
        Me.lkpSupplier.EditingControlValueChanged = False
        Me.lkpSupplier.EditOnlyOnNew = False
        Me.lkpSupplier.EditView = Nothing
        Me.lkpSupplier.EnabledOnlyOnFilter = False
        Me.lkpSupplier.EnterJump = True
        Me.lkpSupplier.EVInputFields = Nothing
        Me.lkpSupplier.EVInputKeyField = Nothing
        Me.lkpSupplier.EVOutputFields = Nothing
        Me.lkpSupplier.Filter = Nothing
        Me.lkpSupplier.FilterDelegate = Nothing
        Me.lkpSupplier.HotLinkType = RKbaseControlLib.HotLinkTypeEnum.DropDown
        Me.lkpSupplier.IgnoreKeyUp = False
        Me.lkpSupplier.IsModeSet = True
        Me.lkpSupplier.IsValid = False
        Me.lkpSupplier.JumpToElem = Nothing
        Me.lkpSupplier.JumpValidationStr = Nothing
        Me.lkpSupplier.KeyboardLayout = RKbaseControlLib.RKbaseUIHelper.KeyboardLayout.EN
        Me.lkpSupplier.Label = Nothing
        Me.lkpSupplier.Location = New System.Drawing.Point(4, 24)
        Me.lkpSupplier.MandatoryEntry = False
        Me.lkpSupplier.MaxListSize = 0
        Me.lkpSupplier.Mode = RKbaseControlLib.LookupModes.WholeString
        Me.lkpSupplier.Name = "lkpSupplier"
        Me.lkpSupplier.NodeTypeField = Nothing
        Me.lkpSupplier.OldValue = Nothing
        Me.lkpSupplier.OleDbConn = Nothing
        Me.lkpSupplier.OrderBy = Nothing
        Me.lkpSupplier.ParentCell = Nothing
        Me.lkpSupplier.ParentChildRelation = Nothing
        Me.lkpSupplier.ParentHolder = Nothing
        Me.lkpSupplier.ReadOnly = False
        Me.lkpSupplier.RowMember = "vSupplier"
        Me.lkpSupplier.Size = New System.Drawing.Size(150, 20)
        Me.lkpSupplier.SkipOneValidation = False
        Me.lkpSupplier.SortDesc = False
        Me.lkpSupplier.SourceField = Nothing
        Me.lkpSupplier.SourceTable = Nothing
        Me.lkpSupplier.StatusMessage = Nothing
        Me.lkpSupplier.SuspendValueChanged = False
        Me.lkpSupplier.TabIndex = 10
        Me.lkpSupplier.TableRowMember = Nothing
        Me.lkpSupplier.TagColumn = Nothing
        Me.lkpSupplier.TitlePlacement = RKbaseControlLib.RKbaseUIHelper.TitlePosition.Top
        Me.lkpSupplier.ToColor = Nothing
        Me.lkpSupplier.ValidateCache = Nothing
        Me.lkpSupplier.ValidationMsg = Nothing
        Me.lkpSupplier.ValidValueCheck = True
        Me.lkpSupplier.Value2 = Nothing
        Me.lkpSupplier.ValueCheck = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 16)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Supplier No."
        '
        'chbM2M
        '
        Me.chbM2M.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbM2M.AutoSize = True
        Me.chbM2M.Location = New System.Drawing.Point(5, 3)
        Me.chbM2M.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.chbM2M.Name = "chbM2M"
        Me.chbM2M.Padding = New System.Windows.Forms.Padding(0, 23, 0, 0)
        Me.chbM2M.Size = New System.Drawing.Size(101, 43)
        Me.chbM2M.TabIndex = 16
        Me.chbM2M.Text = "Include M2M"
        Me.chbM2M.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.RKbaseLookup1)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Location = New System.Drawing.Point(111, 3)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(119, 48)
        Me.Panel3.TabIndex = 18
        '
        'RKbaseLookup1
        '
        Me.RKbaseLookup1._Name = Nothing
        Me.RKbaseLookup1.AcceptZero = False
        Me.RKbaseLookup1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RKbaseLookup1.AutoSize = True
        Me.RKbaseLookup1.BigSize = False
        Me.RKbaseLookup1.BoundColumn = "ID"
        Me.RKbaseLookup1.CancelFlag = False
        Me.RKbaseLookup1.Caption = Nothing
        Me.RKbaseLookup1.ChangeDataOnSelection = False
        Me.RKbaseLookup1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.RKbaseLookup1.ColorValidationStr = Nothing
        Me.RKbaseLookup1.ColumnHeaders = "Attribute,Name"
        Me.RKbaseLookup1.ColumnsFormat = Nothing
        Me.RKbaseLookup1.Command = Nothing
        Me.RKbaseLookup1.CommandParameter = Nothing
        Me.RKbaseLookup1.CommonValidationStr = Nothing
        Me.RKbaseLookup1.Conn = Nothing
        Me.RKbaseLookup1.CustomParams = Nothing
        Me.RKbaseLookup1.DataField = Nothing
        Me.RKbaseLookup1.DataFormat = Nothing
        Me.RKbaseLookup1.DBTable = Nothing
        Me.RKbaseLookup1.DisplayedFields = "ID,Name"
        Me.RKbaseLookup1.DropDownOnly = False
        Me.RKbaseLookup1.EditingControlDataGridView = Nothing
        Me.RKbaseLookup1.EditingControlFormattedValue = ""
        Me.RKbaseLookup1.EditingControlRowIndex = 0
        Me.RKbaseLookup1.EditingControlValueChanged = False
        Me.RKbaseLookup1.EditOnlyOnNew = False
        Me.RKbaseLookup1.EditView = Nothing
        Me.RKbaseLookup1.EnabledOnlyOnFilter = False
        Me.RKbaseLookup1.EnterJump = True
        Me.RKbaseLookup1.EVInputFields = Nothing
        Me.RKbaseLookup1.EVInputKeyField = Nothing
        Me.RKbaseLookup1.EVOutputFields = Nothing
        Me.RKbaseLookup1.Filter = Nothing
        Me.RKbaseLookup1.FilterDelegate = Nothing
        Me.RKbaseLookup1.HotLinkType = RKbaseControlLib.HotLinkTypeEnum.DropDown
        Me.RKbaseLookup1.IgnoreKeyUp = False
        Me.RKbaseLookup1.IsModeSet = True
        Me.RKbaseLookup1.IsValid = False
        Me.RKbaseLookup1.JumpToElem = Nothing
        Me.RKbaseLookup1.JumpValidationStr = Nothing
        Me.RKbaseLookup1.KeyboardLayout = RKbaseControlLib.RKbaseUIHelper.KeyboardLayout.EN
        Me.RKbaseLookup1.Label = Nothing
        Me.RKbaseLookup1.Location = New System.Drawing.Point(3, 24)
        Me.RKbaseLookup1.MandatoryEntry = False
        Me.RKbaseLookup1.MaxListSize = 0
        Me.RKbaseLookup1.Mode = RKbaseControlLib.LookupModes.WholeString
        Me.RKbaseLookup1.Name = "RKbaseLookup1"
        Me.RKbaseLookup1.NodeTypeField = Nothing
        Me.RKbaseLookup1.OldValue = Nothing
        Me.RKbaseLookup1.OleDbConn = Nothing
        Me.RKbaseLookup1.OrderBy = Nothing
        Me.RKbaseLookup1.ParentCell = Nothing
        Me.RKbaseLookup1.ParentChildRelation = Nothing
        Me.RKbaseLookup1.ParentHolder = Nothing
        Me.RKbaseLookup1.ReadOnly = False
        Me.RKbaseLookup1.RowMember = "vOutsideAttributes"
        Me.RKbaseLookup1.Size = New System.Drawing.Size(150, 20)
        Me.RKbaseLookup1.SkipOneValidation = False
        Me.RKbaseLookup1.SortDesc = False
        Me.RKbaseLookup1.SourceField = Nothing
        Me.RKbaseLookup1.SourceTable = Nothing
        Me.RKbaseLookup1.StatusMessage = Nothing
        Me.RKbaseLookup1.SuspendValueChanged = False
        Me.RKbaseLookup1.TabIndex = 14
        Me.RKbaseLookup1.TableRowMember = Nothing
        Me.RKbaseLookup1.TagColumn = Nothing
        Me.RKbaseLookup1.TitlePlacement = RKbaseControlLib.RKbaseUIHelper.TitlePosition.Top
        Me.RKbaseLookup1.ToColor = Nothing
        Me.RKbaseLookup1.ValidateCache = Nothing
        Me.RKbaseLookup1.ValidationMsg = Nothing
        Me.RKbaseLookup1.ValidValueCheck = True
        Me.RKbaseLookup1.Value2 = Nothing
        Me.RKbaseLookup1.ValueCheck = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Service Type"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Materials"
        '
        'dgReceivedGoods
        '
        Me.dgReceivedGoods._Name = Nothing
        Me.dgReceivedGoods.AllowPasteRows = False
        Me.dgReceivedGoods.AllowUserToAddRows = False
        Me.dgReceivedGoods.AllowUserToDeleteRows = False
        Me.dgReceivedGoods.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgReceivedGoods.Caption = Nothing
        Me.dgReceivedGoods.ChildGrid = Nothing
        Me.dgReceivedGoods.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgReceivedGoods.DBTable = Nothing
        Me.dgReceivedGoods.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgReceivedGoods.EnabledInput = True
        Me.dgReceivedGoods.Filter = Nothing
        Me.dgReceivedGoods.IsChildGrid = False
        Me.dgReceivedGoods.Location = New System.Drawing.Point(3, 23)
        Me.dgReceivedGoods.MasterGrid = Nothing
        Me.dgReceivedGoods.MultiSelect = False
        Me.dgReceivedGoods.Name = "dgReceivedGoods"
        Me.dgReceivedGoods.ParentHolder = Nothing
        Me.dgReceivedGoods.ReadOnly = True
        Me.dgReceivedGoods.RowHeadersWidth = 30
        Me.dgReceivedGoods.RowTemplate.Height = 20
        Me.dgReceivedGoods.ShowCopyMenu = False
        Me.dgReceivedGoods.ShowRowHeaderNumbers = False
        Me.dgReceivedGoods.ShowSummaryTooltip = False
        Me.dgReceivedGoods.Size = New System.Drawing.Size(186, 3)
        Me.dgReceivedGoods.SortFields = Nothing
        Me.dgReceivedGoods.TabIndex = 0
        Me.dgReceivedGoods.TabStop = False
        '
        'tabMovement
        '
        Me.tabMovement.Controls.Add(Me.lblMovementReport)
        Me.tabMovement.Controls.Add(Me.Label11)
        Me.tabMovement.Controls.Add(Me.dgMovement)
        Me.tabMovement.Location = New System.Drawing.Point(4, 27)
        Me.tabMovement.Name = "tabMovement"
        Me.tabMovement.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMovement.Size = New System.Drawing.Size(192, 69)
        Me.tabMovement.TabIndex = 6
        Me.tabMovement.Text = "Movement"
        Me.tabMovement.UseVisualStyleBackColor = True
        '
        'lblMovementReport
        '
        Me.lblMovementReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMovementReport.AutoSize = True
        Me.lblMovementReport.Location = New System.Drawing.Point(-697, 4)
        Me.lblMovementReport.Name = "lblMovementReport"
        Me.lblMovementReport.Size = New System.Drawing.Size(89, 16)
        Me.lblMovementReport.TabIndex = 8
        Me.lblMovementReport.TabStop = True
        Me.lblMovementReport.Text = "Show in Excel"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(41, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Available"
        '
        'dgMovement
        '
        Me.dgMovement._Name = Nothing
        Me.dgMovement.AllowPasteRows = False
        Me.dgMovement.AllowUserToAddRows = False
        Me.dgMovement.AllowUserToDeleteRows = False
        Me.dgMovement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgMovement.Caption = Nothing
        Me.dgMovement.ChildGrid = Nothing
        Me.dgMovement.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMovement.DBTable = Nothing
        Me.dgMovement.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgMovement.EnabledInput = True
        Me.dgMovement.Filter = Nothing
        Me.dgMovement.IsChildGrid = False
        Me.dgMovement.Location = New System.Drawing.Point(3, 23)
        Me.dgMovement.MasterGrid = Nothing
        Me.dgMovement.MultiSelect = False
        Me.dgMovement.Name = "dgMovement"
        Me.dgMovement.ParentHolder = Nothing
        Me.dgMovement.ReadOnly = True
        Me.dgMovement.RowHeadersWidth = 30
        Me.dgMovement.RowTemplate.Height = 20
        Me.dgMovement.ShowCopyMenu = False
        Me.dgMovement.ShowRowHeaderNumbers = False
        Me.dgMovement.ShowSummaryTooltip = False
        Me.dgMovement.Size = New System.Drawing.Size(183, 40)
        Me.dgMovement.SortFields = Nothing
        Me.dgMovement.TabIndex = 3
        Me.dgMovement.TabStop = False
        '
        'tabCerts
        '
        Me.tabCerts.Controls.Add(Me.SplitContainer9)
        Me.tabCerts.Location = New System.Drawing.Point(4, 27)
        Me.tabCerts.Name = "tabCerts"
        Me.tabCerts.Size = New System.Drawing.Size(192, 69)
        Me.tabCerts.TabIndex = 7
        Me.tabCerts.Text = "Certificates"
        Me.tabCerts.UseVisualStyleBackColor = True
        '
        'SplitContainer9
        '
        Me.SplitContainer9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer9.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer9.Name = "SplitContainer9"
        Me.SplitContainer9.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer9.Panel1
        '
        Me.SplitContainer9.Panel1.Controls.Add(Me.lblFindMatlCerts)
        Me.SplitContainer9.Panel1.Controls.Add(Me.Label12)
        Me.SplitContainer9.Panel1.Controls.Add(Me.dgMaterialCerts)
        '
        'SplitContainer9.Panel2
        '
        Me.SplitContainer9.Panel2.Controls.Add(Me.lblFindServiceCerts)
        Me.SplitContainer9.Panel2.Controls.Add(Me.Label13)
        Me.SplitContainer9.Panel2.Controls.Add(Me.dgServiceCerts)
        Me.SplitContainer9.Size = New System.Drawing.Size(192, 69)
        Me.SplitContainer9.SplitterDistance = 28
        Me.SplitContainer9.TabIndex = 0
        '
        'lblFindMatlCerts
        '
        Me.lblFindMatlCerts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFindMatlCerts.AutoSize = True
        Me.lblFindMatlCerts.Location = New System.Drawing.Point(71, 5)
        Me.lblFindMatlCerts.Name = "lblFindMatlCerts"
        Me.lblFindMatlCerts.Size = New System.Drawing.Size(117, 16)
        Me.lblFindMatlCerts.TabIndex = 3
        Me.lblFindMatlCerts.TabStop = True
        Me.lblFindMatlCerts.Text = "Made2Manage (0)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.Location = New System.Drawing.Point(3, 6)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(136, 15)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Material Certificates"
        '
        'dgMaterialCerts
        '
        Me.dgMaterialCerts._Name = Nothing
        Me.dgMaterialCerts.AllowPasteRows = False
        Me.dgMaterialCerts.AllowUserToAddRows = False
        Me.dgMaterialCerts.AllowUserToDeleteRows = False
        Me.dgMaterialCerts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgMaterialCerts.Caption = Nothing
        Me.dgMaterialCerts.ChildGrid = Nothing
        Me.dgMaterialCerts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMaterialCerts.ContextMenuStrip = Me.mnuSalesOrder
        Me.dgMaterialCerts.DBTable = Nothing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.PeachPuff
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgMaterialCerts.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgMaterialCerts.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgMaterialCerts.EnabledInput = True
        Me.dgMaterialCerts.Filter = Nothing
        Me.dgMaterialCerts.IsChildGrid = False
        Me.dgMaterialCerts.Location = New System.Drawing.Point(3, 24)
        Me.dgMaterialCerts.MasterGrid = Nothing
        Me.dgMaterialCerts.MultiSelect = False
        Me.dgMaterialCerts.Name = "dgMaterialCerts"
        Me.dgMaterialCerts.ParentHolder = Nothing
        Me.dgMaterialCerts.ReadOnly = True
        Me.dgMaterialCerts.RowHeadersWidth = 30
        Me.dgMaterialCerts.RowTemplate.Height = 20
        Me.dgMaterialCerts.ShowCopyMenu = False
        Me.dgMaterialCerts.ShowRowHeaderNumbers = False
        Me.dgMaterialCerts.ShowSummaryTooltip = False
        Me.dgMaterialCerts.Size = New System.Drawing.Size(186, 1)
        Me.dgMaterialCerts.SortFields = Nothing
        Me.dgMaterialCerts.TabIndex = 1
        Me.dgMaterialCerts.TabStop = False
        '
        'lblFindServiceCerts
        '
        Me.lblFindServiceCerts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFindServiceCerts.AutoSize = True
        Me.lblFindServiceCerts.Location = New System.Drawing.Point(84, 7)
        Me.lblFindServiceCerts.Name = "lblFindServiceCerts"
        Me.lblFindServiceCerts.Size = New System.Drawing.Size(99, 16)
        Me.lblFindServiceCerts.TabIndex = 3
        Me.lblFindServiceCerts.TabStop = True
        Me.lblFindServiceCerts.Text = "Made2Manage"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.Location = New System.Drawing.Point(3, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(190, 15)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Outside Services Certificates"
        '
        'dgServiceCerts
        '
        Me.dgServiceCerts._Name = Nothing
        Me.dgServiceCerts.AllowPasteRows = False
        Me.dgServiceCerts.AllowUserToAddRows = False
        Me.dgServiceCerts.AllowUserToDeleteRows = False
        Me.dgServiceCerts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgServiceCerts.Caption = Nothing
        Me.dgServiceCerts.ChildGrid = Nothing
        Me.dgServiceCerts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgServiceCerts.DBTable = Nothing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.PeachPuff
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgServiceCerts.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgServiceCerts.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgServiceCerts.EnabledInput = True
        Me.dgServiceCerts.Filter = Nothing
        Me.dgServiceCerts.IsChildGrid = False
        Me.dgServiceCerts.Location = New System.Drawing.Point(3, 26)
        Me.dgServiceCerts.MasterGrid = Nothing
        Me.dgServiceCerts.MultiSelect = False
        Me.dgServiceCerts.Name = "dgServiceCerts"
        Me.dgServiceCerts.ParentHolder = Nothing
        Me.dgServiceCerts.ReadOnly = True
        Me.dgServiceCerts.RowHeadersWidth = 30
        Me.dgServiceCerts.RowTemplate.Height = 20
        Me.dgServiceCerts.ShowCopyMenu = False
        Me.dgServiceCerts.ShowRowHeaderNumbers = False
        Me.dgServiceCerts.ShowSummaryTooltip = False
        Me.dgServiceCerts.Size = New System.Drawing.Size(186, 8)
        Me.dgServiceCerts.SortFields = Nothing
        Me.dgServiceCerts.TabIndex = 1
        Me.dgServiceCerts.TabStop = False
        '
        'ToolTip
        '
        Me.ToolTip.AutomaticDelay = 200
        Me.ToolTip.AutoPopDelay = 2000
        Me.ToolTip.InitialDelay = 200
        Me.ToolTip.ReshowDelay = 200
        '
        'mnuComponents
        '
        Me.mnuComponents.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuQuantities, Me.mnuFilter})
        Me.mnuComponents.Name = "mnuComponents"
        Me.mnuComponents.Size = New System.Drawing.Size(162, 48)
        '
        'mnuQuantities
        '
        Me.mnuQuantities.Image = CType(resources.GetObject("mnuQuantities.Image"), System.Drawing.Image)
        Me.mnuQuantities.Name = "mnuQuantities"
        Me.mnuQuantities.Size = New System.Drawing.Size(161, 22)
        Me.mnuQuantities.Text = "Quantities && Lot"
        '
        'mnuFilter
        '
        Me.mnuFilter.Image = CType(resources.GetObject("mnuFilter.Image"), System.Drawing.Image)
        Me.mnuFilter.Name = "mnuFilter"
        Me.mnuFilter.Size = New System.Drawing.Size(161, 22)
        Me.mnuFilter.Text = "Filter"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblOperations, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.dgOperations, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(480, 342)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblTimeCards, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.dgWork, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblQCQty, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblGoodQty, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTotalQty, 2, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(411, 342)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'lblQCQty
        '
        Me.lblQCQty.AutoSize = True
        Me.lblQCQty.Location = New System.Drawing.Point(3, 326)
        Me.lblQCQty.Name = "lblQCQty"
        Me.lblQCQty.Size = New System.Drawing.Size(62, 16)
        Me.lblQCQty.TabIndex = 3
        Me.lblQCQty.Text = "QC Qty: 0"
        '
        'lblGoodQty
        '
        Me.lblGoodQty.AutoSize = True
        Me.lblGoodQty.Location = New System.Drawing.Point(139, 326)
        Me.lblGoodQty.Name = "lblGoodQty"
        Me.lblGoodQty.Size = New System.Drawing.Size(67, 16)
        Me.lblGoodQty.TabIndex = 4
        Me.lblGoodQty.Text = "Good Qty:"
        '
        'lblTotalQty
        '
        Me.lblTotalQty.AutoSize = True
        Me.lblTotalQty.Location = New System.Drawing.Point(276, 326)
        Me.lblTotalQty.Name = "lblTotalQty"
        Me.lblTotalQty.Size = New System.Drawing.Size(64, 16)
        Me.lblTotalQty.TabIndex = 5
        Me.lblTotalQty.Text = "Total Qty:"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblShopOrders, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.dgShopOrders, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(895, 196)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblParts, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.dgParts, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(895, 123)
        Me.TableLayoutPanel4.TabIndex = 3
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.dgAssemblyComponent, 0, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(895, 140)
        Me.TableLayoutPanel5.TabIndex = 2
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.lblPartsInventory, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.dgPartInventory, 0, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(289, 271)
        Me.TableLayoutPanel6.TabIndex = 2
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.dgDepartmentInventory, 0, 1)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(320, 271)
        Me.TableLayoutPanel7.TabIndex = 2
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.lblPartPOs, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.dgPartPOs, 0, 1)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 2
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(278, 271)
        Me.TableLayoutPanel8.TabIndex = 3
        '
        'frmCustomerService
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.tabItems)
        Me.DoubleBuffered = True
        Me.Name = "frmCustomerService"
        Me.Size = New System.Drawing.Size(903, 573)
        Me.mnuSalesOrder.ResumeLayout(False)
        Me.mnuShopOrder.ResumeLayout(False)
        Me.tabMaterialAvailability.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel1.PerformLayout()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        CType(Me.dgMaterials, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel1.PerformLayout()
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        Me.SplitContainer8.Panel2.PerformLayout()
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer8.ResumeLayout(False)
        CType(Me.dgMatlInventory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgMatlPOs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPartsAvailability.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.splitAssemblies.Panel1.ResumeLayout(False)
        Me.splitAssemblies.Panel1.PerformLayout()
        Me.splitAssemblies.Panel2.ResumeLayout(False)
        CType(Me.splitAssemblies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitAssemblies.ResumeLayout(False)
        CType(Me.dgParts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgAssemblyComponent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer7.ResumeLayout(False)
        CType(Me.dgPartInventory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer10.Panel1.ResumeLayout(False)
        Me.SplitContainer10.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer10.ResumeLayout(False)
        CType(Me.dgDepartmentInventory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgPartPOs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabShopOrders.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.dgShopOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        CType(Me.dgOperations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        CType(Me.dgWork, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSalesOrders.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgSalesOrders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgSalesOrderReleases, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabItems.ResumeLayout(False)
        Me.tabShippingHistory.ResumeLayout(False)
        CType(Me.dgShippingHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOutside.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.dgOutside, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabReceived.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel1.PerformLayout()
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.Panel2.PerformLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgReceivedServices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.dgReceivedGoods, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMovement.ResumeLayout(False)
        Me.tabMovement.PerformLayout()
        CType(Me.dgMovement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCerts.ResumeLayout(False)
        Me.SplitContainer9.Panel1.ResumeLayout(False)
        Me.SplitContainer9.Panel1.PerformLayout()
        Me.SplitContainer9.Panel2.ResumeLayout(False)
        Me.SplitContainer9.Panel2.PerformLayout()
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer9.ResumeLayout(False)
        CType(Me.dgMaterialCerts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgServiceCerts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuComponents.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
