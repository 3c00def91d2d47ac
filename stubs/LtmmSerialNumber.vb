' Stand-in for the multimedia library's key list. The keys are not part of this source, so it
' holds none.
Public Class LtmmSerialNumber
    Public Shared Function GetBaseKeys() As String()
        Return New String() {}
    End Function
End Class
