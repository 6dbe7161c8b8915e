Namespace Pelravia.UserControls

    ''' <summary>
    ''' The Help Desk's message box. HelpDesk.master holds one; Show and DisplayNone reach the one
    ''' on the page that is being processed. Text, style and visibility are kept in view state, so
    ''' a shown message stays across postbacks until Show replaces it or DisplayNone hides it.
    ''' </summary>
    Public Class MessageBox
        Inherits Label

        Public Enum eMessageType
            Information
            [Error]
        End Enum

        Public Sub New()
            Me.Visible = False
        End Sub

        Protected Overrides Sub OnInit(ByVal e As System.EventArgs)
            MyBase.OnInit(e)
            HttpContext.Current.Items(GetType(MessageBox)) = Me
        End Sub

        Private Shared ReadOnly Property Current() As MessageBox
            Get
                Return CType(HttpContext.Current.Items(GetType(MessageBox)), MessageBox)
            End Get
        End Property

        Public Shared Sub Show(ByVal message As String, Optional ByVal messageType As eMessageType = eMessageType.Information)
            Current.Text = message
            Current.CssClass = IIf(messageType = eMessageType.Error, "message error", "message")
            Current.Visible = True
        End Sub

        Public Shared Sub DisplayNone()
            Current.Visible = False
        End Sub

    End Class

End Namespace
