' Sets up the main form and runs the cycle calculations behind the Calculate button. On load it
' applies the configuration from frm_Main_Prev, loads fluid and unit-of-measure settings, reads
' the compressor lists from the database into the combo boxes, and fills the power-supply list
' from the motor slots shared by all enabled compressors. On Calculate, Ciclo is rebuilt from the
' inputs and validated. Then either Ciclo itself is checked and computed, or up to two selections
' run into CicliSel(0) and CicliSel(1), sharing the WPs working-point list. Every step reports -1
' for success and a positive code for failure, and these codes decide which messages appear, which
' tabs are shown and what gbSel holds.
Imports WindowsApplication.Libreria_OleDB
Imports WindowsApplication.In_and_Out
Imports System.Math


Partial Public Class frm_Main
    Inherits Form

#Region "Variabili Globali: descrizione"

    ' Classe Compressore e WorkingPoint
    Friend Compressors As New List(Of Compressor)
    ''' <summary>
    ''' Filled from the database rows tagged "SK" and looked up through the box_B_CN1/box_B_CN2
    ''' indexes; Compressors holds the "TK" rows behind the MT and E combo boxes.
    ''' </summary>
    Friend SK_Compressors As New List(Of Compressor)
    Dim Wps_HR As New List(Of WorkingPoint)

    ' Classe Cicli per Selezione
    Friend CicliSel(1) As Cycle
    Dim WpsSel As New List(Of WorkingPoint)

    ''' <summary>
    ''' A VB upper bound of 10 gives 11 entries, the same count as pXL_Area.
    ''' </summary>
    Dim Page(10) As Integer
    ''' <summary>One print area per report section, the sections that Page maps to pages.</summary>
    Private pXL_Area(10) As RectangleF
    Friend CicloStampato As New Cycle
    Dim CicloStampatoSeas As New Cycle
    ''' <summary>
    ''' Upper bound 2, so three lines.
    ''' </summary>
    Friend CustomerLines(2) As String
    Public gbHZ As String
    Public gbRef As String
    Public gbMaxFreq As Double = 70

#End Region

    ''' <summary>
    ''' Rebuilt from the inputs on every Calculate click; only in check mode does it become the
    ''' cycle whose results are shown.
    ''' </summary>
    Friend Ciclo As New Cycle
    Friend WPs As New List(Of WorkingPoint)
    Public isSK As Boolean = False

    Public controllaScambiatori As Boolean = True
    ''' <summary>
    ''' Index 0 enables the maximum-capacity selection and index 1 the maximum-efficiency one; by
    ''' default only the first runs.
    ''' </summary>
    Public gbOptionSelect() As Boolean = {True, False}
    ''' <summary>
    ''' Index the power-supply combo should return to after PopolaMotori rebuilds it; when the
    ''' rebuilt list is too short, index 0 is used instead.
    ''' </summary>
    Public gbMotSel As Integer = 0
    ''' <summary>
    ''' Upper bounds give 288 entries here and 8760 in YearWeatherData.
    ''' </summary>
    Public weatherData(287) As Double
    Public YearWeatherData(8759) As Decimal
    Public listaCicli As New List(Of Cycle)
    Public infoCicli As New List(Of InfoSeasonal)
    Friend cicloSeas As New Cycle
    Public listaPunti As New List(Of List(Of WorkingPoint))
    Public isSeasonalCalc As Boolean = False
    Public isCina As Boolean = True
    Public minDPint As Double = 4.0
    Public maxDPint As Double = 40.0
    Public MTpipSHseas As Double = 0.15
    Public LTpipSHseas As Double = 0.15
    Public MT2pipSHseas As Double = 0.15
    Public apHR As Double = 5.0
    Public pHRmax As Double = 90.0
    Public pHRmin As Double = 75.0
    Public IHEeps As Double = 0.5
    Public minCapStep As Double = 20.0
    Public isOptFGTp As Boolean = False
    Public sbloccato As Boolean = False
    Public gbEvaAux As Boolean = False
    Public gbToutGCControl As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Form Principal: Load, Eventi, Funzione PopolaMotori, ecc."

