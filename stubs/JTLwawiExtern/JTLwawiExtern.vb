' Stand-in for the ERP's extern library, which no package registry serves. JTL_GetVersion gives the
' ERP version from the setting JTL_Version of the calling program's config file (appSettings).
Imports System.Configuration

Namespace JTLwawiExtern

    Public Class CJTLwawiExtern
        Public Function JTL_GetVersion() As String
            Return ConfigurationManager.AppSettings("JTL_Version")
        End Function
    End Class

End Namespace
