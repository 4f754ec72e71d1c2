''' <summary>
''' The main window: a menu of the pages and the page area in which setForm shows one page at a
''' time. The fields below are what the pages hand each other.
''' </summary>
Public Class Form1
    Public Shared DatenbankString As String = My.Settings.DatenbankString
    Public Shared fAuftragNeu As String = ""
    Public Shared fAuftragsnummer As String = ""
    Public Shared fKundennummer As String = ""
    Public Shared fGeraet As String = ""
    Public Shared _main As Form1
    Public Shared Tracker As New ExceptionBase.ExceptionTracker(IO.Path.Combine(IO.Path.GetTempPath(), "kobra-fehlerberichte"))

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _main = Me
        setForm(New frmStart)
    End Sub

    ''' <summary>Shows the form as the page of the main window, in place of the page before.</summary>
    Public Shared Sub setForm(ByVal form As Form)
        For Each page In _main.panMain.Controls.OfType(Of Form)().ToList()
            page.Close()
        Next
        form.TopLevel = False
        form.FormBorderStyle = FormBorderStyle.None
        form.Dock = DockStyle.Fill
        _main.panMain.Controls.Add(form)
        form.Show()
    End Sub

    Public Sub ResetVariablenForm1()
        fAuftragNeu = ""
        fAuftragsnummer = ""
        fKundennummer = ""
        fGeraet = ""
    End Sub

    Private Sub mnuStart_Click(sender As Object, e As EventArgs) Handles mnuStart.Click
        setForm(New frmStart)
    End Sub

    Private Sub mnuNews_Click(sender As Object, e As EventArgs) Handles mnuNews.Click
        setForm(New frmStart2)
    End Sub

    Private Sub mnuDashboard_Click(sender As Object, e As EventArgs) Handles mnuDashboard.Click
        setForm(New frmDashboard)
    End Sub

    Private Sub mnuAuftragNeu_Click(sender As Object, e As EventArgs) Handles mnuAuftragNeu.Click
        fAuftragsnummer = ""
        setForm(New frmAuftrag)
    End Sub

    Private Sub mnuSuche_Click(sender As Object, e As EventArgs) Handles mnuSuche.Click
        setForm(New Suche)
    End Sub

    Private Sub mnuLizenz_Click(sender As Object, e As EventArgs) Handles mnuLizenz.Click
        setForm(New frmLizenzAendern)
    End Sub
End Class
