Namespace ASP

    ''' <summary>
    ''' User control class for UserControls/PelraviaDatePicker.ascx: a text box for a date.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class usercontrols_tssipldatepicker_ascx
        Inherits Global.PELRAVIADatePicker

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/UserControls/PelraviaDatePicker.ascx"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxDate() As TextBox
            Dim dateBox As TextBox = New TextBox()
            ' Assigns the inherited uxDate field. The base class's Text and Width properties work
            ' on this box, and would hit Nothing if the field were left unset.
            Me.uxDate = dateBox
            ' The skin is applied before ID and CssClass are set, so the values assigned
            ' afterwards override anything the skin sets.
            dateBox.ApplyStyleSheetSkin(Me.Page)
            ' Gives posted names that end in $uxDate. Inside the content page that becomes, for
            ' example, ctl00$CPH_HelpDesk$uxChequeDate$uxDate, the key the tests post.
            dateBox.ID = "uxDate"
            dateBox.CssClass = "form-control"
            Return dateBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As usercontrols_tssipldatepicker_ascx)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.__BuildControluxDate())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.__BuildControlTree(Me)
        End Sub
    End Class
End Namespace
