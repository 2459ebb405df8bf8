' Builds the column layouts of six inventory grids on the customer service control: assembly
' components, part lots, department inventory, part purchase orders, materials and material
' purchase orders. Each Init method works on its own grid only and shares no state with the
' others, so they can run in any order. Each one turns off automatic column generation, turns off
' AllowNew and AllowDelete, selects whole rows, and adds columns whose DataPropertyName must match
' a field of the bound rows. Key and quantity fields are link columns drawn as clickable links.
' The rest are RKbaseTextColumn cells.
Imports RKbaseControlLib.RKbaseTable
Imports System.Math
Imports System.ComponentModel
Imports CustCommon.RKTable
Imports RKbaseControlLib.Utilities

Partial Public Class frmCustomerService
    Inherits System.Windows.Forms.UserControl

#Region " PROCEDURES "




#Region " INIT GRIDS "

    ''' <summary>
    ''' Sets up the component list as a read-only, full-row-select grid. Unlike the other Init
    ''' methods it clears Columns first, so running it again rebuilds the same nine columns rather
    ''' than adding more. Each DataPropertyName must match a property or column name of the bound
    ''' rows exactly, or that column's cells stay empty.
    ''' </summary>
    Private Sub InitAssemblyComponentGrid()
        ' Layout is suspended so the grid does not recompute column sizes after each of the nine
        ' additions. ResumeLayout at the end of the method does a single pass.
        dgAssemblyComponent.SuspendLayout()
        With dgAssemblyComponent
            ' With generation off, only the columns added below appear, even if the bound data
            ' carries more fields.
            .AutoGenerateColumns = False
            .AllowDelete = False
            .AllowNew = False
            ' Only this grid is made ReadOnly. The other five leave editing to the grid's
            ' defaults.
            .ReadOnly = True
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .Columns.Clear()

            Dim column As RKbaseControlLib.RKbaseTextColumn
            ' Part number is a link column, so its cells are drawn as links. The Name "ID" is the
            ' key for finding this column in Columns.
            Dim partNoCol As New DataGridViewLinkColumn
            partNoCol.Name = "ID"
            partNoCol.DataPropertyName = "ID"
            partNoCol.HeaderText = "Part No."
            partNoCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' In Fill mode each column's share of the width is its FillWeight over the sum of all
            ' weights. Here the total is 855, so Description with 200 gets about 23% and Rev with
            ' 70 about 8%.
            partNoCol.FillWeight = 100
            .Columns.Add(partNoCol)

            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "Revision"
            column.DataPropertyName = "Revision"
            column.HeaderText = "Rev"
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 70
            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns.Add(column)

            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "Description"
            column.DataPropertyName = "Description"
            column.HeaderText = "Description"
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 200
            .Columns.Add(column)

            Dim OnHand As New DataGridViewLinkColumn
            OnHand.Name = "OnHand"
            OnHand.DataPropertyName = "OnHand"
            OnHand.HeaderText = "On Hand"
            OnHand.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            OnHand.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            OnHand.FillWeight = 70
            ' This second Alignment assignment replaces the MiddleLeft set above, so On Hand
            ' values end up right-aligned. The following quantity columns repeat the same pattern
            ' with the same result.
            OnHand.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Add(OnHand)


            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "OutsideQty"
            column.DataPropertyName = "OutsideQty"
            column.HeaderText = "Outside"
            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 70
            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Add(column)

            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "Total"
            column.DataPropertyName = "Total"
            column.HeaderText = "Total"
            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 90
            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Add(column)

            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "Extended"
            column.DataPropertyName = "Extended"
            column.HeaderText = "Extended"
            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 90
            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Add(column)

            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "UndeterminedQty"
            column.DataPropertyName = "UndeterminedQty"
            ' The header is shortened to "? Qty" while the bound field stays UndeterminedQty.
            column.HeaderText = "? Qty"
            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 90
            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Add(column)


            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "Count"
            column.DataPropertyName = "Count"
            column.HeaderText = "Count"
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 75
            ' Count sets only right alignment, so it lines up with the quantity columns before it.
            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Add(column)
        End With
        dgAssemblyComponent.ResumeLayout()
    End Sub


    ''' <summary>
    ''' Lists the lots of a part with quantity, unit, warehouse and location, with Lot No. as the
    ''' link column. This grid is not set ReadOnly, and its Columns are not cleared before the five
    ''' columns are added.
    ''' </summary>
    Private Sub InitPartsInventoryGrid()
        dgPartInventory.SuspendLayout()
        With dgPartInventory
            .AutoGenerateColumns = False
            .AllowDelete = False
            .AllowNew = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Dim Column As RKbaseControlLib.RKbaseTextColumn

            Dim lotNoCol As New DataGridViewLinkColumn
            lotNoCol.Name = "LotNo"
            lotNoCol.DataPropertyName = "LotNo"
            lotNoCol.HeaderText = "Lot No."
            lotNoCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            lotNoCol.FillWeight = 100
            .Columns.Add(lotNoCol)

            Column = New RKbaseControlLib.RKbaseTextColumn
            Column.Name = "Qty"
            Column.DataPropertyName = "Qty"
            Column.HeaderText = "Qty"
            ' Only left alignment is set here, so Qty is left-aligned, unlike the right-aligned
            ' quantities in the component grid.
            Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Column.FillWeight = 100
            .Columns.Add(Column)

            Column = New RKbaseControlLib.RKbaseTextColumn
            Column.Name = "UnitCode"
            Column.DataPropertyName = "UnitCode"
            Column.HeaderText = "U/M"
            Column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Column.FillWeight = 100
            .Columns.Add(Column)

            Column = New RKbaseControlLib.RKbaseTextColumn
            Column.Name = "WarehouseName"
            Column.DataPropertyName = "WarehouseName"
            Column.HeaderText = "Warehouse"
            Column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Warehouse has weight 200 of the grid's 600 total, so it takes a third of the width
            ' while each other column takes a sixth.
            Column.FillWeight = 200
            .Columns.Add(Column)

            Column = New RKbaseControlLib.RKbaseTextColumn
            Column.Name = "Location"
            Column.DataPropertyName = "Location"
            Column.HeaderText = "Loc"
            Column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Column.FillWeight = 100
            .Columns.Add(Column)

        End With
        dgPartInventory.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Shows a part's quantities by department, with order, source operation and destination
    ''' operation as link columns.
    ''' </summary>
    Private Sub InitDepartmentInventoryGrid()
        dgDepartmentInventory.SuspendLayout()
        With dgDepartmentInventory
            .AutoGenerateColumns = False
            .AllowDelete = False
            .AllowNew = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            Dim column As RKbaseControlLib.RKbaseTextColumn
            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "DepartmentName"
            column.DataPropertyName = "DepartmentName"
            column.HeaderText = "Department"
            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 150
            .Columns.Add(column)


            Dim ORDER As New DataGridViewLinkColumn
            ORDER.Name = "MfgOrderID"
            ORDER.DataPropertyName = "MfgOrderID"
            ORDER.HeaderText = "Order"
            ' Order and Qty are given Widths of 80 and 70 instead of a Fill mode and weight. Among
            ' the three Fill columns, Department has 150 of the 550 total weight, about 27% of the
            ' width left to them.
            ORDER.Width = 80
            .Columns.Add(ORDER)

            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "TotalQty"
            column.DataPropertyName = "TotalQty"
            column.HeaderText = "Qty"
            column.Width = 70
            .Columns.Add(column)

            Dim SOURCE As New DataGridViewLinkColumn
            SOURCE.Name = "SourceOperation"
            SOURCE.DataPropertyName = "SourceOperation"
            SOURCE.HeaderText = "Source"
            SOURCE.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            SOURCE.FillWeight = 200
            .Columns.Add(SOURCE)

            Dim DESTINATION As New DataGridViewLinkColumn
            DESTINATION.Name = "DestinationOperation"
            DESTINATION.DataPropertyName = "DestinationOperation"
            ' The header text repeats the field name DestinationOperation, unlike the shortened
            ' "Source" header.
            DESTINATION.HeaderText = "DestinationOperation"
            DESTINATION.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DESTINATION.FillWeight = 200
            .Columns.Add(DESTINATION)
        End With
        dgDepartmentInventory.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Lists purchase orders for the part with balance quantity, unit, date and supplier, with PO
    ''' No. as the link column. This grid and the two below do not call SuspendLayout, so layout may
    ''' be recalculated as each column is added.
    ''' </summary>
    Private Sub InitPartPOsGrid()
        With dgPartPOs
            .AutoGenerateColumns = False
            .AllowDelete = False
            .AllowNew = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            Dim column As RKbaseControlLib.RKbaseTextColumn
            Dim poCol As New DataGridViewLinkColumn
            poCol.Name = "POHeaderID"
            poCol.DataPropertyName = "POHeaderID"
            poCol.HeaderText = "PO No."
            poCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            poCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            poCol.FillWeight = 100
            .Columns.Add(poCol)
            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "BalQty"
            column.DataPropertyName = "BalQty"
            column.HeaderText = "Bal. Qty"
            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 100
            .Columns.Add(column)


            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "UnitCode"
            column.DataPropertyName = "UnitCode"
            column.HeaderText = "U/M"
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 100
            .Columns.Add(column)

            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "PODate"
            column.DataPropertyName = "PODate"
            column.HeaderText = "Date"
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 100
            .Columns.Add(column)

            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "PartnerName"
            column.DataPropertyName = "PartnerName"
            column.HeaderText = "Supplier"
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 200
            .Columns.Add(column)

        End With
    End Sub

    ''' <summary>
    ''' Lists materials with on-hand and available quantities. Material Code, On Hand and Available
    ''' are link columns.
    ''' </summary>
    Private Sub InitMaterialGrid()
        With dgMaterials
            .AutoGenerateColumns = False
            .AllowDelete = False
            .AllowNew = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            Dim column As RKbaseControlLib.RKbaseTextColumn
            Dim MATERIALCODE As New DataGridViewLinkColumn
            MATERIALCODE.Name = "MaterialCode"
            MATERIALCODE.DataPropertyName = "MaterialCode"
            MATERIALCODE.HeaderText = "Material Code"
            MATERIALCODE.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            MATERIALCODE.FillWeight = 200
            .Columns.Add(MATERIALCODE)

            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "Description"
            column.DataPropertyName = "Description"
            column.HeaderText = "Description"
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Description has weight 400 of the grid's 880 total (200+400+100+100+80), giving it
            ' about 45% of the width.
            column.FillWeight = 400
            .Columns.Add(column)

            Dim ONHAND As New DataGridViewLinkColumn
            ONHAND.Name = "OnHand"
            ONHAND.DataPropertyName = "OnHand"
            ONHAND.HeaderText = "On Hand"
            ONHAND.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ONHAND.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ONHAND.FillWeight = 100
            ' The "0.00" format rounds numeric values to two decimals, so 3.456 shows as 3.46 and
            ' 5 shows as 5.00. Values that are not numeric are shown unformatted.
            ONHAND.DefaultCellStyle.Format = "0.00"
            .Columns.Add(ONHAND)

            Dim Available As New DataGridViewLinkColumn
            Available.Name = "Available"
            Available.DataPropertyName = "Available"
            Available.HeaderText = "Available"
            Available.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Available.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Available.FillWeight = 100
            ' Available uses the same two-decimal format as On Hand, so both quantities line up at
            ' the same precision.
            Available.DefaultCellStyle.Format = "0.00"
            .Columns.Add(Available)


            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "UnitCode"
            column.DataPropertyName = "UnitCode"
            ' This header uses a backslash, while the PO grids use "U/M".
            column.HeaderText = "U\M"
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 80
            .Columns.Add(column)

        End With
    End Sub

    ''' <summary>
    ''' Builds the same five columns as the part PO grid in the same way, except the date header
    ''' reads "PO Date". The two layouts are separate code, so a change to one is not carried to the
    ''' other.
    ''' </summary>
    Private Sub InitMaterialPOsGrid()
        With dgMatlPOs
            .AutoGenerateColumns = False
            .AllowDelete = False
            .AllowNew = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            Dim column As RKbaseControlLib.RKbaseTextColumn
            Dim poCol As New DataGridViewLinkColumn
            poCol.Name = "POHeaderID"
            poCol.DataPropertyName = "POHeaderID"
            poCol.HeaderText = "PO No."
            poCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            poCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            poCol.FillWeight = 100
            .Columns.Add(poCol)

            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "BalQty"
            column.DataPropertyName = "BalQty"
            column.HeaderText = "Bal. Qty"
            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 100
            .Columns.Add(column)


            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "UnitCode"
            column.DataPropertyName = "UnitCode"
            column.HeaderText = "U/M"
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 100
            .Columns.Add(column)

            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "PODate"
            column.DataPropertyName = "PODate"
            column.HeaderText = "PO Date"
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 100
            .Columns.Add(column)

            column = New RKbaseControlLib.RKbaseTextColumn
            column.Name = "PartnerName"
            column.DataPropertyName = "PartnerName"
            column.HeaderText = "Supplier"
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            column.FillWeight = 200
            ' Supplier has weight 200 against 100 for each of the other four columns, so it is
            ' twice as wide as each of them.
            .Columns.Add(column)
        End With
    End Sub
#End Region

#End Region
End Class
