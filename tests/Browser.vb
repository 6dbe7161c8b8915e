''' <summary>
''' Drives the site over HTTP as a browser does: it keeps the cookies, and posts the page's form
''' back with its hidden fields, its text boxes and its checked radios.
''' </summary>
Public Class Browser

    Public Shared ReadOnly Site As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080/")

    ''' <summary>The prefix of the names of the page's own controls.</summary>
    Public Const Content As String = "ctl00$CPH_HelpDesk$"
    Public Const Grid As String = Content & "uxaccountdetailsGV"

    Private ReadOnly Cookies As New CookieContainer
    Private ReadOnly Client As HttpClient
    Public Page As String
    Public Url As Uri
    Public Fields As Dictionary(Of String, String)

    ''' <summary>Signs in as user 7 through the stand-in and selects the customer.</summary>
    Public Sub New(ByVal customer As Integer)
        Client = New HttpClient(New HttpClientHandler With {.CookieContainer = Cookies})
        Load(Client.GetAsync(Site & "HelpDeskLogin.axd?user=7&customer=" & customer).Result)
    End Sub

    ''' <summary>Posts the form back as a click on a link or a radio does.</summary>
    Public Sub Post(ByVal eventTarget As String, Optional ByVal eventArgument As String = "")
        Fields("__EVENTTARGET") = eventTarget
        Fields("__EVENTARGUMENT") = eventArgument
        Load(Client.PostAsync(Url, New FormUrlEncodedContent(Fields)).Result)
    End Sub

    ''' <summary>Submits the form with the given button, by its ID.</summary>
    Public Sub Click(ByVal button As String)
        Fields(Content & button) = Regex.Match(Page, "name=""" & Regex.Escape(Content & button) & """ value=""([^""]*)""").Groups(1).Value
        Post("")
    End Sub

    ''' <summary>Checks the radio of a grid row, and unchecks the others, as RadioCheck does.</summary>
    Public Sub SelectRow(ByVal row As Integer)
        For Each name As String In Fields.Keys.Where(Function(key) key.EndsWith("$uxselectrdo")).ToList()
            Fields.Remove(name)
        Next
        Dim radio As String = String.Format("{0}$ctl{1:00}$uxselectrdo", Grid, row + 2)
        Fields(radio) = "uxselectrdo"
        Post(radio)
    End Sub

    Public Sub Type(ByVal chequeNumber As String, ByVal chequeDate As String, ByVal chequeAmount As String, ByVal payeeName As String)
        Fields(Content & "uxChequeNumber") = chequeNumber
        Fields(Content & "uxChequeDate$uxDate") = chequeDate
        Fields(Content & "uxChequeAmount") = chequeAmount
        Fields(Content & "uxPayeeName") = payeeName
    End Sub

    Public Sub ExpireSession()
        Cookies.GetCookies(New Uri(Site))("ASP.NET_SessionId").Expired = True
    End Sub

    ''' <summary>The text of the message box, or Nothing when it is hidden.</summary>
    Public Function Message() As String
        Dim shown As Match = Regex.Match(Page, "id=""ctl00_uxMessageBox""[^>]*>([^<]*)<")
        Return If(shown.Success, shown.Groups(1).Value, Nothing)
    End Function

    Public Function AccountNumber() As String
        Return Regex.Match(Page, "uxAccountNumberForDisplay"">([^<]*)<").Groups(1).Value
    End Function

    ''' <summary>The account numbers the grid lists.</summary>
    Public Function Accounts() As String()
        Return Regex.Matches(Page, "<td align=""left"">([^<]*)</td>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    ''' <summary>The indexes of the grid rows whose radio is checked.</summary>
    Public Function CheckedRows() As Integer()
        Return Regex.Matches(Page, "<input id=""[^""]*_uxselectrdo_(\d+)""[^>]*checked").Cast(Of Match)().Select(Function(m) CInt(m.Groups(1).Value)).ToArray()
    End Function

    Private Sub Load(ByVal response As HttpResponseMessage)
        Url = response.RequestMessage.RequestUri
        Page = response.Content.ReadAsStringAsync().Result
        Fields = New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Page, "<input [^>]*>")
            Dim name As Match = Regex.Match(input.Value, "name=""([^""]*)""")
            Dim value As Match = Regex.Match(input.Value, "value=""([^""]*)""")
            If name.Success AndAlso Not input.Value.Contains("type=""submit""") AndAlso (Not input.Value.Contains("type=""radio""") OrElse input.Value.Contains("checked")) Then
                Fields(name.Groups(1).Value) = WebUtility.HtmlDecode(value.Groups(1).Value)
            End If
        Next
    End Sub

End Class
