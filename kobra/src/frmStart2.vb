''' <summary>
''' Class with an empty body; it declares no fields, handlers or methods.
''' </summary>
Public Class frmStart2

End Class
