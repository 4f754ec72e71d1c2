' The string table behind these lookups is not part of the source. The members exist so that the
' callers build; each one stops with NotSupportedException instead of decoding anything.

Namespace Global.StringResources
    Public Class StringLookup
        Public Shared Function GetString(ByVal id As Integer) As String
            Throw New NotSupportedException("The string table behind StringLookup is not part of the source.")
        End Function

        Public Shared Function GetFlag(ByVal id As Integer) As Boolean
            Throw New NotSupportedException("The string table behind StringLookup is not part of the source.")
        End Function
    End Class
End Namespace