#Region "Form Principal: Load, PopolaMotori, InitConfig"

    ''' <summary>
    ''' Order matters: configuration and check boxes are applied first, then units, then the
    ''' database reads that fill the compressor combos, and only then PopolaMotori, which indexes
    ''' those combos.
    ''' </summary>
    Private Sub frm_main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim path_destinazione As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\"
        Dim path_fluidi As String = Application.StartupPath & "\FluidsA\"

        ' Both branches leave EvidenziaPunto False; the highlight series is cleared only when a
        ' highlight was active.
        If EvidenziaPunto = True Then
            EvidenziaPunto = False
            ph_Chart.Series("puntoSelezionato").Points.Clear()
        Else
            EvidenziaPunto = False

        End If

        attiva_opzioni_nascoste()
        ' Stays False while the controls are filled and is raised again only after the tabs and
        ' calculation option are set at the end of the load.
        Procedi = False
        cmd_Seasonal.Visible = True

        ' The size is recorded before the form can be maximized at the end of the load.
        StartHeight = Me.Height
        StartWidth = Me.Width
        Dim temp_height As Integer = Me.Height
        Me.Font = New Drawing.Font(Me.Font.FontFamily, 9)
        Me.BackColor = Color.WhiteSmoke
        ' Must run before PopolaMotori, because the check boxes and the box_FGas index it sets
        ' decide which compressors the supply list must match.
        InitConfig(frm_Main_Prev.System_Configuration) 'legge la configurazione
        frm_Main_Prev.Hide()
        lbl_form_title.Text = "Welrevio Selection Software - Carbon Dioxide v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
        Dim rettifica As String = LibreriaRefrigerante.Set_Fluids(path_fluidi)

        ' The unit list is created, set to the standard values and exported; the custom units are
        ' read afterwards so that they override the standard ones before InitUMInput applies them.
        gbUM.CreateList(path_destinazione)

        'imposto i valori standard di UM (da file di testo dvp)
        GestioneUM.impostaUMStandard(gbUM)
        UMExport(gbUM)

        'Recupero unità di misura Custom (Custom.txt)
        GestioneUM.RecuperaUMCustom(Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2", gbUM)
        'applica unità di misura selezionate da utente
        InitUMInput(gbUM)

        ' Built here but opened only after the images load; every database read in the load
        ' happens between that Open and the Close that follows the background retrieval.
        Cn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\" & "frdata.fdb;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;Persist Security Info=False")



        'load logo images from Folder RESOURCE
        pBox_Seasonaldescription.Visible = True
        ' The Bitmap constructor throws if an image file is missing, which stops the rest of the
        ' load, database included.
        pBox_Seasonaldescription.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\info2.png")
        pBox_Seasonaldescription.BackgroundImageLayout = ImageLayout.Zoom
        pBox_Seasonaldescription2.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\info.png")
        pBox_Seasonaldescription2.BackgroundImageLayout = ImageLayout.Zoom
        pBox_info_1MT_POH.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\info.png")
        pBox_info_1MT_POH.BackgroundImageLayout = ImageLayout.Zoom
        pBox_info_2MT_POH.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\info.png")
        pBox_info_2MT_POH.BackgroundImageLayout = ImageLayout.Zoom
        pBox_info_B_POH.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\info.png")
        pBox_info_B_POH.BackgroundImageLayout = ImageLayout.Zoom

        Cn.Open()

        'legge i dati dei compressori e li carica nell'array compressors e nella combobox
        If createCompressorData(Cn, Compressors, "TK") Then
            For i As Integer = 0 To Compressors.Count - 1
                box_1MT_CN1.Items.Add(Compressors(i).CName)
            Next
            box_1MT_CN1.SelectedIndex = 0
            ' Each combo binds to the previous combo's Items, so all eight MT and Eco boxes show
            ' the same names in the same order, and each index maps straight into Compressors.
            box_1MT_CN2.DataSource = box_1MT_CN1.Items
            box_2MT_CN1.DataSource = box_1MT_CN2.Items
            box_2MT_CN2.DataSource = box_2MT_CN1.Items
            box_3MT_CN1.DataSource = box_2MT_CN2.Items
            box_3MT_CN2.DataSource = box_3MT_CN1.Items
            box_E_CN1.DataSource = box_3MT_CN2.Items
            box_E_CN2.DataSource = box_E_CN1.Items
        Else
            MsgBox("Warning: DB without TK Compressors", MsgBoxStyle.Critical, "CO2 Cycle Project")
        End If

        'legge i dati dei compressori SK e li carica nell'array compressors e nella combobox
        If createCompressorData(Cn, SK_Compressors, "SK") Then
            For i As Integer = 0 To SK_Compressors.Count - 1
                box_B_CN1.Items.Add(SK_Compressors(i).CName)
            Next
            box_B_CN1.SelectedIndex = 0
            ' Same scheme for the two low-temperature boxes, whose indexes map into
            ' SK_Compressors.
            box_B_CN2.DataSource = box_B_CN1.Items
        Else
            MsgBox("Warning: DB without SK Compressors", MsgBoxStyle.Critical, "CO2 Cycle Project")
        End If

        ' Runs only after both compressor lists and their combo indexes are in place.
        PopolaMotori()

        ' Applied after PopolaMotori so it chooses among the supplies it just listed.
        If gbUM(16).Unità = "60 Hz" Then box_PS.SelectedItem = "460 V / 60 Hz"

        ' Both backgrounds are read while the connection is still open; the zoom background is
        ' read only if it has not been drawn yet.
        RecuperaSfondo(Cn)
        If Not DisegnatoSfondoZoom Then LibreriaGraficoZoom.RecuperaSfondoZoom(Cn)

        Cn.Close()
        ' Selection, output and seasonal tabs stay hidden and printing stays off until a
        ' calculation succeeds.
        ClearTabPage(tabC)
        HideTabPage(tabC, "tabSelection")
        HideTabPage(tabC, "tabOutput")
        HideTabPage(tabC, "tabSeasResults")
        mPrint.Enabled = False
        ' Selection Calculation is the default mode.
        opt_Calc_2.Checked = True
        Procedi = True

        ' Index 5 of the configuration is the same value InitConfig put in box_FGas.SelectedIndex;
        ' the value-changed handler is called directly, with ud_pMD as sender.
        If frm_Main_Prev.System_Configuration(5) = 3 Then ud_pHD_ValueChanged(ud_pMD, New EventArgs()) 'aggiorna pressione intermedia reale in bar in funzione del dpint

        CalcolaEstremiGrafico()
        GestisciAppEnvelope(pBox_AppEnvelope)
        ' The form is maximized only when its height at this point is greater than the primary
        ' screen's.
        If Screen.PrimaryScreen.Bounds.Height < Me.Height Then
            Me.WindowState = FormWindowState.Maximized
        End If

    End Sub

    ''' <summary>
    ''' Checks motor slots 0 to 6 and lists a slot only while every active compressor has a nonzero
    ''' NomF there. It stops at the first slot where any of them shows "0", so only the leading
    ''' slots they share are listed. Example: if the first MT compressor has 50, 60, 60 and the
    ''' enabled LT compressor has 50, 60, 0, the loop exits at slot 2 and two supplies are listed.
    ''' </summary>
    Private Sub PopolaMotori()
        box_PS.Items.Clear()
        For i As Integer = 0 To 6
            'mette nella combo soltanto le tensioni effettivamente disponibili sui compressori selezionati
            If Compressors(box_1MT_CN1.SelectedIndex).NomF(i).ToString = "0" Then Exit For 'se il compressore non ha un motore a quella frequenza
            ' Second compressors count only when their level and the level's second-compressor box
            ' are both checked.
            If ck_1MT_C2.Checked Then
                If Compressors(box_1MT_CN2.SelectedIndex).NomF(i).ToString = "0" Then Exit For
            End If
            If ck_2MT.Checked Then
                If Compressors(box_2MT_CN1.SelectedIndex).NomF(i).ToString = "0" Then Exit For
            End If
            If ck_2MT.Checked AndAlso ck_2MT_C2.Checked Then
                If Compressors(box_2MT_CN2.SelectedIndex).NomF(i).ToString = "0" Then Exit For
            End If
            If ck_3MT.Checked Then
                If Compressors(box_3MT_CN1.SelectedIndex).NomF(i).ToString = "0" Then Exit For
            End If
            If ck_3MT.Checked AndAlso ck_3MT_C2.Checked Then
                If Compressors(box_3MT_CN2.SelectedIndex).NomF(i).ToString = "0" Then Exit For
            End If
            If ck_B.Checked Then
                If SK_Compressors(box_B_CN1.SelectedIndex).NomF(i).ToString = "0" Then Exit For
            End If
            If ck_B.Checked AndAlso ck_B_C2.Checked Then
                If SK_Compressors(box_B_CN2.SelectedIndex).NomF(i).ToString = "0" Then Exit For
            End If
            ' Eco compressors come from Compressors and count only when box_FGas is at index 1 or
            ' 2; the second one counts only if ck_E_C2 is also checked.
            If box_FGas.SelectedIndex = 1 Or box_FGas.SelectedIndex = 2 Then
                If Compressors(box_E_CN1.SelectedIndex).NomF(i).ToString = "0" Then Exit For
                If (box_FGas.SelectedIndex = 1 Or box_FGas.SelectedIndex = 2) AndAlso ck_E_C2.Checked Then
                    If Compressors(box_E_CN2.SelectedIndex).NomF(i).ToString = "0" Then Exit For
                End If
            End If
            ' The label takes the voltage and frequency of the first MT compressor alone, on the
            ' assumption that slot i means the same motor for every compressor.
            box_PS.Items.Add(Compressors(box_1MT_CN1.SelectedIndex).NomV(i).ToString & " V / " & Compressors(box_1MT_CN1.SelectedIndex).NomF(i).ToString & " Hz")
        Next
        ' Example: gbMotSel = 3 with two supplies listed shows the message and selects index 0.
        If gbMotSel < box_PS.Items.Count Then
            box_PS.SelectedIndex = gbMotSel
        Else
            MsgBox("Selected power supply not available for this compressor. Standard supply will be selected. ", MsgBoxStyle.Information, "Welrevio Selection Software - CO2")
            box_PS.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Integers are cast to CheckState, so 0 is Unchecked, 1 Checked and 2 Indeterminate. Indexes
    ''' 0, 1, 2 and 4 drive the level check boxes and index 5 the box_FGas index; index 3 is not
    ''' read here.
    ''' </summary>
    Private Sub InitConfig(ByRef Configurazione() As Integer)
        ck_FGas.CheckState = Configurazione(4)
        ck_2MT.CheckState = Configurazione(0)
        ck_3MT.CheckState = Configurazione(1)
        ck_B.CheckState = Configurazione(2)

        box_FGas.SelectedIndex() = Configurazione(5)

    End Sub

