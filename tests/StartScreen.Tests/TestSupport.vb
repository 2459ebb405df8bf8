Imports System.Reflection
Imports RKbaseCommon

' The tests share one database and one display, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The database stand-in, reached through the start's own connection.</summary>
Public Module Db
    Public Function Sql() As MSSqlHelper
        StartScreen.My.MyApplication.ConnectDatabase()
        Return MSSqlHelper.GlobalMSSqlHelper
    End Function

    ''' <summary>Empties every table and signs the employee in as the start does (App.config's user name).</summary>
    Public Sub Reset(Optional employeeNo As Integer = 1)
        Dim helper = Sql()
        For Each row As DataRow In helper.LoadDataTable("SELECT TABLE_SCHEMA, TABLE_NAME FROM information_schema.TABLES WHERE TABLE_SCHEMA IN ('exact','m2m') AND TABLE_TYPE='BASE TABLE'").Rows
            helper.ExecuteNonQuery(String.Format("DELETE FROM {0}.{1}", row(0), row(1)))
        Next
        Exec("INSERT INTO EmployeeMaster(EmployeeNo, EmployeeName, UserName) VALUES(@PARAM0, 'John Doe', @PARAM1)", employeeNo, CommonRes.SettingStr("UserName"))
        CommonRes.SignIn(CommonRes.SettingStr("UserName"))
    End Sub

    Public Sub Exec(sql As String, ParamArray args() As Object)
        MSSqlHelper.GlobalMSSqlHelper.ExecuteNonQuery(sql, args)
    End Sub

    Public Function Scalar(sql As String, ParamArray args() As Object) As Object
        Return MSSqlHelper.GlobalMSSqlHelper.ExecuteScalar(sql, args)
    End Function
End Module

''' <summary>Drives the forms: pumps messages, reaches private members and closes the dialogs that open.</summary>
Public Module Ui
    Private Const Flags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase

    Public Sub Pump(Optional ms As Integer = 100)
        Dim until = Date.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Date.Now < until
    End Sub

    ''' <summary>A field or property of the object, private ones included.</summary>
    Public Function Member(obj As Object, name As String) As Object
        Dim t = obj.GetType()
        While t IsNot Nothing
            Dim p = t.GetProperty(name, Flags Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(obj)
            Dim f = t.GetField(name, Flags Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(obj)
            t = t.BaseType
        End While
        Throw New MissingMemberException(obj.GetType().Name, name)
    End Function

    ''' <summary>Calls a method of the object, private ones included.</summary>
    Public Function Invoke(obj As Object, name As String, ParamArray args() As Object) As Object
        Try
            Return obj.GetType().GetMethods(Flags).First(Function(m) String.Equals(m.Name, name, StringComparison.OrdinalIgnoreCase) AndAlso m.GetParameters().Length = args.Length).Invoke(obj, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>Raises a control's Click as a mouse click would.</summary>
    Public Sub Click(control As Object)
        If TypeOf control Is ToolStripItem Then
            CType(control, ToolStripItem).PerformClick()
        ElseIf TypeOf control Is LinkLabel Then
            Invoke(control, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
        Else
            Invoke(control, "OnClick", EventArgs.Empty)
        End If
        Pump(50)
    End Sub

    ''' <summary>Types the text into a box and leaves it, which validates it.</summary>
    Public Sub Enter(box As Control, text As String)
        box.Text = text
        Invoke(box, "OnValidated", EventArgs.Empty)
        Pump(50)
    End Sub

    ''' <summary>The forms opened while the action ran, other than those open before; modal ones are closed with the result given.</summary>
    Public Function Opened(action As Action, Optional result As DialogResult = DialogResult.Cancel) As List(Of Form)
        Dim before = Application.OpenForms.Cast(Of Form).ToList()
        Dim found As New List(Of Form)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not before.Contains(f) AndAlso Not found.Contains(f) Then found.Add(f)
                                       If f.Modal AndAlso Not before.Contains(f) Then f.DialogResult = result
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
            Pump(100)
        Finally
            timer.Dispose()
        End Try
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If Not before.Contains(f) AndAlso Not found.Contains(f) Then found.Add(f)
        Next
        Return found
    End Function

    ''' <summary>Runs work on the first new form of type T while it is open (a modal dialog too), then closes it; gives that form, or Nothing.</summary>
    Public Function InDialog(Of T As Form)(open As Action, Optional work As Action(Of T) = Nothing) As T
        Dim before = Application.OpenForms.Cast(Of Form).ToList()
        Dim found As T = Nothing
        Dim failure As Exception = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   found = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) Not before.Contains(f) AndAlso f.Visible)
                                   If found Is Nothing Then Return
                                   timer.Stop()
                                   Pump(100)
                                   Try
                                       If work IsNot Nothing Then work(found)
                                   Catch ex As Exception
                                       failure = ex
                                   End Try
                                   If Not found.IsDisposed Then found.Close()
                               End Sub
        timer.Start()
        Try
            open()
            Pump(100)
        Finally
            timer.Dispose()
        End Try
        If failure IsNot Nothing Then Throw failure
        Return found
    End Function

    ''' <summary>The text of every label and list in a form, for asserting what it shows.</summary>
    Public Function Texts(root As Control) As String
        Dim sb As New Text.StringBuilder(root.Text & vbLf)
        Dim message = root.GetType().GetField("msgbox_text", Flags)
        If message IsNot Nothing Then sb.Append(message.GetValue(root) & vbLf)
        For Each c As Control In root.Controls
            sb.Append(Texts(c))
            If TypeOf c Is ListBox Then
                For Each item In CType(c, ListBox).Items
                    sb.Append(item.ToString() & vbLf)
                Next
            End If
        Next
        Return sb.ToString()
    End Function

    Public Sub CloseAll(before As IEnumerable(Of Form))
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If Not before.Contains(f) Then f.Dispose()
        Next
    End Sub
End Module

''' <summary>The start screen as the program's start builds it, shown, and closed again after the test.</summary>
Public Class StartedScreen
    Implements IDisposable
    Public ReadOnly Main As StartScreen.frmMain

    Public Sub New(Optional employeeNo As Integer = 1, Optional keepRows As Boolean = False)
        If Not keepRows Then Db.Reset(employeeNo)
        Main = StartScreen.My.MyApplication.CreateStartScreen()
        Main.Show()
        Pump(300)
    End Sub

    Public Function Panel(name As String) As Object
        Return Member(Main, name)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Main.Dispose()
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Pump(50)
    End Sub
End Class
