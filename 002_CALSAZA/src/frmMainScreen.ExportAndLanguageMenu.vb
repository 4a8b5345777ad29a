' Handles several menu and control events on the main form: recomputing results when a spinner
' changes, exporting the current inputs and performance tables as tab-separated text to the
' clipboard, checking for updates, and handling language choice. The language number is saved as a
' "Language_N" line in CALSAZA.ini. RecuperaLinguaSalvata reads that line back, and
' mListaLingue_Click rewrites it. CreaMenuLingua builds one menu item per dictionary language, and
' each item's Tag carries that same 1-based number.
Imports System.IO

Imports LibreriaGrafica
Imports LibreriaUtility
Imports LibreriaTermodinamica
Imports LibreriaTipologiechiller

Partial Public Class frmMainScreen
    Inherits System.Windows.Forms.Form

    'Ciclo di calcolo principale
    'Unità di misura disponibili
    'Dizionario tabelle
    'Flag tipo unità
    'Collezione unità condensanti aria


    Private Sub ud_maxTdis_ValueChanged(sender As Object, e As EventArgs) Handles ud_maxTdis.ValueChanged

        ' Nothing is recalculated while gbStart is True.
        If Not gbStart Then

            If gbIsAirCondUnit Then
                ' For air-condensing units, the inputs are re-acquired first so that CalcTc works
                ' from the selected unit's current values.
                AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, box_Unit.SelectedIndex)

                ' ud_Ta is converted from the display unit back to the internal unit with
                ' ReverseCustomUM before CalcTc runs, and the result is converted back with
                ' CustomUM, so ud_Tc always shows display units.
                ud_Tc.Value = CDec(gbUM(5).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(CDbl(ud_Ta.Value)), -1)))

            End If

            CalcolaPerformance()
        End If


    End Sub

    Private Sub cmd_Export_Click(sender As Object, e As EventArgs) Handles mExport.Click, cmd_Export.Click

        ' Each SetText call passes GetText plus the new piece, so the Appunti object builds the
        ' report by appending and holds the whole text when the With block ends.
        Dim c As New Appunti

        With c

            .Clear()

            .SetText("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." &
                     My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " - " & Date.Today & vbCr)

            .SetText(.GetText & gbDizionario.Desc2(42) & ":" & vbCr)
            .SetText(.GetText & gbDizionario.Desc2(44) & ":" & vbTab & Ciclo.PTotalComp.Refrigerant & vbCr)
            .SetText(.GetText & gbDizionario.Desc2(45) & ":" & vbTab & box_ReferenceT.SelectedItem & vbCr)

            .SetText(.GetText & gbDizionario.Desc2(2113) & ":" & vbTab & Ciclo.PTotalComp.ModeDescription & vbCr)

            .SetText(.GetText & gbDizionario.Desc2(84) & ":" & vbTab & box_SkTk.SelectedItem & vbCr)


            ' When TransMode is 0, the report shows the Tc or ambient line plus subcooling or
            ' liquid temperature. For any other mode, it shows the TgcOut and Pgc lines instead.
            If Ciclo.PTotalComp.TransMode = 0 Then

                If Not gbIsAirCondUnit Then
                    .SetText(.GetText & gbDizionario.Desc2(144) & ":" & vbTab & gbUM(5).CustomUM(Ciclo.PTotalComp.Tc) & vbTab & gbUM(5).Unità & vbCr)

                Else
                    .SetText(.GetText & gbDizionario.Desc2(199) & ":" & vbTab & ud_Ta.Value & vbTab & gbUM(5).Unità & vbCr)

                End If

                ' Flag_SC chooses which of the two values is printed: 0 prints the SC difference,
                ' and any other value prints the absolute Tliq.
                If Ciclo.PTotalComp.Flag_SC = 0 Then
                    .SetText(.GetText & gbDizionario.Desc2(102) & ":" & vbTab & gbUM(6).CustomUM(Ciclo.PTotalComp.SC) & vbTab & gbUM(6).Unità & vbCr)
                Else
                    .SetText(.GetText & gbDizionario.Desc2(103) & ":" & vbTab & gbUM(5).CustomUM(Ciclo.PTotalComp.Tliq) & vbTab & gbUM(5).Unità & vbCr)
                End If


            Else
                .SetText(.GetText & gbDizionario.Desc2(2091) & ":" & vbTab & gbUM(5).CustomUM(Ciclo.PTotalComp.TgcOut) & vbTab & gbUM(5).Unità & vbCr)
                .SetText(.GetText & gbDizionario.Desc2(2092) & ":" & vbTab & gbUM(7).CustomUM(Ciclo.PTotalComp.Pgc) & vbTab & gbUM(7).Unità & vbCr)

            End If

            .SetText(.GetText & gbDizionario.Desc2(143) & ":" & vbTab & gbUM(5).CustomUM(Ciclo.PTotalComp.Te) & vbTab & gbUM(5).Unità & vbCr)



            If Ciclo.PTotalComp.Flag_OH = 0 Then
                .SetText(.GetText & gbDizionario.Desc2(95) & ":" & vbTab & gbUM(6).CustomUM(Ciclo.PTotalComp.OH) & vbTab & gbUM(6).Unità & vbCr)
            Else
                .SetText(.GetText & gbDizionario.Desc2(96) & ":" & vbTab & gbUM(5).CustomUM(Ciclo.PTotalComp.Tasp) & vbTab & gbUM(5).Unità & vbCr)
            End If

            ' When Flag_EvOH is not 0, the superheat is printed as a raw percentage with a literal
            ' "%" instead of a converted unit.
            If Ciclo.PTotalComp.Flag_EvOH = 0 Then
                .SetText(.GetText & gbDizionario.Desc2(93) & ":" & vbTab & gbUM(6).CustomUM(Ciclo.PTotalComp.EvOH) & vbTab & gbUM(6).Unità & vbCr)
            Else
                .SetText(.GetText & gbDizionario.Desc2(105) & ":" & vbTab & Ciclo.PTotalComp.EvOH_Perc & vbTab & "%" & vbCr)
            End If

            .SetText(.GetText & vbCr)

            ' Air-condensing units skip the per-compressor block. Their header row also starts
            ' with a dictionary label instead of the first performance column's header.
            If Not gbIsAirCondUnit Then
                .SetText(.GetText & gbDizionario.Desc2(2114) & ":" & vbCr)

                For i As Integer = 1 To Ciclo.CountSingleComp

                    .SetText(.GetText & "#" & i & " " & gbDizionario.Desc2(70) & ":" & vbTab & Ciclo.Item(i).CName & vbCr)
                    .SetText(.GetText & " " & gbDizionario.Desc2(2094) & ":" & vbTab & Ciclo.Item(i).FS & vbCr)
                    .SetText(.GetText & " " & gbDizionario.Desc2(2095) & ":" & vbTab & Ciclo.Item(i).VS & vbCr)
                Next

                .SetText(.GetText & vbTab & tblPerformance.Columns.Item(0).HeaderCell.Value & vbTab &
                         tblPerformance.Columns.Item(1).HeaderCell.Value & vbTab)
            Else

                .SetText(.GetText & gbDizionario(2) & ":" & vbTab & vbTab &
                         tblPerformance.Columns.Item(1).HeaderCell.Value & vbTab)
            End If

            ' Detail columns from frm_info are added to the header, and to each row below, only
            ' when that table has more than one column.
            If frm_info.tblPerformanceDetails.ColumnCount > 1 Then

                For i As Integer = 0 To frm_info.tblPerformanceDetails.Columns.Count - 1
                    .SetText(.GetText & frm_info.tblPerformanceDetails.Columns.Item(i).HeaderCell.Value)
                    .SetText(.GetText & vbTab)
                Next

            End If

            .SetText(.GetText & vbCr)

            For i As Integer = 0 To frm_info.tblPerformanceDetails.Rows.Count - 1
                ' DoEvents runs on each row so the form keeps processing messages while a long
                ' table is copied.
                System.Windows.Forms.Application.DoEvents()
                .SetText(.GetText & tblPerformance.Rows.Item(i).HeaderCell.Value & vbTab)
                .SetText(.GetText & tblPerformance.Item(0, i).Value & vbTab)
                .SetText(.GetText & tblPerformance.Item(1, i).Value & vbTab)

                If frm_info.tblPerformanceDetails.ColumnCount > 1 Then
                    For j As Integer = 0 To frm_info.tblPerformanceDetails.Columns.Count - 1
                        .SetText(.GetText & frm_info.tblPerformanceDetails.Item(j, i).Value & vbTab)
                    Next
                End If
                .SetText(.GetText & vbCr)

            Next

            If gbIsAirCondUnit Then
                .SetText(.GetText & lbl_SEPR.Text & vbCr)
            End If


        End With

        ' Nothing reaches the system clipboard until the whole report has been built.
        My.Computer.Clipboard.SetText(c.GetText)

        MsgBox(gbDizionario.Desc2(2115), MsgBoxStyle.Information)


    End Sub

    Private Sub m_CheckUpdate_Click(sender As Object, e As EventArgs) Handles m_CheckUpdate.Click

        Dim result As Integer = GestioneDownload.CheckUpdate()

        ' A message is shown only when CheckUpdate returns 1, and any other result is silent.
        If result = 1 Then
            MsgBox(gbDizionario.Desc2(1508), MsgBoxStyle.Information, "Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." &
            My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)

        End If
    End Sub


    ''' <summary>
    ''' PercorsoFile is joined directly to the file name, so it must end with a path separator.
    ''' </summary>
    Private Function RecuperaLinguaSalvata(PercorsoFile As String) As Integer

        Dim MyReader As StreamReader
        Dim linea As String

        Dim riga As Integer


        Try
            ' If opening the file fails, the file is created with "Language_2" and then reopened,
            ' so a first run falls back to language 2.
            MyReader = New StreamReader(PercorsoFile & "CALSAZA.ini")
        Catch
            Dim MyWriter As StreamWriter  'crea il file INI
            MyWriter = New StreamWriter(PercorsoFile & "CALSAZA.ini")
            MyWriter.WriteLine("Language_2")
            MyWriter.Close()
            MyReader = New StreamReader(PercorsoFile & "CALSAZA.ini")
        End Try

        linea = MyReader.ReadLine
        MyReader.Close()

        Try
            ' For example, "Language_3" becomes 3. An empty file makes ReadLine return Nothing,
            ' and a line that is not numeric makes the conversion throw. Either exception is
            ' caught, and the result is 2.
            riga = CInt(linea.Replace("Language_", ""))
        Catch
            riga = 2
        End Try

        Return riga


    End Function

    ''' <summary>
    ''' Each call appends another full set of items to mListaLingue and to the mLang menu.
    ''' </summary>
    Private Sub CreaMenuLingua()

        Dim count As Integer = gbDizionario.CountLingue

        For i As Integer = 0 To count - 1

            mListaLingue.Add(New System.Windows.Forms.ToolStripMenuItem())

            With mListaLingue.Last
                .BackColor = System.Drawing.Color.WhiteSmoke
                .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
                .Name = "mLang_" & i
                .Text = gbDizionario.GetLingua(i)
                ' Tag is the 0-based loop index plus 1. The fourth language (i = 3) therefore gets
                ' Tag 4, which is passed to GetListe and saved as "Language_4".
                .Tag = i + 1
                AddHandler .Click, AddressOf mListaLingue_Click
            End With

            mLang.DropDownItems.Add(mListaLingue.Last)

        Next

    End Sub


    Private Sub mListaLingue_Click(sender As Object, e As EventArgs)

        Dim item As New ToolStripMenuItem

        item = CType(sender, ToolStripMenuItem)

        ' Texts for the chosen language are loaded before AggiornaInterfaccia_Lingua refreshes the
        ' form.
        gbDizionario.GetListe(Application.StartupPath & "\DB\", CInt(item.Tag))

        AggiornaInterfaccia_Lingua()

        Dim myDocPath As String

        myDocPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2"

        'aggiorna il file INI
        Dim MyWriter As StreamWriter
        ' StreamWriter overwrites the file with the single line that RecuperaLinguaSalvata
        ' expects, and the target folder must already exist.
        MyWriter = New StreamWriter(myDocPath & "\CALSAZA.ini")

        MyWriter.WriteLine("Language_" & item.Tag)
        MyWriter.Close()

        ' After the language changes, performance is recalculated and the envelope picture box is
        ' redrawn and refreshed.
        CalcolaPerformance()

        'aggiorno appenvelope
        GestisciAppEnvelope(pBox_AppEnvelope)
        pBox_AppEnvelope.Refresh()


    End Sub


End Class
