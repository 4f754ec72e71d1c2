' Dialog that, on load, fills its boxes with license-server and hardware values read from the
' database, then lets the user cancel or send a license mail.
Imports pelmeRa

Public Class frmLizenzAendern
    Private Sub cmdAbbruch_Click(sender As Object, e As EventArgs) Handles cmdAbbruch.Click
        Me.Close()
    End Sub

    Private Sub frmLizenzAendern_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtEmailAktuell.Text = CStr(Basis.dbAbfrageEinfach(Form1.DatenbankString, "SELECT * FROM tblLizenzserver"))
        txtAPIKey.Text = CStr(Basis.dbAbfrageEinfach(Form1.DatenbankString, "SELECT APIKey FROM tblLizenzserver"))
        ' TOP 1 limits the query to a single row, so the box shows one value.
        HardwareIdBox.Text = CStr(Basis.dbAbfrageEinfach(Form1.DatenbankString, "SELECT TOP 1 HWC2 FROM tblAblauf"))
    End Sub

    Private Sub cmdSenden_Click(sender As Object, e As EventArgs) Handles cmdSenden.Click
        ' None of the form's text boxes are passed; the call uses a fixed recipient and subject.
        Tools.SendMail("lizenz@mailer.example", "Kobra-Lizenz", "", "", "", Nothing)
    End Sub
End Class
