''' <summary>
''' Exercises the positive pay entry page end to end over HTTP through Browser. Each test signs in
''' for a customer and then drives the account grid, the cheque fields and the buttons. It checks
''' the rendered page, the message box and the registration record file. Customer 1001 is expected
''' to have seven eligible accounts across two grid pages, and customer 1002 none. Registrations
''' stay in the record file across runs, so each test that registers uses a fresh cheque number and
''' looks up only its own record.
''' </summary>
Public Class PositivePayTests

    ''' <summary>
    ''' The page's cleared date box and the recorded dates are compared against this string, so the
    ''' site and the tests must format short dates the same way.
    ''' </summary>
    Private Shared ReadOnly Today As String = Date.Today.ToShortDateString()

    ''' <summary>A cheque number of its own for each registration, as the record lasts across runs.</summary>
    Private Shared Function NewChequeNumber() As String
        ' Gives a six-digit number from 100000 to 999999. Reusing a number from an earlier run
        ' would make the first submit meet the duplicate refusal.
        Return New Random().Next(100000, 1000000).ToString()
    End Function

    ''' <summary>The registration that the service stand-in recorded for a cheque number, or Nothing.</summary>
    Private Shared Function Recorded(ByVal chequeNumber As String) As String
        ' Goes two folders up from the test binaries to src/App_Data, the folder the site appends
        ' registrations to. This relies on that folder layout.
        Dim record As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "src", "App_Data", "PositivePay.txt")
        ' Records are separated by blank lines and each line ends in vbLf. Matching "@p_ChequeNo :
        ' 123456" followed by vbLf therefore cannot hit 1234567. A missing file splits into one
        ' empty entry, which does not match, so the result is Nothing.
        Return If(File.Exists(record), File.ReadAllText(record), "").Split({vbLf & vbLf}, StringSplitOptions.None).FirstOrDefault(Function(registration) registration.Contains("@p_ChequeNo : " & chequeNumber & vbLf))
    End Function

    Private Shared Sub AssertFieldsCleared(ByVal browser As Browser)
        ' After a successful submit or Cancel, number, amount and payee are empty and the date box
        ' holds today's date.
        Assert.Equal({"", Today, "", ""}, {"uxChequeNumber", "uxChequeDate$uxDate", "uxChequeAmount", "uxPayeeName"}.Select(Function(field) browser.Fields(Browser.Content & field)))
    End Sub

    <Fact>
    Public Sub OpeningThePageListsTheEligibleAccountsFiveToAPage()
        Dim browser As New Browser(1001)
        Assert.Equal({"001110000101", "001120000102", "001240000104", "001210000105", "001320000107"}, browser.Accounts())
        ' On first load the first row's radio is checked, and its account is shown with its type
        ' prefix.
        Assert.Equal({0}, browser.CheckedRows())
        Assert.Equal("SB/001110000101", browser.AccountNumber())
    End Sub

    <Fact>
    Public Sub ACustomerWithoutEligibleAccountsGetsTheMessageAndAnEmptyGrid()
        Dim browser As New Browser(1002)
        Assert.Equal("SB/CA/CC type of accounts required for Stop Payment Request.", browser.Message())
        Assert.Empty(browser.Accounts())
    End Sub

    <Fact>
    Public Sub ThePagerShowsTheRestOfTheAccountsWithTheFirstSelected()
        Dim browser As New Browser(1001)
        ' "Page$2" is the grid pager's argument for page two. The selection moves to that page's
        ' first row, and the shown account follows it.
        browser.Post(Browser.Grid, "Page$2")
        Assert.Equal({"001310000108", "001340000109"}, browser.Accounts())
        Assert.Equal({0}, browser.CheckedRows())
        Assert.Equal("SB/001310000108", browser.AccountNumber())
    End Sub

    <Fact>
    Public Sub TheSelectedAccountIsShownAndRegistered()
        Dim browser As New Browser(1001)
        ' Row index 2 posts as control ctl04, because Browser adds 2 to the index. That is the
        ' third listed account, 001240000104.
        browser.SelectRow(2)
        Assert.Equal("CC/001240000104", browser.AccountNumber())
        Dim chequeNumber As String = NewChequeNumber()
        browser.Type(chequeNumber, Today, "250", "Payee")
        browser.Click("uxSubmit")
        ' Account 104 carries org element 12 while 101 carries 11. The record therefore proves
        ' that the selected row was sent, not the first row.
        Assert.Contains("@p_AccountId : 104" & vbLf & "@p_LoginOrgElementId : 12" & vbLf, Recorded(chequeNumber))
        ' The grid is bound again, with its first row selected: the shown account follows it.
        Assert.Equal({0}, browser.CheckedRows())
        Assert.Equal("SB/001110000101", browser.AccountNumber())
    End Sub

    <Fact>
    Public Sub ShowBalanceGivesCrOrDrAndHideBalanceRestoresIt()
        Dim browser As New Browser(1001)
        ' ctl02 and ctl03 are the first two rows. Each row keeps its own balance shown, and one
        ' shows Cr while the other shows Dr.
        browser.Post(Browser.Grid & "$ctl02$uxShowBalance")
        browser.Post(Browser.Grid & "$ctl03$uxShowBalance")
        Assert.Contains(">15240.50 Cr </a>", browser.Page)
        Assert.Contains(">320.75 Dr </a>", browser.Page)
        Assert.Contains("ctl02_uxHideBalance", browser.Page)
        browser.Post(Browser.Grid & "$ctl02$uxHideBalance")
        ' Hiding row ctl02 restores its Show Balance link and removes its hide link.
        Assert.Matches("ctl02_uxShowBalance_0""[^>]*>Show Balance</a>", browser.Page)
        Assert.DoesNotContain("ctl02_uxHideBalance", browser.Page)
    End Sub

    <Fact>
    Public Sub RegisteringRecordsTheChequeAndRefusesItsNumberTwice()
        Dim browser As New Browser(1001)
        Dim chequeNumber As String = NewChequeNumber()
        browser.Type(chequeNumber, Today, "1500.25", "John Smith")
        browser.Click("uxSubmit")
        Assert.Equal("Positive Pay Registered successfully", browser.Message())
        AssertFieldsCleared(browser)
        ' Compares the whole record, fields in the order sent and ending with the empty @error, so
        ' any extra or missing field fails the test.
        Assert.Equal(String.Join(vbLf, "@p_AccountId : 101", "@p_LoginOrgElementId : 11", "@p_EntryDate : " & Today, "@p_ChequeNo : " & chequeNumber,
                                 "@p_ChequeDate : " & Today, "@p_ChequeAmount : 1500.25", "@p_PayeeName : John Smith", "@p_Channel : 3", "@p_userId : 7",
                                 "@p_Mode : 0", "@error : "), Recorded(chequeNumber))
        browser.Type(chequeNumber, Today, "99", "Someone Else")
        browser.Click("uxSubmit")
        Assert.Equal("Cheque number already registered for account 101", browser.Message())
        ' The refused second registration is not appended, so the first payee stays the only one.
        Assert.DoesNotContain("Someone Else", Recorded(chequeNumber))
    End Sub

    <Fact>
    Public Sub IncompleteChequeDetailsAreRefusedAndNotSent()
        Dim browser As New Browser(1001)
        Dim chequeNumber As String = NewChequeNumber()
        ' Each case breaks one rule: an empty number, an empty amount, an empty payee, or a | that
        ' would split the "@name : value |" list. The message reflects that rule.
        For Each refused In {({"", "10", "Payee"}, "Enter Cheque Number"), ({chequeNumber, "", "Payee"}, "Enter Cheque Amount"),
                             ({chequeNumber, "10", ""}, "Enter Payee Name"), ({chequeNumber, "10", "Pay|ee"}, "Cheque details cannot contain the | character")}
            browser.Type(refused.Item1(0), Today, refused.Item1(1), refused.Item1(2))
            browser.Click("uxSubmit")
            Assert.Equal(refused.Item2, browser.Message())
        Next
        ' No refused attempt reached registration, so no record carries this number.
        Assert.Null(Recorded(chequeNumber))
    End Sub

    <Fact>
    Public Sub CancelClearsTheFieldsAndHidesTheMessage()
        Dim browser As New Browser(1001)
        ' The date typed here differs from today's, so the cleared-fields check shows that Cancel
        ' also resets the date.
        browser.Type("", "01/01/2027", "10", "Payee")
        browser.Click("uxSubmit")
        Assert.Equal("Enter Cheque Number", browser.Message())
        browser.Click("uxCancel")
        Assert.Null(browser.Message())
        AssertFieldsCleared(browser)
    End Sub

    <Fact>
    Public Sub APostbackWithoutItsSessionLandsOnTheErrorPage()
        Dim browser As New Browser(1001)
        ' The expired cookie is left out of the next request, so the server treats the postback as
        ' a fresh session without the account list.
        browser.ExpireSession()
        browser.Post(Browser.Grid & "$ctl02$uxShowBalance")
        ' Checks the final URL after redirects: the postback ends on the error page, which shows
        ' its id text HTML-encoded.
        Assert.Equal("/Error.aspx", browser.Url.AbsolutePath)
        Assert.Contains("<p>Error from -&gt; pr_hd_getAccountDetails</p>", browser.Page)
    End Sub

End Class
