' Stand-in for the Help Desk's sign-in and customer selection, which are not part of this page.
' HelpDeskLogin.axd?user=<id>&customer=<id> signs the user in, puts the customer's accounts from
' Accounts.xml into the session as the Help Desk does, and opens PositivePayEntry.aspx.

Public Class HelpDeskLogin
    Implements IHttpHandler, SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable() As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim accounts As New DataSet
        accounts.ReadXml(Path.Combine(HttpRuntime.BinDirectory, "Accounts.xml"))
        For Each account As DataRow In accounts.Tables("Account").Select()
            If CStr(account("CustomerId")) <> context.Request.QueryString("customer") Then account.Delete()
        Next
        accounts.AcceptChanges()
        Pelravia.Bank.SessionHelper.LoggedInClientId = context.Request.QueryString("user")
        context.Session("HelpDesk_AccountList") = accounts
        context.Response.Redirect("~/PositivePayEntry.aspx")
    End Sub

End Class
