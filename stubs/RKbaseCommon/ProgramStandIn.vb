' Stand-in for the suite's other programs (ShippingDashboard, ComponentDefinition, TechnologyDefinition,
' OrderRequirements2, WarehouseBrowser, ProductBrowser ...), which are not rebuilt: a window that names the program,
' its module, the action and its arguments.
Namespace RKbaseCommon
    Public Class ProgramStandIn
        Implements CommonRes.IRKbaseAction, CommonRes.IRKbaseItemObject

        Public ReadOnly Property Program As String
        Public ReadOnly Property ModuleName As String
        Private ReadOnly mProperties As New CommonRes.RKbaseDictionary

        Public Sub New(program As String, moduleName As String)
            Me.Program = program
            Me.ModuleName = moduleName
        End Sub

        Public Property ItemProperties(key As String) As Object Implements CommonRes.IRKbaseItemObject.ItemProperties
            Get
                Return mProperties(key)
            End Get
            Set(value As Object)
                mProperties(key) = value
            End Set
        End Property

        Public Function DoAction(action As String, ParamArray args() As Object) As Object Implements CommonRes.IRKbaseAction.DoAction
            Return New ProgramForm(Program, ModuleName, action, args)
        End Function

        Public Sub Execute() Implements CommonRes.IRKbaseItemObject.Execute
            Dim values As New List(Of Object)
            For Each key In mProperties.Keys
                values.Add(key & "=" & CommonRes.GetStr(mProperties(key)))
            Next
            Call New ProgramForm(Program, ModuleName, "execute", values.ToArray()).Show()
        End Sub
    End Class

    Public Class ProgramForm
        Inherits Form
        Public ReadOnly Lines As New ListBox With {.Dock = DockStyle.Fill}

        Public Sub New(program As String, moduleName As String, action As String, args() As Object)
            Text = program & " - " & moduleName
            Lines.Items.Add("Program: " & program)
            Lines.Items.Add("Module: " & moduleName)
            Lines.Items.Add("Action: " & action)
            For Each a In If(args, New Object() {})
                Lines.Items.Add("Argument: " & CommonRes.GetStr(a))
            Next
            Controls.Add(Lines)
        End Sub

        ''' <summary>Called by the start screen on the ShippingDashboard program with the releases of the backlog notifications.</summary>
        Public Sub ShowBacklogNotifications(releases As List(Of String))
            For Each r In releases
                Lines.Items.Add("Backlog release: " & r)
            Next
        End Sub
    End Class
End Namespace
