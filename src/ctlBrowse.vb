' A grid control for browsing rows. EmbedForm fills dgData from a SQL query, sorts it descending
' by the first column, and sets the column headers from a comma-separated list. It also stores the
' frmView and the view type. Double-clicking one selected row passes that row's first-column value
' to View.LoadRecordByKey and raises KeyLoaded. SelectItem finds and scrolls to a row by that same
' first-column key. EmbedForm must run before any double-click, because the handler uses View.
Imports TelvaRaCommon.MSSqlHelper
Imports TelvaRaCommon
Imports TelvaRaControlLib

Public Class ctlBrowse

    Public Delegate Sub KeyLoad(ByVal type As ctlView.Views, ByVal key As Object)
    Public Event KeyLoaded As KeyLoad

    Private mView As frmView
    Private mViewtype As ctlView.Views
    Private mPrimaryKey As String
    Public Property View() As frmView
        Get
            Return mView
        End Get
        Set(ByVal value As frmView)
            mView = value
        End Set
    End Property

    Public Property ViewType() As ctlView.Views
        Get
            Return mViewtype
        End Get
        Set(ByVal value As ctlView.Views)
            mViewtype = value
        End Set
    End Property

    Public ReadOnly Property PrimaryKey() As String
        Get
            Return mPrimaryKey
        End Get
    End Property

    ''' <summary>
    ''' Reloads the grid unless ViewType already equals type and data is already bound; a loaded
    ''' grid takes type as its ViewType.
    ''' </summary>
    Public Sub EmbedForm(ByVal frm As frmView, ByVal type As ctlView.Views, ByVal sql As String, ByVal headers As String)

        View = frm
        ' A requery is skipped only when the type matches and the grid is already bound; a
        ' different type always reloads.
        If ViewType = type Then
            If dgData.DataSource IsNot Nothing Then Exit Sub
        End If

        Dim dt As DataTable = New DataTable
        dt = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(sql, False)

        With dgData
            .AutoGenerateColumns = True
            .DataSource = dt
            .RowHeadersVisible = False
            .AutoResizeColumns()
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' Column 0 is also the key read by the double-click handler and by SelectItem.
            .Sort(.Columns(0), System.ComponentModel.ListSortDirection.Descending)
        End With

        'Set the headers and its formating
        Dim strArr As String() = headers.Split(CChar(","))
        ' headers needs at least one name per column, in grid order; for example, "Id,Name" labels
        ' two columns.
        Dim intI As Int32 = 0
        For Each col As DataGridViewColumn In dgData.Columns
            ' Fill is applied after AutoResizeColumns, so the columns end up stretched to the
            ' grid's width.
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            col.HeaderText = strArr(intI)
            intI += 1
        Next
        ' This is set only after a load succeeds, so the check above compares against the last
        ' type actually loaded.
        ViewType = type

    End Sub

    Private Sub dgData_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles dgData.DoubleClick
        Try
            Me.Cursor = Cursors.WaitCursor
            If dgData.SelectedRows.Count = 1 Then
                ' DataBoundItem(0) is the first column of the bound row, which serves as the
                ' record key.
                View.LoadRecordByKey(dgData.SelectedRows(0).DataBoundItem(0))
                RaiseEvent KeyLoaded(ViewType, dgData.SelectedRows(0).DataBoundItem(0))
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Public Sub SelectItem(ByVal key As Object)
        For Each row As DataGridViewRow In dgData.Rows
            ' Only the first row whose first column equals key is selected and scrolled into view.
            If CType(row.DataBoundItem, DataRowView)(0) = key Then
                row.Selected = True
                dgData.FirstDisplayedScrollingRowIndex = row.Index
                Exit For
            End If
        Next
    End Sub


    Private Sub dgData_MouseEnter(sender As Object, e As EventArgs) Handles dgData.MouseEnter
        Try
            ' Taking focus lets the grid receive wheel and key input without a click; any failure
            ' is ignored.
            dgData.Focus()
        Catch ex As Exception
        End Try
    End Sub

End Class
