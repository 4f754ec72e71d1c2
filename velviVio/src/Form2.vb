''' <summary>
''' Clicking BtnShowDialog opens a new Form1 modally, disposing it once closed.
''' </summary>
Public Class Form2
    Private Sub BtnShowDialog_Click(sender As Object, e As EventArgs) Handles BtnShowDialog.Click
        Using dialog As New Form1()
            ' Blocks here until the user closes the dialog.
            dialog.ShowDialog()
        End Using
    End Sub

End Class
