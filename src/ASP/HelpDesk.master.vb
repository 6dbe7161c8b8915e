Namespace ASP

    ''' <summary>
    ''' Master page class for HelpDesk.master: the html, a server-side head for the theme, and the
    ''' server form holding the message box and the ContentPlaceHolder CPH_HelpDesk, into which the
    ''' content page's template is instantiated.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class helpdesk_master
        Inherits System.Web.UI.MasterPage

        ''' <summary>
        ''' Holds the content page's template for CPH_HelpDesk between looking it up and
        ''' instantiating it. It starts as Nothing on each master instance.
        ''' </summary>
        Private __Template_CPH_HelpDesk As ITemplate

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/HelpDesk.master"
            ' Registers the placeholder name so that a content page can supply a Content control
            ' for it.
            Me.ContentPlaceHolders.Add("cph_helpdesk")
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCPH_HelpDesk() As ContentPlaceHolder
            Dim placeHolder As ContentPlaceHolder = New ContentPlaceHolder()
            placeHolder.ID = "CPH_HelpDesk"
            ' ContentTemplates is Nothing when no content page supplies templates. The template
            ' then stays Nothing and the placeholder is returned empty.
            If (Not (Me.ContentTemplates) Is Nothing) Then
                Me.__Template_CPH_HelpDesk = CType(Me.ContentTemplates("CPH_HelpDesk"), ITemplate)
            End If
            If (Not (Me.__Template_CPH_HelpDesk) Is Nothing) Then
                ' The content page's controls become children of the placeholder inside form1.
                ' That is why their posted names carry the ctl00$CPH_HelpDesk$ prefix the tests
                ' use.
                Me.__Template_CPH_HelpDesk.InstantiateIn(placeHolder)
            End If
            Return placeHolder
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlform1() As HtmlForm
            Dim form As HtmlForm = New HtmlForm()
            form.ID = "form1"
            ' The message box is added to the form before the placeholder. Init runs through
            ' children in order, so its OnInit stores it in HttpContext.Items before any content
            ' control initialises and calls Show.
            Dim messageBox As Pelravia.UserControls.MessageBox = New Pelravia.UserControls.MessageBox()
            messageBox.ID = "uxMessageBox"
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            parser.AddParsedSubObject(messageBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            parser.AddParsedSubObject(Me.__BuildControlCPH_HelpDesk())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return form
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As helpdesk_master)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("<!DOCTYPE html>" & vbCrLf & "<html>" & vbCrLf))
            ' A server-side head, so the theme's stylesheets can be added to it.
            parser.AddParsedSubObject(New HtmlHead("head"))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            ' This form is the page's only server form. Every control that posts back, including
            ' the grid and the cheque fields, sits inside it.
            parser.AddParsedSubObject(Me.__BuildControlform1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The tree is built in FrameworkInitialize, before Init. This way view state and
            ' postback events find these controls on every request.
            Me.__BuildControlTree(Me)
        End Sub
    End Class
End Namespace
