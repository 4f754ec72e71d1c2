Public Class Form1
    'An example of how to use a modal form.
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Using is needed because closing a dialog shown with ShowDialog hides it without
        ' disposing it.
        Using dialog As New Form1()
            dialog.ShowDialog()
        End Using
    End Sub
End Class