#End Region

#Region "Cmd_Calc Click: Evento"


    ''' <summary>
    ''' Rebuilds Ciclo from the inputs and validates it. In check mode it runs limits, then current
    ''' check, then Calc; in selection mode it runs the requested selections. Output, selection tab,
    ''' print menu and gbSel are then set from the resulting codes, where -1 is success.
    ''' </summary>
    Private Sub cmd_Calc_Click(sender As Object, e As EventArgs) Handles cmd_Calc.Click
        Dim ListaLav As New List(Of ListViewItem)
        Dim mystring As String
        Dim ckObbligatorio As String
        Dim Esito, EsitoSel1, EsitoSel2, Codice As Integer
        Dim WpsMaxCap As New List(Of WorkingPoint)

        ' Impostazione tipo di calcolo
        isSeasonalCalc = False

        ' With opt_Calc_4 only the message is shown; any other mode goes on, and if neither check
        ' nor selection is checked Esito stays 0 and the output tab is hidden.
        If Not opt_Calc_4.Checked Then

            'EVIDENZIAZIONE PUNTO: colore originale
            If EvidenziaPunto = True Then
                EvidenziaPunto = False
                ' The empty Catch ignores a missing highlight series so the calculation still
                ' runs.
                Try
                    ph_Chart.Series("puntoSelezionato").Points.Clear()
                Catch ex As Exception
                End Try
            End If
            ' The three graph lists are cleared together, only when GraficoPoint exists.
            If Not IsNothing(LibreriaGrafico.GraficoPoint) Then
                LibreriaGrafico.GraficoPoint.Clear()
                LibreriaGrafico.GraficoString.Clear()
                LibreriaGrafico.GraficoLine.Clear()
            End If
            ' Fluid name passed on to GestioneHeatRecovery.
            mystring = "R744"
            Esito = 0
            EsitoSel1 = 0
            EsitoSel2 = 0
            Codice = 0
            ckObbligatorio = ""

            ' Ciclo is rebuilt from the current inputs and given the compressor lists before any
            ' check reads it.
            InitCycle(Ciclo, -99)
            Ciclo.SetMotorComp(Compressors, SK_Compressors)
            box_HR.SelectedIndex = 0

            ' Returns -1 for valid input, or a code handled by the Select Case in the Else branch;
            ' ckObbligatorio starts empty and is appended to most of those messages.
            Esito = Ciclo.InputCkCycle(ckObbligatorio)
            If Esito = -1 Then
                Esito = 0

                ' gbSel 0 marks Ciclo as the shown result; 1 and 2 mark CicliSel(0) and
                ' CicliSel(1).
                gbSel = 0

                If opt_Calc_1.Checked Then 'check calculation
                    ' Controllo limiti applicativi compressori
                    Esito = Ciclo.LimitCkCycle(Compressors, SK_Compressors, False)

                    If Esito = -1 Then
                        ' Calcolo cicli
                        Esito = Ciclo.CurrentCkCycle(Compressors, SK_Compressors)
                        If Esito = -1 Then
                            ' Controllo limiti applicativi scambiatori
                            Esito = CInt(Ciclo.Calc(WPs, Compressors, SK_Compressors, ""))
                        Else
                            ' Out of Scambiatori
                            Select Case Esito
                                Case 1  ' Primo lev MT
                                    MsgBox("Warning: First Medium Temperature Compressors work outside MRA", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                                Case 2  ' Secondo lev MT
                                    MsgBox("Warning: Second Medium Temperature Compressors work outside MRA", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                                Case 3  ' Terzo lev MT
                                    MsgBox("Warning: Third Medium Temperature Compressors work outside MRA", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                                Case 4  ' LT
                                    MsgBox("Warning: Low Temperature Compressors work outside MRA", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                                Case Else
                                    MsgBox("Warning: One or more compressors work outside MRA", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                            End Select
                        End If

                    Else
                        ' Output Compressori non esistente
                        Select Case Esito
                            Case 1  'C_1MT_1Lev
                                MsgBox("Warning: First Medium Temperature Compressors work outside the application envelope", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                            Case 2  'C_1MT_2Lev
                                MsgBox("Warning: Second Medium Temperature Compressors work outside the application envelope", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                            Case 3  'C_1MT_3Lev
                                MsgBox("Warning: Third Medium Temperature Compressors work outside the application envelope", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                            Case 4  'C_BT_1Lev
                                MsgBox("Warning: Low Temperature Compressors work outside the application envelope", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                            Case 5  'Eco
                                MsgBox("Warning: Eco Compressors work outside the application envelope", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                            Case Else
                                MsgBox("Warning: One or more compressors work outside the application envelope", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                        End Select

                    End If
                ElseIf opt_Calc_2.Checked Then 'selection calculation

                    ' Controllo se applicazione è prevista nel design del software
                    Esito = -1
                    ' Ciclo's default property at indexes 1, 2 and 3 marks these configurations,
                    ' for which selection is refused.
                    If (Ciclo.EcoConfig AndAlso Ciclo(1) AndAlso Ciclo(3)) _
                        OrElse (Ciclo(3) AndAlso Ciclo(2) AndAlso Ciclo(1)) Then
                        ' Applicazione non prevista nel design del software
                        Esito = 0
                        MsgBox("Warning: Selection Calculation is not available for this cycle", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Else
                        ' Applicazione prevista nel design del software

                        If Esito = -1 Then
                            ' Esito is reset to 0 so the output block below does not show Ciclo;
                            ' selection results are shown instead through EsitoSel1 and EsitoSel2.
                            Esito = 0
                            pbar.Visible = True

                            ' Selezione ciclo massima capacità
                            If gbOptionSelect(0) Then
                                CicliSel(0) = New Cycle
                                InitCycle(CicliSel(0), -99)
                                CicliSel(0).FreqTarget = -1
                                EsitoSel1 = CicliSel(0).Selection(WPs, Compressors, SK_Compressors, pbar)
                                If EsitoSel1 = -1 Then
                                    ' Calcolo ciclo massima capacità
                                    EsitoSel1 = CInt(CicliSel(0).Calc(WPs, Compressors, SK_Compressors, ""))
                                End If
                            Else
                                ' 1000 marks a selection that was not requested, so it counts as
                                ' neither success nor a reportable failure.
                                EsitoSel1 = 1000
                            End If

                            If gbOptionSelect(1) Then
                                ' WPs is shared by both selections and is cleared before the
                                ' second one runs, after its points are kept in WpsMaxCap.
                                ' Afterwards it holds the working points of the last selection
                                ' that ran.
                                WpsMaxCap.AddRange(WPs)
                                WPs.Clear()
                                ' Selezione ciclo massima efficienza
                                CicliSel(1) = New Cycle
                                InitCycle(CicliSel(1), -99)
                                CicliSel(1).FreqTarget = 0
                                EsitoSel2 = CicliSel(1).Selection(WPs, Compressors, SK_Compressors, pbar)

                                If EsitoSel2 = -1 Then
                                    ' Calcolo ciclo massima efficienza
                                    EsitoSel2 = CInt(CicliSel(1).Calc(WPs, Compressors, SK_Compressors, ""))
                                End If
                            Else
                                EsitoSel2 = 1000
                            End If
                            pbar.Visible = False
                            pbar.Value = 0

                            ' Esito
                            If EsitoSel1 <> -1 AndAlso EsitoSel2 <> -1 Then
                                If EsitoSel1 <> 1000 Then
                                    Codice = EsitoSel1
                                Else
                                    Codice = EsitoSel2
                                End If
                                Select Case Codice
                                    Case 1
                                        MsgBox("Warning: No Selection available with this configuration" & Chr(13) & "Please change number of compressors in First Medium Temperature Level and try again" & Chr(13) & "It's also possible you are trying to work outside application envelope in that level", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                                    Case 2
                                        MsgBox("Warning: No Selection available with this configuration" & Chr(13) & "Please change number of compressors in Second Medium Temperature Level and try again" & Chr(13) & "It's also possible you are trying to work outside application envelope in that level", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                                    Case 3
                                        MsgBox("Warning: No Selection available with this configuration" & Chr(13) & "Please change number of compressors in Third Medium Temperature Level and try again" & Chr(13) & "It's also possible you are trying to work outside application envelope in that level", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                                    Case 4
                                        MsgBox("Warning: No Selection available with this configuration" & Chr(13) & "Please change number of compressors in Low Temperature Level and try again" & Chr(13) & "It's also possible you are trying to work outside application envelope in that level", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                                    Case 1000

                                    Case Else
                                        MsgBox("Warning: No selection available with this configuration" & Chr(13) & "Please change number of compressors in one or more level and try again" & Chr(13) & Chr(13) & "If problem persist it's also possible you are trying to work outside application envelope of our compressors", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                                End Select
                            End If
                        Else
                            ' Output Compressore non esistente
                            MsgBox("Warning: Eco Compressors work outside the application envelope", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                        End If
                    End If

                End If

                ' Gestione
                If Esito = -1 Then
                    GestioneHeatRecovery(mystring, WPs, 0)
                    ShowTabPage(tabC, "tabOutput", -1)
                    mPrint.Enabled = True
                    GestioneOutput(Ciclo, WPs)
                    tabC.SelectedTab = tabOutput
                    AggiornaInput(Ciclo)
                    GestisciPuntoSelezione()
                    AcquisisciEnvelopePerStampa()
                Else
                    HideTabPage(tabC, "tabOutput")
                    mPrint.Enabled = False
                End If

                ' tab selection+output
                If EsitoSel1 = -1 Then cmd_Sel1.Enabled = True Else cmd_Sel1.Enabled = False
                If EsitoSel2 = -1 Then cmd_Sel2.Enabled = True Else cmd_Sel2.Enabled = False

                ' With both successes the user chooses on the selection tab; at this point WPs
                ' holds the efficiency points.
                If EsitoSel1 = -1 AndAlso EsitoSel2 = -1 Then
                    GestioneSelection(tblSel1, CicliSel, EsitoSel1, EsitoSel2)
                    ShowTabPage(tabC, "tabSelection", 1)
                    tabC.SelectedTab = tabSelection

                ElseIf EsitoSel1 = -1 Then
                    ' If the efficiency selection ran, WPs now holds its points, so the kept
                    ' maximum-capacity points are restored before output.
                    If gbOptionSelect(1) Then
                        WPs.Clear()
                        WPs.AddRange(WpsMaxCap)
                    End If
                    GestioneHeatRecovery(mystring, WPs, 0)
                    HideTabPage(tabC, "tabSelection")
                    ShowTabPage(tabC, "tabOutput", -1)
                    mPrint.Enabled = True
                    GestioneOutput(CicliSel(0), WPs)
                    tabC.SelectedTab = tabOutput
                    AggiornaInput(CicliSel(0))
                    ' gbSel is set before GestisciPuntoSelezione and AcquisisciEnvelopePerStampa
                    ' run.
                    gbSel = 1
                    GestisciPuntoSelezione()
                    AcquisisciEnvelopePerStampa()
                ElseIf EsitoSel2 = -1 Then
                    ' Only the efficiency selection succeeded, so WPs already holds its points.
                    GestioneHeatRecovery(mystring, WPs, 0)
                    HideTabPage(tabC, "tabSelection")
                    ShowTabPage(tabC, "tabOutput", -1)
                    mPrint.Enabled = True
                    GestioneOutput(CicliSel(1), WPs)
                    tabC.SelectedTab = tabOutput
                    AggiornaInput(CicliSel(1))
                    gbSel = 2
                    GestisciPuntoSelezione()
                    AcquisisciEnvelopePerStampa()
                Else
                    ' With no success, whether the output tab shows depends only on the earlier
                    ' Esito block, which hides it in selection mode.
                    HideTabPage(tabC, "tabSelection")
                End If
            Else
                '... Input
                Select Case Esito
                    ' Input-validation codes from InputCkCycle.
                    Case 1 'Pintc > 1c
                        MsgBox("Warning: Intermediate Pressure not compatible with Evaporating Pressure in First Medium Temperature Level" & ckObbligatorio, MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 2 'Pintc > 2c
                        MsgBox("Warning: Intermediate Pressure not compatible with Evaporating Pressure in Second Medium Temperature Level" & ckObbligatorio, MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 3 'Pintc > 3c
                        MsgBox("Warning: Intermediate Pressure not compatible with Evaporating Pressure in Third Medium Temperature Level" & ckObbligatorio, MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 4 'Pintc > 4c
                        MsgBox("Warning: Intermediate Pressure not compatible with Evaporating Pressure in Low Temperature Level" & ckObbligatorio, MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 7 ' Difference between first and second Intermediate pressure too low
                        MsgBox("Warning: Intermediate Pressure too high" & ckObbligatorio, MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 8 ' Superheating temperature too low
                        MsgBox("Warning: Desuperheater Outlet Temperature too low" & ckObbligatorio, MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 9 ' Pintc Tout_GC
                        ' Code 9 is worded for a gas cooler when TK_Application is set, otherwise
                        ' for a condenser.
                        If Ciclo.TK_Application = True Then
                            MsgBox("Warning: Intermediate Pressure not compatible with Gas Cooler Outlet Temperature" & ckObbligatorio, MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                        Else
                            MsgBox("Warning: Intermediate Pressure not compatible with Condenser Outlet Temperature" & ckObbligatorio, MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                        End If
                    Case 10 ' Pgc maggiore della pressione critica
                        MsgBox("Warning: Gas Cooler Pressure not compatible with Transcritical Application" & ckObbligatorio, MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 17 ' Difference between Intermediate pressure and Flash Gas temperature too low
                        MsgBox("Warning: Intermediate Pressure not compatible with Flash Gas Bypass superheating" & ckObbligatorio, MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 11 ' Condensing temperature not compatible with subcritical application
                        MsgBox("Warning: Condensing Temperature not compatible with Subcritical Application" & ckObbligatorio, MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    ' Code 21 is the only listed case whose message does not append
                    ' ckObbligatorio.
                    Case 21 ' Level but no compressor
                        MsgBox("Warning: Enter at least one compressors for every selected level", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case Else
                        MsgBox("Warning: Wrong Input Data", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                End Select
                ' After invalid input no earlier result stays visible: both tabs are hidden and
                ' printing is disabled.
                HideTabPage(tabC, "tabOutput")
                mPrint.Enabled = False
                HideTabPage(tabC, "tabSelection")
            End If
        Else
            MsgBox("Warning: Invalid calculation option selected. Please choose ""Check Calculation"" or ""Selection Calculation"" mode in top menu bar.", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
        End If
    End Sub

#End Region

#End Region

End Class
