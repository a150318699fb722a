' Stand-in for the maker's licence check that frmKaniPass calls. The real check is the maker's
' and cannot be had here, so this one refuses every password.
Namespace LicenceCheck

    Public Class PassCheck
        ''' <summary>Returns True when the password licenses the product; here, never.</summary>
        Public Shared Function Check(ByVal productID1 As String, ByVal productID2 As String, ByVal passHoushiki As Integer, ByVal password As String) As Boolean
            Return False
        End Function
    End Class

End Namespace
