' Stand-in for the AutoUpdater.NET library (its NuGet package is not served here). kobra only sets
' the address of the update feed; the stand-in keeps it and checks for nothing.

Namespace AutoUpdaterDotNET

    Public Class AutoUpdater
        Public Shared AppCastURL As String
    End Class

End Namespace
