' Stand-in for the licence server client AECLicense2 and the network key check NetKey_LCheck.
' There is no licence server here: every check refuses (-1, evaluation mode).
Public Class Class1
    Public Function LCheck(programNum As Long, passName As String, serialNo As String,
                           userID As String, userPass As String, userName As String) As Integer
        Return -1
    End Function
End Class

Public Module NetKey
    Public Function NetKey_LCheck() As Integer
        Return -1
    End Function
End Module
