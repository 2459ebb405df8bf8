' Stand-ins for the framework's grids and grid columns: a DataGridView that binds a DataTable and filters it with
' a DataView row filter of the bound table; the framework's designer-only settings are plain properties.
Namespace TelvaRaControlLib
    Public Class TelvaRaFilterGrid
        Inherits DataGridView
        Private mFilter As String
        Private mFilteredTable As DataTable

        Public Property _Name As String
        Public Property AllowPasteRows As Boolean
        Public Property Caption As String
        Public Property ChildGrid As Object
        Public Property DBTable As String
        Public Property EnabledInput As Boolean
        Public Property IsChildGrid As Boolean
        Public Property MasterGrid As Object
        Public Property ParentHolder As Object
        Public Property ShowCopyMenu As Boolean
        Public Property ShowRowHeaderNumbers As Boolean
        Public Property ShowSummaryTooltip As Boolean
        Public Property SortFields As String

        Public Property AllowNew As Boolean
            Get
                Return AllowUserToAddRows
            End Get
            Set(value As Boolean)
                AllowUserToAddRows = value
            End Set
        End Property

        Public Property AllowDelete As Boolean
            Get
                Return AllowUserToDeleteRows
            End Get
            Set(value As Boolean)
                AllowUserToDeleteRows = value
            End Set
        End Property

        ''' <summary>A DataView row filter of the bound table; Bind keeps it for the new table, assigning DataSource another table drops it. Nothing leaves a bound view's own filter.</summary>
        Public Property Filter As String
            Get
                Return mFilter
            End Get
            Set(value As String)
                mFilter = value
                ApplyFilter()
            End Set
        End Property

        Public Sub Bind(dt As DataTable)
            mFilteredTable = dt
            DataSource = If(dt Is Nothing, Nothing, New DataView(dt))
        End Sub

        Private Sub ApplyFilter()
            Dim view = If(TryCast(DataSource, DataView), TryCast(DataSource, DataTable)?.DefaultView)
            If view IsNot Nothing AndAlso mFilter IsNot Nothing Then view.RowFilter = mFilter
        End Sub

        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            Dim table = If(TryCast(DataSource, DataView)?.Table, TryCast(DataSource, DataTable))
            If table IsNot mFilteredTable Then mFilter = Nothing
            mFilteredTable = table
            ApplyFilter()
            MyBase.OnDataSourceChanged(e)
        End Sub
    End Class

    Public Class TelvaRaTextColumn
        Inherits RKbaseControlLib.RKbaseTextColumn
    End Class
End Namespace

Namespace RKbaseControlLib
    Public Class RKbaseFilterGrid
        Inherits TelvaRaControlLib.TelvaRaFilterGrid
    End Class

    Public Class RKbaseGrid
        Inherits TelvaRaControlLib.TelvaRaFilterGrid
    End Class

    Public Class RKbaseTextColumn
        Inherits DataGridViewTextBoxColumn

        Public Property Multiline As Boolean
            Get
                Return DefaultCellStyle.WrapMode = DataGridViewTriState.True
            End Get
            Set(value As Boolean)
                DefaultCellStyle.WrapMode = If(value, DataGridViewTriState.True, DataGridViewTriState.NotSet)
            End Set
        End Property
    End Class

    Public Class RKbaseDropDownColumn
        Inherits DataGridViewComboBoxColumn

        ''' <summary>False shows the value as text only.</summary>
        Public Property Enabled As Boolean
            Get
                Return DisplayStyle <> DataGridViewComboBoxDisplayStyle.Nothing
            End Get
            Set(value As Boolean)
                DisplayStyle = If(value, DataGridViewComboBoxDisplayStyle.DropDownButton, DataGridViewComboBoxDisplayStyle.Nothing)
                [ReadOnly] = Not value
            End Set
        End Property
    End Class
End Namespace
