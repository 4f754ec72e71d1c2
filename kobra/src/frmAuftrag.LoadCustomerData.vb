' Fills this order form's billing and delivery address boxes from the adressen table, based on the
' customer and order numbers held on Form1. With no order number, one query by customer number
' copies each non-null column into both the billing and the delivery boxes. With an order number,
' two queries by kKunde fill billing from kLieferadresse and delivery from kLieferadresse2, and
' either query calls LoadCustomer when it finds no rows. Each query opens its own connection
' inside its own Try, so a failure shows a message and logs to the console while the following
' query still runs. The fields kKunde, Anrede and Land are overwritten by each row read.
Imports System.Data.SqlClient


Partial Public Class frmAuftrag
    Inherits System.Windows.Forms.Form

    Private Sub LoadCustomerData()

        '---- KUNDENDATEN HOLEN ---

        If Form1.fKundennummer <> "" Then
            ' An empty order number means a new order: billing and delivery start out as the same
            ' stored address.
            If Form1.fAuftragsnummer = "" Then

                ' kKundennummer is later shown in lblKundennummer and, in this branch, is also the
                ' query key.
                kKundennummer = Form1.fKundennummer

                'Rechnungsadresse:
                Dim query As String = "SELECT * FROM adressen WHERE kKundennummer = @kKundennummer"

                Using con As New SqlConnection(ConnectionString)
                    Dim cmd As New SqlCommand(query, con)
                    ' If() passes an empty string instead of Nothing, so the parameter always has
                    ' a value and AddWithValue can infer its type.
                    cmd.Parameters.AddWithValue("@kKundennummer", If(kKundennummer, String.Empty))
                    Try
                        con.Open()
                        Dim reader As SqlDataReader = cmd.ExecuteReader()

                        ' When several rows match, they are applied in turn, so the last row's
                        ' non-null values win. A null column skips its assignment, so the box
                        ' keeps whatever text it already had.
                        While reader.Read()
                            ' kKunde holds the key of the last row read. Other code can use it to
                            ' refer to this address.
                            kKunde = reader("kKunde")

                            If IsDBNull(reader("cFirma")) = False Then
                                ' Each billing value is copied into its matching delivery (LS)
                                ' box, so the delivery address starts identical to the billing
                                ' address.
                                txtFirma.Text = reader("cFirma")
                                txtLSFirma.Text = reader("cFirma")
                            End If
                            If IsDBNull(reader("cAnrede")) = False Then
                                ' Anrede and Land go into fields rather than boxes, so they only
                                ' change when the column is non-null.
                                Anrede = reader("cAnrede")
                            End If
                            If IsDBNull(reader("cVorname")) = False Then
                                txtVorname.Text = reader("cVorname")
                                txtLSVorname.Text = reader("cVorname")
                            End If

                            If IsDBNull(reader("cName")) = False Then
                                txtName.Text = reader("cName")
                                txtLSName.Text = reader("cName")
                            End If

                            If IsDBNull(reader("cStrasse")) = False Then
                                txtStrasse.Text = reader("cStrasse")
                                txtLSStrasse.Text = reader("cStrasse")
                            End If
                            If IsDBNull(reader("cPLZ")) = False Then
                                txtPLZ.Text = reader("cPLZ")
                                txtLSPLZ.Text = reader("cPLZ")
                            End If
                            If IsDBNull(reader("cOrt")) = False Then
                                txtOrt.Text = reader("cOrt")
                                txtLSOrt.Text = reader("cOrt")
                            End If
                            If IsDBNull(reader("cTel")) = False Then
                                txtTelefon.Text = reader("cTel")
                                txtLSTelefon.Text = reader("cTel")
                            End If
                            If IsDBNull(reader("cMobil")) = False Then
                                txtMobil.Text = reader("cMobil")
                                txtLSMobil.Text = reader("cMobil")
                            End If
                            If IsDBNull(reader("cMail")) = False Then
                                txtMail.Text = reader("cMail")
                                txtLSMail.Text = reader("cMail")
                            End If
                            If IsDBNull(reader("cLand")) = False Then
                                Land = reader("cLand")
                            End If

                            If IsDBNull(reader("cName")) = False Then
                                ' In this branch the name label shows only cName, while the order
                                ' branch below joins first name and name.
                                lblKundenname.Text = reader("cName")
                            End If
                            lblKundennummer.Text = kKundennummer
                        End While
                    Catch ex As Exception

                        ' Any exception, including one raised while reading rows, shows this
                        ' connection message. Rows already applied before the failure stay in the
                        ' boxes.
                        MsgBox("Verbindung zur Datenbank konnte nicht hergestellt werden!")
                        Console.WriteLine("Datenbank-Fehler: {0}", ex.Message)
                    End Try
                End Using

            Else
                ' Here kKundennummer is only shown in the label. The billing query is keyed by
                ' kLieferadresse instead.
                kKundennummer = Form1.fKundennummer

                'Rechnungsadresse:
                Dim query As String = "SELECT * FROM adressen WHERE kKunde = @kKunde"

                Using con As New SqlConnection(ConnectionString)
                    Dim cmd As New SqlCommand(query, con)
                    ' The value of kLieferadresse is bound to @kKunde, so this loads the adressen
                    ' row whose kKunde matches it.
                    cmd.Parameters.AddWithValue("@kKunde", If(kLieferadresse, String.Empty))
                    Try
                        con.Open()
                        Dim reader As SqlDataReader = cmd.ExecuteReader()
                        ' HasRows separates "no matching address" from a normal read, so that case
                        ' can fall back to LoadCustomer.
                        If reader.HasRows Then
                            While reader.Read()
                                kKunde = reader("kKunde")

                                If IsDBNull(reader("cFirma")) = False Then
                                    txtFirma.Text = reader("cFirma")
                                End If
                                If IsDBNull(reader("cAnrede")) = False Then
                                    Anrede = reader("cAnrede")
                                End If
                                If IsDBNull(reader("cVorname")) = False Then
                                    txtVorname.Text = reader("cVorname")
                                End If

                                If IsDBNull(reader("cName")) = False Then
                                    txtName.Text = reader("cName")
                                End If

                                If IsDBNull(reader("cStrasse")) = False Then
                                    txtStrasse.Text = reader("cStrasse")
                                End If
                                If IsDBNull(reader("cPLZ")) = False Then
                                    txtPLZ.Text = reader("cPLZ")
                                End If
                                If IsDBNull(reader("cOrt")) = False Then
                                    txtOrt.Text = reader("cOrt")
                                End If
                                If IsDBNull(reader("cTel")) = False Then
                                    txtTelefon.Text = reader("cTel")
                                End If
                                If IsDBNull(reader("cMobil")) = False Then
                                    txtMobil.Text = reader("cMobil")
                                End If
                                If IsDBNull(reader("cMail")) = False Then
                                    txtMail.Text = reader("cMail")
                                End If
                                If IsDBNull(reader("cLand")) = False Then
                                    Land = reader("cLand")
                                End If

                                ' The label is built from the text boxes, not the reader. If
                                ' cVorname or cName is null, the label shows the text those boxes
                                ' already held.
                                lblKundenname.Text = txtVorname.Text & " " & txtName.Text
                                lblKundennummer.Text = kKundennummer
                            End While
                        Else
                            ' LoadCustomer runs while this connection and its reader are still
                            ' open.
                            Call LoadCustomer()
                        End If
                    Catch ex As Exception

                        ' A failure here does not stop the delivery query below, which opens its
                        ' own connection.
                        MsgBox("Verbindung zur Datenbank konnte nicht hergestellt werden!")
                        Console.WriteLine("Datenbank-Fehler: {0}", ex.Message)
                    End Try
                End Using

                'Lieferadresse:

                Dim query2 As String = "SELECT * FROM adressen WHERE kKunde = @kKunde"

                Using con As New SqlConnection(ConnectionString)
                    Dim cmd As New SqlCommand(query2, con)
                    ' Delivery uses kLieferadresse2. A billing row and a delivery row can be
                    ' separate adressen entries.
                    cmd.Parameters.AddWithValue("@kKunde", If(kLieferadresse2, String.Empty))
                    Try
                        con.Open()
                        Dim reader As SqlDataReader = cmd.ExecuteReader()
                        If reader.HasRows Then
                            While reader.Read()
                                ' This overwrites the kKunde set by the billing query, so after
                                ' both queries it holds the key of the delivery row when one was
                                ' found.
                                kKunde = reader("kKunde")

                                ' Only the LS boxes are set here. Anrede and Land keep their
                                ' values from the billing query.
                                If IsDBNull(reader("cFirma")) = False Then
                                    txtLSFirma.Text = reader("cFirma")
                                End If
                                If IsDBNull(reader("cVorname")) = False Then
                                    txtLSVorname.Text = reader("cVorname")
                                End If

                                If IsDBNull(reader("cName")) = False Then
                                    txtLSName.Text = reader("cName")
                                End If

                                If IsDBNull(reader("cStrasse")) = False Then
                                    txtLSStrasse.Text = reader("cStrasse")
                                End If
                                If IsDBNull(reader("cPLZ")) = False Then
                                    txtLSPLZ.Text = reader("cPLZ")
                                End If
                                If IsDBNull(reader("cOrt")) = False Then
                                    txtLSOrt.Text = reader("cOrt")
                                End If
                                If IsDBNull(reader("cTel")) = False Then
                                    txtLSTelefon.Text = reader("cTel")
                                End If
                                If IsDBNull(reader("cMobil")) = False Then
                                    txtLSMobil.Text = reader("cMobil")
                                End If
                                If IsDBNull(reader("cMail")) = False Then
                                    txtLSMail.Text = reader("cMail")
                                End If
                            End While
                        Else
                            ' If both queries find no rows, LoadCustomer is called twice, once
                            ' from each branch.
                            Call LoadCustomer()
                        End If
                    Catch ex As Exception

                        ' Because the message and log are the same as for the billing query, the
                        ' console line is the only way to tell the two failures apart.
                        MsgBox("Verbindung zur Datenbank konnte nicht hergestellt werden!")
                        Console.WriteLine("Datenbank-Fehler: {0}", ex.Message)
                    End Try
                End Using

            End If

        End If

    End Sub

End Class
