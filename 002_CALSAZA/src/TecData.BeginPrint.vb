Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports MathNet.Numerics.Interpolation.Algorithms

Partial Public Class TecData
    Inherits System.Windows.Forms.Form

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        Dim i, ii, ic, ar As Integer
        Dim vlore As String
        Dim nCol As Integer
        Dim row_lim As Integer
        ' Columns 0 and 1 are not data, so at least 3 columns are needed.
        If Me.tblPerformanceDetails.Rows.Count < 2 Or Me.tblPerformanceDetails.Columns.Count < 3 Then
            'non ci sono dati da stampare
            gbStampaPerformance = False
        Else
            gbStampaPerformance = True 'verrà stampata una Performance Table
        End If
        If Not frmMainScreen.gbIsAirCondUnit Then
            'Calcolo numero totale di pagine
            gbTotPage = 0
            With frm_printTech
                If .ck_tech.Checked Or .ck_sound.Checked Or .ck_coup.Checked Or .ck_lim.Checked Then gbTotPage += 1
                If .ck_dim.Checked Then gbTotPage += 1
                If .ck_PI.Checked Then gbTotPage += 1
                If .ck_char.Checked Then gbTotPage += 1
                ' The performance page counts only when the table has data.
                If .ck_perf.Checked And gbStampaPerformance Then gbTotPage += 1 'tabella performance
            End With
        Else 'condensatore, preparo la struttura dei fogli con dati da stampare
            gbTotPage = 0
            With frm_printTech
                If .ck_tech.Checked Or .ck_sound.Checked Then gbTotPage += 1
                If .ck_dim.Checked Then gbTotPage += 1
                If .ck_PI.Checked Then gbTotPage += 1
                If .ck_char.Checked Or .ck_lim.Checked Then gbTotPage += 1
                If .ck_perf.Checked And gbStampaPerformance Then gbTotPage += 1 'tabella performance
                If .ck_EcoD.Checked Then gbTotPage += 1
            End With
        End If

        'preparo gli indici della Performance Table
        If opt_1.Checked Then
            gbMax_r = 46
            gbMax_c = 8
            gbP1_r = 0
            gbP1_c = 2
            gbP2_r = Math.Min(gbMax_r, (Me.tblPerformanceDetails.Rows.Count - 1))
            ' Data starts at column 2, so the range 2..9 holds at most gbMax_c = 8 columns,
            ' clamped to the last grid column.
            gbP2_c = Math.Min((gbMax_c + 2) - 1, (Me.tblPerformanceDetails.Columns.Count - 1))
        Else
            gbMax_r = 40
            'prima calcolo l'indice di colonna per comporre la tabella in senso orizzontale
            i = 1
            ic = 2
            ar = 0
            vlore = "-"
            gbMax_c = 11 'inizialmente imposto alla massima larghezza
            While i < (Me.tblPerformanceDetails.RowCount - 1)
                vlore = "-"
                ' Each block has Ceiling((end - start) / inc) temperature rows, e.g. 30 to 50 by 5
                ' gives 4. An increment of zero raises DivideByZeroException in this Decimal
                ' division.
                While (vlore = "-") And (i < (1 + ((ar + 1) * Math.Ceiling((ud_TcEnd.Value - ud_TcStart.Value) / ud_TcInc.Value)) + (ar * 2)))
                    While (vlore = "-") And (ic < Me.tblPerformanceDetails.ColumnCount - 1)
                        vlore = Me.tblPerformanceDetails.Item(ic, i).Value.ToString 'per scorrere la tabella orizzontalmente, esco al primo valore diverso da "-"
                        ic += 1
                    End While
                    i += 1
                    ic = 2
                End While
                ' Wider values leave room for fewer columns: length 8 to 10 gives 8 columns, 11 or
                ' more gives 6, and shorter values give 11.
                If (vlore.Length > 7) And (vlore.Length < 11) Then
                    nCol = 8
                ElseIf vlore.Length > 10 Then
                    nCol = 6
                Else
                    nCol = 11
                End If
                ' Keeps the narrowest layout found across all blocks, so every block fits.
                gbMax_c = Math.Min(nCol, gbMax_c)
                ar = ar + 1
                ' The next block starts after its temperature rows plus 2 extra rows, e.g. 4 steps
                ' and ar = 1 gives row 7.
                i = 1 + (ar * (Math.Ceiling((ud_TcEnd.Value - ud_TcStart.Value) / ud_TcInc.Value) + 2))
            End While
            'calcolo indice di riga, che è il numero righe che compongono un lavoro (4 colonne quando è pt)
            ii = 0
            ' With 2 or fewer columns, the previous print's indices are left unchanged.
            If Me.tblPerformanceDetails.Columns.Count > 2 Then
                row_lim = Me.tblPerformanceDetails.Rows.Count - 1
                ii = 1
                While ii <= row_lim
                    ' Stops at the first empty cell in column 2. If no cell is empty, ii ends at
                    ' Rows.Count.
                    If Me.tblPerformanceDetails.Item(2, ii).Value = Nothing Then 'indice della prima riga dove è presente un parametro della Performance
                        Exit While
                    End If
                    ii = ii + 1
                End While
                gbRigheParametro = ii
                gbP3_r = 1 'inizio della seconda tabella nel caso di condensatore
                gbP3_c = 2
                ' Rounds down to whole parameter blocks so a block is never split across a page,
                ' e.g. 6 rows per parameter and 40 max rows gives Floor(6.66) = 6, so 36 rows. ii
                ' starts at 1, so this never divides by zero.
                gbP4_r = Math.Min(Me.tblPerformanceDetails.Rows.Count - 1, gbRigheParametro * Math.Floor(gbMax_r / gbRigheParametro))
                gbP4_c = Me.tblPerformanceDetails.Columns.Count - 1
                gbP1_r = gbP3_r
                gbP1_c = gbP3_c
                gbP2_r = Math.Min(gbMax_r, gbP4_r)
                ' This layout allows gbMax_c + 1 columns from column 2, one more than opt_1.
                gbP2_c = Math.Min((gbMax_c + 3) - 1, gbP4_c)
            End If
        End If
        'controllo che sia presente una performance table, altrimenti messaggio di errore
        If Not gbStampaPerformance Then
            MsgBox("No performance data to print" + vbCrLf + vbCrLf + "Calculate performance data with 'Calc performance' button in the Performance Data Tab before pressing 'Print'", MsgBoxStyle.Exclamation)
        Else
            If gbTotPage = 0 Then
                MsgBox(frmMainScreen.gbDizionario.Desc2(3003), MsgBoxStyle.Information) '"Non ci sono dati da stampare",
            End If
        End If
        'resetto gli indici che controllano gbIndexPage
        gbIndexPage = 0
        gbIndexGroup = 1
    End Sub

End Class
