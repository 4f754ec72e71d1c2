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

    ''' <summary>
    ''' Only the first selected item is deleted. Its Tag holds the full path that LoadFiles stored,
    ''' and the list is rebuilt from DateiAblage afterwards.
    ''' </summary>
    Private Sub DeleteFile(sender As Object, e As EventArgs) Handles LöschenToolStripMenuItem.Click
        If lvDateien.SelectedItems.Count = 0 Then Exit Sub
        File.Delete(CStr(lvDateien.SelectedItems(0).Tag))
        LoadFiles(DateiAblage, lvDateien, imgList)
    End Sub

    Private Sub AddKvaPosition(sender As Object, e As EventArgs) Handles cmdHinzu.Click
        ' Estimate positions are booked on kkauftrag, the Kundenauftrag value that LoadOrderData
        ' reads from the order row.
        AddPosition(kkauftrag, txtArtikelNr, txtArtikelName, txtMenge, txtArtikelpreis, AddressOf LoadKvaPositions)
    End Sub

    Private Sub AddRepairPosition(sender As Object, e As EventArgs) Handles cmdHinzuRep.Click
        ' Repair positions are booked on kBestellung, the PositionsID of the last position row
        ' that LoadOrderData read.
        AddPosition(kBestellung, txtArtikelNrRep, txtArtikelNameRep, txtMengeRep, txtArtikelPreisRep, AddressOf LoadRepairPositions)
    End Sub

    Private Sub DeleteKvaPosition(sender As Object, e As EventArgs) Handles PositionLöschenToolStripMenuItem.Click
        DeletePosition(lvPositionen, AddressOf LoadKvaPositions)
    End Sub

    Private Sub DeleteRepairPosition(sender As Object, e As EventArgs) Handles PositionLöschenToolStripMenuItem1.Click
        DeletePosition(lvPosisReparatur, AddressOf LoadRepairPositions)
    End Sub

    ''' <summary>
    ''' The status text is only logged and reloaded when the box is not empty. The box is cleared
    ''' only after the entry is written.
    ''' </summary>
    Private Sub UpdateRepairStatus(sender As Object, e As EventArgs) Handles cmdRepStatus.Click
        If txtRepStatus.Text <> "" Then
            AddLogEntry(kAuftragsnummer, kKunde, cmbRepMitarbeiter.SelectedItem, "Reparaturstatus: " & txtRepStatus.Text)
            txtRepStatus.Text = ""
            LoadOrderEntries()
        End If
    End Sub

    ''' <summary>Adds the part of the boxes as a position of the ERP order, then loads the list again.</summary>
    Private Sub AddPosition(bestellung As String, artikelNr As TextBox, artikelName As TextBox, menge As TextBox, preis As TextBox, laden As Action)
        Try
            ' CDec parses quantity and price with the current culture. Empty or non-numeric text
            ' throws before anything is written, so the Catch reports it and the list is not
            ' reloaded.
            OrderProcedures.spBestellposAnlegen(Form1.DatenbankString, 0, bestellung, 0, 0, CDec(menge.Text), 0, artikelName.Text, CDec(preis.Text), artikelNr.Text, 1, Nothing, 0, Nothing, 0, 0, 0, Nothing, Nothing, Nothing, 0, 1, 0)
            laden()
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub

    ''' <summary>Deletes the chosen position of the list (its first column holds the key), then loads the list again.</summary>
    Private Sub DeletePosition(liste As ListView, laden As Action)
        If liste.SelectedItems.Count = 0 Then Exit Sub
        Try
            ' The first column's text is passed as the key. The list is reloaded only if the
            ' delete call returns without error.
            OrderProcedures.spBestellposLoeschen(Form1.DatenbankString, liste.SelectedItems(0).Text)
            laden()
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub

End Class
