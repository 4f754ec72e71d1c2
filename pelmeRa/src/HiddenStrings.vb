' The string tables behind these lookups are not part of the source. The members exist so that the
' callers build; each one stops with NotSupportedException instead of decoding anything.

Partial Public Class OrderProcedures

    Private Shared Function StringDecode(ByVal encoded As String) As String
        Throw New NotSupportedException("The string table behind StringDecode is not part of the source.")
    End Function

    Private Shared Function spcrypt(ByVal encoded As String) As String
        Throw New NotSupportedException("The string table behind spcrypt is not part of the source.")
    End Function

End Class

Namespace AppHost
    Public Class ResourceStrings
        Public Shared Function GetString(ByVal id As Integer) As String
            Throw New NotSupportedException("The string table behind AppHost.ResourceStrings is not part of the source.")
        End Function
    End Class
End Namespace
