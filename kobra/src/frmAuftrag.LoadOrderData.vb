' Fills the order form for the order number in kAuftragsnummer from SQL Server, then sets up the
' order's file folder. LoadOrderData runs its steps in a fixed order. The order row sets kKunde,
' status, AuftragsDatum and Form1.fGeraet and picks the positions query. The status row colours
' lblStatus and may lock the form. The contact row sets Form1.fKundennummer, and the positions
' rows fill the reference, note and delivery address fields. Each later step reads a value an
' earlier one set, and each of the first four queries catches its own errors, so the method goes
' on with whatever values were set before.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmAuftrag
    Inherits Form

    Private Sub LoadOrderData()
        lblAuftragsnummer.Text = kAuftragsnummer
        Dim sPositionen As String
        Dim sBestellnummer As String
        ' Every query in this method builds its SQL by string concatenation and doubles single
        ' quotes so the value stays inside the literal, for example O'Neil becomes 'O''Neil'.
        Dim sAktuell As String = "select * from [dbo].[AuftragsID] WHERE AuftragsID = '" & Replace(kAuftragsnummer, "'", "''") & "'"
        Dim Reparaturstatus As String
        Dim sRep As String
        Dim sKontakt As String
        Dim sAblage As String


        Try
            Using conn As New SqlConnection(ConnectionString)
                Dim comm As New SqlCommand(sAktuell, conn)
                conn.Open()
                Dim reader As SqlDataReader
                reader = comm.ExecuteReader()

                ' If more than one row matches, the values of the last row win. If no row matches,
                ' the fields and the checkboxes keep their previous state and sPositionen stays
                ' unset.
                Do While reader.Read()
                    ' These assignments read the columns without an IsDBNull check. A NULL in any
                    ' of them throws, which skips the rest of the row and the loop. The Catch
                    ' below shows the message, and the method goes on with the status query.
                    kKunde = reader("KundenID")
                    kkauftrag = reader("Kundenauftrag")
                    AuftragsDatum = Convert.ToDateTime(reader("erstellt"))
                    sBestellnummer = reader("Bestellnummer")
                    status = reader("Status")
                    ' Form1.fGeraet is set on the Form1 default instance, so other forms reading
                    ' it see the device of the last order loaded here.
                    Form1.fGeraet = reader("Geraet")
                    ' ReparaturArt decides which table the positions come from and which tab stays
                    ' visible. "0" and "2" read EBR_Auftrag_Positionen, and "1" and "3" to "6"
                    ' read KVA_Positionen_final. Any other value leaves sPositionen unset and the
                    ' checkboxes editable.
                    If reader("ReparaturArt") = "0" Then
                        chkReparatur.Checked = True
                        KvaCheckBox.Checked = False
                        chkReparatur.Enabled = False
                        KvaCheckBox.Enabled = False
                        ' Only case "0" removes the KVA tab. Cases "1" and "3" to "6" remove the
                        ' repair tab instead, and case "2" removes no tab.
                        tcAuftrag.TabPages.Remove(TabKva)
                        sPositionen = "SELECT EBR_Auftrag_Positionen.PositionsID, RefNr, Anmerkung, Lieferadresse, Lieferadresse2 FROM [dbo].[EBR_Auftrag_Positionen]
WHERE temp = 'Auftrag' AND AuftragsID = '" & Replace(sBestellnummer, "'", "''") & "'"
                    ElseIf reader("ReparaturArt") = "1" Then
                        chkReparatur.Checked = False
                        KvaCheckBox.Checked = True
                        chkReparatur.Enabled = False
                        KvaCheckBox.Enabled = False
                        ' Case "1" leaves the KVA approval controls and the spare-part inputs
                        ' editable, unlike cases "2" to "6".
                        tcAuftrag.TabPages.Remove(tpReparatur)
                        sPositionen = "SELECT KVA_Positionen_final.PositionsID, RefNr, Anmerkung, Lieferadresse, Lieferadresse2 FROM [dbo].[KVA_Positionen_final]
