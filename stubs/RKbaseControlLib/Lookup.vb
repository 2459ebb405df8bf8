' Stand-in for the framework's lookup box: a text box that lists the rows of its RowMember view (F4 or double
' click) and puts the chosen row's BoundColumn value into Text; RowMember "Module.Program" names another program's
' search editor, which opens as that program's stand-in. The other designer settings are plain properties.
Imports RKbaseCommon

Namespace TelvaRaControlLib
    Public Enum LookupModes
        SearchOnly
        CustomEditorSearch
    End Enum

    Public Enum Placement
        Right
    End Enum

    Public Class TelvaRaLookup
        Inherits TextBox

        Public Property _Name As String
        Public Property AcceptZero As Object
        Public Property BigSize As Object
        Public Property BoundColumn As String
        Public Property CancelFlag As Object
        Public Property Caption As String
        Public Property ChangeDataOnSelection As Object
        Public Property ColorValidationStr As Object
        Public Property ColumnHeaders As String
        Public Property ColumnsFormat As Object
        Public Property Command As Object
        Public Property CommandParameter As Object
        Public Property CommonValidationStr As Object
        Public Property Conn As Object
        Public Property CustomParams As Object
        Public Property DBTable As String
        Public Property DataField As Object
        Public Property DataFormat As Object
        Public Property DisplayedFields As String
        Public Property DrobDownOnly As Object
        Public Property DropDownOnly As Object
        Public Property EVInputFields As Object
        Public Property EVInputKeyField As Object
        Public Property EVOutputFields As Object
        Public Property EditOnlyOnNew As Object
        Public Property EditView As Object
        Public Property EditingControlDataGridView As Object
        Public Property EditingControlFormattedValue As Object
        Public Property EditingControlRowIndex As Object
        Public Property EditingControlValueChanged As Object
        Public Property EnabledOnlyOnFilter As Object
        Public Property EnterJump As Boolean
        Public Property Filter As String
        Public Property FilterDelegate As Object
        Public Property HotLinkType As Object
        Public Property IgnoreKeyUp As Object
        Public Property IsModeSet As Object
        Public Property IsValid As Object
        Public Property JumpToElem As Object
        Public Property JumpValidationStr As Object
        Public Property KeyboardLayout As Object
        Public Property Label As Object
        Public Property MandatoryEntry As Object
        Public Property MaxListSize As Object
        Public Property Mode As Object
        Public Property NodeTypeField As Object
        Public Property OldValue As Object
        Public Property OleDbConn As Object
        Public Property OrderBy As Object
        Public Property ParentCell As Object
        Public Property ParentChildRelation As Object
        Public Property ParentHolder As Object
        Public Property RowMember As String
        Public Property SkipOneValidation As Object
        Public Property SortDesc As Object
        Public Property SourceField As String
        Public Property SourceTable As String
        Public Property StatusMessage As Object
        Public Property SuspendValueChanged As Object
        Public Property TableRowMember As Object
        Public Property TagColumn As Object
        Public Property TitlePlacement As Object
        Public Property ToColor As Object
        Public Property ValidValueCheck As Object
        Public Property ValidateCache As Object
        Public Property ValidationMsg As Object
        Public Property Value2 As Object
        Public Property ValueCheck As Object

        ''' <summary>Offers the distinct values of SourceTable.SourceField as the text box's suggestions.</summary>
        Public Sub LoadAutoCompleteSource()
            Dim dt = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(String.Format("SELECT DISTINCT {0} FROM {1}", SourceField, SourceTable), False)
            AutoCompleteCustomSource.Clear()
            AutoCompleteCustomSource.AddRange(dt.Rows.Cast(Of DataRow).Select(Function(r) CommonRes.GetStr(r(0))).ToArray())
            AutoCompleteSource = AutoCompleteSource.CustomSource
            AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End Sub

        ''' <summary>The rows of RowMember, DisplayedFields only, filtered by Filter.</summary>
        Public Function LoadList() As DataView
            Dim fields = If(String.IsNullOrEmpty(DisplayedFields), "*", DisplayedFields)
            Dim view = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(String.Format("SELECT {0} FROM {1}", fields, RowMember), False).DefaultView
            view.RowFilter = If(Filter, "")
            Return view
        End Function

        Public Sub ShowList()
            If RowMember.Contains(".") Then
                Dim parts = RowMember.Split("."c)
                Dim editor = CType(CommonRes.LoadProgram(parts(1), parts(0)), CommonRes.IRKbaseAction).DoAction(Split(DisplayedFields, ",")(0), Text)
                CType(editor, Form).ShowDialog()
                Return
            End If
            Using list As New Form With {.Text = Caption, .StartPosition = FormStartPosition.CenterParent, .Width = 600, .Height = 400}
                Dim grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .DataSource = LoadList()}
                list.Controls.Add(grid)
                AddHandler grid.DataBindingComplete, Sub()
                                                         Dim headers = Split(ColumnHeaders, ",")
                                                         For i = 0 To Math.Min(headers.Length, grid.Columns.Count) - 1
                                                             If headers(i) <> "" Then grid.Columns(i).HeaderText = headers(i).Trim()
                                                         Next
                                                     End Sub
                AddHandler grid.CellDoubleClick, Sub() list.DialogResult = DialogResult.OK
                If list.ShowDialog(FindForm()) = DialogResult.OK AndAlso grid.CurrentRow IsNot Nothing Then
                    Text = CommonRes.GetStr(CType(grid.CurrentRow.DataBoundItem, DataRowView)(BoundColumn))
                End If
            End Using
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.F4 Then
                ShowList()
            ElseIf e.KeyCode = Keys.Enter AndAlso EnterJump Then
                Parent.SelectNextControl(Me, True, True, True, True)
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            ShowList()
            MyBase.OnDoubleClick(e)
        End Sub
    End Class
End Namespace

Namespace RKbaseControlLib
    Public Enum LookupModes
        List
        WholeString
    End Enum

    Public Enum DynTitlePlacement
        Left
    End Enum

    Public Enum HotLinkTypeEnum
        DropDown
    End Enum

    Public Class RKbaseLookup
        Inherits TelvaRaControlLib.TelvaRaLookup
    End Class
End Namespace
