Public Class PositivePayTests

    <Fact>
    Public Sub OpeningThePageListsTheEligibleAccountsFiveToAPage()
        Dim browser As New Browser(1001)
        Assert.Equal({"001110000101", "001120000102", "001240000104", "001210000105", "001320000107"}, browser.Accounts())
        Assert.Equal({0}, browser.CheckedRows())
        Assert.Equal("SB/001110000101", browser.AccountNumber())
    End Sub

End Class
