''' <summary>The printout of a newly saved order; the same form as Auftragsausgabe.</summary>
Public Class frmDruck
    Inherits Auftragsausgabe
End Class