WHERE temp = 'Auftrag' AND AuftragsID = '" & Replace(sBestellnummer, "'", "''") & "'"
                    ElseIf reader("ReparaturArt") = "2" Then
                        chkReparatur.Checked = False
                        KvaCheckBox.Checked = True
                        chkReparatur.Enabled = False
                        KvaCheckBox.Enabled = False
                        ' Case "2" marks the estimate as accepted and locks the KVA inputs, but it
                        ' reads its positions from EBR_Auftrag_Positionen like case "0".
                        KvaOkCheckBox.Checked = True
                        KvaOkCheckBox.Enabled = False
                        KvaNotOkCheckBox.Enabled = False
                        cmdFreigabe.Enabled = False
                        txtKVAInfo.Enabled = False
                        cmdFreigabe.Enabled = False
                        txtKVAInfo.Enabled = False
                        txtArtikelNr.Enabled = False
                        txtArtikelName.Enabled = False
                        txtMenge.Enabled = False
                        txtArtikelpreis.Enabled = False
                        cmdHinzu.Enabled = False
                        lvErsatzteileKVA.Enabled = False
                        lvPositionen.Enabled = False
                        cmbKVAMitarbeiter.Enabled = False
                        sPositionen = "SELECT EBR_Auftrag_Positionen.PositionsID, RefNr, Anmerkung, Lieferadresse, Lieferadresse2 FROM [dbo].[EBR_Auftrag_Positionen]
WHERE temp = 'Auftrag' AND AuftragsID = '" & Replace(sBestellnummer, "'", "''") & "'"
                    ElseIf reader("ReparaturArt") = "3" Then
                        ' Cases "3", "4", "5" and "6" run the same steps: they mark the estimate
                        ' as rejected, lock every KVA input and remove the repair tab.
                        sPositionen = "SELECT KVA_Positionen_final.PositionsID, RefNr, Anmerkung, Lieferadresse, Lieferadresse2 FROM [dbo].[KVA_Positionen_final]
WHERE temp = 'Auftrag' AND AuftragsID = '" & Replace(sBestellnummer, "'", "''") & "'"
                        chkReparatur.Checked = False
                        KvaCheckBox.Checked = True
                        chkReparatur.Enabled = False
                        KvaCheckBox.Enabled = False
                        tcAuftrag.TabPages.Remove(tpReparatur)
                        KvaNotOkCheckBox.Checked = True
                        KvaOkCheckBox.Enabled = False
                        KvaNotOkCheckBox.Enabled = False
                        cmdFreigabe.Enabled = False
                        txtKVAInfo.Enabled = False
                        txtArtikelNr.Enabled = False
                        txtArtikelName.Enabled = False
                        txtMenge.Enabled = False
                        txtArtikelpreis.Enabled = False
                        cmdHinzu.Enabled = False
                        lvErsatzteileKVA.Enabled = False
                        lvPositionen.Enabled = False
                        cmbKVAMitarbeiter.Enabled = False
                    ElseIf reader("ReparaturArt") = "4" Then
                        sPositionen = "SELECT KVA_Positionen_final.PositionsID, RefNr, Anmerkung, Lieferadresse, Lieferadresse2 FROM [dbo].[KVA_Positionen_final]
WHERE temp = 'Auftrag' AND AuftragsID = '" & Replace(sBestellnummer, "'", "''") & "'"
                        chkReparatur.Checked = False
                        KvaCheckBox.Checked = True
                        chkReparatur.Enabled = False
                        KvaCheckBox.Enabled = False
                        tcAuftrag.TabPages.Remove(tpReparatur)
                        KvaNotOkCheckBox.Checked = True
                        KvaOkCheckBox.Enabled = False
                        KvaNotOkCheckBox.Enabled = False
                        cmdFreigabe.Enabled = False
                        txtKVAInfo.Enabled = False
                        txtArtikelNr.Enabled = False
                        txtArtikelName.Enabled = False
                        txtMenge.Enabled = False
                        txtArtikelpreis.Enabled = False
                        cmdHinzu.Enabled = False
                        lvErsatzteileKVA.Enabled = False
                        lvPositionen.Enabled = False
                        cmbKVAMitarbeiter.Enabled = False
                    ElseIf reader("ReparaturArt") = "5" Then
                        sPositionen = "SELECT KVA_Positionen_final.PositionsID, RefNr, Anmerkung, Lieferadresse, Lieferadresse2 FROM [dbo].[KVA_Positionen_final]
