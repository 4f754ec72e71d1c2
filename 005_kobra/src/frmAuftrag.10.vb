Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmAuftrag
    Inherits System.Windows.Forms.Form

    Private Sub PrintEntries(sender As Object, e As EventArgs) Handles Button2.Click
        lvEintraege2.Title = "Einträge zum Auftrag " & kAuftragsnummer
        lvEintraege2.Print()
    End Sub

    Private Sub OpenDeliveryMailLink(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblLSEmail.LinkClicked
        If txtLSMail.Text <> "" Then
            Process.Start("mailto:" & txtLSMail.Text)
        End If
    End Sub

    Private Sub DeleteFile(sender As Object, e As EventArgs) Handles LöschenToolStripMenuItem.Click
        If lvDateien.SelectedItems.Count = 0 Then Exit Sub
        File.Delete(CStr(lvDateien.SelectedItems(0).Tag))
        LoadFiles(DateiAblage, lvDateien, imgList)
    End Sub

    Private Sub AddKvaPosition(sender As Object, e As EventArgs) Handles cmdHinzu.Click
        If AddPosition(kkauftrag, txtArtikelNr, txtArtikelName, txtMenge, txtArtikelpreis) Then LoadKvaPositions()
    End Sub

    Private Sub AddRepairPosition(sender As Object, e As EventArgs) Handles cmdHinzuRep.Click
        If AddPosition(kBestellung, txtArtikelNrRep, txtArtikelNameRep, txtMengeRep, txtArtikelPreisRep) Then LoadRepairPositions()
    End Sub

    Private Sub DeleteKvaPosition(sender As Object, e As EventArgs) Handles PositionLöschenToolStripMenuItem.Click
        If DeletePosition(lvPositionen) Then LoadKvaPositions()
    End Sub

    Private Sub DeleteRepairPosition(sender As Object, e As EventArgs) Handles PositionLöschenToolStripMenuItem1.Click
        If DeletePosition(lvPosisReparatur) Then LoadRepairPositions()
    End Sub

    Private Sub UpdateRepairStatus(sender As Object, e As EventArgs) Handles cmdRepStatus.Click
        If txtRepStatus.Text <> "" Then
            AddLogEntry(kAuftragsnummer, kKunde, cmbRepMitarbeiter.SelectedItem, "Reparaturstatus: " & txtRepStatus.Text)
            txtRepStatus.Text = ""
            LoadOrderEntries()
        End If
    End Sub

    ''' <summary>Stores the part of the boxes as a position of the order; False when quantity or price is no number.</summary>
    Private Function AddPosition(auftrag As String, artikelNr As TextBox, artikelName As TextBox, menge As TextBox, preis As TextBox) As Boolean
        If Not ChangePositions("INSERT INTO Auftragspositionen (kAuftrag, cArtNr, cName, fVKNetto, fAnzahl) VALUES (@p0, @p1, @p2, @p3, @p4);",
                               Function() {If(auftrag, ""), artikelNr.Text, artikelName.Text, CDec(preis.Text), CDec(menge.Text)}) Then Return False
        For Each feld In {artikelNr, artikelName, menge, preis}
            feld.Text = ""
        Next
        Return True
    End Function

    ''' <summary>Deletes the chosen position of the list (its first column holds the key); False when none is chosen.</summary>
    Private Function DeletePosition(liste As ListView) As Boolean
        If liste.SelectedItems.Count = 0 Then Return False
        Return ChangePositions("DELETE FROM Auftragspositionen WHERE kPosition = @p0;", Function() {liste.SelectedItems(0).Text})
    End Function

    ''' <summary>Runs the statement with the values as @p0, @p1 ...; on an error it shows the message and gives False.</summary>
    Private Function ChangePositions(sql As String, werte As Func(Of Object())) As Boolean
        Try
            Using verbindung As New SqlConnection(ConnectionString)
                Dim befehl As New SqlCommand(sql, verbindung)
                Dim parameter = werte()
                For i = 0 To parameter.Length - 1
                    befehl.Parameters.AddWithValue("@p" & i, parameter(i))
                Next
                verbindung.Open()
                befehl.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
            Console.WriteLine(ex.Message)
            Return False
        End Try
        Return True
    End Function

End Class
