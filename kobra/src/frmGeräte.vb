''' <summary>Chooses one of the customer's devices: sets Form1.fGeraet and closes.</summary>
Public Class frmGeräte

    ''' <summary>The customer whose devices are listed.</summary>
    Public kKundennummer As String
    ''' <summary>What the device is chosen for ("Auftrag").</summary>
    Public kStatus As String

    ''' <summary>Shown again and again as My.Forms' dialog, so the list is read each time it appears.</summary>
    Private Sub LoadDevices(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then FillList(lvGeraete, "SELECT kgeraet, cMarke, cModell, cSeriennr, cTyp FROM Geraet WHERE kKunde = @p0", kKundennummer)
    End Sub

    Private Sub ChooseDevice(sender As Object, e As EventArgs) Handles cmdWaehlen.Click, lvGeraete.DoubleClick
        If lvGeraete.SelectedItems.Count = 0 Then Exit Sub
        Form1.fGeraet = lvGeraete.SelectedItems(0).Text
        Close()
    End Sub

End Class
