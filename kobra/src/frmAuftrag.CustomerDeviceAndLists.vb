' Fills the order form from SQL Server and handles its customer, device, status, cancel and print
' buttons. Each loader opens its own connection from ConnectionString, runs one SELECT, copies
' columns into controls, and on any exception shows a message box and writes to the console
' instead of rethrowing, so the form stays open with whatever was filled before the error.
' Customer and device data travel through shared fields: kKundennummer selects the customer row,
' and Form1.fGeraet, set while the frmGeräte dialog is open, selects the device row. Entering the
' status tab reloads both the order entries and the status list. Cancelling clears the form-wide
' order fields and hands the main window a new Suche form.
Imports System.Data.SqlClient

Partial Public Class frmAuftrag
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the kunde row whose kKunde equals kKundennummer and copies each non-NULL column into
    ''' both the main address box and its txtLS twin. A NULL column leaves both boxes with their
    ''' earlier text. If no row matches, the loop body never runs and nothing on the form changes,
    ''' not even lblKundennummer.
    ''' </summary>
    Private Sub LoadCustomer()
        Dim sqlKundendaten As String = "SELECT * FROM kunde WHERE kKunde=@kKunde"
        Using cnDb As New SqlConnection(ConnectionString)
            Dim cmd As New SqlCommand(sqlKundendaten, cnDb)
            cmd.Parameters.AddWithValue("@kKunde", kKundennummer)
            Try
                cnDb.Open()
                Dim reader As SqlDataReader = cmd.ExecuteReader()

                While reader.Read()
                    ' kKunde is read without a NULL check, unlike the columns below, so a NULL key
                    ' raises a cast error that lands in the Catch.
                    kKunde = (reader("kKunde"))
                    If Not IsDBNull(reader("cFirma")) Then
                        txtFirma.Text = (reader("cFirma"))
                        txtLSFirma.Text = (reader("cFirma"))
                    End If

                    If Not IsDBNull(reader("cAnrede")) Then
                        ' Anrede and Land are kept only in fields; no control on this form shows
                        ' them here.
                        Anrede = (reader("cAnrede"))
                    End If

                    If Not IsDBNull(reader("cVorname")) Then
                        txtVorname.Text = (reader("cVorname"))
                        txtLSVorname.Text = (reader("cVorname"))
                    End If

                    If Not IsDBNull(reader("cName")) Then
                        txtName.Text = (reader("cName"))
                        txtLSName.Text = (reader("cName"))
                        lblKundenname.Text = (reader("cName"))
                    End If

                    If Not IsDBNull(reader("cStrasse")) Then
                        txtStrasse.Text = (reader("cStrasse"))
                        txtLSStrasse.Text = (reader("cStrasse"))
                    End If

                    If Not IsDBNull(reader("cPLZ")) Then
                        txtPLZ.Text = (reader("cPLZ"))
                        txtLSPLZ.Text = (reader("cPLZ"))
                    End If

                    If Not IsDBNull(reader("cOrt")) Then
                        txtOrt.Text = (reader("cOrt"))
                        txtLSOrt.Text = (reader("cOrt"))
                    End If

                    If Not IsDBNull(reader("cTel")) Then
                        txtTelefon.Text = (reader("cTel"))
                        txtLSTelefon.Text = (reader("cTel"))
                    End If

                    If Not IsDBNull(reader("cMobil")) Then
                        txtMobil.Text = (reader("cMobil"))
                        txtLSMobil.Text = (reader("cMobil"))
                    End If

                    If Not IsDBNull(reader("cMail")) Then
                        txtMail.Text = (reader("cMail"))
                        txtLSMail.Text = (reader("cMail"))
                    End If
                    If Not IsDBNull(reader("cLand")) Then
                        Land = (reader("cLand"))
                    End If

                    ' Shows the number that was searched for rather than a column from the row,
                    ' and is set once for each row read.
                    lblKundennummer.Text = kKundennummer
                End While
            Catch ex As Exception
                ' Every failure, including a cast error inside the loop, gets this same connection
                ' message. Boxes filled before the error keep their new text.
                MsgBox("SQL-Verbindung konnte nicht hergestellt werden. Bitte prüfen Sie die Serververbindung.")
                Console.WriteLine("SQL-Error: {0}", ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Passes a mailto URI to the shell so the default mail client opens with the address. An empty
    ''' box does nothing.
    ''' </summary>
    Private Sub OpenMailLink(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblEmailSenden.LinkClicked
        If txtMail.Text <> "" Then
            Process.Start("mailto:" & txtMail.Text)
        End If
    End Sub

    Private Sub btnSucheKunde_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' ShowDialog is modal, so LoadCustomerData runs only after the selection dialog has
        ' closed.
        My.Forms.frmKundenWahl.ShowDialog()
        LoadCustomerData()
    End Sub

    Private Sub ResetCustomerNumber(sender As Object, e As EventArgs) Handles Me.FormClosed
        ' Runs on every close, including the Close call in CancelOrderClick, so the main form's
        ' customer number is cleared whenever this form goes away.
        Form1.fKundennummer = ""
    End Sub

    Private Sub OnOpenDeviceClick(sender As Object, e As EventArgs) Handles cmdGeraete.Click
        ' The device dialog needs a customer. It receives kKundennummer and the mode "Auftrag"
        ' before it opens, and after it closes LoadDeviceDetails reads the device key from
        ' Form1.fGeraet.
        If kKundennummer = "" Then
            MessageBox.Show("Bitte zuerst Kunden wählen")
        Else
            My.Forms.frmGeräte.kKundennummer = kKundennummer
            My.Forms.frmGeräte.kStatus = "Auftrag"
            My.Forms.frmGeräte.ShowDialog()
            LoadDeviceDetails()

        End If
    End Sub
    ''' <summary>
    ''' Looks up the Geraet row for Form1.fGeraet. The four columns are copied without NULL checks,
    ''' so a NULL in one of them raises an error that reaches the Catch. The boxes already assigned
    ''' from that row keep their new values.
    ''' </summary>
    Private Sub LoadDeviceDetails()
        Dim sqlZuweiseGeraet As String = "SELECT * FROM Geraet WHERE kgeraet = @kGeraet"
        Using cnDb As New SqlConnection(ConnectionString)
            Dim cmd As New SqlCommand(sqlZuweiseGeraet, cnDb)
            cmd.Parameters.AddWithValue("@kGeraet", Form1.fGeraet)
            Try
                cnDb.Open()
                Dim reader As SqlDataReader = cmd.ExecuteReader()

                While reader.Read()

                    txtHersteller.Text = (reader("cMarke"))
                    txtModell.Text = (reader("cModell"))
                    txtSN.Text = (reader("cSeriennr"))
                    txtTyp.Text = (reader("cTyp"))

                End While
                reader.Close()
                cnDb.Close()
            Catch ex As Exception
                MsgBox("SQL-Verbindung konnte nicht hergestellt werden. Bitte prüfen Sie die Serververbindung.")
                Console.WriteLine("SQL-Error: {0}", ex.Message)
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Fills cmbAuftragsart from every auftragsart row, then labels the accessory check boxes from
    ''' Zusatzleistung. Clearing Items first keeps repeated calls from adding the same entries
    ''' again.
    ''' </summary>
    Private Sub LoadOrderTypes()
        cmbAuftragsart.Items.Clear()

        Dim sqlAuftragsart As String = "SELECT * FROM auftragsart"
        Using cnDb As New SqlConnection(ConnectionString)
            Dim cmd As New SqlCommand(sqlAuftragsart, cnDb)
            Try
                cnDb.Open()
                Dim reader As SqlDataReader = cmd.ExecuteReader()

                While reader.Read()
                    ' reader(1) is the second column by table position because the query uses
                    ' SELECT *. LoadRemarks later matches the chosen text against cName, so
                    ' default remarks load only when this column holds the same values as cName.
                    cmbAuftragsart.Items.Add(reader(1))
                End While

                reader.Close()
                cnDb.Close()
            Catch ex As Exception
                MsgBox("SQL-Verbindung konnte nicht hergestellt werden. Bitte prüfen Sie die Serververbindung.")
                Console.WriteLine("SQL-Error: {0}", ex.Message)
            End Try
        End Using

        Dim sqlZusatzleistung As String = "SELECT * FROM Zusatzleistung"
        Using cnDb As New SqlConnection(ConnectionString)
            Dim cmd As New SqlCommand(sqlZusatzleistung, cnDb)
            Try
                cnDb.Open()
                Dim reader As SqlDataReader = cmd.ExecuteReader()

                ' Columns 1 to 7 label chkZub1 to chkZub7, and an empty or NULL label hides its box. With
                ' several rows the last row's labels win. A box hidden by any row stays hidden,
                ' because nothing here sets Visible back to True.
                While reader.Read()

                    ' AndAlso short-circuits, so a DBNull never reaches the string comparison. For
                    ' example, when column 2 is NULL, chkZub2 is hidden while chkZub1 still takes
                    ' column 1's text.
                    If Not IsDBNull(reader(1)) AndAlso reader(1) <> "" Then
                        chkZub1.Text = reader(1)
                    Else
                        chkZub1.Visible = False

                    End If

                    If Not IsDBNull(reader(2)) AndAlso reader(2) <> "" Then
                        chkZub2.Text = reader(2)
                    Else
                        chkZub2.Visible = False
                    End If
                    If Not IsDBNull(reader(3)) AndAlso reader(3) <> "" Then
                        chkZub3.Text = reader(3)
                    Else
                        chkZub3.Visible = False
                    End If
                    If Not IsDBNull(reader(4)) AndAlso reader(4) <> "" Then
                        chkZub4.Text = reader(4)
                    Else
                        chkZub4.Visible = False
                    End If
                    If Not IsDBNull(reader(5)) AndAlso reader(5) <> "" Then
                        chkZub5.Text = reader(5)
                    Else
                        chkZub5.Visible = False
                    End If
                    If Not IsDBNull(reader(6)) AndAlso reader(6) <> "" Then
                        chkZub6.Text = reader(6)
                    Else
                        chkZub6.Visible = False
                    End If
                    If Not IsDBNull(reader(7)) AndAlso reader(7) <> "" Then
                        chkZub7.Text = reader(7)
                    Else
                        chkZub7.Visible = False
                    End If
                End While

                reader.Close()
                cnDb.Close()
            Catch ex As Exception
                MsgBox("SQL-Verbindung konnte nicht hergestellt werden. Bitte prüfen Sie die Serververbindung.")
                Console.WriteLine("SQL-Error: {0}", ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Rebuilds lvEintraege2 from the Kommentar rows of the current order. There is no ORDER BY, so
    ''' rows appear in whatever order the server returns. Here the Try wraps the Using, and errors
    ''' show the raw exception text.
    ''' </summary>
    Private Sub LoadOrderEntries()
        lvEintraege2.Items.Clear()
        Dim sqlAuftrag As String = "SELECT dErstellt, " &
                    "Kommentar, " &
                    "kBenutzer " &
                    "FROM Kommentar " &
                    "WHERE cAuftragsNummer = @cAuftragsnr"
        Try
            Using cnDb As New SqlConnection(ConnectionString)
                Dim cmd As New SqlCommand(sqlAuftrag, cnDb)
                ' Entries are matched on cAuftragsNummer against kAuftragsnummer. The list columns
                ' follow the SELECT order: when, entry, by.
                cmd.Parameters.AddWithValue("@cAuftragsnr", kAuftragsnummer)
                cnDb.Open()

                Dim reader As SqlDataReader = cmd.ExecuteReader()

                While reader.Read()
                    Dim lvitm = lvEintraege2.Items.Add(reader("dErstellt"))
                    lvitm.SubItems.Add(reader("Kommentar"))
                    lvitm.SubItems.Add(reader("kBenutzer"))
                End While

                cnDb.Close()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Fehler")
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs each time the status tab is entered, so entries and statuses are reread from the
    ''' database on every visit.
    ''' </summary>
    Private Sub LoadStatuses(sender As Object, e As EventArgs) Handles tpStatus.Enter
        LoadOrderEntries()
        cmbStatus.Items.Clear()
        Dim sqlStatus As String = "SELECT * FROM Status"
        Try
            Using cnDb As New SqlConnection(ConnectionString)
                Dim cmd As New SqlCommand(sqlStatus, cnDb)
                cnDb.Open()
                Dim reader As SqlDataReader = cmd.ExecuteReader()
                While reader.Read()
                    cmbStatus.Items.Add(reader("cName"))
                End While

                ' The current status is selected only after the loop has loaded the list, because
                ' SelectedItem can match only an entry that is already in the combo box.
                cmbStatus.SelectedItem = lblStatus.Text
                cnDb.Close()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Fehler")
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' On Yes, the main form's variables and this form's order fields are cleared before Close.
    ''' Close also triggers ResetCustomerNumber, and only then does the main window get a fresh
    ''' Suche form.
    ''' </summary>
    Private Sub CancelOrderClick(sender As Object, e As EventArgs) Handles cmdAbbruch.Click
        Dim result As DialogResult = MessageBox.Show("Wirklich abbrechen?", "Ausgabe abbrechen", MessageBoxButtons.YesNo)
        If result = DialogResult.Yes Then
            Form1._main.ResetVariablenForm1()
            kKundennummer = ""
            mitarbeiter = ""
            kKunde = ""
            kAuftragsnummer = ""
            Anrede = ""
            Land = ""
            kkauftrag = ""
            kLieferadresse = ""
            status = ""
            Close()
            Form1.setForm(New Suche)
        End If
    End Sub

    ''' <summary>
    ''' Copies the cVorgabe text for the chosen order type into txtAnmerkung. When several rows
    ''' share the name, the last one wins; when none matches, the remark text stays unchanged.
    ''' </summary>
    Private Sub LoadRemarks(sender As Object, e As EventArgs) Handles cmbAuftragsart.SelectedIndexChanged
        Dim sqlAuftragsart As String = "SELECT cVorgabe FROM auftragsart WHERE cName=@cName"
        Using cnDb As New SqlConnection(ConnectionString)
            Dim cmd As New SqlCommand(sqlAuftragsart, cnDb)
            ' Appending "" turns an empty selection (Nothing) into an empty string, so the
            ' parameter always gets a string value.
            cmd.Parameters.AddWithValue("@cName", cmbAuftragsart.SelectedItem & "")
            Try
                cnDb.Open()
                Dim reader As SqlDataReader = cmd.ExecuteReader()

                While reader.Read()
                    ' A NULL cVorgabe fails this assignment, and the error is reported as a
                    ' connection problem by the Catch.
                    txtAnmerkung.Text = reader(0)
                End While

                reader.Close()
                cnDb.Close()
            Catch ex As Exception
                MsgBox("SQL-Verbindung konnte nicht hergestellt werden. Bitte prüfen Sie die Serververbindung.")
                Console.WriteLine("SQL-Error: {0}", ex.Message)
            End Try
        End Using
    End Sub

    Private Sub PrintOrderClick(sender As Object, e As EventArgs) Handles cmdDrucken.Click
        ' The order key kkauftrag must be handed over before ShowDialog, because the output dialog
        ' is modal and opens right away.
        My.Forms.Auftragsausgabe.kAuftrag = kkauftrag


        My.Forms.Auftragsausgabe.ShowDialog()
    End Sub
End Class
