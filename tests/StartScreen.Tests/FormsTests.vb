Imports StartScreen

Public Class FormsTests
    ''' <summary>Every form and control of the program can be created and shown, its resources read and its Load run.</summary>
    <Fact>
    Public Sub EveryFormAndControl_CanBeCreatedAndShown()
        ' Starts from a fresh database, so forms that query while loading see the same rows on
        ' every run.
        Db.Reset()
        Dim errors As New List(Of String)
        Dim current As String = ""
        ' Exceptions on the UI thread are recorded under the name of the type being shown instead
        ' of ending the test, so one run reports every failing form at once.
        Dim handler As Threading.ThreadExceptionEventHandler = Sub(s, e) errors.Add(current & ": " & e.Exception.ToString())
        AddHandler Application.ThreadException, handler
        Try
            Dim types = GetType(frmMain).Assembly.GetTypes().Where(Function(t) GetType(Control).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso t.GetConstructor(Type.EmptyTypes) IsNot Nothing)
            ' Only concrete controls with a parameterless constructor pass the filter; fixing the
            ' count makes an added or removed form fail here until the number is updated.
            Assert.Equal(19, types.Count())
            For Each t In types
                current = t.Name
                Dim opened = Ui.Opened(Sub()
                                           ' frmMain is built through the application's start path
                                           ' rather than its bare constructor, so it is tested as
                                           ' the program starts it.
                                           Dim c As Control = If(t Is GetType(frmMain), StartScreen.My.MyApplication.CreateStartScreen(), Activator.CreateInstance(t))
                                           ' frmComponentQtys gets a ClassID before Show, because
                                           ' its load runs during Show.
                                           If TypeOf c Is frmComponentQtys Then CType(c, frmComponentQtys).ClassID = "P1"
                                           ' A control that is not a Form is placed in a new Form,
                                           ' so Show creates its handle and raises its load
                                           ' events.
                                           Dim f = If(TryCast(c, Form), New Form)
                                           If f IsNot c Then f.Controls.Add(c)
                                           f.Show()
                                           Pump(100)
                                           f.Dispose()
                                       End Sub)
                ' Error windows opened while the type was shown count as failures too, reported
                ' with their texts.
                errors.AddRange(opened.Where(Function(f) f.Text = "Error").Select(Function(f) t.Name & ": " & Ui.Texts(f)))
            Next
        Finally
            ' The handler is removed in Finally, so later tests in the same process add nothing to
            ' this list.
            RemoveHandler Application.ThreadException, handler
        End Try
        Assert.True(errors.Count = 0, String.Join(vbLf, errors))
    End Sub
End Class
