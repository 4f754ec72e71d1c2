''' <summary>Chooses a customer for the order: sets Form1.fKundennummer and closes.</summary>
Public Class frmKundenWahl

    ''' <summary>Shown again and again as My.Forms' dialog, so the list is read each time it appears.</summary>
    Private Sub LoadCustomers(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then FillList(lvKunden, "SELECT kKunde, cFirma, cVorname + ' ' + cName, cOrt FROM kunde ORDER BY cName")
    End Sub

    Private Sub ChooseCustomer(sender As Object, e As EventArgs) Handles cmdWaehlen.Click, lvKunden.DoubleClick
        If lvKunden.SelectedItems.Count = 0 Then Exit Sub
        Form1.fKundennummer = lvKunden.SelectedItems(0).Text
        Close()
    End Sub

End Class