WHERE temp = 'Auftrag' AND AuftragsID = '" & Replace(sBestellnummer, "'", "''") & "'"
                        chkReparatur.Checked = False
                        KvaCheckBox.Checked = True
                        chkReparatur.Enabled = False
                        KvaCheckBox.Enabled = False
                        tcAuftrag.TabPages.Remove(tpReparatur)
                        KvaNotOkCheckBox.Checked = True
                        KvaOkCheckBox.Enabled = False
                        KvaNotOkCheckBox.Enabled = False
                        cmdFreigabe.Enabled = False
                        txtKVAInfo.Enabled = False
                        txtArtikelNr.Enabled = False
                        txtArtikelName.Enabled = False
                        txtMenge.Enabled = False
                        txtArtikelpreis.Enabled = False
                        cmdHinzu.Enabled = False
                        lvErsatzteileKVA.Enabled = False
                        lvPositionen.Enabled = False
                        cmbKVAMitarbeiter.Enabled = False
                    ElseIf reader("ReparaturArt") = "6" Then
                        sPositionen = "SELECT KVA_Positionen_final.PositionsID, RefNr, Anmerkung, Lieferadresse, Lieferadresse2 FROM [dbo].[KVA_Positionen_final]
WHERE temp = 'Auftrag' AND AuftragsID = '" & Replace(sBestellnummer, "'", "''") & "'"
                        chkReparatur.Checked = False
                        KvaCheckBox.Checked = True
                        chkReparatur.Enabled = False
                        KvaCheckBox.Enabled = False
                        tcAuftrag.TabPages.Remove(tpReparatur)
                        KvaNotOkCheckBox.Checked = True
                        KvaOkCheckBox.Enabled = False
                        KvaNotOkCheckBox.Enabled = False
                        cmdFreigabe.Enabled = False
                        txtKVAInfo.Enabled = False
                        txtArtikelNr.Enabled = False
                        txtArtikelName.Enabled = False
                        txtMenge.Enabled = False
                        txtArtikelpreis.Enabled = False
                        cmdHinzu.Enabled = False
                        lvErsatzteileKVA.Enabled = False
                        lvPositionen.Enabled = False
                        cmbKVAMitarbeiter.Enabled = False
                    End If
                    ' Zubehoer, Zustand and Fehler are assigned without a NULL check. Intern and
                    ' Reklamation below fall back to an empty text box instead.
                    txtZubehoer.Text = reader("Zubehoer")
                    txtZustand.Text = reader("Zustand")
                    txtFehler.Text = reader("Fehler")
                    If IsDBNull(reader("Intern")) Then
                        txtIntern.Text = ""
                    Else
                        txtIntern.Text = reader("Intern")
                    End If

                    If IsDBNull(reader("Reklamation")) Then
                        txtReklamation.Text = ""
                    Else
                        txtReklamation.Text = reader("Reklamation")
                    End If

                    ' Only the exact value "True" ticks a box. Nothing here unticks one, so a box
                    ' that is already checked stays checked whatever the row holds.
                    If Not IsDBNull(reader("Zubehoer1")) Then
                        If reader("Zubehoer1") = "True" Then
                            chkZub1.Checked = True
                        End If
                    End If

                    If Not IsDBNull(reader("Zubehoer2")) Then
                        If reader("Zubehoer2") = "True" Then
                            chkZub2.Checked = True
                        End If
                    End If

                    If Not IsDBNull(reader("Zubehoer3")) Then
                        If reader("Zubehoer3") = "True" Then
                            chkZub3.Checked = True
                        End If
                    End If
                    If Not IsDBNull(reader("Zubehoer4")) Then
                        If reader("Zubehoer4") = "True" Then
                            chkZub4.Checked = True
                        End If
                    End If
                    If Not IsDBNull(reader("Zubehoer5")) Then
                        If reader("Zubehoer5") = "True" Then
                            chkZub5.Checked = True
                        End If
                    End If
                    If Not IsDBNull(reader("Zubehoer6")) Then
                        If reader("Zubehoer6") = "True" Then
                            chkZub6.Checked = True
                        End If
                    End If
                    If Not IsDBNull(reader("Zubehoer7")) Then
                        If reader("Zubehoer7") = "True" Then
                            chkZub7.Checked = True
                        End If
                    End If
                    ' A NULL in eingang or pakadats leaves the text box with its current content
                    ' instead of clearing it.
                    If Not IsDBNull(reader("eingang")) Then
                        txtEingangDurch.Text = reader("eingang")
                    End If
                    If Not IsDBNull(reader("pakadats")) Then
                        txtPaketcode.Text = reader("pakadats")
                    End If

                Loop

                conn.Close()

            End Using

        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
            Console.WriteLine(ex.Message)
        End Try
        ' status is the value from the order row. If that query failed or found no row, status
        ' keeps whatever value it held before this call.
        sRep = "select * from [dbo].[Reparaturstatus] WHERE id = '" & Replace(status, "'", "''") & "'"
        Try
            Using conn As New SqlConnection(ConnectionString)
                Dim comm As New SqlCommand(sRep, conn)
                conn.Open()
                Dim reader As SqlDataReader
                reader = comm.ExecuteReader()

                Do While reader.Read()
                    Dim sname As String = reader("Status")
                    ' Reparaturstatus is read below to decide whether the form gets locked. If no
                    ' status row matches, it stays Nothing, which VB compares as an empty string,
                    ' so the form stays editable.
                    Reparaturstatus = reader("ArtErsatzteil")
                    Dim sFarbe As String = reader("Farbe")

                    ' The label shows the status name in the colour of the Farbe column. Colours
                    ' other than the ten listed leave the current BackColor.
                    lblStatus.Text = sname
                    If sFarbe = "Blue" Then
                        lblStatus.BackColor = Color.Blue
                    ElseIf sFarbe = "Yellow" Then
                        lblStatus.BackColor = Color.Yellow
                    ElseIf sFarbe = "Gold" Then
                        lblStatus.BackColor = Color.Gold
                    ElseIf sFarbe = "Green" Then
                        lblStatus.BackColor = Color.Green
                    ElseIf sFarbe = "Orange" Then
                        lblStatus.BackColor = Color.Orange
                    ElseIf sFarbe = "Cyan" Then
                        lblStatus.BackColor = Color.Cyan
                    ElseIf sFarbe = "Fuchsia" Then
                        lblStatus.BackColor = Color.Fuchsia
                    ElseIf sFarbe = "Red" Then
                        lblStatus.BackColor = Color.Red
                    ElseIf sFarbe = "Silver" Then
                        lblStatus.BackColor = Color.Silver
                    ElseIf sFarbe = "Violet" Then
                        lblStatus.BackColor = Color.Violet
                    End If
                Loop

                conn.Close()

            End Using
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
            Console.WriteLine(ex.Message)
        End Try

        ' A status whose ArtErsatzteil is "Repariert" locks the customer, delivery, device,
        ' accessory and repair inputs, so a finished repair can't be edited. Other values don't
        ' re-enable anything that an earlier branch disabled.
        If Reparaturstatus = "Repariert" Then
            cmdSpeichern.Enabled = False
            cmdRepStatus.Enabled = False
            txtRepStatus.Enabled = False
            txtArtikelPreisRep.Enabled = False
            txtArtikelNrRep.Enabled = False
            txtArtikelNameRep.Enabled = False
            txtMengeRep.Enabled = False
            cmdHinzuRep.Enabled = False
            lvErsatzteileREP.Enabled = False
            lvPosisReparatur.Enabled = False
            cmbRepMitarbeiter.Enabled = False
            txtPaketcode.Enabled = False
            txtEingangDurch.Enabled = False
            txtRefNr.Enabled = False
            txtMail.Enabled = False
            txtMobil.Enabled = False
            txtTelefon.Enabled = False
            txtFax.Enabled = False
            txtPLZ.Enabled = False
            txtOrt.Enabled = False
            txtFirma.Enabled = False
            txtName.Enabled = False
            txtVorname.Enabled = False
            txtLSMail.Enabled = False
            txtLSMobil.Enabled = False
            txtLSTelefon.Enabled = False
            txtLSFax.Enabled = False
            txtLSPLZ.Enabled = False
            txtLSOrt.Enabled = False
            txtLSFirma.Enabled = False
            txtLSName.Enabled = False
            txtLSVorname.Enabled = False
            txtAnmerkung.Enabled = False
            cmbAuftragsart.Enabled = False
            txtIntern.Enabled = False
            txtZustand.Enabled = False
            txtFehler.Enabled = False
            txtReklamation.Enabled = False
            txtZubehoer.Enabled = False
            chkZub1.Enabled = False
            chkZub2.Enabled = False
            chkZub3.Enabled = False
            chkZub4.Enabled = False
            chkZub6.Enabled = False
            chkZub5.Enabled = False
            chkZub7.Enabled = False
            KvaCheckBox.Enabled = False
            chkReparatur.Enabled = False
            cmbMitarbeiter.Enabled = False
            Button1.Enabled = False
            cmdGeraete.Enabled = False
            txtStrasse.Enabled = False
            cmbStatus.Enabled = False
        End If
        ' Runs after the order row has set Form1.fGeraet and before the customer contact lookup.
        Call LoadDeviceDetails()
        ' kKunde comes from the order row. When several contact rows match, the Kundennr of the
        ' last one ends up in Form1.fKundennummer.
        sKontakt = "Select * from [dbo].[Kundenkontakt] WHERE Nummer = '" & Replace(kKunde, "'", "''") & "'"
        Try
            Using con As New SqlConnection(ConnectionString)
                Dim comm As New SqlCommand(sKontakt, con)
                con.Open()
                Dim reader As SqlDataReader
                reader = comm.ExecuteReader()

                Do While reader.Read()
                    Form1.fKundennummer = reader("Kundennr")
                Loop

                con.Close()

            End Using

        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
            Console.WriteLine(ex.Message)
        End Try

        ' If sPositionen was never set, ExecuteReader throws because CommandText is empty. The
        ' Catch shows the message, and cmdDrucken stays visible in that case.
        Try
            Using con As New SqlConnection(ConnectionString)
                Dim comm As New SqlCommand(sPositionen, con)
                con.Open()
                Dim reader As SqlDataReader
                reader = comm.ExecuteReader()
                ' With no position rows, the print button is hidden. With rows, each one
                ' overwrites kBestellung and the address fields, so the last row's values remain.
                If reader.HasRows Then


                    Do While reader.Read()

                        kBestellung = reader("PositionsID")
                        ' RefNr, Anmerkung and both delivery addresses are only overwritten when
                        ' the column is not NULL, so a NULL keeps the earlier value.
                        If Not IsDBNull(reader("RefNr")) Then
                            txtRefNr.Text = reader("RefNr")
                        End If
                        If Not IsDBNull(reader("Anmerkung")) Then
                            txtAnmerkung.Text = reader("Anmerkung")
                        End If
                        If Not IsDBNull(reader("Lieferadresse")) Then
                            kLieferadresse = reader("Lieferadresse")
                        End If
                        If Not IsDBNull(reader("Lieferadresse2")) Then
                            kLieferadresse2 = reader("Lieferadresse2")
                        End If
                        ' Once the order has at least one position, the order type can no longer
                        ' be changed.
                        cmbAuftragsart.Enabled = False
                    Loop
                Else
                    cmdDrucken.Visible = False

                End If

                con.Close()

            End Using

        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
            Console.WriteLine(ex.Message)
        End Try

        ' The storage root is looked up first for this machine name and Windows user. The machine
        ' name is compared against the IP column as it stands.
        sAblage = pelmeRa.Basis.dbAbfrageEinfach(ConnectionString, "select Pfad from ComputerPfad WHERE IP = '" &
                                             Replace(System.Environment.MachineName, "'", "''") & "' AND User = '" &
                                             Replace(System.Environment.UserName, "'", "''") & "'")
        ' When no per-computer path is found, the server path stored under id 1 in the Pfad table
        ' is used instead.
        If sAblage = "" Then
            sAblage = pelmeRa.Basis.dbAbfrageEinfach(ConnectionString, "Select ServerPfad FROM [dbo].[Pfad] WHERE id = 1")
        End If

        ' DateiAblage is built even when no root was found. Year and Month are appended as plain
        ' integers, so March gives the folder 3, not 03, and the path always ends with a
        ' backslash.
        DateiAblage = sAblage & "\" & AuftragsDatum.Year & "\" & AuftragsDatum.Month & "\" & kAuftragsnummer & "\"

        If sAblage <> "" Then
            ' Only the root has to exist already. CreateDirectory then creates the missing year,
            ' month and order folders in one call.
            If Directory.Exists(sAblage) Then
                If Not Directory.Exists(sAblage & "\" & AuftragsDatum.Year & "\" & AuftragsDatum.Month & "\" &
                                        kAuftragsnummer) Then
                    Try
                        Directory.CreateDirectory(sAblage & "\" & AuftragsDatum.Year & "\" & AuftragsDatum.Month & "\" &
                                                  kAuftragsnummer)
                        Call LoadFiles(DateiAblage, lvDateien, imgList)
                    Catch ex As Exception
                        ' If the folder can't be created or its files can't be listed, the Files
                        ' tab is removed instead of showing an error.
                        tcAuftrag.TabPages.Remove(tpDateien)
                    End Try

                Else
                    ' This LoadFiles call is not inside a Try. An exception here leaves
                    ' LoadOrderData before LoadCustomerData runs.
                    Call LoadFiles(DateiAblage, lvDateien, imgList)
                End If
            Else
                tcAuftrag.TabPages.Remove(tpDateien)
            End If
        Else
            tcAuftrag.TabPages.Remove(tpDateien)
        End If
        ' Runs last, after kKunde and the delivery addresses have been set by the queries above.
        Call LoadCustomerData()

    End Sub

    ''' <summary>Lists the files of the folder, each with the icon of its file type.</summary>
    Private Sub LoadFiles(ordner As String, liste As ListView, bilder As ImageList)
        ' Clears the items on every call, but the ImageList is not cleared, so icons added on
        ' earlier calls stay available.
        liste.Items.Clear()
        ' The single column is added only the first time, so repeated calls don't stack duplicate
        ' columns.
        If liste.Columns.Count = 0 Then liste.Columns.Add("Datei", 400)
        ' GetFiles lists only the top level of the folder. Subfolders and their files are not
        ' shown, and a missing folder throws.
        For Each datei In Directory.GetFiles(ordner)
            ' The extension is lower-cased and used as the image key, so report.PDF and scan.pdf
            ' share one icon.
            Dim endung = Path.GetExtension(datei).ToLowerInvariant()
            ' ExtractAssociatedIcon runs only for the first file of each extension. Later files
            ' reuse the icon already stored under that key.
            If Not bilder.Images.ContainsKey(endung) Then bilder.Images.Add(endung, Icon.ExtractAssociatedIcon(datei))
            ' The item shows the file name and keeps the full path in Tag, so handlers can open
            ' the file without rebuilding the path from DateiAblage.
            liste.Items.Add(New ListViewItem(Path.GetFileName(datei), endung) With {.Tag = datei})
        Next
    End Sub
End Class
