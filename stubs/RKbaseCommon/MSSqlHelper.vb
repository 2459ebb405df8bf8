' Stand-in for the framework's SQL Server helper: runs the program's T-SQL on the MariaDB stand-in through
' MySqlConnector, binding @PARAM0..n by position and translating only the T-SQL forms that MariaDB lacks.
Imports System.Text.RegularExpressions
Imports MySqlConnector

Namespace RKbaseCommon
    Public Class MSSqlHelper
        Public Shared Property GlobalMSSqlHelper As MSSqlHelper
        Private mConnection As MySqlConnection
        Private mTransaction As MySqlTransaction

        Public Sub New(connectionString As String)
            mConnection = New MySqlConnection(connectionString)
        End Sub

        Public ReadOnly Property Connection As MySqlConnection
            Get
                If mConnection.State <> ConnectionState.Open Then
                    mConnection.Open()
                    Using cmd As New MySqlCommand("SET SESSION sql_mode=CONCAT(@@sql_mode, ',MSSQL')", mConnection)
                        cmd.ExecuteNonQuery()
                    End Using
                End If
                Return mConnection
            End Get
        End Property

        Public ReadOnly Property Transaction As MySqlTransaction
            Get
                Return mTransaction
            End Get
        End Property

        Public Shared Function Translate(sql As String) As String
            sql = Regex.Replace(sql, "\bIsNull\s*\(", "IFNULL(", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\bAS\s+varchar\s*\(", "AS CHAR(", RegexOptions.IgnoreCase)
            ' A comment may touch its dashes in T-SQL; MariaDB needs a space after them.
            sql = Regex.Replace(sql, "--(?=\S)", "-- ")
            ' A column name that T-SQL leaves free and MariaDB reserves.
            sql = Regex.Replace(sql, "(?<![\w\[.`])Precision(?=\s*[,)])", "[Precision]", RegexOptions.IgnoreCase)
            ' T-SQL allows a bare * after other columns and DELETE without FROM.
            sql = Regex.Replace(sql, ",\s*\*\s+from\s+([\w.]+)\s+(\w+)", ", $2.* FROM $1 $2", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "^\s*DELETE\s+(?!FROM\b)", "DELETE FROM ", RegexOptions.IgnoreCase)
            ' T-SQL joins strings with +: (a + 'text' + b).
            sql = Regex.Replace(sql, "\(\s*([\w.]+)\s*\+\s*('[^']*')\s*\+\s*([\w.]+)\s*\)", "CONCAT($1, $2, $3)")
            sql = Regex.Replace(sql, "\bOUTER\s+APPLY\s+(exact\.fGetFirstRelease)\s*\(([^)]*)\)\s*(\w+)", "LEFT JOIN $1 $3 ON $3.ComponentID=$2", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "^\s*select\s+\*\s+from\s+(exact\.fGetProducedPArts\s*\()", "CALL $1", RegexOptions.IgnoreCase)
            ' Only the first TOP n is turned into a LIMIT n appended at the very end of the
            ' statement. SELECT TOP 5 a FROM t ORDER BY a becomes SELECT a FROM t ORDER BY a LIMIT
            ' 5. A TOP inside a subquery therefore limits the outer result here, whereas SQL
            ' Server limits only the SELECT that holds it.
            Dim top As Match = Regex.Match(sql, "\bSELECT\s+TOP\s+(\d+)\s", RegexOptions.IgnoreCase)
            If top.Success Then
                sql = sql.Substring(0, top.Index) & "SELECT " & sql.Substring(top.Index + top.Length) & " LIMIT " & top.Groups(1).Value
            End If
            Return sql
        End Function

        Protected Overridable Function CreateCommand(sql As String, args() As Object) As MySqlCommand
            Dim cmd As New MySqlCommand(Translate(sql), Connection, mTransaction)
            If args IsNot Nothing Then
                For i As Integer = 0 To args.Length - 1
                    cmd.Parameters.AddWithValue("@PARAM" & i, If(args(i), DBNull.Value))
                Next
            End If
            Return cmd
        End Function

        Public Function LoadDataTable(sql As String) As DataTable
            Return LoadDataTable(sql, False)
        End Function

        Public Function LoadDataTable(sql As String, withKeys As Boolean, ParamArray args() As Object) As DataTable
            Dim dt As New DataTable
            FillDataTable(dt, sql, withKeys, args)
            Return dt
        End Function

        Public Sub FillDataTable(dt As DataTable, sql As String)
            FillDataTable(dt, sql, False)
        End Sub

        Public Sub FillDataTable(dt As DataTable, sql As String, withKeys As Boolean, ParamArray args() As Object)
            Using da As New MySqlDataAdapter(CreateCommand(sql, args))
                If withKeys Then da.MissingSchemaAction = MissingSchemaAction.AddWithKey
                da.Fill(dt)
            End Using
            dt.ExtendedProperties("SelectSql") = sql
            dt.ExtendedProperties("SelectArgs") = args
        End Sub

        Public Sub FillSchema(dt As DataTable, sql As String)
            Using da As New MySqlDataAdapter(CreateCommand(sql, Nothing))
                da.FillSchema(dt, SchemaType.Source)
            End Using
            dt.ExtendedProperties("SelectSql") = sql
        End Sub

        ''' <summary>Writes the added, changed and deleted rows of a table loaded or shaped by this helper back to its source table.</summary>
        Public Function Update(dt As DataTable) As Integer
            Using da As New MySqlDataAdapter(CreateCommand(dt.ExtendedProperties("SelectSql"), dt.ExtendedProperties("SelectArgs")))
                Using cb As New MySqlCommandBuilder(da)
                    Return da.Update(dt)
                End Using
            End Using
        End Function

        Public Function ExecuteScalar(sql As String, ParamArray args() As Object) As Object
            Using cmd = CreateCommand(sql, args)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Public Function ExecuteNonQuery(sql As String, ParamArray args() As Object) As Integer
            Using cmd = CreateCommand(sql, args)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Sub BeginTransaction()
            mTransaction = Connection.BeginTransaction()
        End Sub

        Public Sub CommitTransaction()
            mTransaction.Commit()
            mTransaction = Nothing
        End Sub

        Public Sub RollbackTransaction()
            mTransaction.Rollback()
            mTransaction = Nothing
        End Sub
    End Class

    ''' <summary>Stand-in for the Made2Manage FoxPro helper: reads the m2m database of the MariaDB stand-in, with ? placeholders bound by position.</summary>
    Public Class FoxProHelper
        Inherits MSSqlHelper

        Public Sub New(connectionString As String)
            MyBase.New(connectionString)
        End Sub

        Protected Overrides Function CreateCommand(sql As String, args() As Object) As MySqlCommand
            Dim i As Integer = -1
            Return MyBase.CreateCommand(Regex.Replace(sql, "\?", Function(m)
                                                                      i += 1
                                                                      Return "@PARAM" & i
                                                                  End Function), args)
        End Function
    End Class
End Namespace

Namespace TelvaRaCommon
    Public Class MSSqlHelper
        Inherits RKbaseCommon.MSSqlHelper
        Public Sub New(connectionString As String)
            MyBase.New(connectionString)
        End Sub
    End Class

    Public Class FoxProHelper
        Inherits RKbaseCommon.FoxProHelper
        Public Sub New(connectionString As String)
            MyBase.New(connectionString)
        End Sub
    End Class
End Namespace
