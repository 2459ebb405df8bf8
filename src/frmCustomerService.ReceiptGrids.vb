' Builds the fixed column layouts of three read-only grids on the customer service control:
' material inventory by lot, received services and received goods. Each Init routine turns off
' column auto-generation and row adding or deleting, and sets full-row selection. It then adds
' typed columns whose DataPropertyName ties each one to a field of whatever data source is later
' bound. The received services and received goods grids get the same fifteen columns, with the
' same names, header texts and fill weights, so code that reads a cell by column name works the
' same on both. Every column fills the grid width in proportion to its FillWeight.
Imports Launcher
Imports RKbaseControlLib
Imports RKbaseCommon

Partial Public Class frmCustomerService
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Lays out the lot-level inventory grid with five columns. Unlike the two receipt grids, it
    ''' doesn't clear Columns first, so it relies on being run once on an empty grid; a second call
    ''' would append another five columns.
    ''' </summary>
    Private Sub InitMaterialInventoryGrid()
        ' Only the columns added below appear; with auto-generation on, binding would also add a
        ' column for every field of the source.
        dgMatlInventory.AutoGenerateColumns = False
        dgMatlInventory.AllowDelete = False
        dgMatlInventory.AllowNew = False
        ' With full-row selection, a click in any cell selects its whole row, so the row is the
        ' unit the user picks.
        dgMatlInventory.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        ' Lot numbers render as link cells. The column Name is the key for Columns("LotNo")
        ' lookups, while DataPropertyName picks the bound field.
        Dim lotNoCol As New DataGridViewLinkColumn
        lotNoCol.Name = "LotNo"
        lotNoCol.DataPropertyName = "LotNo"
        lotNoCol.HeaderText = "Lot No."
        lotNoCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ' Fill weights are relative: the five weights here sum to 600, so a column at 100 takes
        ' one sixth of the width.
        lotNoCol.FillWeight = 100
        dgMatlInventory.Columns.Add(lotNoCol)

        Dim qtyCol As New RKbaseTextColumn
        qtyCol.Name = "Qty"
        qtyCol.DataPropertyName = "Qty"
        qtyCol.HeaderText = "Qty"
        qtyCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        qtyCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        qtyCol.FillWeight = 100
        dgMatlInventory.Columns.Add(qtyCol)

        Dim umCol As New RKbaseTextColumn
        umCol.Name = "UnitCode"
        umCol.DataPropertyName = "UnitCode"
        umCol.HeaderText = "U/M"
        umCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        umCol.FillWeight = 100
        dgMatlInventory.Columns.Add(umCol)

        Dim wareCol As New RKbaseTextColumn
        wareCol.Name = "WarehouseName"
        wareCol.DataPropertyName = "WarehouseName"
        wareCol.HeaderText = "Warehouse"
        wareCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ' Warehouse names get double weight, 200 of 600, so this column takes one third of the
        ' width, twice any other column here.
        wareCol.FillWeight = 200
        dgMatlInventory.Columns.Add(wareCol)

        Dim locCol As New RKbaseTextColumn
        locCol.Name = "Location"
        locCol.DataPropertyName = "Location"
        locCol.HeaderText = "Loc"
        locCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        locCol.FillWeight = 100
        dgMatlInventory.Columns.Add(locCol)

    End Sub

    ''' <summary>
    ''' Lays out the received services grid, clearing any existing columns first so it can be rerun
    ''' without duplicating them. Columns appear left to right in the order they are added.
    ''' </summary>
    Private Sub InitReceivedServicesGrid()
        dgReceivedServices.ResumeLayout()
        dgReceivedServices.AutoGenerateColumns = False
        dgReceivedServices.AllowDelete = False
        dgReceivedServices.AllowNew = False
        dgReceivedServices.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgReceivedServices.Columns.Clear()

        ' Receipt, PO, packing notes, operation, job and sales order numbers are link columns; the
        ' rest are text or lookup columns. The receipt number has the smallest weight: 50 of this
        ' grid's total 1550, about three percent of the width.
        Dim receiptCol As New DataGridViewLinkColumn
        receiptCol.Name = "ReceiptID"
        receiptCol.DataPropertyName = "ReceiptID"
        receiptCol.HeaderText = "No."
        receiptCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        receiptCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        receiptCol.FillWeight = 50
        dgReceivedServices.Columns.Add(receiptCol)

        Dim poCol As New DataGridViewLinkColumn
        poCol.Name = "POHeaderID"
        poCol.DataPropertyName = "POHeaderID"
        poCol.HeaderText = "PO No."
        poCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        poCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        poCol.FillWeight = 60
        dgReceivedServices.Columns.Add(poCol)

        Dim dateCol As New RKbaseTextColumn
        dateCol.Name = "Date"
        dateCol.DataPropertyName = "Date"
        dateCol.HeaderText = "Date"
        dateCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dateCol.FillWeight = 90
        ' String.Format with no arguments returns the pattern unchanged. The grid applies it to
        ' DateTime values, giving two-digit month and day and four-digit year, with '/' shown as
        ' the current culture's date separator. Values bound as text are displayed as they are.
        dateCol.DefaultCellStyle.Format = String.Format("MM/dd/yyyy")
        dgReceivedServices.Columns.Add(dateCol)

        ' The column is named ApprovedBy but binds the EmployeeName field, so lookups by name use
        ' "ApprovedBy" while the data source must supply EmployeeName.
        Dim approvalCol As New RKbaseTextColumn
        approvalCol.Name = "ApprovedBy"
        approvalCol.DataPropertyName = "EmployeeName"
        approvalCol.HeaderText = "Received By"
        approvalCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        approvalCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        approvalCol.FillWeight = 140
        dgReceivedServices.Columns.Add(approvalCol)

        Dim SupCol As New RKbaseTextColumn
        SupCol.Name = "SupplierName"
        SupCol.DataPropertyName = "SupplierName"
        SupCol.HeaderText = "Supplier"
        SupCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        SupCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        SupCol.FillWeight = 250
        dgReceivedServices.Columns.Add(SupCol)

        Dim packingNotesCol As New DataGridViewLinkColumn
        packingNotesCol.Name = "PackingNotesNo"
        packingNotesCol.DataPropertyName = "PackingNotesNo"
        packingNotesCol.HeaderText = "Packing Notes"
        packingNotesCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        packingNotesCol.FillWeight = 100
        dgReceivedServices.Columns.Add(packingNotesCol)

        Dim qtyCol As New RKbaseTextColumn
        qtyCol.Name = "Qty"
        qtyCol.DataPropertyName = "Qty"
        qtyCol.HeaderText = "Qty"
        qtyCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        qtyCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        qtyCol.FillWeight = 70
        dgReceivedServices.Columns.Add(qtyCol)

        Dim umCol As New RKbaseTextColumn
        umCol.Name = "UnitCode"
        umCol.DataPropertyName = "UnitCode"
        umCol.HeaderText = "U/M"
        umCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        umCol.FillWeight = 40
        dgReceivedServices.Columns.Add(umCol)

        Dim OperationCol As New DataGridViewLinkColumn
        OperationCol.Name = "OperationDetailID"
        OperationCol.DataPropertyName = "OperationDetailID"
        OperationCol.HeaderText = "Operation"
        OperationCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        OperationCol.FillWeight = 110
        dgReceivedServices.Columns.Add(OperationCol)

        ' Certificate_DocumentID binds to a DocumentLookupColumn from CustCommon rather than a
        ' text column; how it turns the ID into display text is defined in that type.
        Dim DocumentCol As New CustCommon.DocumentLookupColumn
        DocumentCol.Name = "Certificate_DocumentID"
        DocumentCol.DataPropertyName = "Certificate_DocumentID"
        DocumentCol.HeaderText = "Certificate"
        DocumentCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DocumentCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DocumentCol.FillWeight = 80
        dgReceivedServices.Columns.Add(DocumentCol)

        ' EntityID binds to a ComponentColumn from CustCommon. DataPropertyName is set last here,
        ' but property order makes no difference before the column is added.
        Dim CompCol As New CustCommon.ComponentColumn
        CompCol.HeaderText = "Part No."
        CompCol.Name = "EntityID"
        CompCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        CompCol.FillWeight = 140
        CompCol.DataPropertyName = "EntityID"
        dgReceivedServices.Columns.Add(CompCol)

        Dim RevCol As New RKbaseTextColumn
        RevCol.Name = "Revision"
        RevCol.DataPropertyName = "Revision"
        RevCol.HeaderText = "Rev"
        RevCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        RevCol.FillWeight = 50
        dgReceivedServices.Columns.Add(RevCol)

        Dim JobCol As New DataGridViewLinkColumn
        JobCol.Name = "MfgOrderID"
        JobCol.DataPropertyName = "MfgOrderID"
        JobCol.HeaderText = "Job No."
        JobCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        JobCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        JobCol.FillWeight = 60
        dgReceivedServices.Columns.Add(JobCol)

        ' Supplier and customer names share the largest weight, 250 of 1550, roughly sixteen
        ' percent of the width each.
        Dim customerCol As New RKbaseTextColumn
        customerCol.Name = "PartnerName"
        customerCol.DataPropertyName = "PartnerName"
        customerCol.HeaderText = "Customer"
        customerCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        customerCol.FillWeight = 250
        dgReceivedServices.Columns.Add(customerCol)

        Dim SOCol As New DataGridViewLinkColumn
        SOCol.Name = "SalesOrderHeaderID"
        SOCol.DataPropertyName = "SalesOrderHeaderID"
        SOCol.HeaderText = "SO No."
        SOCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        SOCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        SOCol.FillWeight = 60
        dgReceivedServices.Columns.Add(SOCol)

        dgReceivedServices.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Lays out the received goods grid with the same fifteen columns, names, bindings and weights
    ''' as the received services grid. A change to one layout needs the same change here to keep
    ''' cell lookups by name matching across both grids.
    ''' </summary>
    Private Sub InitReceivedGoodsGrid()
        ' Layout is suspended while columns are added and resumed at the end, so the grid's layout
        ' work is deferred until all columns are in place rather than repeated after each Add.
        dgReceivedGoods.SuspendLayout()
        dgReceivedGoods.AutoGenerateColumns = False
        dgReceivedGoods.AllowDelete = False
        dgReceivedGoods.AllowNew = False
        dgReceivedGoods.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' Clearing first lets this routine run again without stacking a second set of columns.
        dgReceivedGoods.Columns.Clear()

        Dim receiptCol As New DataGridViewLinkColumn
        receiptCol.Name = "ReceiptID"
        receiptCol.DataPropertyName = "ReceiptID"
        receiptCol.HeaderText = "No."
        receiptCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        receiptCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        receiptCol.FillWeight = 50
        dgReceivedGoods.Columns.Add(receiptCol)

        Dim poCol As New DataGridViewLinkColumn
        poCol.Name = "POHeaderID"
        poCol.DataPropertyName = "POHeaderID"
        poCol.HeaderText = "PO No."
        poCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        poCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        poCol.FillWeight = 60
        dgReceivedGoods.Columns.Add(poCol)

        Dim dateCol As New RKbaseTextColumn
        dateCol.Name = "Date"
        dateCol.DataPropertyName = "Date"
        dateCol.HeaderText = "Date"
        dateCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dateCol.FillWeight = 90
        dateCol.DefaultCellStyle.Format = String.Format("MM/dd/yyyy")
        dgReceivedGoods.Columns.Add(dateCol)

        ' As in the services grid, the column Name ApprovedBy differs from its bound field
        ' EmployeeName.
        Dim approvalCol As New RKbaseTextColumn
        approvalCol.Name = "ApprovedBy"
        approvalCol.DataPropertyName = "EmployeeName"
        approvalCol.HeaderText = "Received By"
        approvalCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        approvalCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        approvalCol.FillWeight = 140
        dgReceivedGoods.Columns.Add(approvalCol)

        Dim SupCol As New RKbaseTextColumn
        SupCol.Name = "SupplierName"
        SupCol.DataPropertyName = "SupplierName"
        SupCol.HeaderText = "Supplier"
        SupCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        SupCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        SupCol.FillWeight = 250
        dgReceivedGoods.Columns.Add(SupCol)

        Dim packingNotesCol As New DataGridViewLinkColumn
        packingNotesCol.Name = "PackingNotesNo"
        packingNotesCol.DataPropertyName = "PackingNotesNo"
        packingNotesCol.HeaderText = "Packing Notes"
        packingNotesCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        packingNotesCol.FillWeight = 100
        dgReceivedGoods.Columns.Add(packingNotesCol)

        Dim qtyCol As New RKbaseTextColumn
        qtyCol.Name = "Qty"
        qtyCol.DataPropertyName = "Qty"
        qtyCol.HeaderText = "Qty"
        qtyCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        qtyCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        qtyCol.FillWeight = 70
        dgReceivedGoods.Columns.Add(qtyCol)

        Dim umCol As New RKbaseTextColumn
        umCol.Name = "UnitCode"
        umCol.DataPropertyName = "UnitCode"
        umCol.HeaderText = "U/M"
        umCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        umCol.FillWeight = 40
        dgReceivedGoods.Columns.Add(umCol)

        Dim OperationCol As New DataGridViewLinkColumn
        OperationCol.Name = "OperationDetailID"
        OperationCol.DataPropertyName = "OperationDetailID"
        OperationCol.HeaderText = "Operation"
        OperationCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        OperationCol.FillWeight = 110
        dgReceivedGoods.Columns.Add(OperationCol)

        Dim DocumentCol As New CustCommon.DocumentLookupColumn
        DocumentCol.Name = "Certificate_DocumentID"
        DocumentCol.DataPropertyName = "Certificate_DocumentID"
        DocumentCol.HeaderText = "Certificate"
        DocumentCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DocumentCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DocumentCol.FillWeight = 80
        dgReceivedGoods.Columns.Add(DocumentCol)

        Dim CompCol As New CustCommon.ComponentColumn
        CompCol.HeaderText = "Part No."
        CompCol.Name = "EntityID"
        CompCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        CompCol.FillWeight = 140
        CompCol.DataPropertyName = "EntityID"
        dgReceivedGoods.Columns.Add(CompCol)

        Dim RevCol As New RKbaseTextColumn
        RevCol.Name = "Revision"
        RevCol.DataPropertyName = "Revision"
        RevCol.HeaderText = "Rev"
        RevCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        RevCol.FillWeight = 50
        dgReceivedGoods.Columns.Add(RevCol)

        Dim JobCol As New DataGridViewLinkColumn
        JobCol.Name = "MfgOrderID"
        JobCol.DataPropertyName = "MfgOrderID"
        JobCol.HeaderText = "Job No."
        JobCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        JobCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        JobCol.FillWeight = 60
        dgReceivedGoods.Columns.Add(JobCol)

        Dim customerCol As New RKbaseTextColumn
        customerCol.Name = "PartnerName"
        customerCol.DataPropertyName = "PartnerName"
        customerCol.HeaderText = "Customer"
        customerCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        customerCol.FillWeight = 250
        dgReceivedGoods.Columns.Add(customerCol)

        ' The sales order number is the rightmost column. Its weight of 60 matches the PO and job
        ' columns.
        Dim SOCol As New DataGridViewLinkColumn
        SOCol.Name = "SalesOrderHeaderID"
        SOCol.DataPropertyName = "SalesOrderHeaderID"
        SOCol.HeaderText = "SO No."
        SOCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        SOCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        SOCol.FillWeight = 60
        dgReceivedGoods.Columns.Add(SOCol)

        ' Pairs with SuspendLayout above; the deferred layout for all fifteen columns is done here
        ' in one pass.
        dgReceivedGoods.ResumeLayout()
    End Sub

End Class
