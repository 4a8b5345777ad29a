' Reads two text files from the shared documents folder to set the isCina and sbloccato flags;
' sbloccato comes from comparing the key in the second file with the crypto library's
' SecurityClass. Two event handlers keep the temperature label's unit in step with box_HR and show
' or hide the control-strategy inputs. Double-clicking a row of any seasonal table converts that
' row's temperature to kelvin and locates its step with getTindex. It then uses that one index to
' pull the matching cycle, info and working points from listaCicli, infoCicli and listaPunti into
' the output tab. gestisciNomenclaturaUL rebuilds compressor names from their standard names, and
' Dispose releases the designer components.
Imports System.Math
Imports System.IO
Imports System.Management
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------------------'
    '   Variabile che contiene il catalogo aggiuntivo per gestire la Strategia       '
    '           SK negli ultimi modelli di compressori montati su cella FS            ' 
    '---------------------------------------------------------------------------------'

#Region "Seasonal Variables"
#End Region

    'Richiesto da Progettazione Windows Form


    Private Sub attiva_opzioni_nascoste()
        ' isCina becomes True only when some line equals exactly "isCina". A missing or unreadable
        ' file leaves it False.
        Try
            Using objReader As New System.IO.StreamReader(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\Init_CALSAZA.txt")
            isCina = False
            Do While objReader.Peek() >= 0
                Dim tmp As String = objReader.ReadLine
                Select Case tmp
                    Case "isCina"
                        isCina = True
                End Select
            Loop
            End Using
        Catch ex As Exception
            isCina = False
        End Try

        'attivo automaticamente i controlli

        Try
            ' Each of the first three lines must read "label: value", and only the trimmed text
            ' after the first colon is kept. With fewer than three lines, or a line without a
            ' colon, an exception is raised, and the Catch sets sbloccato to False.
            Dim objReader2 As New System.IO.StreamReader(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\PRIBEVIO-CO2.ini")
            Dim str(3) As String
            For i = 0 To 2
                str(i) = Trim(objReader2.ReadLine.Split(":")(1))
            Next

            ' The fourth line is taken raw. When it is empty or absent, sbloccato keeps whatever
            ' value it already had.
            str(3) = objReader2.ReadLine
            If str(3) <> "" Then
                ' The values go to the constructor in the order first, third, second, fourth, not
                ' in file order.
                Dim lic As New LibreriaCrittografia.SecurityClass(str(0), str(2), str(1), str(3))
                sbloccato = lic.CompareKeys
            End If
            objReader2.Close()
        Catch ex As Exception
            sbloccato = False
        End Try
    End Sub


    Private Sub box_HR_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles box_HR.SelectedIndexChanged
        ' Keeps the label text up to the first "[" and then appends the new unit. Index 0 uses the
        ' gbUM(0) unit and index 1 the gbUM(5) unit; any other index leaves the label unchanged.
        If box_HR.SelectedIndex = 0 Then
            lbl_Temp.Text = lbl_Temp.Text.Split("[")(0) & "[" & gbUM(0).Unità & "]:"
        ElseIf box_HR.SelectedIndex = 1 Then
            lbl_Temp.Text = lbl_Temp.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
        End If
    End Sub


    Private Sub ck_ControlStrategy_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ck_ControlStrategy.CheckedChanged
        ' All eight strategy labels and up-downs are shown or hidden together.
        If ck_ControlStrategy.Checked Then
            lbl_T1.Visible = True
            lbl_T2.Visible = True
            lbl_T3.Visible = True
            lbl_p3.Visible = True
            ud_T1.Visible = True
            ud_T2.Visible = True
            ud_T3.Visible = True
            ud_P3.Visible = True
        Else
            lbl_T1.Visible = False
            lbl_T2.Visible = False
            lbl_T3.Visible = False
            lbl_p3.Visible = False
            ud_T1.Visible = False
            ud_T2.Visible = False
            ud_T3.Visible = False
            ud_P3.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Index in listaCicli, infoCicli and listaPunti of the seasonal step nearest to T [K]. The steps
    ''' are those of the seasonal loop: minT, then Floor(minT + stepT) + k*stepT above minT, and maxT last.
    ''' </summary>
    Public Shared Function getTindex(ByVal T As Decimal, ByVal minT As Decimal, ByVal maxT As Decimal, ByVal stepT As Decimal) As Integer
        ' Example: minT=270, maxT=280, stepT=2 gives the grid 270, 272, 274, 276, 278, 280. For
        ' T=275.5 the result is index 3 (276).
        Dim grid As New List(Of Decimal) From {minT}
        Dim Tk As Decimal = Math.Floor(minT + stepT)
        ' When stepT is below 1, the Floor can fall back to minT or below it. For example,
        ' minT=270.5 and stepT=0.4 give Floor(270.9)=270, which this loop raises to 270.8, so the
        ' grid still rises after minT.
        While Tk <= minT
            Tk += stepT
        End While
        ' If a single step passes maxT, the grid is only minT and maxT. If minT equals maxT, the
        ' grid is minT alone and the result is 0.
        If minT + stepT > maxT Then Tk = maxT
        While grid(grid.Count - 1) < maxT
            grid.Add(Math.Min(Tk, maxT))
            Tk += stepT
        End While
        Dim idx As Integer = 0
        For k = 1 To grid.Count - 1
            ' The strict "<" resolves ties toward the lower step: T=275 lies between 274 and 276
            ' and returns index 2.
            If Math.Abs(grid(k) - T) < Math.Abs(grid(idx) - T) Then idx = k
        Next
        Return idx
    End Function

    Private Sub tbl_Seasonal_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbl_Seasonal_HE.DoubleClick, tbl_Seasonal.DoubleClick, tbl_Seasonal_MT.DoubleClick, tbl_Seasonal_MT2.DoubleClick, tbl_Seasonal_LT.DoubleClick, tbl_Seasonal_ECO.DoubleClick, tbl_Seasonal_Ejector.DoubleClick
        isSeasonalCalc = True
        Dim tbl As DataGridView = sender

        Dim riga As Integer = tbl.CurrentRow.Index

        Dim minT As Decimal = YearWeatherData.Min
        Dim maxT As Decimal = YearWeatherData.Max

        ' Converts the step from the displayed unit back to the internal one through gbUM(6), so
        ' it matches minT and maxT.
        Dim deltaT As Decimal = gbUM(6).ReverseCustomUM(Convert.ToDouble(ud_TambStep.Value))

        ' The temperature in column 1 is converted back through gbUM(5), and 273 is added to give
        ' kelvin on the same grid. The three lists must share this index order.
        Dim Tindex As Integer = getTindex(gbUM(5).ReverseCustomUM(tbl(1, riga).Value) + 273, minT, maxT, deltaT)

        Ciclo = New Cycle
        Ciclo = listaCicli.Item(Tindex)

        Dim infoSaison As New InfoSeasonal
        infoSaison = infoCicli.Item(Tindex)

        WPs = New List(Of WorkingPoint)
        WPs = listaPunti.Item(Tindex)


        ' An hour whose note starts with the word "Error:" is not shown. Any other note still lets
        ' the output load.
        If infoSaison.InfoErrore <> "" Then
            If infoSaison.InfoErrore.Substring(0, infoSaison.InfoErrore.IndexOf(" ")) = "Error:" Then
                MsgBox("Warning: this hour contains some Errors.", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                Exit Sub
            End If
        End If

        ' When the index actually changes, this fires box_HR's handler, so the temperature label
        ' shows the gbUM(0) unit.
        box_HR.SelectedIndex = 0
        Call ShowTabPage(tabC, "tabOutput", -1)
        mPrint.Enabled = True

        If infoSaison.InfoErrore <> "" Then
            ' A leading "$" is added and each carriage return becomes "$". For example, "A" & vbCr
            ' & "B" becomes "$A$B".
            Note = "$" & infoSaison.InfoErrore.Replace(vbCr, "$")
        Else
            Note = ""
        End If

        ' The output is filled before heat recovery is processed for the same step. Only
        ' afterwards is the tab selected and the envelope captured for printing.
        Call GestioneOutput(Ciclo, WPs)

        Call GestioneHeatRecovery(Ciclo.Refrigerant, WPs, Tindex)

        tabC.SelectedTab = tabOutput

        AcquisisciEnvelopePerStampa()

    End Sub


    Public Sub gestisciNomenclaturaUL()
        For Each comp As Compressor In Compressors
            ' Names are rebuilt from CNameStd on every call, so suffixes never pile up when the
            ' call repeats. With 460 V / 60 Hz, a name starting with A, B, D or Q gets "-4SU" and
            ' any other name gets "-4PU".
            If gbUM(16).Unità = "60 Hz" Then
                Select Case box_PS.SelectedItem
                    Case "460 V / 60 Hz"
                        Select Case comp.CName(0)
                            Case "A", "B", "D", "Q"
                                comp.CName = comp.CNameStd & "-4SU"
                            Case Else
                                comp.CName = comp.CNameStd & "-4PU"
                        End Select
                    Case Else
                        comp.CName = comp.CNameStd
                End Select
            Else
                comp.CName = comp.CNameStd
            End If
        Next

        'aggiunta

        For Each comp As Compressor In SK_Compressors
            ' Among the SK compressors, only those whose current name contains "SK3" can get a
            ' suffix; the rest go back to CNameStd.
            If (gbUM(16).Unità = "60 Hz") AndAlso comp.CName.Contains("SK3") Then
                Select Case box_PS.SelectedItem
                    Case "460 V / 60 Hz"
                        Select Case comp.CName(0)
                            Case "A", "B", "D", "Q"
                                comp.CName = comp.CNameStd & "-4SU"
                            Case Else
                                comp.CName = comp.CNameStd & "-4PU"
                        End Select
                    Case Else
                        comp.CName = comp.CNameStd
                End Select
            Else
                comp.CName = comp.CNameStd
            End If
        Next

    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
