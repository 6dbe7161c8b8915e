Namespace Pelravia.WebLibrary

    Public Enum eControlState
        Clear
    End Enum

    Public Class PageHelper

        ''' <summary>
        ''' Puts the given controls into the given state: Clear empties their text.
        ''' </summary>
        Public Shared Sub ResetControls(ByVal state As eControlState, ByVal ParamArray controls() As Control)
            For Each ctrl As Control In controls
                CType(ctrl, ITextControl).Text = String.Empty
            Next
        End Sub

    End Class

End Namespace
