''' <summary>
''' Declares a public class with no fields, methods or behavior.
''' </summary>
Public Class frmDashboard

End Class
