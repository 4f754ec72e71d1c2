''' <summary>
''' The order search page: lists the orders whose number contains the search text, newest first, and
''' opens the chosen one in frmAuftrag.
''' </summary>
Public Class Suche

    Private Sub LoadOrders(sender As Object, e As EventArgs) Handles MyBase.Load, txtSuche.TextChanged
        FillList(lvAuftraege, "SELECT a.AuftragsID, a.erstellt, g.cMarke + ' ' + g.cModell, a.Fehler FROM AuftragsID a " &
                 "LEFT JOIN Geraet g ON g.kgeraet = a.Geraet WHERE a.AuftragsID LIKE @p0 ORDER BY a.erstellt DESC", "%" & txtSuche.Text & "%")
    End Sub

    Private Sub OpenOrder(sender As Object, e As EventArgs) Handles cmdOeffnen.Click, lvAuftraege.DoubleClick
        If lvAuftraege.SelectedItems.Count = 0 Then Exit Sub
        Form1.fAuftragsnummer = lvAuftraege.SelectedItems(0).Text
        Form1.setForm(New frmAuftrag)
    End Sub

End Class
