' Prepares the main screen when it loads. It scales fonts to the screen DPI, loads languages,
' units, fluids and product lists from folders beside the executable, and fills the family combo.
' Then it either applies default control values or, when the application was opened with a file,
' reads that file through ApriSelezione. ApriSelezione reads the saved selection one line at a
' time in a fixed order, so any change to that order must match how the file is written. Both
' paths finish with the same layout steps, clear gbStart and refresh the language text.
Imports System.IO

Partial Public Class frmMainScreen
    Inherits System.Windows.Forms.Form

    Private Sub frmMainScreen_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        'Gestione delle proporzioni del form
        Dim g As Graphics = Me.CreateGraphics()
        ' Ratio of the actual horizontal DPI to the 96 DPI baseline: at 120 DPI this is 1.25, so
        ' the 8 point font below becomes 8 / 1.25 = 6.4 points.
        Dim dpiX As Double = g.DpiX / 96
        ' The Graphics object was created only to read the DPI, so it is released right away.
        g.Dispose()
        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.Font
        Me.Font = New System.Drawing.Font(Me.Font.FontFamily, 8 / dpiX)
        ' The secondary forms get the same scaled font so their text matches the main screen.
        frm_info.Font = New System.Drawing.Font(Me.Font.FontFamily, 8 / dpiX)
        frm_OilCoolerScreen.Font = New System.Drawing.Font(Me.Font.FontFamily, 8 / dpiX)
        frm_OilSepScreen.Font = New System.Drawing.Font(Me.Font.FontFamily, 8 / dpiX)
        frm_print.Font = New System.Drawing.Font(Me.Font.FontFamily, 8 / dpiX)
        frmUnitScreen.Font = New System.Drawing.Font(Me.Font.FontFamily, 8 / dpiX)
        TecData.Font = New System.Drawing.Font(Me.Font.FontFamily, 8 / dpiX)

        'Prendo le librerie delle lingue e inizializzo gestione lingua
        Dim my_salvataggi_path As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) + "\PRIBEVIO-CO2\"
        ' Fluid data and database lists are read from subfolders of the startup path, while the
        ' saved language comes from the shared documents folder.
        Dim fluidsPath As String = Application.StartupPath + "\FluidsA\"
        Dim DBpath As String = Application.StartupPath + "\DB\"

        ' The language list must be loaded before CreaMenuLingua builds the menu from it, and
        ' before GetListe loads the strings for the saved language.
        gbDizionario.GetListaLingue(DBpath)
        CreaMenuLingua()
        gbDizionario.GetListe(DBpath, RecuperaLinguaSalvata(my_salvataggi_path))
        Aggiorna_Lingua_gbIntestazioniR()

        'Assegno la versione dell'applicazione
        lbl_form_title.Text = "Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
        ' The version-bearing title label is hidden, so the version is shown only in the window
        ' caption set next.
        lbl_form_title.Visible = False
        Me.Text = "Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision

        'Assegno le variabili dal form di avvio
        gbSbloccaAD = frmStartScreen.gbSbloccaAD
        ' These display flags and gbSbloccaAD are copied from the start screen, which must still
        ' hold them at this point; it is hidden only later, on the default path.
        Show_compJC = frmStartScreen.Show_compJC
        Show_compMAGWK = frmStartScreen.Show_compMAGWK
        Show_compFVR_ALU_ = frmStartScreen.Show_compFVR_ALU_
        Show_compCXHI_HT_ND = frmStartScreen.Show_compCXHI_HT_ND
        ' gbStart stays True for the whole initialisation and is cleared only at the end of either
        ' branch, after defaults or file values are in place.
        gbStart = True

        'Carico il gas refrigerante
        Dim sTemp As String = LibreriaRefrigerante.Set_Fluids(fluidsPath)
        Dim sTempErrore As String

        ' The fluid loader's return text and the library info are joined into one string.
        sTempErrore = sTemp & LibreriaRefrigerante.library_info()

        'setto la gestione UM
        gbUM.CreateList(DBpath)
        ' The custom unit handling is initialised from the unit list just built, with 0 as its
        ' third argument.
        GestioneUM.InitUMCustom(gbUM, gbUnità, 0)

        'Definisco le colonne della tabella performance
        InitTable(tblPerformance)
        ' The performance table columns are defined before any selection or file values can fill
        ' it.
        AddUnitsColumn(tblPerformance, True)

        ' Oil separators, oil coolers and cold-room products are all read from the same DB folder.
        SeparatoriOlio.CreateList(DBpath)
        RaffreddatoriOlio.CreateList(DBpath)
        ProdottiColdRoom.CreateList(DBpath)

        'Carico la lista delle famiglie
        Famiglie.percorso = DBpath
        ' The list is built without the optional behaviour (False), and items are added in model
        ' index order, so a combo index equals the index passed to Famiglie(i, "index") later.
        Famiglie.CreateList(False)
        For i As Integer = 0 To Famiglie.ModelsCount - 1
            box_Family.Items.Add(Famiglie(i, "index").description)
        Next

        ' When the application was started with a file, its selection replaces all the defaults
        ' below.
        If Not My.Application.openedByFile Then
            'Apertura standard
            'Setto alcuni controlli
            box_Family.SelectedIndex = frmStartScreen.gbSelectionMdef
            ' The chosen family index is stored for code outside this handler before anything else
            ' reads it.
            gbFamigliaSelezionata = box_Family.SelectedIndex
            'setto i valori massimi /minimi di Tdis
            Dim tdisAdd As Double = 15
            If Famiglie(box_Family.SelectedIndex, "index").key <= 170 Then tdisAdd = 5
            ' This check runs after the ≤170 test, so key 155 ends with 10 rather than 5.
            If Famiglie(box_Family.SelectedIndex, "index").key = 155 Then tdisAdd = 10
            ' Limits and value go through gbUM(5), the same converter used for the temperature
            ' fields, so they appear in the user's unit. The minimum is always 45 before
            ' conversion.
            ud_maxTdis.Maximum = CType(gbUM(5).CustomUM(Famiglie(box_Family.SelectedIndex, "index").Tdis_max + tdisAdd), Decimal)
            ud_maxTdis.Minimum = CType(gbUM(5).CustomUM(45), Decimal)
            ud_maxTdis.Value = CType(gbUM(5).CustomUM(Famiglie(box_Family.SelectedIndex, "index").Tdis_max), Decimal)

            ' The start screen is hidden only after all its values have been copied.
            frmStartScreen.Hide()

            'Valori di default
            'Condizioni operative
            box_EvOH.SelectedIndex = 1
            ' Default operating conditions are applied when no file was opened.
            box_Mode.SelectedIndex = 0

            'Impostazioni configurazione impianto
            If Compressori.ModelDef = 215 Then
                ' Compressor default model 215 selects the second plant configuration entry; every
                ' other model selects the first.
                box_SkTk.SelectedIndex = 1
            Else
                box_SkTk.SelectedIndex = 0
            End If
            box_AdditionalOilCooler.SelectedIndex = 1

            'Imposto le dimensioni della griglia prestazione
            tblPerformance.HorizontalScrollingOffset = 0
            ' The same layout values are used at the end of ApriSelezione, so both start paths
            ' show the grid in the same position.
            Panel2.Height = 54
            tblSelection.Location = Panel3.Location
            ' gbStart is cleared before the language refresh, so that refresh runs as normal
            ' interface work rather than as initialisation.
            gbStart = False

            AggiornaInterfaccia_Lingua()

            ' The F field of compressor 1 is editable only when its VS value is nonzero.
            If ud_VS_1.Value = 0 Then
                ud_F_1.Enabled = False
            Else
                ud_F_1.Enabled = True
            End If
        Else
            ' The path of the file that started the application is loaded instead of the defaults.
            ApriSelezione(My.Application.openedSelection)
        End If

        'allineo le varie parti
        attiva_opzioni_nascoste()

        'Scheda di impianto
        GestioneGraficoImpianto()

        'inizializzo le coordinate per andare a capo
        testoAcapo = New BitArray(tblPerformance.Rows.Count + 1, False)

    End Sub

    ''' <summary>
    ''' Reads a saved selection (.pribevio, see mSave_Click) into the screen: for a file passed on the
    ''' command line (Load) and for File > Open (mOpen_Click).
    ''' </summary>
    Private Sub ApriSelezione(ByVal percorso As String)
            'Carico tutti i dati passati dall'apertura file
            Dim r1 As StreamReader = Nothing
            ' Any failure while reading, such as a missing line or an unconvertible value, ends in
            ' the Catch block.
            Try
                'gestione della versione del file di apertura
                Dim versionGuide As String
                Dim version As String

                ' Only the major and minor numbers form the guide, so files differing only in
                ' revision open without a warning.
                versionGuide = "Welrevio Selection Software - v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor

                r1 = New StreamReader(percorso)
                ' The first line of a saved file is its version header.
                version = r1.ReadLine()

                ' A version mismatch only warns; reading continues with the same line layout.
                If versionGuide <> version Then
                    MsgBox("Warning: The version of this file is not compatible with the version of Welrevio Transcritical Cycle Simulation Software you are running. Some errors may occur.", vbCritical, "Welrevio Selection Software - CO2")
                End If

                Dim fileMinor As Integer
                ' The minor number is taken from the text after the last "v" and split on dots.
                ' Example: "Welrevio Selection Software - v3.12" gives "3.12" and a minor of 12.
                ' Appending "" keeps the header from being Nothing when the file is empty.
                Dim versionParts() As String = Split(Mid(version & "", InStrRev(version & "", "v") + 1), ".")
                ' If the header cannot be parsed, the running minor is assumed, so the file is
                ' read in the current layout.
                If versionParts.Length < 2 OrElse Not Integer.TryParse(versionParts(1), fileMinor) Then fileMinor = My.Application.Info.Version.Minor

                ' apertura standard dei dati quando non AIR CONDITION
                If fileMinor >= 11 Then
                    ' Only files with minor 11 or later contain this line. For older files nothing
                    ' is read here and the box defaults to checked, so the following lines stay
                    ' aligned.
                    ck_FormerTypes.Checked = r1.ReadLine()
                Else
                    ck_FormerTypes.Checked = True
                End If

                'apricompressore 
                Dim savedCompFamilyIndex As Integer
                Dim savedSbloccaAD As Boolean

                ' Lines are converted implicitly to Integer and Boolean, so a non-numeric line
                ' throws and goes to the Catch block.
                savedCompFamilyIndex = r1.ReadLine()
                savedSbloccaAD = r1.ReadLine()

                ' The saved family index is remapped when the gbSbloccaAD state at save time
                ' differs from the current one. Saved unlocked and now locked: indexes above 1
                ' move down one (3 becomes 2), index 1 cannot be shown and leaves no selection,
                ' and 0 is kept. Saved locked and now unlocked: indexes above 0 move up one.
                If savedSbloccaAD = gbSbloccaAD Then
                    'caso che vengono soddisfatte entrambe le condizioni
                    box_Family.SelectedIndex = savedCompFamilyIndex
                ElseIf savedSbloccaAD And Not gbSbloccaAD Then
                    'caso che sbloccaAD era true e successivamente è stato posto false
                    If savedCompFamilyIndex > 1 Then
                        box_Family.SelectedIndex = savedCompFamilyIndex - 1
                    ElseIf savedCompFamilyIndex = 1 Then
                        MsgBox("Warning: Compressors saved in the opening file are not available in CALSAZA version you are running.", vbCritical)
                        box_Family.SelectedIndex = -1
                    Else
                        box_Family.SelectedIndex = savedCompFamilyIndex
                    End If
                ElseIf Not savedSbloccaAD And gbSbloccaAD Then
                    'caso che sbloccaAD era false e successivamente è stato posto true
                    If savedCompFamilyIndex > 0 Then
                        box_Family.SelectedIndex = savedCompFamilyIndex + 1
                    Else
                        'caso che le condizioni non vengono soddisfatte
                        box_Family.SelectedIndex = savedCompFamilyIndex
                    End If
                End If
                ' The air-conditioning and refrigeration branches read different numbers of lines
                ' in different orders, so a file must be read in the same mode it was saved in.
                If gbIsAirCondUnit Then
                    'caso condizionamento
                    'apricondizionamento
                    box_FamilyUnits.SelectedIndex = r1.ReadLine
                    box_Mode.SelectedIndex = r1.ReadLine
                    box_Refrigerant.SelectedIndex = r1.ReadLine
                    box_ReferenceT.SelectedIndex = r1.ReadLine
                    box_Unit.SelectedIndex = r1.ReadLine

                    ck_Inv_1.Checked = r1.ReadLine
                    ud_FS_1.Value = r1.ReadLine
                    box_Step_1.SelectedIndex = r1.ReadLine
                    ud_VS_1.Value = r1.ReadLine
                    ud_F_1.Value = r1.ReadLine
                    box_Eco_1.SelectedIndex = r1.ReadLine
                    ck_C1.Checked = r1.ReadLine

                    box_pSupDisp.SelectedIndex = r1.ReadLine
                    box_conn_1.SelectedIndex = r1.ReadLine

                    ' Temperatures are stored unconverted and turned into the user's unit on load,
                    ' and the same holds for every CustomUM call below.
                    ud_Ta.Value = gbUM(5).CustomUM(r1.ReadLine)
                    ud_Te.Value = gbUM(5).CustomUM(r1.ReadLine)

                    ' The OH unit depends on the box index read just before, so the selection must
                    ' be set before its value line is read: index 0 uses gbUM(6), any other uses
                    ' gbUM(5).
                    box_OH.SelectedIndex = r1.ReadLine
                    If box_OH.SelectedIndex = 0 Then
                        ud_OH.Value = gbUM(6).CustomUM(r1.ReadLine)
                    Else
                        ud_OH.Value = gbUM(5).CustomUM(r1.ReadLine)
                    End If
                    box_EvOH.SelectedIndex = r1.ReadLine
                    If box_EvOH.SelectedIndex = 0 Then
                        ud_EvOH.Value = gbUM(6).CustomUM(r1.ReadLine)
                    Else
                        ' For non-zero EvOH selections the stored value is used as is, without
                        ' unit conversion.
                        ud_EvOH.Value = r1.ReadLine
                    End If

                    ud_SC_Eco.Value = gbUM(6).CustomUM(r1.ReadLine)

                Else
                    'caso refrigerazione

                    'modo 
                    box_Mode.SelectedIndex = r1.ReadLine
                    ' Refrigeration files hold six compressor blocks, each of seven lines in the
                    ' same order: model, FS, step, VS, F, economizer, check.
                    box_Refrigerant.SelectedIndex = r1.ReadLine
                    box_ReferenceT.SelectedIndex = r1.ReadLine

                    'Gestione compressori
                    box_Comp_1.SelectedIndex = r1.ReadLine
                    ud_FS_1.Value = r1.ReadLine
                    box_Step_1.SelectedIndex = r1.ReadLine
                    ud_VS_1.Value = r1.ReadLine
                    ud_F_1.Value = r1.ReadLine
                    box_Eco_1.SelectedIndex = r1.ReadLine
                    ck_C1.Checked = r1.ReadLine

                    box_Comp_2.SelectedIndex = r1.ReadLine
                    ud_FS_2.Value = r1.ReadLine
                    box_Step_2.SelectedIndex = r1.ReadLine
                    ud_VS_2.Value = r1.ReadLine
                    ud_F_2.Value = r1.ReadLine
                    box_Eco_2.SelectedIndex = r1.ReadLine
                    ck_C2.Checked = r1.ReadLine

                    box_Comp_3.SelectedIndex = r1.ReadLine
                    ud_FS_3.Value = r1.ReadLine
                    box_Step_3.SelectedIndex = r1.ReadLine
                    ud_VS_3.Value = r1.ReadLine
                    ud_F_3.Value = r1.ReadLine
                    box_Eco_3.SelectedIndex = r1.ReadLine
                    ck_C3.Checked = r1.ReadLine

                    box_Comp_4.SelectedIndex = r1.ReadLine
                    ud_FS_4.Value = r1.ReadLine
                    box_Step_4.SelectedIndex = r1.ReadLine
                    ud_VS_4.Value = r1.ReadLine
                    ud_F_4.Value = r1.ReadLine
                    box_Eco_4.SelectedIndex = r1.ReadLine
                    ck_C4.Checked = r1.ReadLine

                    box_Comp_5.SelectedIndex = r1.ReadLine
                    ud_FS_5.Value = r1.ReadLine
                    box_Step_5.SelectedIndex = r1.ReadLine
                    ud_VS_5.Value = r1.ReadLine
                    ud_F_5.Value = r1.ReadLine
                    box_Eco_5.SelectedIndex = r1.ReadLine
                    ck_C5.Checked = r1.ReadLine

                    box_Comp_6.SelectedIndex = r1.ReadLine
                    ud_FS_6.Value = r1.ReadLine
                    box_Step_6.SelectedIndex = r1.ReadLine
                    ud_VS_6.Value = r1.ReadLine
                    ud_F_6.Value = r1.ReadLine
                    box_Eco_6.SelectedIndex = r1.ReadLine
                    ck_C6.Checked = r1.ReadLine

                    ' Discharge setting and the six connection selections follow the compressor
                    ' blocks.
                    box_pSupDisp.SelectedIndex = r1.ReadLine
                    box_conn_1.SelectedIndex = r1.ReadLine
                    box_conn_2.SelectedIndex = r1.ReadLine
                    box_conn_3.SelectedIndex = r1.ReadLine
                    box_conn_4.SelectedIndex = r1.ReadLine
                    box_conn_5.SelectedIndex = r1.ReadLine
                    box_conn_6.SelectedIndex = r1.ReadLine

                    'Selezione tipo impianto
                    box_SkTk.SelectedIndex = r1.ReadLine

                    'Condizioni operative
                    ud_Te.Value = gbUM(5).CustomUM(r1.ReadLine)
                    ' Same OH and EvOH unit rules as in the air-conditioning branch.
                    box_OH.SelectedIndex = r1.ReadLine
                    If box_OH.SelectedIndex = 0 Then
                        ud_OH.Value = gbUM(6).CustomUM(r1.ReadLine)
                    Else
                        ud_OH.Value = gbUM(5).CustomUM(r1.ReadLine)
                    End If
                    box_EvOH.SelectedIndex = r1.ReadLine
                    If box_EvOH.SelectedIndex = 0 Then
                        ud_EvOH.Value = gbUM(6).CustomUM(r1.ReadLine)
                    Else
                        ud_EvOH.Value = r1.ReadLine
                    End If

                    'Condizioni operative: Gestione temperature di uscita
                    ud_Tc.Value = gbUM(5).CustomUM(r1.ReadLine)
                    ' The SC unit follows box_SkTk, which was already read: index 1 uses gbUM(7),
                    ' otherwise box_SC chooses between gbUM(6) and gbUM(5).
                    box_SC.SelectedIndex = r1.ReadLine
                    If box_SkTk.SelectedIndex = 1 Then
                        ud_SC.Value = gbUM(7).CustomUM(r1.ReadLine)
                    Else
                        If box_SC.SelectedIndex = 0 Then
                            ud_SC.Value = gbUM(6).CustomUM(r1.ReadLine)
                        Else
                            ud_SC.Value = gbUM(5).CustomUM(r1.ReadLine)
                        End If
                    End If
                    ' The gas cooler pressure suggestion flag follows the SC value.
                    ck_SuggestGCP.Checked = r1.ReadLine

                    'Condizioni operative: Gestione sottoraffreddamento -direct economizer
                    ud_SC_Eco.Value = gbUM(6).CustomUM(r1.ReadLine)

                    'Additional Oil Cooler
                    box_AdditionalOilCooler.SelectedIndex = r1.ReadLine

                    'Additional options Gestione Tdis massima
                    ud_maxTdis.Value = gbUM(5).CustomUM(r1.ReadLine)
                End If

                'caricamento del cold room
                CRlength = r1.ReadLine
                ' The cold-room block is read after either branch, so it is present in both file
                ' layouts and is stored in form fields, not controls.
                CRwidth = r1.ReadLine
                CRheight = r1.ReadLine
                CRroomtemp = r1.ReadLine
                CRroomrelhum = r1.ReadLine
                CRoperhours = r1.ReadLine
                CRsurrtemp = r1.ReadLine
                CRbelowtemp = r1.ReadLine
                boxCRventilation = r1.ReadLine
                boxCRmaterial = r1.ReadLine

                ' Check and option fields are read with the same implicit string conversions as
                ' the other fields.
                ckCRfloorins = r1.ReadLine
                CRthick = r1.ReadLine

                CRprodtypeindex = r1.ReadLine
                CRprodnameindex = r1.ReadLine
                CRprodstock = r1.ReadLine
                CRprodreplace = r1.ReadLine
                CRprodtemp = r1.ReadLine
                CRcooltime = r1.ReadLine

                CRairtemp = r1.ReadLine
                CRairrelhum = r1.ReadLine
                CRnopenings = r1.ReadLine
                boxCRopenings = r1.ReadLine

                CRPcoolfans = r1.ReadLine
                boxCRtypedef = r1.ReadLine
                CRPdefrost = r1.ReadLine
                CRndefrost = r1.ReadLine
                CRdefduration = r1.ReadLine

                ckCRlighting = r1.ReadLine
                CRPlight = r1.ReadLine
                CRhlight = r1.ReadLine

                ckCRpeople = r1.ReadLine
                CRnpeople = r1.ReadLine
                CRhpeople = r1.ReadLine
                boxCRintensity = r1.ReadLine

                ckCRother = r1.ReadLine
                CRPother = r1.ReadLine
                CRhother = r1.ReadLine

                optCRstandard = r1.ReadLine
                optCRcustom = r1.ReadLine
                CRthickwall = r1.ReadLine
                CRthickceil = r1.ReadLine
                CRthickfloor = r1.ReadLine
                boxCRunit = r1.ReadLine
                CRcondwall = r1.ReadLine
                CRcondceil = r1.ReadLine
                CRcondfloor = r1.ReadLine

                ' Product row count, which sizes the product arrays below.
                tblprodCRcount = r1.ReadLine

                boxCRmaterial2 = r1.ReadLine
                boxCRmaterial3 = r1.ReadLine
                CRusageperc = r1.ReadLine

                Dim CRprodnameString As String
                Dim CRprodqstockString As String
                Dim CRprodqreplaceString As String
                Dim CRprodtempString As String
                Dim CRprodcooltimeString As String

                Dim CRprodnameSplit() As String
                Dim CRprodqstockSplit() As String
                Dim CRprodqreplaceSplit() As String
                Dim CRprodtempSplit() As String
                Dim CRprodcooltimeSplit() As String

                ' Each of these five lines holds one value per product, separated by "$". Example:
                ' "A$B" splits into two entries.
                CRprodnameString = r1.ReadLine
                CRprodqstockString = r1.ReadLine
                CRprodqreplaceString = r1.ReadLine
                CRprodtempString = r1.ReadLine
                CRprodcooltimeString = r1.ReadLine

                CRprodnameSplit = Split(CRprodnameString, "$")
                CRprodqstockSplit = Split(CRprodqstockString, "$")
                CRprodqreplaceSplit = Split(CRprodqreplaceString, "$")
                CRprodtempSplit = Split(CRprodtempString, "$")
                CRprodcooltimeSplit = Split(CRprodcooltimeString, "$")

                ' With a count of 0 the arrays are empty (0 To -1) and the loop below does
                ' nothing. A line with fewer entries than the count makes the loop index out of
                ' range.
                ReDim tblprodCRname(0 To tblprodCRcount - 1)
                ReDim tblprodCRqstock(0 To tblprodCRcount - 1)
                ReDim tblprodCRqreplace(0 To tblprodCRcount - 1)
                ReDim tblprodCRtempin(0 To tblprodCRcount - 1)
                ReDim tblprodCRcooltime(0 To tblprodCRcount - 1)

                For i As Integer = 0 To tblprodCRcount - 1
                    tblprodCRname(i) = CRprodnameSplit(i)
                    ' CDbl follows the current culture's number format.
                    tblprodCRqstock(i) = CDbl(CRprodqstockSplit(i))
                    tblprodCRqreplace(i) = CDbl(CRprodqreplaceSplit(i))
                    tblprodCRtempin(i) = CDbl(CRprodtempSplit(i))
                    tblprodCRcooltime(i) = CDbl(CRprodcooltimeSplit(i))
                Next

                ' The reader is closed on success here and in the Catch block on failure.
                r1.Close()
            Catch ex As Exception
                ' On any read error the partly applied values stay on screen, a message is shown
                ' and the application is asked to exit.
                If r1 IsNot Nothing Then r1.Close()
                MsgBox("Impossibile leggere il file", vbCritical)
                Application.Exit()
            End Try

            ' The family index is taken from the combo after loading, so it can be -1 when the
            ' saved family was unavailable.
            gbFamigliaSelezionata = box_Family.SelectedIndex

            'Imposto le dimensioni della griglia prestazione
            tblPerformance.HorizontalScrollingOffset = 0
            ' Same grid layout as the default start path.
            Panel2.Height = 54
            tblSelection.Location = Panel3.Location
            ' gbStart is cleared only after all saved values are applied and before the interface
            ' text is refreshed.
            gbStart = False

            AggiornaInterfaccia_Lingua()

            ' The F field of compressor 1 is enabled only when the loaded VS value is nonzero, as
            ' on the default path.
            If ud_VS_1.Value = 0 Then
                ud_F_1.Enabled = False
            Else
                ud_F_1.Enabled = True
            End If

    End Sub

End Class
