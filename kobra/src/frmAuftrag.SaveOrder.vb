Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports JTLwawiExtern
Imports pelmeRa
Imports StringResources


Partial Public Class frmAuftrag
    Inherits Form


    ''' <summary>
    ''' Runs from the release click handler after the assignment prompt, but only when the order is
    ''' accepted. Several lookups run in a fixed order and each feeds the next, then the order is
    ''' created and its positions are copied. A failed lookup before the creation call ends the
    ''' method, so no order is created.
    ''' </summary>
    Private Sub SaveOrder()

        ' When this flag is off, the method does nothing.
        If StringLookup.GetFlag(92) Then

            Dim nameAuftragPosBereinigt As String

            ' Every match of the looked-up pattern is removed from the selected employee entry,
            ' and the cleaned text is spliced into the query built below.
            nameAuftragPosBereinigt = Regex.Replace(cmbKVAMitarbeiter.SelectedItem, StringLookup.GetString(7866), "")

            Dim cmdIDAbfrageUser As String = StringLookup.GetString(11616) & nameAuftragPosBereinigt & StringLookup.GetString(8160)
            Dim cDerUser As String
            Try
                Using conn As New SqlConnection(ConnectionString)
                    Dim cmd As New SqlCommand(cmdIDAbfrageUser, conn)
                    conn.Open()
                    Dim reader As SqlDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        ' If several rows come back, the last one read wins. With no rows,
                        ' cDerUser stays Nothing, and the next query is built from its two fixed
                        ' parts alone.
                        cDerUser = reader.Item(0)
                    End While
                    conn.Close()
                End Using
            Catch ex As System.Exception
                ' The third MsgBox argument is the title, so the exception text appears as the box
                ' caption. These first two lookups do not report to the tracker.
                MsgBox(StringLookup.GetString(7894), , ex.Message)
                Console.WriteLine(ex.Message)
                Exit Sub
            End Try


            ' The user value from the previous lookup is spliced between two fixed strings to find
            ' the key that is later passed as the second creation argument.
            Dim cmdIDAbfragekKonto As String = StringLookup.GetString(11754) & cDerUser & StringLookup.GetString(8160)
            Dim kTable As Integer
            Try
                Using conn As New SqlConnection(ConnectionString)
                    Dim cmd As New SqlCommand(cmdIDAbfragekKonto, conn)
                    conn.Open()
                    Dim reader As SqlDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        ' kTable stays 0 when the query returns no rows; the last row read wins
                        ' otherwise.
                        kTable = reader.Item(0)
                    End While
                    conn.Close()
                End Using
            Catch ex As System.Exception
                MsgBox(StringLookup.GetString(7894), , ex.Message)
                Console.WriteLine(ex.Message)
                Exit Sub
            End Try

            Dim tLZA As String = StringLookup.GetString(14734)
            Dim LAN As String
            Dim LAP As String
            Try
                Using conn As New SqlConnection(ConnectionString)
                    Dim cmd As New SqlCommand(tLZA, conn)
                    conn.Open()
                    Dim reader As SqlDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        ' Both values are read by column name, not position; with several rows,
                        ' the last row's pair is kept.
                        LAP = reader.Item(StringLookup.GetString(14852))
                        LAN = reader.Item(StringLookup.GetString(10090))
                    End While
                    conn.Close()
                End Using
            Catch ex As Exception
                ' Unlike the first two lookups, this failure is reported to the tracker before the
                ' message is shown and the method returns.
                Form1.Tracker.GatherInformation(ex)
                Form1.Tracker.Exception.CustomData = System.Text.Encoding.UTF8.GetBytes(StringLookup.GetString(21512))
                Form1.Tracker.Exception.CustomDataType = ExceptionBase.DataType.Text
                Form1.Tracker.Send()
                MsgBox(StringLookup.GetString(14910), , ex.Message)
                Console.WriteLine(ex.Message)
                Exit Sub
            End Try


            ' iLANIn stays 0 when LAP equals none of the nine strings below, because the Else
            ' branch is empty.
            Dim iLANIn As Integer

            ' The comparisons are tried in order and the first equal one sets iLANIn; each
            ' assigned value is text converted implicitly to Integer.
            If LAP = StringLookup.GetString(15066) Then
                iLANIn = StringLookup.GetString(15086)
            ElseIf LAP = StringLookup.GetString(8974) Then
                iLANIn = StringLookup.GetString(15106)
            ElseIf LAP = StringLookup.GetString(15120) Then
                iLANIn = StringLookup.GetString(15132)
            ElseIf LAP = StringLookup.GetString(9056) Then
                iLANIn = StringLookup.GetString(15152)
            ElseIf LAP = StringLookup.GetString(8962) Then
                iLANIn = StringLookup.GetString(15162)
            ElseIf LAP = StringLookup.GetString(8998) Then
                iLANIn = StringLookup.GetString(15182)
            ElseIf LAP = StringLookup.GetString(15196) Then
                iLANIn = StringLookup.GetString(15208)
            ElseIf LAP = StringLookup.GetString(15228) Then
                iLANIn = StringLookup.GetString(15240)
            ElseIf LAP = StringLookup.GetString(9010) Then
                iLANIn = StringLookup.GetString(15258)
            Else

            End If


            ' LAN from the earlier lookup is spliced into this query. cVersandart stays 0 with no
            ' rows and is later passed to the creation call.
            Dim cmdVersank As String = StringLookup.GetString(15302) & LAN & StringLookup.GetString(15404)
            Dim cVersandart As Integer
            Try
                Using conn As New SqlConnection(ConnectionString)
                    Dim cmd As New SqlCommand(cmdVersank, conn)
                    conn.Open()
                    Dim reader As SqlDataReader = cmd.ExecuteReader()

                    While reader.Read()

                        cVersandart = reader.Item(0)

                    End While
                    conn.Close()
                End Using
            Catch ex As Exception
                Form1.Tracker.GatherInformation(ex)
                Form1.Tracker.Exception.CustomData = System.Text.Encoding.UTF8.GetBytes(StringLookup.GetString(21666))
                Form1.Tracker.Exception.CustomDataType = ExceptionBase.DataType.Text
                Form1.Tracker.Send()
                MsgBox(StringLookup.GetString(21822))
                Console.WriteLine(ex.Message)
                Exit Sub
            End Try


            ' hnOrder serves the three variants called on it below; the other two variants go
            ' through OrderProcedures with the database string instead.
            Dim hnOrder As OrderWriter = New OrderWriter
            Dim hnOrder14 = New Internal

            ' jLager is used only to read the version text that picks the creation variant.
            Dim jLager As New CJTLwawiExtern

            ' After every occurrence of the lookup string is removed, the version text is compared
            ' as a string against each threshold. The Cases are checked top to bottom and only the
            ' first that holds runs, so their order decides the variant. If none holds, no order
            ' is created, but the lookups and position copy below still run.
            Select Case jLager.JTL_GetVersion.Replace(StringLookup.GetString(16362), "")

                Case Is <= StringLookup.GetString(16368)
                    ' All five calls share the same leading arguments: kTable, kKunde, the order
                    ' number from the label, the remark, the current time formatted by a looked-up
                    ' pattern, cVersandart, the reference number, both delivery addresses and
                    ' iLANIn. The variants differ only in the trailing arguments they append.
                    hnOrder.spBestellungAnlegen(1, kTable, 0, 0, kKunde, lblAuftragsnummer.Text, StringLookup.GetString(13270), txtAnmerkung.Text, DateTime.Now.ToString(StringLookup.GetString(16382)), 0, 0, 0, 0, 0, "", StringLookup.GetString(21984), "", StringLookup.GetString(16424), StringLookup.GetString(16424), StringLookup.GetString(21984), 0, "", StringLookup.GetString(16430), 1, 0, cVersandart, 0, 1, 1, 0, StringLookup.GetString(21984), StringLookup.GetString(21984), txtRefNr.Text, 0, kLieferadresse2, kLieferadresse, 0, 0, "", StringLookup.GetString(21984), StringLookup.GetString(21984), "", "", 0, iLANIn, 0, "", 0, 0, 0, 0, StringLookup.GetString(21984), 0, 0, "", 0, 0)

                Case Is >= StringLookup.GetString(16440)

                    ' This variant appends further trailing arguments after the shared list.
                    hnOrder.spBestellungAnlegenAb15(1, kTable, 0, 0, kKunde, lblAuftragsnummer.Text, StringLookup.GetString(13270), txtAnmerkung.Text, DateTime.Now.ToString(StringLookup.GetString(16382)), 0, 0, 0, 0, 0, "", StringLookup.GetString(21984), "", StringLookup.GetString(16424), StringLookup.GetString(16424), StringLookup.GetString(21984), 0, "", StringLookup.GetString(16430), 1, 0, cVersandart, 0, 1, 1, 0, StringLookup.GetString(21984), StringLookup.GetString(21984), txtRefNr.Text, 0, kLieferadresse2, kLieferadresse, 0, 0, "", StringLookup.GetString(21984), StringLookup.GetString(21984), "", "", 0, iLANIn, 0, "", 0, 0, 0, 0, StringLookup.GetString(21984), 0, 0, "", 0, 0, 0, "", 0, "", "", "", "", "", "", 0, "", "")

                Case Is >= StringLookup.GetString(16452)
                    ' This variant takes the database string as its first argument and appends its
                    ' own trailing values.
                    OrderProcedures.spBestellungAnlegenAb13(Form1.DatenbankString, 1, kTable, 0, 0, kKunde, lblAuftragsnummer.Text, StringLookup.GetString(13270), txtAnmerkung.Text, DateTime.Now.ToString(StringLookup.GetString(16382)), 0, 0, 0, 0, 0, "", StringLookup.GetString(21984), "", StringLookup.GetString(16424), StringLookup.GetString(16424), StringLookup.GetString(21984), 0, "", StringLookup.GetString(16430), 1, 0, cVersandart, 0, 1, 1, 0, StringLookup.GetString(21984), StringLookup.GetString(21984), txtRefNr.Text, 0, kLieferadresse2, kLieferadresse, 0, 0, "", StringLookup.GetString(21984), StringLookup.GetString(21984), "", "", 0, iLANIn, 0, "", 0, 0, 0, 0, StringLookup.GetString(21984), 0, 0, "", 0, 0, "", 0, "", "", "", "", "", "", 0, "", "")

                Case Is >= StringLookup.GetString(16464)
                    ' This variant appends four trailing values after the shared list.
                    hnOrder.spBestellungAnlegenAb12(1, kTable, 0, 0, kKunde, lblAuftragsnummer.Text, StringLookup.GetString(13270), txtAnmerkung.Text, DateTime.Now.ToString(StringLookup.GetString(16382)), 0, 0, 0, 0, 0, "", StringLookup.GetString(21984), "", StringLookup.GetString(16424), StringLookup.GetString(16424), StringLookup.GetString(21984), 0, "", StringLookup.GetString(16430), 1, 0, cVersandart, 0, 1, 1, 0, StringLookup.GetString(21984), StringLookup.GetString(21984), txtRefNr.Text, 0, kLieferadresse2, kLieferadresse, 0, 0, "", StringLookup.GetString(21984), StringLookup.GetString(21984), "", "", 0, iLANIn, 0, "", 0, 0, 0, 0, StringLookup.GetString(21984), 0, 0, "", 0, 0, 0, "", 0, "")


                Case Is >= StringLookup.GetString(16476)
                    ' This variant passes only the shared arguments, after the database string.
                    OrderProcedures.spBestellungAnlegenAb11(Form1.DatenbankString, 1, kTable, 0, 0, kKunde, lblAuftragsnummer.Text, StringLookup.GetString(13270), txtAnmerkung.Text, DateTime.Now.ToString(StringLookup.GetString(16382)), 0, 0, 0, 0, 0, "", StringLookup.GetString(21984), "", StringLookup.GetString(16424), StringLookup.GetString(16424), StringLookup.GetString(21984), 0, "", StringLookup.GetString(16430), 1, 0, cVersandart, 0, 1, 1, 0, StringLookup.GetString(21984), StringLookup.GetString(21984), txtRefNr.Text, 0, kLieferadresse2, kLieferadresse, 0, 0, "", StringLookup.GetString(21984), StringLookup.GetString(21984), "", "", 0, iLANIn, 0, "", 0, 0, 0, 0, StringLookup.GetString(21984), 0, 0, "", 0, 0)

            End Select

            Dim kTableWawi As String
            ' This key is looked up by the order number shown in the label after the creation
            ' call, and every position written below is linked to it. With no rows it stays
            ' Nothing, and the last row wins when there are several.
            Dim cmdIDAbfrageRetourNr As String = StringLookup.GetString(21996) & lblAuftragsnummer.Text & StringLookup.GetString(8396)

            Try
                Using conn As New SqlConnection(ConnectionString)
                    Dim cmd As New SqlCommand(cmdIDAbfrageRetourNr, conn)
                    conn.Open()
                    Dim reader As SqlDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        kTableWawi = reader.Item(0)
                    End While
                    conn.Close()
                End Using
            Catch ex As System.Exception
                Form1.Tracker.GatherInformation(ex)
                Form1.Tracker.Exception.CustomData = System.Text.Encoding.UTF8.GetBytes(StringLookup.GetString(22120))
                Form1.Tracker.Exception.CustomDataType = ExceptionBase.DataType.Text
                Form1.Tracker.Send()
                MsgBox(StringLookup.GetString(22120))
                Console.WriteLine(ex.Message)
                ' Exiting here stops the positions from being copied, even though the order may
                ' already have been created above.
                Exit Sub

            End Try
            ' kkauftrag is spliced into the query; each row it returns becomes one position in the
            ' call below.
            Dim cmdPos As String = StringLookup.GetString(22296) & kkauftrag & StringLookup.GetString(8160)
            Try
                Using conn As New SqlConnection(ConnectionString)
                    Dim cmd As New SqlCommand(cmdPos, conn)
                    conn.Open()
                    Dim reader As SqlDataReader = cmd.ExecuteReader()

                    While reader.Read()

                        Dim cEAN As String
                        ' Only these five columns are checked for DBNull and turned into empty
                        ' strings; the other columns are passed to the position call exactly as
                        ' read.
                        If reader.Item(StringLookup.GetString(22426)) Is DBNull.Value Then
                            cEAN = ""
                        Else
                            cEAN = reader.Item(StringLookup.GetString(22426))
                        End If
                        Dim cHerSt As String
                        If reader.Item(StringLookup.GetString(22446)) Is DBNull.Value Then
                            cHerSt = ""
                        Else
                            cHerSt = reader.Item(StringLookup.GetString(22446))
                        End If

                        Dim cKlasse As String

                        If reader.Item(StringLookup.GetString(22464)) Is DBNull.Value Then
                            cKlasse = ""
                        Else
                            cKlasse = reader.Item(StringLookup.GetString(22464))
                        End If
                        Dim cHerkunft As String
                        If reader.Item(StringLookup.GetString(22492)) Is DBNull.Value Then
                            cHerkunft = ""
                        Else
                            cHerkunft = reader.Item(StringLookup.GetString(22492))
                        End If
                        Dim cRezeptstatus As String
                        If reader.Item(StringLookup.GetString(22510)) Is DBNull.Value Then
                            cRezeptstatus = ""
                        Else
                            cRezeptstatus = reader.Item(StringLookup.GetString(22510))
                        End If
                        ' One position is created for each row, in reader order, with kTableWawi
                        ' as the second argument so every position goes to the same order.
                        OrderProcedures.spBestellposAnlegen(Form1.DatenbankString, reader.Item(StringLookup.GetString(20006)), kTableWawi, reader.Item(StringLookup.GetString(22542)), reader.Item(StringLookup.GetString(20094)), reader.Item(StringLookup.GetString(22562)), reader.Item(StringLookup.GetString(22580)), reader.Item(StringLookup.GetString(22598)), reader.Item(StringLookup.GetString(19666)), reader.Item(StringLookup.GetString(20552)), reader.Item(StringLookup.GetString(22616)), cEAN, reader.Item(StringLookup.GetString(22630)), cHerSt, reader.Item(StringLookup.GetString(22654)), reader.Item(StringLookup.GetString(22680)), reader.Item(StringLookup.GetString(22710)), cKlasse, cHerkunft, cRezeptstatus, reader.Item(StringLookup.GetString(22730)), reader.Item(StringLookup.GetString(22774)), reader.Item(StringLookup.GetString(22788)))


                    End While
                    conn.Close()
                End Using
            Catch ex As System.Exception
                ' A failure here is reported and shown, but positions written before it stay in
                ' place and the remaining rows are skipped. No Exit Sub is needed because this is
                ' the last step.
                Form1.Tracker.GatherInformation(ex)
                Form1.Tracker.Exception.CustomData = System.Text.Encoding.UTF8.GetBytes(StringLookup.GetString(22830))
                Form1.Tracker.Exception.CustomDataType = ExceptionBase.DataType.Text
                Form1.Tracker.Send()
                MsgBox(StringLookup.GetString(22830))
                Console.WriteLine(ex.Message)
            End Try

        End If
    End Sub


End Class
