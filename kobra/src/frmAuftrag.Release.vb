' Records a customer's answer to a cost estimate on an order. The click handler sets the order's
' status in Auftrag to 2 (accepted) or 3 (rejected). It then reads kbenutzer_repko and
' kbenutzer_teko from FMS_Auftrag for the same order number and logs the decision as a comment.
' ConfirmAssignment is offered the repko user on acceptance and the teko user on rejection; after
' a Yes it maps that user's name to a login, logs an authorisation comment and stores the login as
' the order's technician. Both methods share the form's kAuftragsnummer, kKunde and
' ConnectionString, and both do nothing without a network connection.
Partial Public Class frmAuftrag
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Acceptance wins when both boxes are checked, because the ElseIf branch is then never
    ''' reached.
    ''' </summary>
    Private Sub cmdFreigabe_Click(sender As Object, e As EventArgs) Handles cmdFreigabe.Click
        If netzwerk.hatNetzwerkverbindung Then
            Dim bAkzeptiert As Boolean
            Dim strKVAInfo As String
            ' The prefix is written back into the text box, so both branches and the saved comment
            ' carry it; a second click does not add it again.
            If txtKVAInfo.Text <> "" And Not txtKVAInfo.Text.StartsWith("via FMS: ") Then txtKVAInfo.Text = "via FMS: " & txtKVAInfo.Text
            ' If neither box is checked, nothing is released.
            If KvaOkCheckBox.Checked Then
                bAkzeptiert = True
                ' With an empty text box no prefix is added, so the stored text is just
                ' "Kostenvoranschlag akzeptiert: "; with "ok" in the box it becomes
                ' "Kostenvoranschlag akzeptiert: via FMS: ok".
                strKVAInfo = "Kostenvoranschlag akzeptiert: " & txtKVAInfo.Text
                'JTL-Wawi: Auftrag akzeptiert
                Using verbindung As New SqlClient.SqlConnection(ConnectionString)
                    verbindung.Open()
                    ' The rejection branch below writes 3 to the same status column for the same
                    ' order number.
                    Dim abfrage As String = "UPDATE Auftrag SET kAuftragStatus = 2 WHERE cAuftragsNr = @auftrag;"
                    Dim befehl As New SqlClient.SqlCommand(abfrage, verbindung)
                    befehl.Parameters.AddWithValue("@auftrag", kAuftragsnummer)
                    ' A failed status update is shown, and the user lookup, assignment and comment
                    ' steps do not run.
                    Try
                        befehl.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("Fehler: " & ex.Message)
                        Exit Sub
                    End Try
                    verbindung.Close()
                End Using
            ElseIf KvaNotOkCheckBox.Checked Then
                'JTL-Wawi: Auftrag abgelehnt
                bAkzeptiert = False
                strKVAInfo = "Kostenvoranschlag abgelehnt: " & txtKVAInfo.Text
                Using verbindung As New SqlClient.SqlConnection(ConnectionString)
                    verbindung.Open()
                    Dim abfrage As String = "UPDATE Auftrag SET kAuftragStatus = 3 WHERE cAuftragsNr = @auftrag;"
                    Dim befehl As New SqlClient.SqlCommand(abfrage, verbindung)
                    befehl.Parameters.AddWithValue("@auftrag", kAuftragsnummer)
                    Try
                        befehl.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("Fehler: " & ex.Message)
                        Exit Sub
                    End Try
                    verbindung.Close()
                End Using
            Else
                Exit Sub
            End If
            ' This reads the users of this order; the loop keeps the values from the last row read.
            Dim abfrage2 As String = "SELECT kbenutzer_repko, kbenutzer_teko FROM JTLWebAPI.dbo.FMS_Auftrag WHERE cAuftragsNr = @auftrag;"
            ' If no row is read, these stay Nothing, which VB compares as equal to an empty
            ' string, so both checks below then skip ConfirmAssignment.
            Dim benutzerRepko As String
            Dim benutzerTeko As String
            Using verbindung As New SqlClient.SqlConnection(ConnectionString)
                Dim befehl As New SqlClient.SqlCommand(abfrage2, verbindung)
                befehl.Parameters.AddWithValue("@auftrag", kAuftragsnummer)
                Try
                    verbindung.Open()
                    Dim daten As SqlClient.SqlDataReader = befehl.ExecuteReader()
                    If daten.HasRows Then
                        While daten.Read()
                            benutzerRepko = daten(0)
                            benutzerTeko = daten(1)
                        End While
                    End If
                Catch ex As Exception
                    ' A failed lookup is shown and logged, but it does not stop the handler, so
                    ' the decision comment below is still written.
                    MsgBox("Fehler: KVA Abfrage Benutzer.")
                    Console.WriteLine("frmAuftrag.vb - Freigabe: Fehler: KVA Abfrage Benutzer. Kommentar: {0}", ex.Message)
                End Try
            End Using
            ' Only an accepted estimate with a repko user leads to saving the order and adding the
            ' repair tab page.
            If benutzerRepko <> "" And bAkzeptiert = True Then
                Call ConfirmAssignment(benutzerRepko, cmbKVAMitarbeiter.SelectedItem)
                ' SaveOrder and the new tab follow even when the user answered No inside
                ' ConfirmAssignment.
                Call SaveOrder()
                tcAuftrag.TabPages.Add(tpReparatur)
            End If
            ' On rejection the teko user is offered instead, with no save and no added tab.
            If benutzerTeko <> "" And bAkzeptiert = False Then
                Call ConfirmAssignment(benutzerTeko, cmbKVAMitarbeiter.SelectedItem)
            End If
            Using verbindung As New SqlClient.SqlConnection(ConnectionString)
                verbindung.Open()
                ' Every run that gets past the status update logs the decision here, with the
                ' employee selected in cmbKVAMitarbeiter as the author.
                Dim abfrage As String = "INSERT INTO Kommentar (cAuftragsNummer, cKundenNummer, dErstellt, kBenutzer, Kommentar) " &
                    "VALUES (@auftrag, @kunde, @erstellt, @benutzer, @kommentar);"
                Dim befehl As New SqlClient.SqlCommand(abfrage, verbindung)
                ' Nothing is replaced by an empty string, since SqlClient rejects a parameter
                ' whose value is left null at execution.
                befehl.Parameters.AddWithValue("@auftrag", If(kAuftragsnummer, ""))
                befehl.Parameters.AddWithValue("@kunde", If(kKunde, ""))
                ' The timestamp is sent as text in year-month-day hour:minute:second form rather
                ' than as a DateTime parameter.
                befehl.Parameters.AddWithValue("@erstellt", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                befehl.Parameters.AddWithValue("@benutzer", If(CStr(cmbKVAMitarbeiter.SelectedItem), ""))
                befehl.Parameters.AddWithValue("@kommentar", If(strKVAInfo, ""))
                Try
                    befehl.ExecuteNonQuery()
                Catch ex As Exception
                    ' Failures of this insert go to the tracker, tagged with "frmAuftrag.vb -
                    ' KVAAuth", instead of a message box.
                    Form1.Tracker.GatherInformation(ex)
                    Form1.Tracker.Exception.CustomData = System.Text.Encoding.UTF8.GetBytes("frmAuftrag.vb - KVAAuth")
                    Form1.Tracker.Exception.CustomDataType = ExceptionBase.DataType.Text
                    Form1.Tracker.Send()
                End Try
                verbindung.Close()
            End Using
        End If
    End Sub



    ''' <summary>
    ''' Asks whether the named user may log in; betroffener is matched against Benutzer.cName, and
    ''' quelle is stored as the author of the authorisation comment. On Yes it looks up the login,
    ''' writes the comment, sets the technician, then reloads the form's entries and data.
    ''' </summary>
    Private Sub ConfirmAssignment(betroffener As String, quelle As String)
        If netzwerk.hatNetzwerkverbindung = False Then Exit Sub
        ' A No answer ends the method without any database write or reload.
        If System.Windows.Forms.MessageBox.Show("Soll sich dieser Benutzer einloggen können? " & betroffener, "KVA Autorisieren", System.Windows.Forms.MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Dim abfrage As String = "SELECT nLoginName FROM Benutzer WHERE cName = @name;"
            Dim repLogin As String
            Try
                Using verbindung As New SqlClient.SqlConnection(ConnectionString)
                    Dim befehl As New SqlClient.SqlCommand(abfrage, verbindung)
                    befehl.Parameters.AddWithValue("@name", betroffener)
                    verbindung.Open()
                    Dim daten As SqlClient.SqlDataReader = befehl.ExecuteReader()
                    ' With several matching names the last row read wins; with none, repLogin
                    ' stays Nothing.
                    While daten.Read
                        repLogin = daten(0)
                    End While
                    verbindung.Close()
                End Using
            Catch ex As Exception
                ' A failed lookup stops the method before the comment, the technician update and
                ' the reloads.
                MsgBox("Fehler" & vbCrLf & ex.Message)
                System.Console.WriteLine(ex.Message)
                Exit Sub
            End Try
            Using verbindung As New SqlClient.SqlConnection(ConnectionString)
                verbindung.Open()
                ' The comment text is built in SQL as "Kunde autorisiert:", a line break (CHAR(13)
                ' + CHAR(10)), then the user's name.
                Dim abfrage2 As String = "INSERT INTO Kommentar (cAuftragsNummer, cKundenNummer, dErstellt, kBenutzer, Kommentar) VALUES (@auftrag, @kunde, @erstellt, @benutzer, 'Kunde autorisiert:' + CHAR(13) + CHAR(10) + @betroffener);"
                Dim befehl2 As New SqlClient.SqlCommand(abfrage2, verbindung)
                befehl2.Parameters.AddWithValue("@auftrag", If(kAuftragsnummer, ""))
                befehl2.Parameters.AddWithValue("@kunde", If(kKunde, ""))
                befehl2.Parameters.AddWithValue("@erstellt", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                befehl2.Parameters.AddWithValue("@benutzer", If(quelle, ""))
                befehl2.Parameters.AddWithValue("@betroffener", If(betroffener, ""))
                Try
                    befehl2.ExecuteNonQuery()
                Catch ex As Exception
                    Form1.Tracker.GatherInformation(ex)
                    Form1.Tracker.Exception.CustomData = System.Text.Encoding.UTF8.GetBytes("frmAuftrag.vb - KVAAuth")
                    Form1.Tracker.Exception.CustomDataType = ExceptionBase.DataType.Text
                    Form1.Tracker.Send()
                End Try
                ' This runs on the same open connection as the comment insert but in its own Try,
                ' so a failed comment does not block the technician update.
                Dim abfrage3 As String = "UPDATE Auftrag SET cTechniker = @login WHERE cAuftragsNr = @auftrag;"
                Dim befehl3 As New SqlClient.SqlCommand(abfrage3, verbindung)
                ' When no login was found, cTechniker is set to an empty string.
                befehl3.Parameters.AddWithValue("@login", If(repLogin, ""))
                befehl3.Parameters.AddWithValue("@auftrag", kAuftragsnummer)
                Try
                    befehl3.ExecuteNonQuery()
                Catch ex As Exception
                    Form1.Tracker.GatherInformation(ex)
                    Form1.Tracker.Exception.CustomData = System.Text.Encoding.UTF8.GetBytes("frmAuftrag.vb - KVAAuth")
                    Form1.Tracker.Exception.CustomDataType = ExceptionBase.DataType.Text
                    Form1.Tracker.Send()
                End Try
                verbindung.Close()
            End Using
            ' Both reloads run once the connection is closed, whether or not the two writes above
            ' succeeded.
            Call LoadOrderEntries()
            Call LoadOrderData()
        End If
    End Sub

End Class
