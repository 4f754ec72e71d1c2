Imports System.Data.SqlClient
Imports StringResources

Partial Public Class frmAuftrag
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles both cmdEintrag and Button3. An empty box writes nothing; otherwise AddLogEntry
    ''' inserts before LoadOrderEntries runs, so the reloaded list already holds the new entry.
    ''' </summary>
    Private Sub SaveNoteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEintrag.Click, Button3.Click
        ' Only the exact empty string is skipped; text made of spaces passes and is stored.
        If txtEintrag.Text <> "" Then
            ' SelectedItem is an Object handed to a String parameter; with no employee selected it
            ' is Nothing, which AddLogEntry stores as an empty string.
            AddLogEntry(kAuftragsnummer, kKunde, Me.cmbMitarbeiter.SelectedItem, txtEintrag.Text)
            txtEintrag.Text = ""
            LoadOrderEntries()
        End If
    End Sub

    ''' <summary>
    ''' Focus is a method call here: it tries to move focus to tpStatus and the rest runs only if
    ''' that succeeds, so an index change while the page cannot take focus is ignored.
    ''' </summary>
    Private Sub ChangeStatus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStatus.SelectedIndexChanged
        If Me.tpStatus.Focus Then
            ' Nothing is read or written unless the answer is Yes.
            If MessageBox.Show(StringLookup.GetString(17436) & cmbStatus.SelectedItem, StringLookup.GetString(17480), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Dim stm As String = StringLookup.GetString(17510) & cmbStatus.SelectedItem & StringLookup.GetString(8160)
                Dim agentname As String
                Try
                    Using cn5 As New SqlConnection(ConnectionString)
                        Dim cmd5 As New SqlCommand(stm, cn5)
                        cn5.Open()
                        Dim reader As SqlDataReader = cmd5.ExecuteReader()
                        ' Each row overwrites agentname, so the last row wins; with no row it
                        ' stays Nothing and joins the later statement as an empty string.
                        Do While reader.Read()
                            agentname = (reader(0))
                        Loop
                        cn5.Close()
                    End Using
                Catch ex As Exception
                    ' A failed lookup leaves before either write, so nothing is changed.
                    MsgBox(StringLookup.GetString(7894) & ex.Message)
                    Console.WriteLine(ex.Message)
                    Exit Sub
                End Try

                Using sqlC As New SqlConnection(ConnectionString)
                    sqlC.Open()
                    ' Joins order number, customer, the current time in a format from
                    ' StringLookup, the selected employee and the selected status between
                    ' looked-up pieces.
                    Dim stm2 As String = StringLookup.GetString(16976) & kAuftragsnummer & StringLookup.GetString(13912) & kKunde & StringLookup.GetString(13912) & Date.Now.ToString(StringLookup.GetString(16382)) & StringLookup.GetString(13912) & cmbMitarbeiter.SelectedItem & StringLookup.GetString(17624) & cmbStatus.SelectedItem & StringLookup.GetString(14018)
                    Dim cmd2 As New SqlCommand(stm2, sqlC)
                    ' Each write has its own Try, so a failing first statement still lets the
                    ' second one run; errors are shown and not rethrown.
                    Try
                        cmd2.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("Fehler: " & ex.Message)
                    End Try

                    Dim statement As String = StringLookup.GetString(17676) & agentname & StringLookup.GetString(12424) & kAuftragsnummer & StringLookup.GetString(8160)
                    Dim sqlCmd As New SqlCommand(statement, sqlC)
                    Try
                        sqlCmd.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("Fehler: " & ex.Message)
                    End Try
                    sqlC.Close()
                End Using
                ' Both reloads run even if a write failed, so the form shows what the database now
                ' holds.
                LoadOrderEntries()
                LoadOrderData()
            Else
                'nichts
            End If
        End If

    End Sub

    ''' <summary>
    ''' With the default AutoCheck the box has already toggled when Click is raised; setting Checked
    ''' to True keeps a clicked box checked, and clearing the partner makes the pair act like radio
    ''' buttons.
    ''' </summary>
    Private Sub SelectKva_Click(ByVal sender As Object, ByVal e As EventArgs) Handles KvaCheckBox.Click
        chkReparatur.Checked = False
        KvaCheckBox.Checked = True
    End Sub

    Private Sub SelectRepairMode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkReparatur.Click
        KvaCheckBox.Checked = False
        chkReparatur.Checked = True
    End Sub

    ''' <summary>
    ''' Second pair, same rule: after any click on either box, exactly one of the two is checked.
    ''' </summary>
    Private Sub SelectKvaOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles KvaOkCheckBox.Click
        KvaNotOkCheckBox.Checked = False
        KvaOkCheckBox.Checked = True
    End Sub

    Private Sub SelectKvaNotOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles KvaNotOkCheckBox.Click
        KvaOkCheckBox.Checked = False
        KvaNotOkCheckBox.Checked = True
    End Sub

    ''' <summary>
    ''' Fills both parts lists from one query filtered by manufacturer, type and model; each row
    ''' goes into both lists alike, and clearing first keeps a repeated tab visit from doubling the
    ''' rows.
    ''' </summary>
    Private Sub LoadParts()
        Me.lvErsatzteileKVA.Items.Clear()
        Me.lvErsatzteileREP.Items.Clear()
        Dim strSQL As String = StringLookup.GetString(17758) & txtHersteller.Text & StringLookup.GetString(18144) & txtTyp.Text & StringLookup.GetString(18192) & txtModell.Text & StringLookup.GetString(18234)
        Using dbConn As New SqlConnection(ConnectionString)
            Dim sqlCmd As New SqlCommand(strSQL, dbConn)
            Try
                Dim itm1 As Object
                Dim itm2 As Object
                dbConn.Open()
                Dim reader As SqlDataReader = sqlCmd.ExecuteReader()
                Do While reader.Read
                    ' itm1 is an Object, so SubItems.Add binds late; column 3 is rounded to two
                    ' places, so 19.999 shows as 20.
                    itm1 = Me.lvErsatzteileKVA.Items.Add(reader(1))
                    itm1.SubItems.Add(reader(2))
                    itm1.SubItems.Add(Math.Round(reader(3), 2))
                    itm1 = Nothing

                    itm2 = Me.lvErsatzteileREP.Items.Add(reader(1))
                    itm2.SubItems.Add(reader(2))
                    itm2.SubItems.Add(Math.Round(reader(3), 2))
                    itm2 = Nothing
                Loop
            Catch ex As Exception
                ' Rows added before a failure stay in the lists; the error text goes only to the
                ' console.
                MsgBox(StringLookup.GetString(18434))
                Console.WriteLine(StringLookup.GetString(10324), ex.Message)
            End Try
        End Using

    End Sub

    ''' <summary>
    ''' Sub-items: column 0 as the item text, then columns 1 and 2, column 5 rounded (sub-item 3),
    ''' column 3 rounded (4), column 3 raised by column 4 percent (5), and column 6.
    ''' </summary>
    Private Sub LoadKvaPositions()
        Me.lvPositionen.Items.Clear()
        Dim str As String = StringLookup.GetString(18572) & kkauftrag & StringLookup.GetString(19138)
        Dim dblAnzahl As Double
        Using cn1 As New SqlConnection(ConnectionString)
            Dim cmd1 As New SqlCommand(str, cn1)
            Try
                Dim itm As Object
                cn1.Open()
                Dim reader As SqlDataReader = cmd1.ExecuteReader()
                Do While reader.Read

                    itm = Me.lvPositionen.Items.Add(reader(0))
                    itm.SubItems.Add(reader(1))
                    itm.SubItems.Add(reader(2))
                    itm.SubItems.Add(Math.Round(reader(5), 2))
                    itm.SubItems.Add(Math.Round(reader(3), 2))
                    ' A value of 10 with 19 gives 10 × 1.19 = 11.9.
                    itm.SubItems.Add(Math.Round(reader(3) * ((reader(4) / 100) + 1), 2))
                    itm.SubItems.Add(reader(6))
                    itm = Nothing
                Loop
            Catch ex As Exception
                MsgBox(StringLookup.GetString(18434))
                Console.WriteLine(StringLookup.GetString(10324), ex.Message)
            End Try
        End Using
        ' Totals are read back from the shown text, so they use the rounded values parsed with the
        ' current culture; an empty list gives 0.
        dblAnzahl = 0
        For Each lvi As ListViewItem In Me.lvPositionen.Items
            ' Net: sub-item 3 times sub-item 4, summed over all rows; rows of 2 × 10 and 1 × 5
            ' give 25.
            dblAnzahl = dblAnzahl + CType(lvi.SubItems(3).Text, Double) * CType(lvi.SubItems(4).Text, Double)
        Next
        lblKVANett.Text = dblAnzahl & StringLookup.GetString(19214)
        dblAnzahl = 0
        For Each lvi As ListViewItem In Me.lvPositionen.Items
            ' Gross uses sub-item 5 instead: the same rows at 19 give 2 × 11.9 + 1 × 5.95 = 29.75.
            dblAnzahl = dblAnzahl + CType(lvi.SubItems(3).Text, Double) * CType(lvi.SubItems(5).Text, Double)
        Next
        lblKVAPreis.Text = dblAnzahl & StringLookup.GetString(19214)

    End Sub

    ''' <summary>
    ''' Same layout and totals as LoadKvaPositions, but keyed by kBestellung and written to the
    ''' repair list and its labels.
    ''' </summary>
    Private Sub LoadRepairPositions()
        Me.lvPosisReparatur.Items.Clear()
        Dim str As String = StringLookup.GetString(18572) & kBestellung & StringLookup.GetString(19138)
        Dim dblAnzahl As Double
        Using cn1 As New SqlConnection(ConnectionString)
            Dim cmd1 As New SqlCommand(str, cn1)
            Try
                Dim itm As Object
                cn1.Open()
                Dim reader As SqlDataReader = cmd1.ExecuteReader
                Do While reader.Read
                    itm = Me.lvPosisReparatur.Items.Add(reader(0))
                    itm.SubItems.Add(reader(1))
                    itm.SubItems.Add(reader(2))
                    itm.SubItems.Add(Math.Round(reader(5), 2))
                    itm.SubItems.Add(Math.Round(reader(3), 2))
                    itm.SubItems.Add(Math.Round(reader(3) * ((reader(4) / 100) + 1), 2))
                    itm.SubItems.Add(reader(6))
                    itm = Nothing
                Loop
            Catch ex As Exception
                MsgBox(StringLookup.GetString(18434))
                Console.WriteLine(StringLookup.GetString(10324), ex.Message)
            End Try
        End Using
        dblAnzahl = 0
        For Each lvi As ListViewItem In Me.lvPosisReparatur.Items
            dblAnzahl = dblAnzahl + CType(lvi.SubItems(3).Text, Double) * CType(lvi.SubItems(4).Text, Double)
        Next
        lblRepNetto.Text = dblAnzahl & StringLookup.GetString(19214)
        dblAnzahl = 0
        For Each lvi As ListViewItem In Me.lvPosisReparatur.Items
            dblAnzahl = dblAnzahl + CType(lvi.SubItems(3).Text, Double) * CType(lvi.SubItems(5).Text, Double)
        Next
        lblRepBrutto.Text = dblAnzahl & StringLookup.GetString(19214)
    End Sub

    ''' <summary>
    ''' Entering the tab reloads the parts, then the positions, so both lists are read fresh on
    ''' every visit.
    ''' </summary>
    Private Sub RefreshKva(ByVal sender As Object, ByVal e As EventArgs) Handles TabKva.Enter
        LoadParts()
        LoadKvaPositions()
    End Sub

    Private Sub RefreshRepair(ByVal sender As Object, ByVal e As EventArgs) Handles tpReparatur.Enter
        LoadParts()
        LoadRepairPositions()
    End Sub

    ''' <summary>Stores an entry of the order with its customer, employee and time in Kommentar.</summary>
    Private Sub AddLogEntry(auftrag As String, kunde As String, mitarbeiter As String, eintrag As String)
        Using verbindung As New SqlConnection(ConnectionString)
            Dim befehl As New SqlCommand("INSERT INTO Kommentar (cAuftragsNummer, cKundenNummer, dErstellt, kBenutzer, Kommentar) " &
                                         "VALUES (@auftrag, @kunde, @erstellt, @benutzer, @kommentar);", verbindung)
            ' Nothing becomes an empty string, so a missing order number, customer or employee is
            ' stored as ''; eintrag is passed as it is, and the only caller in this file skips
            ' empty text.
            befehl.Parameters.AddWithValue("@auftrag", If(auftrag, ""))
            befehl.Parameters.AddWithValue("@kunde", If(kunde, ""))
            ' Stored as text in a fixed 24-hour pattern that does not depend on the current
            ' culture.
            befehl.Parameters.AddWithValue("@erstellt", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"))
            befehl.Parameters.AddWithValue("@benutzer", If(mitarbeiter, ""))
            befehl.Parameters.AddWithValue("@kommentar", eintrag)
            Try
                verbindung.Open()
                befehl.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Fehler: " & ex.Message)
                Console.WriteLine(ex.Message)
            End Try
        End Using
    End Sub

End Class
