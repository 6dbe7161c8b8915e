Namespace Pelravia.Bank

    Public Class SessionHelper

        ''' <summary>
        ''' The id of the help-desk user who signed in, kept in the session.
        ''' </summary>
        Public Shared Property LoggedInClientId() As String
            Get
                Return CStr(HttpContext.Current.Session("LoggedInClientId"))
            End Get
            Set(ByVal value As String)
                HttpContext.Current.Session("LoggedInClientId") = value
            End Set
        End Property

    End Class

End Namespace
