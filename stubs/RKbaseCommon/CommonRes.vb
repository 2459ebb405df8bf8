' Stand-in for the framework's common resources: the signed-in user, value conversions, App.config settings,
' registry values and form positions, and the loader of the suite's other programs and views.
Imports System.Configuration
Imports Microsoft.Win32

Namespace RKbaseCommon
    Public Class CommonRes
        Public Class UserInfo
            Public Property EmployeeID As Integer
            Public Property UserName As String
            Public Property EmployeeName As String
        End Class

        ''' <summary>A program of the suite, opened by name.</summary>
        Public Interface IRKbaseAction
            Function DoAction(action As String, ParamArray args() As Object) As Object
        End Interface

        Public Interface IRKbaseItemObject
            Property ItemProperties(key As String) As Object
            Sub Execute()
        End Interface

        Public Interface IWarningMgr
            Event StatusChanged(count As Integer)
            Sub ShowUI()
        End Interface

        ''' <summary>Named values; Add takes the value first and the key second.</summary>
        Public Class RKbaseDictionary
            Private ReadOnly mItems As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            Public Sub Add(value As Object, key As String)
                mItems(key) = value
            End Sub
            Default Public Property Item(key As String) As Object
                Get
                    Dim value As Object = Nothing
                    mItems.TryGetValue(key, value)
                    Return value
                End Get
                Set(value As Object)
                    mItems(key) = value
                End Set
            End Property
            Public ReadOnly Property Keys As ICollection(Of String)
                Get
                    Return mItems.Keys
                End Get
            End Property
        End Class

        Public Class TelvaRaDictionary
            Inherits RKbaseDictionary
        End Class

        ''' <summary>One condition of a report filter: Table.Field Condition FieldValues.</summary>
        Public Class DFQFilter
            Public Property TableName As String
            Public Property FieldName As String
            Public Property FieldType As String
            Public Property Condition As String
            Public ReadOnly Property FieldValues As New Collection
            Public Overrides Function ToString() As String
                Dim values As New List(Of String)
                For Each v In FieldValues
                    values.Add(CStr(v))
                Next
                Return String.Format("{0}.{1} {2} {3}", TableName, FieldName, Condition, String.Join(", ", values))
            End Function
        End Class

        Public Shared Property CurrentUser As UserInfo

        ''' <summary>Signs in the employee whose user name is given, reading EmployeeMaster.</summary>
        Public Shared Function SignIn(userName As String) As UserInfo
            Dim dt = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable("SELECT EmployeeNo, EmployeeName, UserName FROM EmployeeMaster WHERE UserName=@PARAM0", False, userName)
            If dt.Rows.Count = 0 Then Throw New ApplicationException("Unknown user " & userName)
            CurrentUser = New UserInfo With {.EmployeeID = GetInt(dt.Rows(0)("EmployeeNo")), .EmployeeName = GetStr(dt.Rows(0)("EmployeeName")), .UserName = GetStr(dt.Rows(0)("UserName"))}
            Return CurrentUser
        End Function

        Public Shared Function GetInt(value As Object) As Integer
            Return CInt(Math.Round(GetDbl(value)))
        End Function

        Public Shared Function GetLong(value As Object) As Long
            Return CLng(Math.Round(GetDbl(value)))
        End Function

        Public Shared Function GetDbl(value As Object) As Double
            If value Is Nothing OrElse IsDBNull(value) Then Return 0
            If TypeOf value Is Boolean Then Return CDbl(value)
            Dim result As Double
            If Double.TryParse(value.ToString(), result) Then Return result
            Return 0
        End Function

        Public Shared Function GetBool(value As Object) As Boolean
            If value Is Nothing OrElse IsDBNull(value) Then Return False
            If TypeOf value Is Boolean Then Return value
            Dim b As Boolean
            If Boolean.TryParse(value.ToString(), b) Then Return b
            Return GetDbl(value) <> 0
        End Function

        Public Shared Function GetDate(value As Object) As Date
            If value Is Nothing OrElse IsDBNull(value) Then Return Date.MinValue
            If TypeOf value Is Date Then Return value
            Dim d As Date
            If Date.TryParse(value.ToString(), d) Then Return d
            Return Date.MinValue
        End Function

        Public Shared Function GetStr(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Return value.ToString()
        End Function

        Public Shared Function SettingStr(name As String) As String
            Return If(ConfigurationManager.AppSettings(name), "")
        End Function

        Public Shared Function SettingInt(name As String) As Integer
            Return GetInt(SettingStr(name))
        End Function

        Public Shared Function GetServerDatePart() As Date
            Return GetDate(MSSqlHelper.GlobalMSSqlHelper.ExecuteScalar("SELECT CURDATE()"))
        End Function

        ''' <summary>The next free key of a table whose key column is the table name followed by ID.</summary>
        Public Shared Function GetTableCounter(table As String, conn As Object, trans As Object) As Integer
            Return GetInt(MSSqlHelper.GlobalMSSqlHelper.ExecuteScalar(String.Format("SELECT IFNULL(MAX({0}ID), 0) + 1 FROM {0}", table)))
        End Function

        Private Shared Function RegistryKey(section As String) As RegistryKey
            Return Registry.CurrentUser.CreateSubKey("Software\RKbase\" & section)
        End Function

        Public Shared Function GetValueFromRegistry(section As String, key As String) As Object
            Using k = RegistryKey(section)
                Return k.GetValue(key)
            End Using
        End Function

        Public Shared Sub SaveValueInRegistry(section As String, key As String, value As Object)
            Using k = RegistryKey(section)
                k.SetValue(key, value)
            End Using
        End Sub

        Public Shared Sub SaveFormPos(frm As Form, name As String)
            Dim bounds = If(frm.WindowState = FormWindowState.Normal, frm.Bounds, frm.RestoreBounds)
            SaveValueInRegistry("FormPos", name, String.Join(",", bounds.Left, bounds.Top, bounds.Width, bounds.Height, CInt(frm.WindowState)))
        End Sub

        Public Shared Function LoadProgram(program As String, moduleName As String) As Object
            Return New ProgramStandIn(program, moduleName)
        End Function

        ''' <summary>Creates the document view window of the named view (TelvaRaControlLib.frmView).</summary>
        Public Shared Function LoadView(view As String, moduleName As String) As Object
            Return Activator.CreateInstance(Type.GetType("TelvaRaControlLib.frmView, RKbaseControlLib", True), view, moduleName)
        End Function
    End Class
End Namespace

Namespace TelvaRaCommon
    Public Class CommonRes
        Inherits RKbaseCommon.CommonRes
    End Class
End Namespace
