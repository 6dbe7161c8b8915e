' Stand-in for the client of the bank's WsHelpDesk service, which is not available here. It does
' the service's positive pay registration itself: it reads the "@name : value |" list the page
' sends, refuses a cheque date or amount that does not parse and a cheque number that is already
' registered for the account, and records each registration in the site's App_Data folder.

Namespace MelleLio.WsHelpDesk.Proxy

    Public Class RequestClient

        Private Shared ReadOnly RecordLock As New Object

        ''' <summary>
        ''' Answers "1" when the cheque is registered, else the reason it is refused.
        ''' </summary>
        Public Function RegisterPositivePay(ByVal request As String) As String
            Dim values As Dictionary(Of String, String) = ReadValues(request, "|"c)
            Dim chequeDate As Date
            Dim chequeAmount As Decimal
            If Not Date.TryParse(values("@p_ChequeDate"), chequeDate) Then Return "Invalid cheque date"
            If Not Decimal.TryParse(values("@p_ChequeAmount"), chequeAmount) Then Return "Invalid cheque amount"

            Dim folder As String = Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data")
            Dim file As String = Path.Combine(folder, "PositivePay.txt")
            SyncLock RecordLock
                Directory.CreateDirectory(folder)
                If IO.File.Exists(file) Then
                    For Each registration As String In IO.File.ReadAllText(file).Split(New String() {vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                        Dim registered As Dictionary(Of String, String) = ReadValues(registration, CChar(vbLf))
                        If registered("@p_AccountId") = values("@p_AccountId") AndAlso registered("@p_ChequeNo") = values("@p_ChequeNo") Then
                            Return "Cheque number already registered for account " & values("@p_AccountId")
                        End If
                    Next
                End If
                Dim record As New Text.StringBuilder
                For Each value As KeyValuePair(Of String, String) In values
                    record.Append(value.Key).Append(" : ").Append(value.Value).Append(vbLf)
                Next
                IO.File.AppendAllText(file, record.Append(vbLf).ToString())
            End SyncLock
            Return "1"
        End Function

        Public Sub Close()
        End Sub

        Private Shared Function ReadValues(ByVal text As String, ByVal separator As Char) As Dictionary(Of String, String)
            Dim values As New Dictionary(Of String, String)
            For Each entry As String In text.Split(separator)
                Dim colon As Integer = entry.IndexOf(":"c)
                If colon > 0 Then values(entry.Substring(0, colon).Trim()) = entry.Substring(colon + 1).Trim()
            Next
            Return values
        End Function

    End Class

End Namespace
