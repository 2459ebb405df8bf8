<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInventory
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInventory))
        Me.lnkViewRequisitions = New System.Windows.Forms.LinkLabel()
        Me.lnkViewMaterialIssues = New System.Windows.Forms.LinkLabel()
        Me.lnkViewPurchaseOrders = New System.Windows.Forms.LinkLabel()
        Me.lnkViewReceipts = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabBrowseItems = New System.Windows.Forms.TabControl()
        Me.tabPOs = New System.Windows.Forms.TabPage()
        Me.tabReceipts = New System.Windows.Forms.TabPage()
        Me.lblSyncInventory = New System.Windows.Forms.LinkLabel()
        Me.lblWarehouseBrowser = New TelvaRaControlLib.ImageLink()
        Me.lblReceipt = New TelvaRaControlLib.ImageLink()
        Me.lblPurchaseOrder = New TelvaRaControlLib.ImageLink()
        Me.lblIssueMaterial = New TelvaRaControlLib.ImageLink()
        Me.lblOutsideService = New TelvaRaControlLib.ImageLink()
        Me.lblShipping = New TelvaRaControlLib.ImageLink()
        Me.lblPurchaseTools = New TelvaRaControlLib.ImageLink()
        Me.lblBrowsePOOther = New System.Windows.Forms.LinkLabel()
        Me.ImageLink1 = New TelvaRaControlLib.ImageLink()
        Me.BrowsePOs = New StartScreen.ctlBrowse()
        Me.BrowseReceipts = New StartScreen.ctlBrowse()
        Me.TabBrowseItems.SuspendLayout()
        Me.tabPOs.SuspendLayout()
        Me.tabReceipts.SuspendLayout()
        Me.SuspendLayout()
        '
        'lnkViewRequisitions
        '
        Me.lnkViewRequisitions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkViewRequisitions.AutoSize = True
        Me.lnkViewRequisitions.BackColor = System.Drawing.Color.Transparent
        Me.lnkViewRequisitions.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lnkViewRequisitions.Location = New System.Drawing.Point(239, 11)
        Me.lnkViewRequisitions.Name = "lnkViewRequisitions"
        Me.lnkViewRequisitions.Size = New System.Drawing.Size(42, 13)
        Me.lnkViewRequisitions.TabIndex = 4
        Me.lnkViewRequisitions.TabStop = True
        Me.lnkViewRequisitions.Text = "Browse"
        Me.ToolTip1.SetToolTip(Me.lnkViewRequisitions, "Browse Requisition")
        Me.lnkViewRequisitions.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'lnkViewMaterialIssues
        '
        Me.lnkViewMaterialIssues.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkViewMaterialIssues.AutoSize = True
        Me.lnkViewMaterialIssues.BackColor = System.Drawing.Color.Transparent
        Me.lnkViewMaterialIssues.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lnkViewMaterialIssues.Location = New System.Drawing.Point(239, 37)
        Me.lnkViewMaterialIssues.Name = "lnkViewMaterialIssues"
        Me.lnkViewMaterialIssues.Size = New System.Drawing.Size(42, 13)
        Me.lnkViewMaterialIssues.TabIndex = 4
        Me.lnkViewMaterialIssues.TabStop = True
        Me.lnkViewMaterialIssues.Text = "Browse"
        Me.ToolTip1.SetToolTip(Me.lnkViewMaterialIssues, "Browse Requsitions")
        Me.lnkViewMaterialIssues.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'lnkViewPurchaseOrders
        '
        Me.lnkViewPurchaseOrders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkViewPurchaseOrders.AutoSize = True
        Me.lnkViewPurchaseOrders.BackColor = System.Drawing.Color.Transparent
        Me.lnkViewPurchaseOrders.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lnkViewPurchaseOrders.Location = New System.Drawing.Point(239, 116)
        Me.lnkViewPurchaseOrders.Name = "lnkViewPurchaseOrders"
        Me.lnkViewPurchaseOrders.Size = New System.Drawing.Size(42, 13)
        Me.lnkViewPurchaseOrders.TabIndex = 4
        Me.lnkViewPurchaseOrders.TabStop = True
        Me.lnkViewPurchaseOrders.Text = "Browse"
        Me.ToolTip1.SetToolTip(Me.lnkViewPurchaseOrders, "Browse Purchase Orders")
        Me.lnkViewPurchaseOrders.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'lnkViewReceipts
        '
        Me.lnkViewReceipts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkViewReceipts.AutoSize = True
        Me.lnkViewReceipts.BackColor = System.Drawing.Color.Transparent
        Me.lnkViewReceipts.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lnkViewReceipts.Location = New System.Drawing.Point(239, 171)
        Me.lnkViewReceipts.Name = "lnkViewReceipts"
        Me.lnkViewReceipts.Size = New System.Drawing.Size(42, 13)
        Me.lnkViewReceipts.TabIndex = 4
        Me.lnkViewReceipts.TabStop = True
        Me.lnkViewReceipts.Text = "Browse"
        Me.ToolTip1.SetToolTip(Me.lnkViewReceipts, "Browse Receipts")
        Me.lnkViewReceipts.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'TabBrowseItems
        '
        Me.TabBrowseItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabBrowseItems.Controls.Add(Me.tabPOs)
        Me.TabBrowseItems.Controls.Add(Me.tabReceipts)
        Me.TabBrowseItems.Location = New System.Drawing.Point(3, 238)
        Me.TabBrowseItems.Name = "TabBrowseItems"
        Me.TabBrowseItems.SelectedIndex = 0
        Me.TabBrowseItems.Size = New System.Drawing.Size(279, 255)
        Me.TabBrowseItems.TabIndex = 5
        '
        'tabPOs
        '
        Me.tabPOs.Controls.Add(Me.BrowsePOs)
        Me.tabPOs.Location = New System.Drawing.Point(4, 22)
        Me.tabPOs.Margin = New System.Windows.Forms.Padding(0)
        Me.tabPOs.Name = "tabPOs"
        Me.tabPOs.Size = New System.Drawing.Size(271, 229)
        Me.tabPOs.TabIndex = 0
        Me.tabPOs.Text = "Open Purchase Orders"
        Me.tabPOs.UseVisualStyleBackColor = True
        '
        'tabReceipts
        '
        Me.tabReceipts.Controls.Add(Me.BrowseReceipts)
        Me.tabReceipts.Location = New System.Drawing.Point(4, 22)
        Me.tabReceipts.Margin = New System.Windows.Forms.Padding(0)
        Me.tabReceipts.Name = "tabReceipts"
        Me.tabReceipts.Size = New System.Drawing.Size(271, 229)
        Me.tabReceipts.TabIndex = 1
        Me.tabReceipts.Text = "Receipts"
        Me.tabReceipts.UseVisualStyleBackColor = True
        '
        'lblSyncInventory
        '
        Me.lblSyncInventory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSyncInventory.AutoSize = True
        Me.lblSyncInventory.BackColor = System.Drawing.Color.Transparent
        Me.lblSyncInventory.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSyncInventory.Location = New System.Drawing.Point(239, 198)
        Me.lblSyncInventory.Name = "lblSyncInventory"
        Me.lblSyncInventory.Size = New System.Drawing.Size(31, 13)
        Me.lblSyncInventory.TabIndex = 4
        Me.lblSyncInventory.TabStop = True
        Me.lblSyncInventory.Text = "Sync"
        Me.lblSyncInventory.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'lblWarehouseBrowser
        '
        Me.lblWarehouseBrowser.BackColor = System.Drawing.Color.Transparent
        Me.lblWarehouseBrowser.Image = CType(resources.GetObject("lblWarehouseBrowser.Image"), System.Drawing.Image)
        Me.lblWarehouseBrowser.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.lblWarehouseBrowser.Location = New System.Drawing.Point(9, 193)
        Me.lblWarehouseBrowser.Name = "lblWarehouseBrowser"
        Me.lblWarehouseBrowser.Size = New System.Drawing.Size(208, 20)
        Me.lblWarehouseBrowser.TabIndex = 3
        Me.lblWarehouseBrowser.Text = "Inventory"
        '
        'lblReceipt
        '
        Me.lblReceipt.BackColor = System.Drawing.Color.Transparent
        Me.lblReceipt.Image = CType(resources.GetObject("lblReceipt.Image"), System.Drawing.Image)
        Me.lblReceipt.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.lblReceipt.Location = New System.Drawing.Point(9, 166)
        Me.lblReceipt.Name = "lblReceipt"
        Me.lblReceipt.Size = New System.Drawing.Size(208, 20)
        Me.lblReceipt.TabIndex = 2
        Me.lblReceipt.Text = "Receiving"
        '
        'lblPurchaseOrder
        '
        Me.lblPurchaseOrder.BackColor = System.Drawing.Color.Transparent
        Me.lblPurchaseOrder.Image = CType(resources.GetObject("lblPurchaseOrder.Image"), System.Drawing.Image)
        Me.lblPurchaseOrder.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.lblPurchaseOrder.Location = New System.Drawing.Point(9, 111)
        Me.lblPurchaseOrder.Name = "lblPurchaseOrder"
        Me.lblPurchaseOrder.Size = New System.Drawing.Size(208, 20)
        Me.lblPurchaseOrder.TabIndex = 1
        Me.lblPurchaseOrder.Text = "Purchase Raw Material"
        '
        'lblIssueMaterial
        '
        Me.lblIssueMaterial.BackColor = System.Drawing.Color.Transparent
        Me.lblIssueMaterial.Image = CType(resources.GetObject("lblIssueMaterial.Image"), System.Drawing.Image)
        Me.lblIssueMaterial.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.lblIssueMaterial.Location = New System.Drawing.Point(9, 32)
        Me.lblIssueMaterial.Name = "lblIssueMaterial"
        Me.lblIssueMaterial.Size = New System.Drawing.Size(208, 20)
        Me.lblIssueMaterial.TabIndex = 0
        Me.lblIssueMaterial.Text = "Issue Material"
        '
        'lblOutsideService
        '
        Me.lblOutsideService.BackColor = System.Drawing.Color.Transparent
        Me.lblOutsideService.Image = CType(resources.GetObject("lblOutsideService.Image"), System.Drawing.Image)
        Me.lblOutsideService.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.lblOutsideService.Location = New System.Drawing.Point(9, 6)
        Me.lblOutsideService.Name = "lblOutsideService"
        Me.lblOutsideService.Size = New System.Drawing.Size(208, 20)
        Me.lblOutsideService.TabIndex = 0
        Me.lblOutsideService.Text = "Outside Services"
        '
        'lblShipping
        '
        Me.lblShipping.BackColor = System.Drawing.Color.Transparent
        Me.lblShipping.Image = CType(resources.GetObject("lblShipping.Image"), System.Drawing.Image)
        Me.lblShipping.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.lblShipping.Location = New System.Drawing.Point(9, 85)
        Me.lblShipping.Name = "lblShipping"
        Me.lblShipping.Size = New System.Drawing.Size(208, 20)
        Me.lblShipping.TabIndex = 0
        Me.lblShipping.Text = "Shipping"
        '
        'lblPurchaseTools
        '
        Me.lblPurchaseTools.BackColor = System.Drawing.Color.Transparent
        Me.lblPurchaseTools.Image = CType(resources.GetObject("lblPurchaseTools.Image"), System.Drawing.Image)
        Me.lblPurchaseTools.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.lblPurchaseTools.Location = New System.Drawing.Point(9, 140)
        Me.lblPurchaseTools.Name = "lblPurchaseTools"
        Me.lblPurchaseTools.Size = New System.Drawing.Size(208, 20)
        Me.lblPurchaseTools.TabIndex = 1
        Me.lblPurchaseTools.Text = "Purchase Tools && Supplies"
        '
        'lblBrowsePOOther
        '
        Me.lblBrowsePOOther.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBrowsePOOther.AutoSize = True
        Me.lblBrowsePOOther.BackColor = System.Drawing.Color.Transparent
        Me.lblBrowsePOOther.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblBrowsePOOther.Location = New System.Drawing.Point(239, 145)
        Me.lblBrowsePOOther.Name = "lblBrowsePOOther"
        Me.lblBrowsePOOther.Size = New System.Drawing.Size(42, 13)
        Me.lblBrowsePOOther.TabIndex = 4
        Me.lblBrowsePOOther.TabStop = True
        Me.lblBrowsePOOther.Text = "Browse"
        Me.lblBrowsePOOther.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'ImageLink1
        '
        Me.ImageLink1.BackColor = System.Drawing.Color.Transparent
        Me.ImageLink1.Image = CType(resources.GetObject("ImageLink1.Image"), System.Drawing.Image)
        Me.ImageLink1.LabelForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.ImageLink1.Location = New System.Drawing.Point(9, 58)
        Me.ImageLink1.Name = "ImageLink1"
        Me.ImageLink1.Size = New System.Drawing.Size(208, 20)
        Me.ImageLink1.TabIndex = 6
        Me.ImageLink1.Text = "Return Material"
        '
        'BrowsePOs
        '
        Me.BrowsePOs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BrowsePOs.Location = New System.Drawing.Point(0, 0)
        Me.BrowsePOs.Name = "BrowsePOs"
        Me.BrowsePOs.Size = New System.Drawing.Size(271, 229)
        Me.BrowsePOs.TabIndex = 0
        Me.BrowsePOs.View = Nothing
        Me.BrowsePOs.ViewType = TelvaRaControlLib.ctlView.Views.PurchaseOrder
        '
        'BrowseReceipts
        '
        Me.BrowseReceipts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BrowseReceipts.Location = New System.Drawing.Point(0, 0)
        Me.BrowseReceipts.Name = "BrowseReceipts"
        Me.BrowseReceipts.Size = New System.Drawing.Size(271, 229)
        Me.BrowseReceipts.TabIndex = 0
        Me.BrowseReceipts.View = Nothing
        Me.BrowseReceipts.ViewType = TelvaRaControlLib.ctlView.Views.Receipt
        '
        'frmInventory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(284, 493)
        Me.Controls.Add(Me.ImageLink1)
        Me.Controls.Add(Me.TabBrowseItems)
        Me.Controls.Add(Me.lblSyncInventory)
        Me.Controls.Add(Me.lnkViewReceipts)
        Me.Controls.Add(Me.lblBrowsePOOther)
        Me.Controls.Add(Me.lnkViewPurchaseOrders)
        Me.Controls.Add(Me.lnkViewMaterialIssues)
        Me.Controls.Add(Me.lnkViewRequisitions)
        Me.Controls.Add(Me.lblWarehouseBrowser)
        Me.Controls.Add(Me.lblReceipt)
        Me.Controls.Add(Me.lblPurchaseTools)
        Me.Controls.Add(Me.lblPurchaseOrder)
        Me.Controls.Add(Me.lblIssueMaterial)
        Me.Controls.Add(Me.lblShipping)
        Me.Controls.Add(Me.lblOutsideService)
        Me.DoubleBuffered = True
        Me.Name = "frmInventory"
        Me.Text = "Inventory & Purchasing"
        Me.TabBrowseItems.ResumeLayout(False)
        Me.tabPOs.ResumeLayout(False)
        Me.tabReceipts.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblOutsideService As TelvaRaControlLib.ImageLink
    Friend WithEvents lblIssueMaterial As TelvaRaControlLib.ImageLink
    Friend WithEvents lblPurchaseOrder As TelvaRaControlLib.ImageLink
    Friend WithEvents lblReceipt As TelvaRaControlLib.ImageLink
    Friend WithEvents lblWarehouseBrowser As TelvaRaControlLib.ImageLink
    Friend WithEvents lnkViewRequisitions As LinkLabel
    Friend WithEvents lnkViewMaterialIssues As LinkLabel
    Friend WithEvents lnkViewPurchaseOrders As LinkLabel
    Friend WithEvents lnkViewReceipts As LinkLabel
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents tabPOs As TabPage
    Friend WithEvents tabReceipts As TabPage
    Public WithEvents BrowsePOs As ctlBrowse
    Public WithEvents BrowseReceipts As ctlBrowse
    Public WithEvents TabBrowseItems As TabControl
    Friend WithEvents lblSyncInventory As LinkLabel
    Friend WithEvents lblShipping As TelvaRaControlLib.ImageLink
    Friend WithEvents lblPurchaseTools As TelvaRaControlLib.ImageLink
    Friend WithEvents lblBrowsePOOther As LinkLabel
    Friend WithEvents ImageLink1 As TelvaRaControlLib.ImageLink
End Class
