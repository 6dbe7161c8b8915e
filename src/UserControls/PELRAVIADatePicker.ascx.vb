Partial Public Class PELRAVIADatePicker
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' Assigned while the control tree is built. Text and Width both go through this box, so they
    ''' work only after that has happened.
    ''' </summary>
    Protected WithEvents uxDate As Global.System.Web.UI.WebControls.TextBox

    ''' <summary>
    ''' The date as the user typed it.
    ''' </summary>
    Public Property Text() As String
        Get
            Return uxDate.Text
        End Get
        Set(ByVal value As String)
            uxDate.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Sizes only the inner text box, not any output of the user control itself.
    ''' </summary>
    Public Property Width() As Unit
        Get
            Return uxDate.Width
        End Get
        Set(ByVal value As Unit)
            uxDate.Width = value
        End Set
    End Property

End Class
