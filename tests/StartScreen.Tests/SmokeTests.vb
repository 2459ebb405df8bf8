Public Class SmokeTests
    <Fact>
    Public Sub Translate()
        Assert.Equal("SELECT a FROM b LIMIT 1", RKbaseCommon.MSSqlHelper.Translate("SELECT TOP 1 a FROM b"))
    End Sub
End Class
