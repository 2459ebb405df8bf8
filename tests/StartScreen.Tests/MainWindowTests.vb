Imports StartScreen

''' <summary>The main window as the start builds it, driven through its buttons.</summary>
Public Class MainWindowTests
    <Fact>
    Public Sub Start_BuildsEveryPanelAndSignsIn()
        Using s As New StartedScreen()
            For Each name In {"frmQualityLeft", "frmManufacturing", "frmSales", "frmCustomerServiceLookup", "frmInventory"}
                Assert.Same(s.Main.tableMain, CType(s.Panel(name), Form).Parent)
            Next
            Assert.Equal(1, RKbaseCommon.CommonRes.CurrentUser.EmployeeID)
            Assert.False(s.Main.btnHelp.Visible)
        End Using
    End Sub
End Class
