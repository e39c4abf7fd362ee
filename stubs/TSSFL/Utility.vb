' Stand-in for the maker's TSSFL.Utility helpers: only General.InStrings.
Namespace TSSFL.Utility

    Public Class General
        ''' <summary>
        ''' True when value equals one of the candidates.
        ''' </summary>
        Public Shared Function InStrings(value As String, ParamArray candidates() As String) As Boolean
            Return Array.IndexOf(candidates, value) >= 0
        End Function
    End Class

End Namespace
