' Sets up the columns of three grids on the customer service control: shipping history, time card
' work entries and parts. Each Init method switches off automatic columns, blocks adding and
' deleting rows and selects whole rows. It then adds columns in the order they will appear from
' left to right. Each column's DataPropertyName binds it to the field of that name in whatever
' source is later attached to the grid, so renaming a field on either side leaves that column
' blank. Most widths come from FillWeight shares rather than fixed pixels.
Imports TelvaRaControlLib

Partial Public Class frmCustomerService
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Builds the sixteen shipping history columns. Unlike the other two Init methods, it neither
    ''' clears existing columns nor suspends layout, so each call appends another full set after any
    ''' columns already present.
    ''' </summary>
    Private Sub InitShippingHistoryGrid()

        ' With automatic generation off, binding a source adds no columns for its other fields.
        ' Only the columns built here are shown, each matched to its field by DataPropertyName.
        Me.dgShippingHistory.AutoGenerateColumns = False
        Me.dgShippingHistory.AllowDelete = False
        Me.dgShippingHistory.AllowNew = False
        Me.dgShippingHistory.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        ' Width example: the six fixed columns (Shipper, Date, Qty, Order, M2M, ZIP) take
        ' 70+70+50+90+90+80 = 450 pixels, and the ten Fill columns split the rest by a total
        ' weight of 1350. With about 1350 pixels left over, Rev (weight 50) gets about 50 pixels
        ' and Customer (weight 200) about 200, ignoring row headers, borders and minimum widths.
        With dgShippingHistory
            ' The col and LinkCol variables are reused, and a New instance is assigned before each
            ' column is configured. Setting properties without that New line would change the
            ' column already added instead of making a new one.
            Dim col As TelvaRaTextColumn

            ' Shipper is the first column and shows the warehouse request header ID as link text
            ' at a fixed 70 pixels.
            Dim LinkCol As New DataGridViewLinkColumn
            LinkCol.Name = "WarehouseRequestHeaderID"
            LinkCol.DataPropertyName = "WarehouseRequestHeaderID"
            LinkCol.HeaderText = "Shipper"
            LinkCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            LinkCol.Width = 70
            .Columns.Add(LinkCol)

            col = New TelvaRaTextColumn
            col.Name = "Date"
            col.DataPropertyName = "Date"
            col.HeaderText = "Date"
            col.Width = 70
            .Columns.Add(col)


            col = New TelvaRaTextColumn
            col.Name = "GivenByName"
            col.DataPropertyName = "GivenByName"
            col.HeaderText = "Shipped By"
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            col.FillWeight = 150
            .Columns.Add(col)

            ' The Part No. link shows ClassID and, unlike Shipper, takes a Fill share of weight
            ' 150 instead of a fixed width.
            LinkCol = New DataGridViewLinkColumn
            LinkCol.Name = "ClassID"
            LinkCol.DataPropertyName = "ClassID"
            LinkCol.HeaderText = "Part No."
            LinkCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            LinkCol.FillWeight = 150
            .Columns.Add(LinkCol)

            col = New TelvaRaTextColumn
            col.Name = "Revision"
            col.DataPropertyName = "Revision"
            col.HeaderText = "Rev"
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            col.FillWeight = 50
            .Columns.Add(col)

            col = New TelvaRaTextColumn
            col.Name = "Description_Pref"
            col.DataPropertyName = "Description_Pref"
            col.HeaderText = "Description"
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            col.FillWeight = 150
            .Columns.Add(col)

            col = New TelvaRaTextColumn
            col.Name = "Qty"
            col.DataPropertyName = "Qty"
            col.HeaderText = "Qty"
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            col.Width = 50
            .Columns.Add(col)

            LinkCol = New DataGridViewLinkColumn
            LinkCol.Name = "SalesOrderHeaderID"
            LinkCol.DataPropertyName = "SalesOrderHeaderID"
            LinkCol.HeaderText = "Order"
            LinkCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            LinkCol.Width = 90
            .Columns.Add(LinkCol)

            col = New TelvaRaTextColumn
            col.Name = "ExternalID"
            col.DataPropertyName = "ExternalID"
            col.HeaderText = "M2M"
            col.Width = 90
            .Columns.Add(col)

            col = New TelvaRaTextColumn
            col.Name = "PartnerName"
            col.DataPropertyName = "PartnerName"
            col.HeaderText = "Customer"
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            col.FillWeight = 200
            .Columns.Add(col)

            col = New TelvaRaTextColumn
            col.Name = "ShippingAgentDesc"
            col.DataPropertyName = "ShippingAgentDesc"
            col.HeaderText = "Carrier"
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            col.FillWeight = 100
            .Columns.Add(col)

            LinkCol = New DataGridViewLinkColumn
            LinkCol.Name = "TrackingID"
            LinkCol.DataPropertyName = "TrackingID"
            LinkCol.HeaderText = "Tracking"
            LinkCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            LinkCol.FillWeight = 100
            .Columns.Add(LinkCol)

            LinkCol = New DataGridViewLinkColumn
            LinkCol.Name = "CustomerPONo"
            LinkCol.DataPropertyName = "CustomerPONo"
            LinkCol.HeaderText = "PO No."
            LinkCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            LinkCol.FillWeight = 100
            .Columns.Add(LinkCol)

            col = New TelvaRaTextColumn
            col.Name = "Address"
            col.DataPropertyName = "Address"
            col.HeaderText = "Address"
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            col.FillWeight = 200
            .Columns.Add(col)

            col = New TelvaRaTextColumn
            col.Name = "City"
            col.DataPropertyName = "City"
            col.HeaderText = "City"
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            col.FillWeight = 150
            .Columns.Add(col)

            col = New TelvaRaTextColumn
            col.Name = "ZIP"
            col.DataPropertyName = "ZIP"
            col.HeaderText = "ZIP"
            col.Width = 80
            .Columns.Add(col)

        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the six time card columns from scratch. Columns.Clear runs first, so calling this
    ''' again replaces the columns rather than duplicating them. SuspendLayout keeps the grid from
    ''' laying itself out after every Add until ResumeLayout at the end.
    ''' </summary>
    Private Sub InitTimeCardGrid()
        Me.dgWork.SuspendLayout()
        Me.dgWork.AutoGenerateColumns = False
        Me.dgWork.AllowDelete = False
        Me.dgWork.AllowNew = False
        Me.dgWork.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.dgWork.Columns.Clear()

        Dim col As TelvaRaTextColumn
        Dim LinkCol As DataGridViewLinkColumn

        ' All six columns use Fill, with weights 70+60+60+60+90+170 = 510. Operator therefore
        ' takes 170/510, one third of the width, and each 60-weight column takes about 12 percent.
        LinkCol = New DataGridViewLinkColumn
        LinkCol.Name = "ID"
        LinkCol.DataPropertyName = "ID"
        LinkCol.HeaderText = "ID"
        LinkCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        LinkCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        LinkCol.FillWeight = 70
        ' Link columns default to NotSortable, so this setting is what lets a header click sort
        ' the rows by ID.
        LinkCol.SortMode = DataGridViewColumnSortMode.Automatic
        Me.dgWork.Columns.Add(LinkCol)

        ' IsSetup is shown as a checkbox, so its bound field must hold a value the checkbox column
        ' can read as true or false.
        Dim chkCol As New DataGridViewCheckBoxColumn
        chkCol.Name = "IsSetup"
        chkCol.DataPropertyName = "IsSetup"
        chkCol.HeaderText = "Setup"
        chkCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        chkCol.FillWeight = 60
        Me.dgWork.Columns.Add(chkCol)

        col = New TelvaRaTextColumn
        col.Name = "GoodQty"
        col.DataPropertyName = "GoodQty"
        col.HeaderText = "Qty"
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 60
        Me.dgWork.Columns.Add(col)

        col = New TelvaRaTextColumn
        col.Name = "OTKQty"
        col.DataPropertyName = "OTKQty"
        col.HeaderText = "In QC"
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 60
        Me.dgWork.Columns.Add(col)

        ' EndTime is labelled Date and shown as two-digit month, day and year. The format applies
        ' only when the bound value is a DateTime, and the slashes become the current culture's
        ' date separator.
        col = New TelvaRaTextColumn
        col.Name = "EndTime"
        col.DataPropertyName = "EndTime"
        col.HeaderText = "Date"
        col.DefaultCellStyle.Format = "MM/dd/yy"
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 90
        Me.dgWork.Columns.Add(col)

        col = New TelvaRaTextColumn
        col.Name = "EmployeeName"
        col.DataPropertyName = "EmployeeName"
        col.HeaderText = "Operator"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 170
        Me.dgWork.Columns.Add(col)

        ' ResumeLayout applies the layout held back since SuspendLayout, so all six Fill columns
        ' are sized together once rather than after every Add.
        Me.dgWork.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Clears and rebuilds the fourteen parts columns inside SuspendLayout and ResumeLayout, as the
    ''' time card grid does. It is the only one of the three grids that sets ReadOnly, so no cell in
    ''' it can be edited.
    ''' </summary>
    Private Sub InitPartsGrid()
        Me.dgParts.SuspendLayout()

        Me.dgParts.AutoGenerateColumns = False
        Me.dgParts.AllowDelete = False
        Me.dgParts.AllowNew = False
        Me.dgParts.ReadOnly = True
        Me.dgParts.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.dgParts.Columns.Clear()

        Dim col As TelvaRaTextColumn
        Dim LinkCol As DataGridViewLinkColumn

        ' Fill weights across all fourteen columns total 1260. The sales history column (220) gets
        ' about 17 percent of the width, and Rev (40) about 3 percent.
        LinkCol = New DataGridViewLinkColumn
        LinkCol.Name = "ID"
        LinkCol.DataPropertyName = "ID"
        LinkCol.HeaderText = "Part No."
        LinkCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        LinkCol.FillWeight = 100
        Me.dgParts.Columns.Add(LinkCol)

        col = New TelvaRaTextColumn
        col.Name = "Revision"
        col.DataPropertyName = "Revision"
        col.HeaderText = "Rev"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 40
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.dgParts.Columns.Add(col)

        col = New TelvaRaTextColumn
        col.Name = "TypeStr"
        col.DataPropertyName = "TypeStr"
        col.HeaderText = "TypeStr"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 70
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.dgParts.Columns.Add(col)

        col = New TelvaRaTextColumn
        col.Name = "Description"
        col.DataPropertyName = "Description"
        col.HeaderText = "Description"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 190
        Me.dgParts.Columns.Add(col)

        ' On Hand is the only quantity shown as a link. Its alignment is set twice, and the later
        ' MiddleRight assignment is the one that takes effect.
        LinkCol = New DataGridViewLinkColumn
        LinkCol.Name = "OnHand"
        LinkCol.DataPropertyName = "OnHand"
        LinkCol.HeaderText = "On Hand"
        LinkCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        LinkCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        LinkCol.FillWeight = 60
        LinkCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.dgParts.Columns.Add(LinkCol)

        ' As with On Hand, each of the five numeric columns from Outside through WIP Qty sets
        ' MiddleLeft and then MiddleRight, so their values appear right-aligned.
        col = New TelvaRaTextColumn
        col.Name = "OutsideQty"
        col.DataPropertyName = "OutsideQty"
        col.HeaderText = "Outside"
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 60
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.dgParts.Columns.Add(col)

        col = New TelvaRaTextColumn
        col.Name = "Total"
        col.DataPropertyName = "Total"
        col.HeaderText = "Total"
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 80
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.dgParts.Columns.Add(col)

        col = New TelvaRaTextColumn
        col.Name = "Extended"
        col.DataPropertyName = "Extended"
        col.HeaderText = "Extended"
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 80
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.dgParts.Columns.Add(col)

        col = New TelvaRaTextColumn
        col.Name = "UndeterminedQty"
        col.DataPropertyName = "UndeterminedQty"
        col.HeaderText = "? Qty"
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 70
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.dgParts.Columns.Add(col)

        col = New TelvaRaTextColumn
        col.Name = "WipQty"
        col.DataPropertyName = "WipQty"
        col.HeaderText = "WIP Qty"
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 70
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.dgParts.Columns.Add(col)

        ' DueDate, BalQty, LastSale and SaleHistory set no Format, so their text depends on the
        ' type and value of the bound fields.
        col = New TelvaRaTextColumn
        col.Name = "DueDate"
        col.DataPropertyName = "DueDate"
        col.HeaderText = "Due Date"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 75
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.dgParts.Columns.Add(col)

        col = New TelvaRaTextColumn
        col.Name = "BalQty"
        col.DataPropertyName = "BalQty"
        col.HeaderText = "Bal. Due"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 70
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.dgParts.Columns.Add(col)

        col = New TelvaRaTextColumn
        col.Name = "LastSale"
        col.DataPropertyName = "LastSale"
        col.HeaderText = "Last Sale"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 75
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.dgParts.Columns.Add(col)

        ' The header names five periods, but all of them come from the single SaleHistory field,
        ' so that field's value supplies the whole text shown in the cell.
        col = New TelvaRaTextColumn
        col.Name = "SaleHistory"
        col.DataPropertyName = "SaleHistory"
        col.HeaderText = "Sales(3m, 6m, 1y, 2y, 5y)"
        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col.FillWeight = 220
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.dgParts.Columns.Add(col)

        Me.dgParts.ResumeLayout()
    End Sub

End Class
