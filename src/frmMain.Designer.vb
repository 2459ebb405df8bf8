<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.MainMenuStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.lblSearch = New System.Windows.Forms.ToolStripLabel()
        Me.btnPrev = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.btnNotifications = New System.Windows.Forms.ToolStripButton()
        Me.mainStripMenuImages = New System.Windows.Forms.ImageList(Me.components)
        Me.splitMain = New System.Windows.Forms.SplitContainer()
        Me.tableMain = New System.Windows.Forms.TableLayoutPanel()
        Me.toolCustomerService = New System.Windows.Forms.ToolStrip()
        Me.btnCustomerService = New System.Windows.Forms.ToolStripButton()
        Me.toolLauncher = New System.Windows.Forms.ToolStrip()
        Me.btnLauncher = New System.Windows.Forms.ToolStripButton()
        Me.btnPopOut = New System.Windows.Forms.ToolStripButton()
        Me.toolWarehouse = New System.Windows.Forms.ToolStrip()
        Me.btnWarehouse = New System.Windows.Forms.ToolStripButton()
        Me.toolQuality = New System.Windows.Forms.ToolStrip()
        Me.btnQuality = New System.Windows.Forms.ToolStripButton()
        Me.toolManufacturing = New System.Windows.Forms.ToolStrip()
        Me.btnManufacturing = New System.Windows.Forms.ToolStripButton()
        Me.toolSales = New System.Windows.Forms.ToolStrip()
        Me.btnSales = New System.Windows.Forms.ToolStripButton()
        Me.splitData = New System.Windows.Forms.SplitContainer()
        Me.results = New Global.StartScreen.ctlSearchResults()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitMain.Panel1.SuspendLayout()
        Me.splitMain.Panel2.SuspendLayout()
        Me.splitMain.SuspendLayout()
        Me.tableMain.SuspendLayout()
        Me.toolCustomerService.SuspendLayout()
        Me.toolLauncher.SuspendLayout()
        Me.toolWarehouse.SuspendLayout()
        Me.toolQuality.SuspendLayout()
        Me.toolManufacturing.SuspendLayout()
        Me.toolSales.SuspendLayout()
        CType(Me.splitData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitData.Panel1.SuspendLayout()
        Me.splitData.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 739)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1235, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'MainMenuStrip
        '
        Me.MainMenuStrip.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.MainMenuStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.MainMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MainMenuStrip.Name = "MainMenuStrip"
        Me.MainMenuStrip.Size = New System.Drawing.Size(1235, 0)
        Me.MainMenuStrip.TabIndex = 2
        Me.MainMenuStrip.Text = "MenuStrip1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtSearch, Me.lblSearch, Me.btnPrev, Me.btnNext, Me.btnNotifications, Me.btnHelp})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1235, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'txtSearch
        '
        Me.txtSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(150, 25)
        '
        'lblSearch
        '
        Me.lblSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(45, 22)
        Me.lblSearch.Text = "Search:"
        '
        'btnPrev
        '
        Me.btnPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrev.Image = CType(resources.GetObject("btnPrev.Image"), System.Drawing.Image)
        Me.btnPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(23, 22)
        Me.btnPrev.Text = "ToolStripButton1"
        '
        'btnNext
        '
        Me.btnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(23, 22)
        Me.btnNext.Text = "ToolStripButton2"
        '
        'btnNotifications
        '
        Me.btnNotifications.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnNotifications.ForeColor = System.Drawing.Color.DarkRed
        Me.btnNotifications.Image = CType(resources.GetObject("btnNotifications.Image"), System.Drawing.Image)
        Me.btnNotifications.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNotifications.Name = "btnNotifications"
        Me.btnNotifications.Size = New System.Drawing.Size(95, 22)
        Me.btnNotifications.Text = "Notifications"
        '
        'mainStripMenuImages
        '
        Me.mainStripMenuImages.ImageStream = CType(resources.GetObject("mainStripMenuImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.mainStripMenuImages.TransparentColor = System.Drawing.Color.Transparent
        Me.mainStripMenuImages.Images.SetKeyName(0, "view")
        Me.mainStripMenuImages.Images.SetKeyName(1, "program")
        Me.mainStripMenuImages.Images.SetKeyName(2, "report")
        '
        'splitMain
        '
        Me.splitMain.Anchor = CType(((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.splitMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitMain.Location = New System.Drawing.Point(0, 28)
        Me.splitMain.Name = "splitMain"
        '
        'splitMain.Panel1
        '
        Me.splitMain.Panel1.Controls.Add(Me.tableMain)
        Me.splitMain.Panel1MinSize = 200
        '
        'splitMain.Panel2
        '
        Me.splitMain.Panel2.Controls.Add(Me.splitData)
        Me.splitMain.Size = New System.Drawing.Size(1235, 708)
        Me.splitMain.SplitterDistance = 306
        Me.splitMain.TabIndex = 0
        '
        'tableMain
        '
        Me.tableMain.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tableMain.ColumnCount = 1
        Me.tableMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tableMain.Controls.Add(Me.toolCustomerService, 0, 10)
        Me.tableMain.Controls.Add(Me.toolLauncher, 0, 0)
        Me.tableMain.Controls.Add(Me.toolWarehouse, 0, 8)
        Me.tableMain.Controls.Add(Me.toolQuality, 0, 6)
        Me.tableMain.Controls.Add(Me.toolManufacturing, 0, 4)
        Me.tableMain.Controls.Add(Me.toolSales, 0, 2)
        Me.tableMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tableMain.Location = New System.Drawing.Point(0, 0)
        Me.tableMain.Name = "tableMain"
        Me.tableMain.RowCount = 12
        Me.tableMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tableMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tableMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tableMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tableMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tableMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tableMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tableMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tableMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tableMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tableMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tableMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tableMain.Size = New System.Drawing.Size(306, 708)
        Me.tableMain.TabIndex = 1
        '
        'toolCustomerService
        '
        Me.toolCustomerService.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCustomerService})
        Me.toolCustomerService.Location = New System.Drawing.Point(0, 585)
        Me.toolCustomerService.Name = "toolCustomerService"
        Me.toolCustomerService.Size = New System.Drawing.Size(306, 25)
        Me.toolCustomerService.TabIndex = 5
        Me.toolCustomerService.Text = "Warehouse"
        '
        'btnCustomerService
        '
        Me.btnCustomerService.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnCustomerService.Image = CType(resources.GetObject("btnCustomerService.Image"), System.Drawing.Image)
        Me.btnCustomerService.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCustomerService.Name = "btnCustomerService"
        Me.btnCustomerService.Size = New System.Drawing.Size(110, 22)
        Me.btnCustomerService.Text = "Customer Service"
        '
        'toolLauncher
        '
        Me.toolLauncher.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnLauncher, Me.btnPopOut})
        Me.toolLauncher.Location = New System.Drawing.Point(0, 0)
        Me.toolLauncher.Name = "toolLauncher"
        Me.toolLauncher.Size = New System.Drawing.Size(306, 25)
        Me.toolLauncher.TabIndex = 4
        Me.toolLauncher.Text = "Sales"
        '
        'btnLauncher
        '
        Me.btnLauncher.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnLauncher.Image = CType(resources.GetObject("btnLauncher.Image"), System.Drawing.Image)
        Me.btnLauncher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLauncher.Name = "btnLauncher"
        Me.btnLauncher.Size = New System.Drawing.Size(72, 22)
        Me.btnLauncher.Text = "Launcher"
        Me.btnLauncher.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPopOut
        '
        Me.btnPopOut.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPopOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPopOut.Name = "btnPopOut"
        Me.btnPopOut.Size = New System.Drawing.Size(55, 22)
        Me.btnPopOut.Text = "Pop-out"
        '
        'toolWarehouse
        '
        Me.toolWarehouse.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnWarehouse})
        Me.toolWarehouse.Location = New System.Drawing.Point(0, 468)
        Me.toolWarehouse.Name = "toolWarehouse"
        Me.toolWarehouse.Size = New System.Drawing.Size(306, 25)
        Me.toolWarehouse.TabIndex = 3
        Me.toolWarehouse.Text = "Warehouse"
        '
        'btnWarehouse
        '
        Me.btnWarehouse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnWarehouse.Image = CType(resources.GetObject("btnWarehouse.Image"), System.Drawing.Image)
        Me.btnWarehouse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnWarehouse.Name = "btnWarehouse"
        Me.btnWarehouse.Size = New System.Drawing.Size(136, 22)
        Me.btnWarehouse.Text = "Inventory && Purchasing"
        '
        'toolQuality
        '
        Me.toolQuality.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnQuality})
        Me.toolQuality.Location = New System.Drawing.Point(0, 351)
        Me.toolQuality.Name = "toolQuality"
        Me.toolQuality.Size = New System.Drawing.Size(306, 25)
        Me.toolQuality.TabIndex = 2
        Me.toolQuality.Text = "Sales"
        '
        'btnQuality
        '
        Me.btnQuality.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnQuality.Image = CType(resources.GetObject("btnQuality.Image"), System.Drawing.Image)
        Me.btnQuality.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnQuality.Name = "btnQuality"
        Me.btnQuality.Size = New System.Drawing.Size(59, 22)
        Me.btnQuality.Text = "Quality"
        '
        'toolManufacturing
        '
        Me.toolManufacturing.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnManufacturing})
        Me.toolManufacturing.Location = New System.Drawing.Point(0, 234)
        Me.toolManufacturing.Name = "toolManufacturing"
        Me.toolManufacturing.Size = New System.Drawing.Size(306, 25)
        Me.toolManufacturing.TabIndex = 1
        Me.toolManufacturing.Text = "Sales"
        '
        'btnManufacturing
        '
        Me.btnManufacturing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnManufacturing.Image = CType(resources.GetObject("btnManufacturing.Image"), System.Drawing.Image)
        Me.btnManufacturing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnManufacturing.Name = "btnManufacturing"
        Me.btnManufacturing.Size = New System.Drawing.Size(95, 22)
        Me.btnManufacturing.Text = "Manufacturing"
        '
        'toolSales
        '
        Me.toolSales.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSales})
        Me.toolSales.Location = New System.Drawing.Point(0, 117)
        Me.toolSales.Name = "toolSales"
        Me.toolSales.Size = New System.Drawing.Size(306, 25)
        Me.toolSales.TabIndex = 0
        Me.toolSales.Text = "Sales"
        '
        'btnSales
        '
        Me.btnSales.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSales.Image = CType(resources.GetObject("btnSales.Image"), System.Drawing.Image)
        Me.btnSales.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSales.Name = "btnSales"
        Me.btnSales.Size = New System.Drawing.Size(106, 22)
        Me.btnSales.Text = "Sales && Shipping"
        '
        'splitData
        '
        Me.splitData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitData.Location = New System.Drawing.Point(0, 0)
        Me.splitData.Name = "splitData"
        Me.splitData.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitData.Panel1
        '
        Me.splitData.Panel1.Controls.Add(Me.results)
        Me.splitData.Panel1Collapsed = True
        Me.splitData.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.splitData.Size = New System.Drawing.Size(925, 708)
        Me.splitData.SplitterDistance = 81
        Me.splitData.TabIndex = 0
        '
        'results
        '
        Me.results.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.results.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.results.Dock = System.Windows.Forms.DockStyle.Fill
        Me.results.Location = New System.Drawing.Point(0, 0)
        Me.results.Name = "results"
        Me.results.Size = New System.Drawing.Size(150, 81)
        Me.results.TabIndex = 0
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(23, 22)
        Me.btnHelp.Text = "Help"
        Me.btnHelp.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1235, 761)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MainMenuStrip)
        Me.Controls.Add(Me.splitMain)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1024, 800)
        Me.Name = "frmMain"
        Me.Text = "ERP"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.splitMain.Panel1.ResumeLayout(False)
        Me.splitMain.Panel2.ResumeLayout(False)
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitMain.ResumeLayout(False)
        Me.tableMain.ResumeLayout(False)
        Me.tableMain.PerformLayout()
        Me.toolCustomerService.ResumeLayout(False)
        Me.toolCustomerService.PerformLayout()
        Me.toolLauncher.ResumeLayout(False)
        Me.toolLauncher.PerformLayout()
        Me.toolWarehouse.ResumeLayout(False)
        Me.toolWarehouse.PerformLayout()
        Me.toolQuality.ResumeLayout(False)
        Me.toolQuality.PerformLayout()
        Me.toolManufacturing.ResumeLayout(False)
        Me.toolManufacturing.PerformLayout()
        Me.toolSales.ResumeLayout(False)
        Me.toolSales.PerformLayout()
        Me.splitData.Panel1.ResumeLayout(False)
        CType(Me.splitData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitData.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents splitMain As System.Windows.Forms.SplitContainer
    Friend WithEvents tableMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents toolWarehouse As System.Windows.Forms.ToolStrip
    Friend WithEvents btnWarehouse As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolQuality As System.Windows.Forms.ToolStrip
    Friend WithEvents btnQuality As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolManufacturing As System.Windows.Forms.ToolStrip
    Friend WithEvents btnManufacturing As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolSales As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSales As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MainMenuStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents splitData As System.Windows.Forms.SplitContainer
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lblSearch As System.Windows.Forms.ToolStripLabel
    Friend WithEvents results As ctlSearchResults
    Friend WithEvents toolLauncher As System.Windows.Forms.ToolStrip
    Friend WithEvents btnLauncher As System.Windows.Forms.ToolStripButton
    Friend WithEvents mainStripMenuImages As System.Windows.Forms.ImageList
    Friend WithEvents btnPopOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolCustomerService As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCustomerService As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNotifications As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton

    Private WithEvents frmQualityLeft As frmQuality
    Private WithEvents frmManufacturing As frmManufacturing
    Private WithEvents frmSales As frmSales
    Private WithEvents frmCustomerServiceLookup As frmCustomerServiceLookup
    Private WithEvents frmInventory As frmInventory
End Class
