Imports pelmeRa
Imports System.Data.SqlClient
Imports JTLwawiExtern
Imports StringResources

Partial Public Class frmAuftrag
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Saves the order entered on this form and takes one of two paths, chosen by whether
    ''' kAuftragsnummer holds a value. With a value, it rewrites the existing order's rows from the
    ''' text boxes. Without one, it creates delivery and billing addresses, builds a document
    ''' number, creates the order through the external order procedures, then writes the order,
    ''' comment and position rows. Both paths finish by clearing the form's key fields and switching
    ''' to a new Suche form; the update path does so only if the user answers Yes.
    ''' </summary>
    Private Sub SaveOrderClick(sender As Object, e As EventArgs) Handles cmdSpeichern.Click
        'Neuer Auftrag wird gespeichert
        'ohne Auftragsnummer
        'mit Auftragsnummer
        Dim mitarbeiterName As String = System.Text.RegularExpressions.Regex.Replace(cmbMitarbeiterAnnahme.SelectedItem, StringLookup.GetString(7866), "")
        ' Two chained lookups: the employee name gives mitarbeiterid, and that id then gives
        ' kunde, which the new-order path passes as the customer argument to the order procedures.
        Dim mitarbeiterid As String = pelmeRa.Basis.dbAbfrageEinfach(Form1.DatenbankString,
                            StringLookup.GetString(11616) + mitarbeiterName + StringLookup.GetString(8160))
        Dim kunde As String = pelmeRa.Basis.dbAbfrageEinfach(Form1.DatenbankString,
                            StringLookup.GetString(11754) + mitarbeiterid + StringLookup.GetString(8160))

        ' A Nothing field also compares equal to "" in VB, so an unset kAuftragsnummer takes the
        ' new-order path in the Else branch.
        If kAuftragsnummer <> "" Then
            'Auftrag gewählt
            '-> Die Auftragsdaten werden aktualisiert


            'Zubehör 1
            Dim zub1 As String
            ' Each accessory check box becomes one of two lookup strings, 8608 when checked and
            ' 9100 when not, so the stored value is text, not a Boolean. The same mapping is
            ' repeated for boxes 1 to 7 and again in the new-order path.
            If chkZub1.Checked = True Then
                zub1 = StringLookup.GetString(8608)
            Else
                zub1 = StringLookup.GetString(9100)
            End If
            'Zubehör 2
            Dim zub2 As String
            If chkZub2.Checked = True Then
                zub2 = StringLookup.GetString(8608)
            Else
                zub2 = StringLookup.GetString(9100)
            End If
            'Zubehör 3
            Dim zub3 As String
            If chkZub3.Checked = True Then
                zub3 = StringLookup.GetString(8608)
            Else
                zub3 = StringLookup.GetString(9100)
            End If
            'Zubehör 4
            Dim zub4 As String
            If chkZub4.Checked = True Then
                zub4 = StringLookup.GetString(8608)
            Else
                zub4 = StringLookup.GetString(9100)
            End If
            'Zubehör 5
            Dim zub5 As String
            If chkZub5.Checked = True Then
                zub5 = StringLookup.GetString(8608)
            Else
                zub5 = StringLookup.GetString(9100)
            End If
            'Zubehör 6
            Dim zub6 As String
            If chkZub6.Checked = True Then
                zub6 = StringLookup.GetString(8608)
            Else
                zub6 = StringLookup.GetString(9100)
            End If
            'Zubehör 7
            Dim zub7 As String
            If chkZub7.Checked = True Then
                zub7 = StringLookup.GetString(8608)
            Else
                zub7 = StringLookup.GetString(9100)
            End If

            ' All four statements share one connection and run in sequence without a transaction,
            ' so a failure partway leaves the earlier statements applied, and the exception leaves
            ' the handler.
            Using con As New SqlConnection(ConnectionString)
                con.Open()
                'Eintrag tAuftrag
                Dim sql1 As String
                ' The order row is identified by kAuftragsnummer, which is appended last before
                ' the closing fragment 8160. The device, the text fields and the seven accessory
                ' values zub1 to zub7 are placed between fixed lookup fragments.
                sql1 = StringLookup.GetString(11862) + Form1.fGeraet + StringLookup.GetString(11944) + txtZubehoer.Text + StringLookup.GetString(11978) + txtReklamation.Text + StringLookup.GetString(12008) + txtZustand.Text + StringLookup.GetString(12034) + txtFehler.Text + StringLookup.GetString(12064) + txtIntern.Text + StringLookup.GetString(12094) + zub1 + StringLookup.GetString(12130) + zub2 + StringLookup.GetString(12166) + zub3 + StringLookup.GetString(12202) + zub4 + StringLookup.GetString(12238) + zub5 + StringLookup.GetString(12274) + zub6 + StringLookup.GetString(12310) + zub7 + StringLookup.GetString(12346) + txtEingangDurch.Text + StringLookup.GetString(12386) + txtPaketcode.Text + StringLookup.GetString(12424) + kAuftragsnummer + StringLookup.GetString(8160)
                Dim myCmd1 As New SqlCommand(sql1, con)
                myCmd1.ExecuteNonQuery()


                'Eintrag tauftrageinstellungen
                Dim sql2 As String
                ' The billing address row is keyed by kLieferadresse. The field order here must
                ' match the fragment order (12564 to 12770), because each fragment supplies the
                ' column name that precedes its value.
                sql2 = StringLookup.GetString(12474) + txtFirma.Text + StringLookup.GetString(12564) + txtVorname.Text + StringLookup.GetString(12598) + txtName.Text + StringLookup.GetString(12626) + txtStrasse.Text + StringLookup.GetString(12660) + txtPLZ.Text + StringLookup.GetString(12686) + txtTelefon.Text + StringLookup.GetString(12712) + txtMobil.Text + StringLookup.GetString(12742) + txtMail.Text + StringLookup.GetString(12770) + kLieferadresse + StringLookup.GetString(8160)
                Dim myCmd2 As New SqlCommand(sql2, con)
                myCmd2.ExecuteNonQuery()

                'Eintrag tauftrageinstellungenLieferadresse
                Dim sql2a As String
                ' The delivery address reuses the same column fragments as the billing statement
                ' but has its own leading fragment 12832 and key fragment 12916, and is keyed by
                ' kLieferadresse2.
                sql2a = StringLookup.GetString(12832) + txtLSFirma.Text + StringLookup.GetString(12564) + txtLSVorname.Text + StringLookup.GetString(12598) + txtLSName.Text + StringLookup.GetString(12626) + txtLSStrasse.Text + StringLookup.GetString(12660) + txtLSPLZ.Text + StringLookup.GetString(12686) + txtLSTelefon.Text + StringLookup.GetString(12712) + txtLSMobil.Text + StringLookup.GetString(12742) + txtLSMail.Text + StringLookup.GetString(12916) + kLieferadresse2 + StringLookup.GetString(8160)
                Dim myCmd2a As New SqlCommand(sql2a, con)
                myCmd2a.ExecuteNonQuery()

                'Eintrag tAuftragEinstellungen2
                Dim sql3 As String
                ' Note and reference number are stored under kkauftrag, a different key from the
                ' order number used in sql1.
                sql3 = StringLookup.GetString(12972) + txtAnmerkung.Text + StringLookup.GetString(13058) + txtRefNr.Text + StringLookup.GetString(13104) + kkauftrag + StringLookup.GetString(8160)
                Dim myCmd3 As New SqlCommand(sql3, con)
                myCmd3.ExecuteNonQuery()

                con.Close()
            End Using
            ' Only a Yes answer resets state and leaves the form. With No the form stays open with
            ' the saved data still loaded, and nothing else happens.
            Dim Antwort As DialogResult = MessageBox.Show(StringLookup.GetString(13154), StringLookup.GetString(13244), MessageBoxButtons.YesNo)
            If Antwort = DialogResult.Yes Then
                ' The shared state on Form1 is reset first. The form's own key fields are then
                ' cleared before Close, so the next form starts without a selected order.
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
                Me.Close()
                Form1.setForm(New Suche)

            Else

            End If

        Else
            'Kein Auftrag gewählt
            '-> Eine neue Auftragsnummer wird vergeben und eingetragen

            'Neuen Auftrag übertragen

            'Status
            Dim status_, statusreparatur, isrid As String
            ' KvaCheckBox is tested first, so it wins when both boxes are checked. When neither is
            ' checked, the values match the KvaCheckBox branch. status_ goes to the order
            ' procedure, statusreparatur to the order row, and isrid to the comment row.
            If KvaCheckBox.Checked = True Then
                status_ = StringLookup.GetString(8500)
                statusreparatur = StringLookup.GetString(8434)
                isrid = StringLookup.GetString(4312)

            ElseIf chkReparatur.Checked = True Then

                status_ = StringLookup.GetString(13270)
                statusreparatur = StringLookup.GetString(8286)
                isrid = StringLookup.GetString(13276)

            Else
                status_ = StringLookup.GetString(8500)
                statusreparatur = StringLookup.GetString(8434)
                isrid = StringLookup.GetString(4312)

            End If

            Dim internal2 As New Internal
            ' This fills the form field status, not status_. The field is written into the order
            ' row by sql1 further down.
            status = internal2.SQLAbfrage1(StringLookup.GetString(13312), StringLookup.GetString(13334), StringLookup.GetString(8946), StringLookup.GetString(8608))
            ' Land must already be set on the form, because it is wrapped in the quote fragment
            ' 8160 to form the lookup condition for the country id.
            Dim laenderid As String = internal2.SQLAbfrage1(StringLookup.GetString(13372), StringLookup.GetString(13384), StringLookup.GetString(8902), StringLookup.GetString(8160) + Land + StringLookup.GetString(8160))

            ' Both ids come from the same lookup with different conditions and are converted
            ' implicitly to Integer. The current values become the new address rows' ids, and the
            ' incremented values are written back by sql3 and sql4. For example, a stored 41 gives
            ' the row id 41, and 42 is written back.
            Dim lsid_ As Integer = internal2.SQLAbfrage1(StringLookup.GetString(13406), StringLookup.GetString(13422), StringLookup.GetString(8902), StringLookup.GetString(13440))
            Dim lsidNeu As Integer = lsid_ + 1
            Dim rgid_ As Integer = internal2.SQLAbfrage1(StringLookup.GetString(13406), StringLookup.GetString(13422), StringLookup.GetString(8902), StringLookup.GetString(13476))
            Dim rgidNeu As Integer = rgid_ + 1
            Using con As New SqlConnection(ConnectionString)
                con.Open()
                'Liefer -und Rechnungsadresse2 anlegen
                'Lieferadresse
                Dim sql1 As String
                ' Convert.ToInt32(kKunde) runs outside the Try below, so a non-numeric kKunde
                ' throws out of the handler before any address is inserted.
                sql1 = StringLookup.GetString(13518) +
                    lsid_.ToString() + StringLookup.GetString(13912) +
                    System.Convert.ToInt32(kKunde).ToString() + StringLookup.GetString(13924) +
                    txtLSFirma.Text + StringLookup.GetString(13912) +
                    Anrede + StringLookup.GetString(13934) +
                    txtLSVorname.Text + StringLookup.GetString(13912) +
                    txtLSName.Text + StringLookup.GetString(13912) +
                    txtLSStrasse.Text + StringLookup.GetString(13912) +
                    txtLSPLZ.Text + StringLookup.GetString(13912) +
                    txtLSOrt.Text + StringLookup.GetString(13912) +
                    Land + StringLookup.GetString(13912) +
                    txtLSTelefon.Text + StringLookup.GetString(13954) +
                    txtLSMobil.Text + StringLookup.GetString(13912) +
                    txtLSMail.Text + StringLookup.GetString(13990) +
                    laenderid + StringLookup.GetString(14018)
                'Rechnungsadresse
                Dim sql2 As String
                ' The billing address follows the same column order as the delivery address, plus
                ' the customer number label at the end.
                sql2 = StringLookup.GetString(14026) +
                    rgid_.ToString() + StringLookup.GetString(13912) +
                    System.Convert.ToInt32(kKunde).ToString() + StringLookup.GetString(13912) +
                    txtFirma.Text + StringLookup.GetString(13912) +
                    Anrede + StringLookup.GetString(13934) +
                    txtVorname.Text + StringLookup.GetString(13912) +
                    txtName.Text + StringLookup.GetString(13912) +
                    txtStrasse.Text + StringLookup.GetString(13912) +
                    txtPLZ.Text + StringLookup.GetString(13912) +
                    txtOrt.Text + StringLookup.GetString(13912) +
                    Land + StringLookup.GetString(13912) +
                    txtTelefon.Text + StringLookup.GetString(13954) +
                    txtMobil.Text + StringLookup.GetString(13912) +
                    txtMail.Text + StringLookup.GetString(13990) +
                    laenderid + StringLookup.GetString(13912) +
                    lblKundennummer.Text + StringLookup.GetString(14514)

                Dim sql3 As String
                ' sql3 and sql4 share the prefix 14530 and differ only in the closing fragment,
                ' which selects whether the billing or the delivery counter receives its
                ' incremented value.
                sql3 = StringLookup.GetString(14530) +
                    rgidNeu.ToString() + StringLookup.GetString(14592)
                Dim sql4 As String
                sql4 = StringLookup.GetString(14530) +
                    lsidNeu.ToString() + StringLookup.GetString(14666)

                Dim myCmd1 As New SqlCommand(sql1, con)
                Dim myCmd2 As New SqlCommand(sql2, con)
                Dim myCmd3 As New SqlCommand(sql3, con)
                Dim myCmd4 As New SqlCommand(sql4, con)
                ' Addresses are inserted first and the counters advanced afterwards. On any
                ' failure a message is shown and the method ends, and commands that already ran
                ' stay applied.
                Try
                    myCmd1.ExecuteNonQuery()
                    myCmd2.ExecuteNonQuery()
                    myCmd3.ExecuteNonQuery()
                    myCmd4.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Fehler: " & ex.Message)
                    Exit Sub
                End Try
            End Using



            'Hier werden die Daten für zu stellende Bestellung gesammelt
            Dim kommentar As String = txtAnmerkung.Text


            ' These stay Nothing if the header query returns no row. If several rows come back,
            ' the last row read supplies every value.
            Dim rnnummer As String
            Dim aufnr As String
            Dim bearbeiter As String
            Dim auftrag As String
            Dim versandart As String
            Dim zusatz1 As String
            Dim zusatz2 As String


            'Kopfdaten für Belegnummer 'tfirma'
            Dim sql As String = StringLookup.GetString(14734)
            ' A failed header read ends the method, after the address rows and counters have
            ' already been written.
            Try
                Using con As New SqlConnection(ConnectionString)
                    Dim myCmd As New SqlCommand(sql, con)
                    con.Open()
                    Dim r As SqlDataReader = myCmd.ExecuteReader()
                    While r.Read()
                        auftrag = r(StringLookup.GetString(14798))
                        rnnummer = r(StringLookup.GetString(14816))
                        aufnr = r(StringLookup.GetString(14834))
                        bearbeiter = r(StringLookup.GetString(14852))
                        versandart = r(StringLookup.GetString(10090))
                        zusatz1 = r(StringLookup.GetString(14872))
                        zusatz2 = r(StringLookup.GetString(14892))


                    End While
                    con.Close()

                End Using
            Catch ex As Exception
                MsgBox(StringLookup.GetString(14910), MsgBoxStyle.OkOnly, Nothing)
                Console.WriteLine(ex.Message)
                Exit Sub
            End Try


            ' Each match assigns a lookup string to an Integer, so it is converted implicitly and
            ' must be numeric. If no name matches, bearbeiterid stays 0.
            Dim bearbeiterid As Integer
            If bearbeiter = StringLookup.GetString(15066) Then
                bearbeiterid = StringLookup.GetString(15086)
            ElseIf bearbeiter = StringLookup.GetString(8974) Then
                bearbeiterid = StringLookup.GetString(15106)
            ElseIf bearbeiter = StringLookup.GetString(15120) Then
                bearbeiterid = StringLookup.GetString(15132)
            ElseIf bearbeiter = StringLookup.GetString(9056) Then
                bearbeiterid = StringLookup.GetString(15152)
            ElseIf bearbeiter = StringLookup.GetString(8962) Then
                bearbeiterid = StringLookup.GetString(15162)
            ElseIf bearbeiter = StringLookup.GetString(8998) Then
                bearbeiterid = StringLookup.GetString(15182)
            ElseIf bearbeiter = StringLookup.GetString(15196) Then
                bearbeiterid = StringLookup.GetString(15208)
            ElseIf bearbeiter = StringLookup.GetString(15228) Then
                bearbeiterid = StringLookup.GetString(15240)
            ElseIf bearbeiter = StringLookup.GetString(9010) Then
                bearbeiterid = StringLookup.GetString(15258)
            End If

            'Neue Belegnummer zusammenbauen
            auftrag = Replace(auftrag, StringLookup.GetString(15272), CStr(Date.Now.Year))
            ' The date placeholders are replaced without zero padding, so month 3 becomes "3" and
            ' day 7 becomes "7".
            auftrag = Replace(auftrag, StringLookup.GetString(15282), CStr(Date.Now.Month))
            auftrag = Replace(auftrag, StringLookup.GetString(15292), CStr(Date.Now.Day))

            aufnr = Replace(aufnr, StringLookup.GetString(15272), CStr(Date.Now.Year))
            aufnr = Replace(aufnr, StringLookup.GetString(15282), CStr(Date.Now.Month))
            aufnr = Replace(aufnr, StringLookup.GetString(15292), CStr(Date.Now.Day))


            Dim belegnummer As String
            ' The document number is prefix, then counter, then suffix. For example, prefix "P",
            ' counter "1005" and suffix "S" give "P1005S", which uses the counter before it is
            ' incremented.
            belegnummer = auftrag & rnnummer & aufnr


            Dim neueRGnr As String
            ' The counter goes through Double, so "1005" becomes "1006", and leading zeros are
            ' dropped ("0042" becomes "43"). A non-numeric value throws here, outside any Try.
            neueRGnr = (CDbl(rnnummer) + 1).ToString

            Dim AuftragNummer As String
            ' The shipping type from the header row is embedded in this query, and dbid takes the
            ' first column of the last row read. dbid is passed to the order procedure as a
            ' positional argument.
            AuftragNummer = StringLookup.GetString(15302) + versandart + StringLookup.GetString(15404)
            Dim dbid As Integer
            Try
                Using con As New SqlConnection(ConnectionString)
                    Dim myCmd As New SqlCommand(AuftragNummer, con)
                    con.Open()
                    Dim r As SqlDataReader = myCmd.ExecuteReader()
                    ' Call Read before accessing data.

                    While r.Read()
                        dbid = r(0)

                    End While
                    ' Call Close when done reading.

                    con.Close()

                End Using
            Catch ex As Exception
                MsgBox(StringLookup.GetString(15412), MsgBoxStyle.OkOnly, Nothing)
                Console.WriteLine(ex.Message)
                Exit Sub

            End Try
            ' Unlike the two reads above, a failure in this read shows a message and the method
            ' continues.
            Dim versanddatensatzid As String = StringLookup.GetString(15570) & dbid & StringLookup.GetString(15810)
            Dim versandid As Decimal
            Try
                Using con As New SqlConnection(ConnectionString)
                    Dim myCmd As New SqlCommand(versanddatensatzid, con)
                    con.Open()
                    Dim r As SqlDataReader = myCmd.ExecuteReader()
                    ' Call Read before accessing data.

                    While r.Read()
                        versandid = r(0)

                    End While
                    ' Call Close when done reading.

                    con.Close()

                End Using
            Catch ex As Exception
                MsgBox(StringLookup.GetString(16118), MsgBoxStyle.OkOnly, Nothing)
                Console.WriteLine(ex.Message)

            End Try

            ' Versandkosten werden jetzt aus den Angaben in tauftragEinstellungen gezogen 
            Dim wert As String = pelmeRa.Basis.dbAbfrageEinfach(Form1.DatenbankString,
                StringLookup.GetString(16272))
            ' The decimal passed as the position's value argument in spBestellposAnlegen comes
            ' from this conversion. A non-numeric result throws FormatException.
            versandid = Convert.ToDecimal(wert)

            Dim JTLWAWI3 As New OrderWriter
            Dim JTLLib As New CJTLwawiExtern
            Dim JTLversion As String
            ' The version text has the lookup fragment 16362 removed before comparison.
            JTLversion = JTLLib.JTL_GetVersion.Replace(StringLookup.GetString(16362), "")
            ' These comparisons are String comparisons, so they follow character order rather than
            ' numeric order. Only the first matching branch runs. If none matches, no order is
            ' created, yet the code below still runs.
            If JTLversion <= StringLookup.GetString(16368) Then
                JTLWAWI3.spBestellungAnlegen(1, kunde, 0, 0, kKunde, belegnummer, status_, kommentar, Date.Now.ToString(StringLookup.GetString(16382)), 0, 0, 0, 0, 0, "", Nothing, "", StringLookup.GetString(16424), StringLookup.GetString(16424), Nothing, 0, "", StringLookup.GetString(16430), 1, 0, dbid, 0, 1, 1, 0, Nothing, Nothing, txtRefNr.Text, 0, lsid_, rgid_, 0, 0, "", Nothing, Nothing, "", "", 0, bearbeiterid, 0, "", 0, 0, 0, 0, Nothing, 0, 0, "", 0, 0)
            ElseIf JTLversion >= StringLookup.GetString(16440) Then
                ' The Ab15 variant converts kunde to Int32, while the other variants pass the
                ' string. It also takes extra trailing arguments. lsid_ and rgid_ are the ids of
                ' the address rows just inserted, not the incremented counter values.
                JTLWAWI3.spBestellungAnlegenAb15(1, Convert.ToInt32(kunde), 0, 0, kKunde, belegnummer, status_, kommentar, Date.Now.ToString(StringLookup.GetString(16382)), 0, 0, 0, 0, 0, "", Nothing, "", StringLookup.GetString(16424), StringLookup.GetString(16424), Nothing, 0, "", StringLookup.GetString(16430), 1, 0, dbid, 0, 1, 1, 0, Nothing, Nothing, txtRefNr.Text, 0, lsid_, rgid_, 0, 0, "", Nothing, Nothing, "", "", 0, bearbeiterid, 0, "", 0, 0, 0, 0, Nothing, 0, 0, "", 0, 0, 0, "", 0, "", "", "", "", "", "", 0, "", "")

            ElseIf JTLversion >= StringLookup.GetString(16452) Then
                ' The Ab13 and Ab11 variants are shared methods that receive the connection
                ' string, while the others are called on the OrderWriter instance.
                OrderProcedures.spBestellungAnlegenAb13(Form1.DatenbankString, 1, kunde, 0, 0, kKunde, belegnummer, status_, kommentar, Date.Now.ToString(StringLookup.GetString(16382)), 0, 0, 0, 0, 0, "", Nothing, "", StringLookup.GetString(16424), StringLookup.GetString(16424), Nothing, 0, "", StringLookup.GetString(16430), 1, 0, dbid, 0, 1, 1, 0, Nothing, Nothing, txtRefNr.Text, 0, lsid_, rgid_, 0, 0, "", Nothing, Nothing, "", "", 0, bearbeiterid, 0, "", 0, 0, 0, 0, Nothing, 0, 0, "", 0, 0, "", 0, "", "", "", "", "", "", 0, "", "")

            ElseIf JTLversion >= StringLookup.GetString(16464) Then
                JTLWAWI3.spBestellungAnlegenAb12(1, kunde, 0, 0, kKunde, belegnummer, status_, kommentar, Date.Now.ToString(StringLookup.GetString(16382)), 0, 0, 0, 0, 0, "", Nothing, "", StringLookup.GetString(16424), StringLookup.GetString(16424), Nothing, 0, "", StringLookup.GetString(16430), 1, 0, dbid, 0, 1, 1, 0, Nothing, Nothing, txtRefNr.Text, 0, lsid_, rgid_, 0, 0, "", Nothing, Nothing, "", "", 0, bearbeiterid, 0, "", 0, 0, 0, 0, Nothing, 0, 0, "", 0, 0, 0, "", 0, "")

            ElseIf JTLversion >= StringLookup.GetString(16476) Then
                OrderProcedures.spBestellungAnlegenAb11(Form1.DatenbankString, 1, kunde, 0, 0, kKunde, belegnummer, status_, kommentar, Date.Now.ToString(StringLookup.GetString(16382)), 0, 0, 0, 0, 0, "", Nothing, "", StringLookup.GetString(16424), StringLookup.GetString(16424), Nothing, 0, "", StringLookup.GetString(16430), 1, 0, dbid, 0, 1, 1, 0, Nothing, Nothing, txtRefNr.Text, 0, lsid_, rgid_, 0, 0, "", Nothing, Nothing, "", "", 0, bearbeiterid, 0, "", 0, 0, 0, 0, Nothing, 0, 0, "", 0, 0)

            End If


            'Neue Auftrags-/Bestellnummer auslesen
            Dim xauftragnummer As String = internal2.kBESTELLUNGread(belegnummer)

            'Zubehör 1
            Dim zub1 As String
            If chkZub1.Checked = True Then
                zub1 = StringLookup.GetString(8608)
            Else
                zub1 = StringLookup.GetString(9100)
            End If
            'Zubehör 2
            Dim zub2 As String
            If chkZub2.Checked = True Then
                zub2 = StringLookup.GetString(8608)
            Else
                zub2 = StringLookup.GetString(9100)
            End If
            'Zubehör 3
            Dim zub3 As String
            If chkZub3.Checked = True Then
                zub3 = StringLookup.GetString(8608)
            Else
                zub3 = StringLookup.GetString(9100)
            End If
            'Zubehör 4
            Dim zub4 As String
            If chkZub4.Checked = True Then
                zub4 = StringLookup.GetString(8608)
            Else
                zub4 = StringLookup.GetString(9100)
            End If
            'Zubehör 5
            Dim zub5 As String
            If chkZub5.Checked = True Then
                zub5 = StringLookup.GetString(8608)
            Else
                zub5 = StringLookup.GetString(9100)
            End If
            'Zubehör 6
            Dim zub6 As String
            If chkZub6.Checked = True Then
                zub6 = StringLookup.GetString(8608)
            Else
                zub6 = StringLookup.GetString(9100)
            End If
            'Zubehör 7
            Dim zub7 As String
            If chkZub7.Checked = True Then
                zub7 = StringLookup.GetString(8608)
            Else
                zub7 = StringLookup.GetString(9100)
            End If


            Using con As New SqlConnection(ConnectionString)
                con.Open()
                'Eintrag tAuftrag
                Dim sql1 As String
                ' The new order row links the order key, the document number, the status read into
                ' the field earlier, the repair status and the accessory values. A failure here
                ' ends the method before the comment, the position and the counter update are
                ' written.
                sql1 = StringLookup.GetString(16488) + xauftragnummer + StringLookup.GetString(13912) + belegnummer + StringLookup.GetString(13912) + Date.Now.ToString(StringLookup.GetString(16382)) + StringLookup.GetString(13912) + status + StringLookup.GetString(13912) + Form1.fGeraet + StringLookup.GetString(13912) + statusreparatur + StringLookup.GetString(13912) + kKunde + StringLookup.GetString(13912) + txtZubehoer.Text + StringLookup.GetString(13912) + txtReklamation.Text + StringLookup.GetString(13912) + txtZustand.Text + StringLookup.GetString(13912) + txtFehler.Text + StringLookup.GetString(13912) + txtIntern.Text + StringLookup.GetString(13912) + zub1 + StringLookup.GetString(13912) + zub2 + StringLookup.GetString(13924) + zub3 + StringLookup.GetString(13924) + zub4 + StringLookup.GetString(13924) + zub5 + StringLookup.GetString(13924) + zub6 + StringLookup.GetString(13924) + zub7 + StringLookup.GetString(13912) + txtEingangDurch.Text + StringLookup.GetString(13912) + txtPaketcode.Text + StringLookup.GetString(14018)
                Dim myCmd1 As New SqlCommand(sql1, con)
                Try
                    myCmd1.ExecuteNonQuery()

                Catch ex As Exception
                    MsgBox("Fehler: " & ex.Message)
                    Exit Sub
                End Try

                'Eintrag auftragkommentar
                Dim sql2 As String = StringLookup.GetString(16976) & belegnummer _
                    & StringLookup.GetString(13912) & kKunde & StringLookup.GetString(13912) & Date.Now.ToString(StringLookup.GetString(16382)) _
                    & StringLookup.GetString(13912) & cmbMitarbeiterAnnahme.SelectedItem & StringLookup.GetString(17196) _
                    & isrid & StringLookup.GetString(14018)

                Dim myCmd2 As New SqlCommand(sql2, con)
                Try
                    myCmd2.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Fehler: " & ex.Message)
                End Try

                'Bestellposition anlegen
                Dim beschreibung = txtHersteller.Text + StringLookup.GetString(17254) + txtModell.Text + StringLookup.GetString(17264) + txtSN.Text
                ' The position is attached to xauftragnummer. This call has no Try, so an
                ' exception leaves the handler, and the Using disposes the connection.
                OrderProcedures.spBestellposAnlegen(Form1.DatenbankString, 0, xauftragnummer, 0, versandid, 1, 0, beschreibung, 0, StringLookup.GetString(7866), 1, Nothing, 0, Nothing, 0, 0, 0, Nothing, Nothing, Nothing, 0, 1, 0)
                ' The incremented document counter is stored only after the order, its row and its
                ' position have been written.
                Dim sql4 As String = StringLookup.GetString(17282) + neueRGnr + StringLookup.GetString(8160)
                Dim myCmd4 As New SqlCommand(sql4, con)
                Try
                    myCmd4.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Fehler: " & ex.Message)
                End Try

                con.Close()

            End Using


            ' The form's default frmDruck instance is given the order key before ShowDialog and
            ' cleared after it closes, so the next use starts empty.
            MessageBox.Show(StringLookup.GetString(17364) + belegnummer)
            frmDruck.kAuftrag = xauftragnummer
            frmDruck.ShowDialog()
            frmDruck.kAuftrag = ""

            'Druckt PDFs und setzt Form zurück
            Form1.fAuftragNeu = 0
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

            Me.Close()
            Form1.setForm(New Suche)
        End If


    End Sub
End Class
