' Stand-in for the maker's pass check, which cannot be had here: it refuses every pass code, so the
' program can only run in trial mode.
Namespace VendorPass

    Public Class PassCheck

        ''' <summary>
        ''' Whether the pass code is valid for the product. This stand-in always answers False.
        ''' </summary>
        Public Shared Function Check(ByVal strProductID1 As String, ByVal strProductID2 As String, ByVal intPassHoushiki As Integer, ByVal strPassCode As String) As Boolean
            Return False
        End Function

    End Class

End Namespace
