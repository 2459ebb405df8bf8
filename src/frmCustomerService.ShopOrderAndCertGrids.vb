' Builds the column layouts for four read-only grids on the customer service control: operations,
' shop orders, material certificates and service certificates. Each routine turns off automatic
' column generation and the grid's AllowDelete and AllowNew, selects whole rows, and adds columns
' whose DataPropertyName must match a field of whatever data is later bound to that grid. Fields
' such as order, lot, receipt and document IDs get link columns, other values get
' RKbaseTextColumn, and the shop orders grid adds two lookup dropdowns and a checkbox. Every
' column uses Fill sizing, so its width is its FillWeight divided by the sum of the weights in
' that grid. Only the operations and shop orders routines clear existing columns and suspend
' layout first; the two certificate routines add their columns on top of whatever columns the grid
' already holds.
Imports CustCommon

Imports RKbaseControlLib.RKDateControl
Imports RKbaseControlLib.RKComboBoxControl
Imports RKbaseControlLib.RKNumericControl
Imports RKbaseControlLib.RKTextControl

Imports RKbaseControlLib
Imports RKbaseCommon

Partial Public Class frmCustomerService
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Sets up the operations grid with nine columns, ID first and Machine last; code elsewhere can
    ''' find a column by the Name given here, which matches its DataPropertyName.
    ''' </summary>
    Private Sub InitOperationGrid()

        ' Layout stays suspended until ResumeLayout at the end of the method, so the grid works
        ' out its fill widths once for all nine columns instead of after each Add.
        dgOperations.SuspendLayout()
        ' With generation off, only the columns added below appear, and a field in the bound data
        ' with no matching DataPropertyName is not shown.
        dgOperations.AutoGenerateColumns = False

        With dgOperations
            .AllowDelete = False
            .AllowNew = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' Clearing first means that running this method again rebuilds the same nine columns
            ' instead of adding a second set after the first.
            .Columns.Clear()

            ' The variable is reused, so a New is needed before each block; setting properties
            ' without one would change the column already added rather than create another.
            Dim oColumn As DataGridViewLinkColumn

            'ID
            oColumn = New DataGridViewLinkColumn()
            oColumn.Name = "ID"
            oColumn.DataPropertyName = "ID"
            oColumn.HeaderText = "ID"
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Weights in this grid add up to 900 (150 + 3×100 + 3×90 + 100 + 80), so ID takes
            ' 150/900, one sixth of the width, and Machine takes 80/900, about 9%.
            oColumn.FillWeight = 150
            ' Setting SortMode to Automatic lets a header click sort the rows by this column's
            ' value.
            oColumn.SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Add(oColumn)

            'Job
            oColumn = New DataGridViewLinkColumn()
            oColumn.Name = "MfgOrderID"
            oColumn.DataPropertyName = "MfgOrderID"
            oColumn.HeaderText = "Order"
            oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            oColumn.FillWeight = 100
            oColumn.SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Add(oColumn)

            'Name
            oColumn = New DataGridViewLinkColumn()
            oColumn.Name = "Name"
            oColumn.DataPropertyName = "Name"
            oColumn.HeaderText = "Name"
            oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            oColumn.FillWeight = 100
            oColumn.SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Add(oColumn)

            'Order Num
            Dim oTextColumn As New RKbaseTextColumn()
            ' Quantities, order number and status are shown as text columns; unlike the link
            ' columns above, these set no SortMode.
            With oTextColumn
                .Name = "OrderNum"
                .DataPropertyName = "OrderNum"
                .HeaderText = "No."
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .FillWeight = 100
            End With
            .Columns.Add(oTextColumn)

            'Good Qty
            oTextColumn = New RKbaseTextColumn()
            With oTextColumn
                .Name = "GoodQty"
                .DataPropertyName = "GoodQty"
                .HeaderText = "Good "
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .FillWeight = 90
            End With
            .Columns.Add(oTextColumn)

            oTextColumn = New RKbaseTextColumn()
            With oTextColumn
                .Name = "QCQty"
                .DataPropertyName = "QCQty"
                .HeaderText = "In QC"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .FillWeight = 90
            End With
            .Columns.Add(oTextColumn)

            'reported qty
            oTextColumn = New RKbaseTextColumn()
            With oTextColumn
                .Name = "TotalQty"
                .DataPropertyName = "TotalQty"
                .HeaderText = "Total"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .FillWeight = 90
            End With
            .Columns.Add(oTextColumn)

            'Status
            oTextColumn = New RKbaseTextColumn()
            With oTextColumn
                .Name = "Status"
                .DataPropertyName = "Status"
                .HeaderText = "Status"
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .FillWeight = 100
            End With
            .Columns.Add(oTextColumn)

            'Machine
            oColumn = New DataGridViewLinkColumn()
            ' Field EstWorkUnitsID is shown under the header Machine, but code that looks the
            ' column up must still use the Name EstWorkUnitsID.
            oColumn.Name = "EstWorkUnitsID"
            oColumn.DataPropertyName = "EstWorkUnitsID"
            oColumn.HeaderText = "Machine"
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            oColumn.FillWeight = 80
            oColumn.SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Add(oColumn)

        End With

        ' Pairs with the SuspendLayout call at the top; without it the grid would stay in
        ' suspended layout.
        dgOperations.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Sets up the shop orders grid with eight columns, all weighted 100, so each column gets one
    ''' eighth of the width.
    ''' </summary>
    Private Sub InitShopOrdersGrid()

        dgShopOrders.SuspendLayout()
        dgShopOrders.AutoGenerateColumns = False

        With dgShopOrders
            .AllowDelete = False
            .AllowNew = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .Columns.Clear()

            Dim oColumn As DataGridViewLinkColumn

            'Name
            oColumn = New DataGridViewLinkColumn()
            ' The same MfgOrderID field appears in the operations grid under the header Order;
            ' here its header is No.
            oColumn.Name = "MfgOrderID"
            oColumn.DataPropertyName = "MfgOrderID"
            oColumn.HeaderText = "No."
            oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            oColumn.FillWeight = 100
            oColumn.SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Add(oColumn)

            'Type
            Dim oDropDownColumn As New RKbaseDropDownColumn()
            With oDropDownColumn
                .Name = "MfgType"
                .DataPropertyName = "MfgType"
                .HeaderText = "Type"
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                ' GetMfgType is called once, when the column is built; each row's MfgType value is
                ' matched against the ID of an item in that list, and the item's Name is what
                ' appears in the cell.
                .DataSource = GetMfgType()
                .DisplayMember = "Name"
                .ValueMember = "ID"
                .FillWeight = 100
                .Enabled = False
            End With
            .Columns.Add(oDropDownColumn)

            'Source
            oDropDownColumn = New RKbaseDropDownColumn()
            With oDropDownColumn
                .Name = "OrderType"
                .DataPropertyName = "OrderType"
                .HeaderText = "Source"
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                ' Source works the same way as Type: the row's OrderType is matched against ID in
                ' the list from GetOrderType, and the matching item's Name is shown.
                .DataSource = GetOrderType()
                .DisplayMember = "Name"
                .ValueMember = "ID"
                .FillWeight = 100
                .Enabled = False
            End With
            .Columns.Add(oDropDownColumn)

            'Part number
            oColumn = New DataGridViewLinkColumn()
            ' The part number is a link column so it can be clicked like the order ID; its header
            ' is Part No. while its Name stays EntityID.
            oColumn.Name = "EntityID"
            oColumn.DataPropertyName = "EntityID"
            oColumn.HeaderText = "Part No."
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            oColumn.FillWeight = 100
            oColumn.SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Add(oColumn)

            'Run Qty
            oColumn = New DataGridViewLinkColumn()
            oColumn.Name = "OrderQty"
            oColumn.DataPropertyName = "OrderQty"
            oColumn.HeaderText = "Run Qty"
            oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            oColumn.FillWeight = 100
            oColumn.SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Add(oColumn)

            'Created Date
            Dim oTextColumn As New RKbaseTextColumn()
            With oTextColumn
                ' The order date is shown in a plain text column, with no date-specific formatting
                ' set on it here.
                .Name = "CreatedDate"
                .DataPropertyName = "CreatedDate"
                .HeaderText = "Order Date"
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .FillWeight = 100
            End With
            .Columns.Add(oTextColumn)

            'Notes
            oTextColumn = New RKbaseTextColumn()
            With oTextColumn
                .Name = "Notes"
                .DataPropertyName = "Notes"
                .HeaderText = "Notes"
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .FillWeight = 100
            End With
            .Columns.Add(oTextColumn)

            ' NewJob is bound as a checkbox, so the field is shown as checked or unchecked rather
            ' than as text.
            Dim oCheckColumn As New DataGridViewCheckBoxColumn()
            With oCheckColumn
                .Name = "NewJob"
                .DataPropertyName = "NewJob"
                .HeaderText = "New Job"
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .FillWeight = 100
            End With
            .Columns.Add(oCheckColumn)

        End With

        dgShopOrders.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Sets up the material certificates grid. It neither clears existing columns nor suspends
    ''' layout, so each call appends another eight columns to the grid.
    ''' </summary>
    Private Sub InitMaterialCertsGrid()
        dgMaterialCerts.AutoGenerateColumns = False

        With dgMaterialCerts
            .AllowDelete = False
            .AllowNew = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            Dim oTextColumn As RKbaseTextColumn

            'part number
            oTextColumn = New RKbaseTextColumn()
            With oTextColumn
                .Name = "EntityID"
                .DataPropertyName = "EntityID"
                .HeaderText = "Material"
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                ' Weights here add up to 880, so Material takes 120/880, about 14% of the width,
                ' and the description at 200 takes about 23%.
                .FillWeight = 120
            End With
            .Columns.Add(oTextColumn)

            'description
            oTextColumn = New RKbaseTextColumn()
            With oTextColumn
                .Name = "EntityDesc"
                .DataPropertyName = "EntityDesc"
                .HeaderText = "Material Description"
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .FillWeight = 200
            End With
            .Columns.Add(oTextColumn)


            ' These six link columns set no SortMode, unlike the link columns in the operations
            ' and shop order grids.
            Dim oColumn As DataGridViewLinkColumn

            'Lot
            oColumn = New DataGridViewLinkColumn
            oColumn.Name = "LotMasterID"
            oColumn.DataPropertyName = "LotMasterID"
            oColumn.HeaderText = "Lot"
            oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            oColumn.FillWeight = 100
            .Columns.Add(oColumn)

            'Order
            oColumn = New DataGridViewLinkColumn
            oColumn.Name = "POHeaderID"
            oColumn.DataPropertyName = "POHeaderID"
            ' The field is POHeaderID, shown here under the header Purchase, while the service
            ' certificates grid shows the same field under Order.
            oColumn.HeaderText = "Purchase"
            oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            oColumn.FillWeight = 80
            .Columns.Add(oColumn)

            'receipt
            oColumn = New DataGridViewLinkColumn
            oColumn.Name = "ReceiptID"
            oColumn.DataPropertyName = "ReceiptID"
            oColumn.HeaderText = "Receipt"
            oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            oColumn.FillWeight = 100
            .Columns.Add(oColumn)

            'Requistition
            oColumn = New DataGridViewLinkColumn
            oColumn.Name = "WarehouseRequestHeaderID"
            oColumn.DataPropertyName = "WarehouseRequestHeaderID"
            oColumn.HeaderText = "Requisition"
            oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            oColumn.FillWeight = 80
            .Columns.Add(oColumn)

            'certificate
            oColumn = New DataGridViewLinkColumn
            ' Certificate_DocumentID and PackingNotes_DocumentID also appear in the service
            ' certificates grid with the same Names, so code that handles either grid can look
            ' these two columns up by one name.
            oColumn.Name = "Certificate_DocumentID"
            oColumn.DataPropertyName = "Certificate_DocumentID"
            oColumn.HeaderText = "Certificate"
            oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            oColumn.FillWeight = 100
            .Columns.Add(oColumn)

            'packing notes
            oColumn = New DataGridViewLinkColumn
            oColumn.Name = "PackingNotes_DocumentID"
            oColumn.DataPropertyName = "PackingNotes_DocumentID"
            oColumn.HeaderText = "Packing Notes"
            oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            oColumn.FillWeight = 100
            .Columns.Add(oColumn)

        End With

    End Sub

    ''' <summary>
    ''' Sets up the service certificates grid: receipt and order links first, then supplier, the two
    ''' document links, quantity, part number and operation. Like the material grid, it neither
    ''' clears existing columns nor suspends layout.
    ''' </summary>
    Private Sub InitServiceCertsGrid()
        dgServiceCerts.AutoGenerateColumns = False

        With dgServiceCerts
            .AllowDelete = False
            .AllowNew = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            ' Both column variables are declared up front because link columns and text columns
            ' alternate below; each block still needs its own New before its properties are set.
            Dim oTextColumn As RKbaseTextColumn
            Dim oColumn As DataGridViewLinkColumn

            'receipt
            oColumn = New DataGridViewLinkColumn
            oColumn.Name = "ReceiptID"
            oColumn.DataPropertyName = "ReceiptID"
            oColumn.HeaderText = "Receipt"
            oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Weights in this grid add up to 870 (70 + 80 + 150 + 120 + 120 + 60 + 120 + 150), so
            ' Receipt takes 70/870, about 8% of the width.
            oColumn.FillWeight = 70
            .Columns.Add(oColumn)

            'Order
            oColumn = New DataGridViewLinkColumn
            oColumn.Name = "POHeaderID"
            oColumn.DataPropertyName = "POHeaderID"
            oColumn.HeaderText = "Order"
            oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            oColumn.FillWeight = 80
            .Columns.Add(oColumn)

            'supplier
            oTextColumn = New RKbaseTextColumn()
            With oTextColumn
                .Name = "PartnerName"
                .DataPropertyName = "PartnerName"
                .HeaderText = "Supplier"
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                ' Supplier, at 150/870 (about 17%), shares the widest weight with Operation.
                .FillWeight = 150
            End With
            .Columns.Add(oTextColumn)

            'packing notes
            oColumn = New DataGridViewLinkColumn
            oColumn.Name = "PackingNotes_DocumentID"
            oColumn.DataPropertyName = "PackingNotes_DocumentID"
            oColumn.HeaderText = "Packing Notes"
            oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            oColumn.FillWeight = 120
            .Columns.Add(oColumn)

            'certificate
            oColumn = New DataGridViewLinkColumn
            oColumn.Name = "Certificate_DocumentID"
            oColumn.DataPropertyName = "Certificate_DocumentID"
            oColumn.HeaderText = "Certificate"
            oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            oColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            oColumn.FillWeight = 120
            .Columns.Add(oColumn)

            'Qty
            oTextColumn = New RKbaseTextColumn()
            With oTextColumn
                .Name = "Qty"
                .DataPropertyName = "Qty"
                .HeaderText = "Qty"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                ' Qty is the narrowest column in this grid, 60/870, about 7% of the width.
                .FillWeight = 60
            End With
            .Columns.Add(oTextColumn)

            'part number
            oTextColumn = New RKbaseTextColumn()
            With oTextColumn
                .Name = "EntityID"
                .DataPropertyName = "EntityID"
                .HeaderText = "Part No"
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .FillWeight = 120
            End With
            .Columns.Add(oTextColumn)

            'Operation
            oTextColumn = New RKbaseTextColumn()
            With oTextColumn
                ' The Description field is shown under the header Operation; code must look the
                ' column up by the Name Description.
                .Name = "Description"
                .DataPropertyName = "Description"
                .HeaderText = "Operation"
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .FillWeight = 150
            End With
            .Columns.Add(oTextColumn)
        End With

    End Sub

End Class
