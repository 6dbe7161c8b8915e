Namespace ASP

    ''' <summary>
    ''' Page class for Error.aspx. It shows the text it is given in the query string as id.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class error_aspx
        Inherits System.Web.UI.Page

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            ' Binds the page to ~/Error.aspx, which is the path the session-loss test expects to
            ' land on after its postback.
            Me.AppRelativeVirtualPath = "~/Error.aspx"
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            __w.Write("<!DOCTYPE html>" & vbCrLf & "<html>" & vbCrLf & "<head>" & vbCrLf & "    <title>Error</title>" & vbCrLf & "</head>" & vbCrLf & "<body>" & vbCrLf & "    <p>")
            ' HtmlEncode turns markup in the id value into entities, so an id of "Error from ->
            ' pr_hd_getAccountDetails" renders as "-&gt;". If id is missing, the query string
            ' gives Nothing and the paragraph stays empty.
            __w.Write(System.Web.HttpUtility.HtmlEncode(Request.QueryString("id")))
            __w.Write("</p>" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As error_aspx)
            ' The page has no child controls. At render time this delegate writes the whole
            ' document as three pieces around the encoded id.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.__BuildControlTree(Me)
        End Sub
    End Class
End Namespace
