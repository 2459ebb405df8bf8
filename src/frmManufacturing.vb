' A manufacturing menu form that opens other programs and views through CommonRes and passes
' browse events on to its host. Each link click calls a private opener, which loads a program or
' view, sets its ItemProperties and then runs or shows it. Exceptions are passed to
' ErrHandler.ShowErr so a failed launch does not escape the event handler. Key loads from the
' embedded browser are raised again as this form's own KeyLoaded event.
Imports TelvaRaCommon
Imports TelvaRaControlLib

Public Class frmManufacturing

    Public Delegate Sub KeyLoad(ByVal type As ctlView.Views, ByVal key As Object)
    Public Delegate Sub ShowSalesOrder(ByVal id As Integer)

    Public Event KeyLoaded As KeyLoad
    Public Event ShowSalesOrder_Requested As ShowSalesOrder
    ''' <summary>
    ''' Exposes the embedded browser so a host can work with it directly.
    ''' </summary>
    Public ReadOnly Property Browser() As ctlBrowse
        Get
            Return Me.CtlBrowse1
        End Get
    End Property

    Private Sub OpenQuickRoute()
        Dim ip As CommonRes.IRKbaseItemObject = CommonRes.LoadProgram("TechnologyDefinition", "Technology")
        ' The property is set before Execute so the loaded program has it when it runs.
        ip.ItemProperties("DATA1") = "quick_route"
        ip.Execute()
    End Sub
    Private Sub OpenShopOrderGenerator()
        Dim ip As CommonRes.IRKbaseItemObject = CommonRes.LoadProgram("OrderRequirements2", "Manufacturing")
        ip.ItemProperties("DATA1") = "requirements"
        ip.Execute()
    End Sub

    ''' <summary>
    ''' Loads the same program as OpenShopOrderGenerator and differs only in the DATA1 value it
    ''' passes.
    ''' </summary>
    Private Sub OpenInternalShopOrderGenerator()
        Dim ip As CommonRes.IRKbaseItemObject = CommonRes.LoadProgram("OrderRequirements2", "Manufacturing")
        ip.ItemProperties("DATA1") = "requirementsComp"
        ip.Execute()
    End Sub

    Private Sub OpenImportSalesOrder()
        ' CType throws if LoadView returns something other than a frmView; the click handler's
        ' Catch then reports it.
        Dim vp As frmView = CType(CommonRes.LoadView("SalesOrder", "OrderProcessing"), frmView)
        ' Both properties are set before Show so the view has them when it opens.
        vp.ItemProperties("InputKeyField") = "SalesOrderHeader.SalesOrderHeaderID"
        vp.ItemProperties("AUTOSETFILTER") = 0
        vp.Show()
    End Sub

    Private Sub quickRoute_Clicked(sender As Object, e As EventArgs) Handles quickRoute.Clicked
        Try
            OpenQuickRoute()
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub createShopOrder_Clicked(sender As Object, e As EventArgs) Handles createShopOrder.Clicked
        Try
            OpenShopOrderGenerator()
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub ImageLink1_Clicked(sender As Object, e As EventArgs) Handles internalShopOrder.Clicked
        Try
            OpenInternalShopOrderGenerator()
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub importSalesOrder_Clicked(sender As Object, e As EventArgs) Handles importSalesOrder.Clicked
        Try
            OpenImportSalesOrder()
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Forwards the browser's view type and key unchanged, so hosts need only subscribe to this
    ''' form.
    ''' </summary>
    Private Sub CtlBrowse1_KeyLoaded(ByVal type As ctlView.Views, ByVal key As Object) Handles CtlBrowse1.KeyLoaded
        RaiseEvent KeyLoaded(type, key)
    End Sub

    Private Sub frmManufacturing_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' lnkFix is shown only when the current user's EmployeeID equals this exact value.
            If CommonRes.CurrentUser.EmployeeID = 110 Then
                lnkFix.Visible = True
            Else
                lnkFix.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkFix.LinkClicked
        Dim excel As New MSExcelHelper("C:\Users\User1\Documents\list2.xlsx")
        Dim dta As DataTable = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable("select * from _temp where old like '02-16%' or old like '02-17%'", False)
    End Sub
End Class
