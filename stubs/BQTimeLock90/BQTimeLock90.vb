' Licence stand-in for the time lock and licence key checks (BQTimeLock90Net and the native
' BQTimeLock90.dll): the licence service can't be had here, so this stand-in always refuses.
' The time lock answers -1 (neither 0, 999 nor 1000), no licence or registration key is ever
' accepted, and no key is ever written. The program reacts to these answers as its own code decides.
Namespace BQTimeLock90Net

    Public Class BQTimeLock
        Public Const Refused As Integer = -1

        Public Function CheckTimeLock(ByVal strCoName As String, ByVal strProdCode As String, ByVal strAppendChars As String, ByVal strProdName As String,
                                      ByVal strHelpFile As String, ByVal iTrialDays As Integer, ByVal iFlags As Integer, ByVal strSourceTag As String, ByVal strConnectString As String) As Integer
            Return Refused
        End Function
    End Class

    ''' <summary>The functions of the native BQTimeLock90.dll, with the same names and arguments.</summary>
    Public Module BQTimeLock90
        Public Function gf_WriteRegKey(ByVal strRegKey As String, ByVal strProdCode As String, ByVal strAppendChars As String) As Integer
            Return BQTimeLock.Refused
        End Function

        Public Function IsRegKeyOK(ByVal strRegKey As String, ByVal strCoName As String, ByVal strProdCode As String, ByVal strAppendChars As String) As Integer
            Return BQTimeLock.Refused
        End Function

        Public Function IsLicKeyOk(ByVal strLicKey As String, ByVal strNUsers As String, ByVal strCoName As String, ByVal strProdCode As String, ByVal strAppendChars As String) As Integer
            Return BQTimeLock.Refused
        End Function
    End Module

End Namespace
