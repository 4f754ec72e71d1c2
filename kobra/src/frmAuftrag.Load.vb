' Prepares the order form when it loads, switching between a new order and an existing one based
' on the order number held on Form1. Afterwards it loads the order types and fills four employee
' combo boxes from the mitarbeiter table.
Imports System.Data.SqlClient
Partial Public Class frmAuftrag
    Inherits System.Windows.Forms.Form

    Public WithEvents txtLSName As TextBox

    Private Sub InitializeOrderForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim qry As String
        Dim sqlCmd As SqlCommand

        Dim reader As SqlDataReader

        '----------------------------------------------------------
        'Alle Zusatzfelder und Positionsfelder leeren

        For Each ctl As Control In Me.Controls
            ' Me.Controls holds only the form's direct children, so text boxes nested inside
            ' containers such as the tab control are not reached.
            If TypeOf ctl Is TextBox Then
                ctl.Text = ""
            End If
        Next

        '----------------------------------------------------------
        'Man befindet sich nicht in Neueröffnen -> sonst kommt es zur Doppelt verknüpfung

        Form1.fAuftragNeu = "1"

        ' An empty order number means a new order, so the status, KVA, repair and files tabs are
        ' removed and printing is hidden.
        If Form1.fAuftragsnummer = "" Then

            LoadCustomerData()
            ' The customer number is cleared only after LoadCustomerData has run.
            Form1.fKundennummer = ""
            tcAuftrag.TabPages.Remove(tpStatus)
            tcAuftrag.TabPages.Remove(TabKva)
            tcAuftrag.TabPages.Remove(tpReparatur)
            tcAuftrag.TabPages.Remove(tpDateien)
            KvaCheckBox.Checked = True
            cmdDrucken.Visible = False
            lblStatus.Text = "Neuer Auftrag"
        Else

            ' The order number is copied before LoadOrderData is called.
            kAuftragsnummer = Form1.fAuftragsnummer
            LoadOrderData()

        End If

        ' Runs for both new and existing orders.
        LoadOrderTypes()
        '----------------------------------------------------------
        'Mitarbeiter laden und zuweisen

        qry = "SELECT * FROM mitarbeiter"

        Try

            Using sqlCnn = New SqlConnection(ConnectionString)

                sqlCmd = New SqlCommand(qry, sqlCnn)
                sqlCnn.Open()

                reader = sqlCmd.ExecuteReader()

                While reader.Read()

                    ' Each row is added to all four combos in the same order, so an index means
                    ' the same employee in every combo.
                    mitarbeiter = reader("vorname") & " " & reader("nachname")

                    cmbMitarbeiterAnnahme.Items.Add(mitarbeiter)
                    cmbKVAMitarbeiter.Items.Add(mitarbeiter)
                    cmbRepMitarbeiter.Items.Add(mitarbeiter)
                    cmbMitarbeiter.Items.Add(mitarbeiter)

                End While

                ' If the table has no rows, setting index 0 throws, and the Catch below reports
                ' it.
                cmbMitarbeiterAnnahme.SelectedIndex = 0
                cmbKVAMitarbeiter.SelectedIndex = 0
                cmbRepMitarbeiter.SelectedIndex = 0
                cmbMitarbeiter.SelectedIndex = 0

                sqlCnn.Close()

            End Using

        Catch ex As Exception
            MsgBox("Ein Fehler ist aufgetreten!" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Console.WriteLine(ex.Message)
        End Try


    End Sub

End Class
