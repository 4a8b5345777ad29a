' Recomputes compressor or condensing-unit performance from the form inputs and refreshes every
' result on the main screen and on frm_info. CalcolaPerformance picks a compressor catalogue,
' rebuilds Ciclo from up to six input slots, and runs one of three paths: direct calculation,
' selection against a target capacity for standalone compressors, or unit selection for air-cooled
' condensing units. Each path ends with Ciclo.DefineTotal. Its per-compressor and total figures
' then fill the performance tables, the three certification picture boxes with the gbLogo bitmaps,
' and the warning labels. For condensing units it also runs the MT and LT eco-design checks that
' set EcoDesignCert and the ERP image, then redraws the plant diagram and pBox_PI. It takes no
' parameters and works entirely through form controls and shared globals such as gbStart, Ciclo,
' gbUnitàCondensantiAria, gbUM and gbDizionario.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports MathNet.Numerics.Distributions
Imports System.Reflection.Emit
Imports System.Drawing.Printing
Imports MathNet.Numerics.Random


Partial Public Class frmMainScreen
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reads every input from controls and globals and writes every output to Ciclo, tables, labels
    ''' and picture boxes. Each call starts from a new PerformanceTOT and re-initialised tables, so
    ''' compressor figures from an earlier call are not reused.
    ''' </summary>
    Private Sub CalcolaPerformance()
        ' Raised for the duration of the calculation. It is lowered once the tables and
        ' certification boxes are written, and again as the very last step.
        gbStart = True

        ' This catalogue serves every lookup below: the standalone Compressori list, or the
        ' compressor list held by gbUnitàCondensantiAria when an air-cooled unit is being
        ' calculated.
        Dim TempComp As New ListWelrevioCompressors
        If Not gbIsAirCondUnit Then
            TempComp = Compressori
        Else
            TempComp = gbUnitàCondensantiAria.Compressori
        End If

        ' A new PerformanceTOT, so totals and per-compressor entries from the previous run are
        ' gone before any input is read.
        Ciclo = New PerformanceTOT

        ' All three tables are reset here, before either the calculation path or the reset path
        ' appends compressor, total and units columns to them further down.
        Call InitTable(tblPerformance)
        Call InitTable(frm_info.tblPerformance)
        Call InitTable(frm_info.tblPerformanceDetails)

        ' Counts the slots that AcquisizioneSingleInput accepted. It bounds the per-compressor
        ' calculation loops and decides later whether the RSH and product labels list compressor
        ' numbers.
        Dim nCompInput As Integer
        isRSH = False

        'Acquisizione degli input dell'utente e creazione del Ciclo
        'è possibile utilizzare un massimo di 6 compressori
        For i = 1 To 6
            ' Slots 1 to 6 are tried in order, and each True result adds one. For example, filled
            ' slots 1 and 2 give nCompInput = 2, so the loops below work on Coll(1) and Coll(2).
            If AcquisizioneSingleInput(Ciclo, i) Then nCompInput += 1
        Next i

        'Calcolo della potenza di raffreddamento
        Dim sumCoolInp As Integer = 0
        ' Adds FS and VS of every collected compressor. Only a sum above zero matters: FS = 1 and
        ' VS = 0 on a single compressor gives 1 and runs the calculation, while all zeros send the
        ' method to the reset path at the bottom.
        For i = 1 To Ciclo.CountSingleComp
            sumCoolInp += Ciclo.Coll(i).FS + Ciclo.Coll(i).VS
        Next i

        'Calcolo solo se i compressori sono inseriti
        If sumCoolInp > 0 Then

            'Firstly, calculate the system according to the user choice
            If Not gbSelectionMode_temp Then

                ' Direct mode keeps this order for every compressor: DefineWorkingPoints at step
                ' 0, then CalcOilPerformance, both against TempComp. DefineTotal runs only after
                ' the loop, so it sees every compressor.
                For i = 1 To nCompInput

                    ' For a condensing unit, the unit data and Tc are reloaded on every pass of
                    ' the loop. ud_Ta is converted to internal units with gbUM(5).ReverseCustomUM,
                    ' and the CalcTc result is converted back with gbUM(5).CustomUM before it is
                    ' shown in ud_Tc.
                    If gbIsAirCondUnit Then
                        'Acquisizione dati unità condensante
                        AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, box_Unit.SelectedIndex)
                        'calcolo di Tc
                        ud_Tc.Value = gbUM(5).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), -1))
                    End If


                    'Determinazione dei punti di lavoro (P1, P2 ecc..)
                    'Calcolo della performance a 'step100'
                    Ciclo.Coll(i).DefineWorkingPoints(TempComp, 0)
                    'Calcolo della performance del compressore
                    Ciclo.Coll(i).CalcOilPerformance(TempComp)

                Next i

                'End define the total performance
                Ciclo.DefineTotal()


            ElseIf Not gbIsAirCondUnit Then
                'Calcolo in modalita 'Selection'

                'Firstly, calculate the capacity as EER is depending on the compressor regulation
                'Apply target capacity
                Ciclo.CalcSingleTarget(gbUM(0).ReverseCustomUM(ud_QTarget.Value) * 1000)

                'Perform a first course
                For i = 1 To nCompInput
                    'RETRIEVE THE SELECTION
                    Ciclo.Coll(i).CompressorSelection(TempComp)
                    'Determinazione dei punti di lavoro (P1, P2 ecc..)
                    'Calcolo della performance a 'step100'
                    Ciclo.Coll(i).DefineWorkingPoints(TempComp, 0)
                    'Calcolo della performance del compressore
                    Ciclo.Coll(i).CalcOilPerformance(TempComp)
                Next i

                'End define the total performance
                Ciclo.DefineTotal()

                'Update the input section
                Call AggiornaInput(Ciclo)

            Else
                'Calcolo Unità a condensazione in mdalita SELECTION

                'Upload input data first
                AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, 1)

                'Output list
                Dim selectionDone As Integer = gbUnitàCondensantiAria.CalcSelection(gbUM(5).ReverseCustomUM(ud_Ta.Value), gbUM(0).ReverseCustomUM(ud_QTarget.Value) * 1000)
                ' CalcSelection returns an index into ListaSelezione, and values of -1 or below
                ' mean no unit met the target. A hit builds the selection table up to that index
                ' and selects that unit. A miss with a non-empty list falls back to its last
                ' entry: with four entries and a result of -1, the table is built for index 3 and
                ' the fourth unit is selected. With an empty list the negative value goes to
                ' CreateSelectionTable and the last item of box_Unit is selected.
                If selectionDone > -1 Then
                    Call CreateSelectionTable(tblSelection, selectionDone)
                    box_Unit.SelectedItem = gbUnitàCondensantiAria.ListaSelezione(selectionDone)
                Else
                    If gbUnitàCondensantiAria.ListaSelezione.Count > 0 Then
                        Call CreateSelectionTable(tblSelection, gbUnitàCondensantiAria.ListaSelezione.Count - 1)
                        box_Unit.SelectedItem = gbUnitàCondensantiAria.ListaSelezione(gbUnitàCondensantiAria.ListaSelezione.Count - 1)
                    Else
                        Call CreateSelectionTable(tblSelection, selectionDone)
                        box_Unit.SelectedIndex = box_Unit.Items.Count - 1
                    End If
                End If
                'calcolo di Tc
                ud_Tc.Value = gbUM(5).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), -1))

                ' After the unit is chosen and Tc is written, Ciclo is cleared and rebuilt from
                ' all six slots. The inputs are therefore read again with the new box_Unit and
                ' ud_Tc values in place.
                gbOKCalcUnit = True
                Ciclo.Clear()
                Ciclo = New PerformanceTOT
                ' nCompInput is recounted, but this path calculates only Coll(1), followed by
                ' DefineTotal.
                nCompInput = 0
                For i = 1 To 6
                    If AcquisizioneSingleInput(Ciclo, i) Then nCompInput += 1
                Next i

                'Determinazione dei punti di lavoro (P1, P2 ecc..)
                'Calcolo della performance a 'step100'
                Ciclo.Coll(1).DefineWorkingPoints(TempComp, 0)
                'Calcolo della performance del compressore
                Ciclo.Coll(1).CalcOilPerformance(TempComp)

                'End define the total performance
                Ciclo.DefineTotal()

            End If

            'Find out if the solution has FD or EcoPerformance
            Dim certificationCK1, certificationCK2 As Boolean

            ' certificationCK1 means at least one compressor is counted by CountEcoPerformance.
            ' certificationCK2 means some, but not all, are counted. Both start False, so the
            ' reset-free path with no such compressor shows neither.
            certificationCK1 = False
            certificationCK2 = False

            ' Worked cases: three compressors with one counted gives CK1 True and CK2 True. Three
            ' out of three gives CK1 True and CK2 False. None counted gives both False.
            If Ciclo.CountEcoPerformance > 0 Then
                certificationCK1 = True
                If Ciclo.CountEcoPerformance <> Ciclo.CountSingleComp Then certificationCK2 = True
            End If

            'Write the results in table
            For i = 1 To Ciclo.CountSingleComp
                ' Every detail column gets the same CK1 flag for the whole cycle, not a flag for
                ' that compressor alone.
                Call AddNewColumn(frm_info.tblPerformanceDetails, Ciclo.Coll(i), certificationCK1)
            Next i
            ' The order is the same for the main table and the info table: blank columns are
            ' removed first, then the total column from PTotalComp with both flags, then the units
            ' column. The detail table gets no total or units column.
            Call RemoveBlankColumn(tblPerformance)
            Call RemoveBlankColumn(frm_info.tblPerformance)
            Call RemoveBlankColumn(frm_info.tblPerformanceDetails)
            Call AddTotalColumn(tblPerformance, Ciclo.PTotalComp, certificationCK1, certificationCK2)
            Call AddTotalColumn(frm_info.tblPerformance, Ciclo.PTotalComp, certificationCK1, certificationCK2)
            Call AddUnitsColumn(tblPerformance, certificationCK1)
            Call AddUnitsColumn(frm_info.tblPerformance, certificationCK1)

            'init logo
            gbLogo_1 = New Bitmap(5, 5)
            ' The three global logos start as 5x5 bitmaps. Throughout this method a 5x5 bitmap is
            ' the empty image. A logo replaces it only where a file actually loads.
            gbLogo_2 = New Bitmap(5, 5)
            gbLogo_3 = New Bitmap(5, 5)

            ' Cleared here; it becomes True only through the exact description match or the
            ' certified-unit check below.
            gbIsCertASERCOM = False

            'CER_MARK
            If Ciclo.Coll(1).WithMotor Then
                ' Catalogue certifications are shown only for a single compressor with VS = 0,
                ' StepValue 100 and a motor supply equal to the first motor's Alimentazione.
                ' Several compressors, a non-zero VS, another step or another supply all go to the
                ' generic branch further down. A compressor without a motor goes to the outer
                ' Else.
                If Ciclo.CountSingleComp = 1 And Ciclo.Coll(1).VS = 0 And Ciclo.Coll(1).StepValue = 100 And Ciclo.Coll(1).MotorAlimentazione = TempComp.Coll(Ciclo.Coll(1).Compressor, "index").Motors(0).Alimentazione Then
                    'Si tratta di certificazione ASERCOM e UL computabile...330V
                    If TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationDesc(0) <> "" And TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CerLimitCk = True Then
                        'ci sono 2 o entrambe le certificazioni
                        'ASERCOM
                        pbox_certification_1.BackgroundImageLayout = ImageLayout.Zoom
                        ' If the logo file fails to load, box 1 gets the empty bitmap and gbLogo_1
                        ' keeps its placeholder, but the description text is still written to
                        ' lbl_cert_1.
                        Try
                            pbox_certification_1.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\" & TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationLogo(0))
                            gbLogo_1 = New Bitmap(Application.StartupPath & "\figures\logo\" & TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationLogo(0))
                        Catch
                            pbox_certification_1.BackgroundImage = New Bitmap(5, 5)
                        End Try
                        lbl_cert_1.Text = "- " & TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationDesc(0)
                        ' The flag is set only for this exact description literal. Any other
                        ' non-empty description with CerLimitCk True still shows its logo and text
                        ' but leaves gbIsCertASERCOM False.
                        If TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationDesc(0) = "ASERCOM (ref. EN12900, 50 Hz, 100% cap.)" Then
                            gbIsCertASERCOM = True
                        End If
                    ElseIf TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationDesc(0) <> "" And TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CerLimitCk = False Then
                        'si eseguono i calcoli ma le certificazioni non sono coperte
                        'ASERCOM
                        Try
                            ' The description is present but CerLimitCk is False, so the generic
                            ' logo file is shown instead of the catalogue logo. The label text
                            ' differs by whether that file loaded, so a failed load shows the
                            ' shorter text with an empty image.
                            pbox_certification_1.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\Logo_welrevio.emf")
                            gbLogo_1 = New Bitmap(Application.StartupPath & "\figures\logo\Logo_welrevio.emf")
                            lbl_cert_1.Text = "- Welrevio tentative data"
                        Catch
                            pbox_certification_1.BackgroundImage = New Bitmap(5, 5)
                            lbl_cert_1.Text = "- Welrevio Data"
                        End Try
                    Else
                        'ingore this empty certification
                        pbox_certification_1.BackgroundImage = New Bitmap(5, 5)
                        ' An empty slot-0 description clears box 1 and its label, and gbLogo_1
                        ' stays the placeholder.
                        lbl_cert_1.Text = ""
                    End If

                    ' Slot 1 of CertificationDesc and CertificationLogo is handled independently
                    ' of slot 0. The flammable-regulations literal is replaced by the translated
                    ' text gbDizionario.Desc2(2110), and any other description is shown as stored.
                    If TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationDesc(1) <> "" Then
                        'realtivo all'etichetta del refrigerante
                        pbox_certification_2.BackgroundImageLayout = ImageLayout.Zoom
                        Try
                            pbox_certification_2.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\" & TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationLogo(1))
                            gbLogo_2 = New Bitmap(Application.StartupPath & "\figures\logo\" & TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationLogo(1))
                        Catch
                            pbox_certification_2.BackgroundImage = New Bitmap(5, 5)
                        End Try
                        If TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationDesc(1) = "Follow flammable refrigerant regulations" Then
                            lbl_cert_2.Text = "- " & gbDizionario.Desc2(2110)
                        Else
                            lbl_cert_2.Text = "- " & TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationDesc(1)
                        End If
                    Else
                        pbox_certification_2.BackgroundImage = New Bitmap(5, 5)
                        lbl_cert_2.Text = ""
                    End If

                    ' Slot 2 follows the same load-or-empty pattern as slot 1 and shows its
                    ' description as stored, without any flag.
                    If TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationDesc(2) <> "" Then
                        'realtivo all'etichetta dell'efficienza energetica
                        pbox_certification_3.BackgroundImageLayout = ImageLayout.Zoom
                        Try
                            pbox_certification_3.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\" & TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationLogo(2))
                            gbLogo_3 = New Bitmap(Application.StartupPath & "\figures\logo\" & TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationLogo(2))
                        Catch
                            pbox_certification_3.BackgroundImage = New Bitmap(5, 5)
                        End Try
                        lbl_cert_3.Text = "- " & TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationDesc(2)
                    Else
                        pbox_certification_3.BackgroundImage = New Bitmap(5, 5)
                        lbl_cert_3.Text = ""
                    End If

                Else
                    'ci sono diversi compressori solo quello welrevio a dichiarato le eventuali certificazioni
                    'ASERCOM
                    pbox_certification_1.BackgroundImageLayout = ImageLayout.Zoom
                    ' In this branch slot 0 is never shown. Box 1 gets the generic logo, box 3 is
                    ' cleared, and box 2 is filled only from slot 1 below.
                    Try
                        pbox_certification_1.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\Logo_welrevio.emf")
                        gbLogo_1 = New Bitmap(Application.StartupPath & "\figures\logo\Logo_welrevio.emf")
                        lbl_cert_1.Text = "- Welrevio tentative data"
                    Catch
                        pbox_certification_1.BackgroundImage = New Bitmap(5, 5)
                        lbl_cert_1.Text = "- Welrevio Data"
                    End Try
                    '-Assumption that when there is a flammable EC can find some regulatory limitations
                    'read compressor tab \ories_3_1_sel_cert\
                    pbox_certification_2.BackgroundImageLayout = ImageLayout.Zoom
                    pbox_certification_2.BackgroundImage = New Bitmap(5, 5)
                    lbl_cert_2.Text = ""

                    pbox_certification_3.BackgroundImageLayout = ImageLayout.Zoom
                    pbox_certification_3.BackgroundImage = New Bitmap(5, 5)
                    lbl_cert_3.Text = ""

                    ' Box 2 is filled only when slot 1 of the first compressor in Ciclo holds the
                    ' flammable-regulations literal, even when several compressors are present.
                    ' Any other slot-1 text leaves box 2 empty.
                    If TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationDesc(1) = "Follow flammable refrigerant regulations" Then
                        'realtivo all'etichetta del refrigerante
                        pbox_certification_2.BackgroundImageLayout = ImageLayout.Zoom
                        Try
                            pbox_certification_2.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\" & TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationLogo(1))
                            gbLogo_2 = New Bitmap(Application.StartupPath & "\figures\logo\" & TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationLogo(1))
                        Catch
                            pbox_certification_2.BackgroundImage = New Bitmap(5, 5)
                        End Try
                        lbl_cert_2.Text = "- " & gbDizionario.Desc2(2110)
                    Else
                        pbox_certification_2.BackgroundImage = New Bitmap(5, 5)
                        lbl_cert_2.Text = ""
                    End If
                End If

            Else
                'ASERCOM
                pbox_certification_1.BackgroundImageLayout = ImageLayout.Zoom
                ' A compressor without a motor is treated like the multi-compressor case: the
                ' generic logo in box 1, box 3 cleared, and box 2 only for the flammable literal
                ' of Coll(1).
                Try
                    pbox_certification_1.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\Logo_welrevio.emf")
                    gbLogo_1 = New Bitmap(Application.StartupPath & "\figures\logo\Logo_welrevio.emf")
                    lbl_cert_1.Text = "- Welrevio tentative data"
                Catch
                    pbox_certification_1.BackgroundImage = New Bitmap(5, 5)
                    lbl_cert_1.Text = "- Welrevio Data"
                End Try
                '-Assumption that when there is a flammable EC can find some regulatory limitations
                'read compressor tab \ories_3_1_sel_cert\
                pbox_certification_2.BackgroundImageLayout = ImageLayout.Zoom
                pbox_certification_2.BackgroundImage = New Bitmap(5, 5)
                lbl_cert_2.Text = ""
                pbox_certification_3.BackgroundImageLayout = ImageLayout.Zoom
                pbox_certification_3.BackgroundImage = New Bitmap(5, 5)
                lbl_cert_3.Text = ""

                If TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationDesc(1) = "Follow flammable refrigerant regulations" Then
                    'realtivo all'etichetta del refrigerante
                    pbox_certification_2.BackgroundImageLayout = ImageLayout.Zoom
                    Try
                        pbox_certification_2.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\" & TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationLogo(1))
                        gbLogo_2 = New Bitmap(Application.StartupPath & "\figures\logo\" & TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationLogo(1))
                    Catch
                        pbox_certification_2.BackgroundImage = New Bitmap(5, 5)
                    End Try
                    lbl_cert_2.Text = "- " & gbDizionario.Desc2(2110)
                Else
                    pbox_certification_2.BackgroundImage = New Bitmap(5, 5)
                    lbl_cert_2.Text = ""
                End If

            End If

            'Gestione dell'eventuale label 'unità condensante'
            If gbIsAirCondUnit Then
                ' For condensing units this block runs after the compressor logic and overwrites
                ' all three boxes and gbLogo_1 to gbLogo_3. Box 1 shows the certified-unit logo
                ' only when the selected unit has Cert_Asercom and its Ref_Cert_Asercom contains
                ' the refrigerant of the compressor chosen in box_Comp_1. Otherwise it shows the
                ' generic logo. gbIsCertASERCOM is set to match.
                If gbUnitàCondensantiAria.Coll(box_Unit.SelectedIndex).Cert_Asercom And gbUnitàCondensantiAria.Coll(box_Unit.SelectedIndex).Ref_Cert_Asercom.Contains(TempComp.Coll(box_Comp_1.SelectedIndex, "index").Refrigerant) Then
                    'ASERCOM
                    pbox_certification_1.BackgroundImageLayout = ImageLayout.Zoom
                    pbox_certification_1.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\ASC_LOGO_CERTIFIED_UNIT.jpg")
                    gbLogo_1 = New Bitmap(Application.StartupPath & "\figures\logo\ASC_LOGO_CERTIFIED_UNIT.jpg")
                    lbl_cert_1.Text = "- ASERCOM"
                    gbIsCertASERCOM = True
                    'annullamento condizione 'dati a catogo'
                    pbox_certification_2.BackgroundImageLayout = ImageLayout.Zoom
                    pbox_certification_2.BackgroundImage = New Bitmap(5, 5)
                    gbLogo_2 = New Bitmap(5, 5)
                    lbl_cert_2.Text = ""
                    pbox_certification_3.BackgroundImageLayout = ImageLayout.Zoom
                    pbox_certification_3.BackgroundImage = New Bitmap(5, 5)
                    gbLogo_3 = New Bitmap(5, 5)
                    lbl_cert_3.Text = ""
                Else
                    pbox_certification_1.BackgroundImageLayout = ImageLayout.Zoom
                    pbox_certification_1.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\Logo_welrevio.emf")
                    gbLogo_1 = New Bitmap(Application.StartupPath & "\figures\logo\Logo_welrevio.emf")
                    lbl_cert_1.Text = "- Welrevio Data"
                    gbIsCertASERCOM = False
                    'annullamento condizione 'dati a catogo'
                    pbox_certification_2.BackgroundImageLayout = ImageLayout.Zoom
                    pbox_certification_2.BackgroundImage = New Bitmap(5, 5)
                    gbLogo_2 = New Bitmap(5, 5)
                    lbl_cert_2.Text = ""
                    pbox_certification_3.BackgroundImageLayout = ImageLayout.Zoom
                    pbox_certification_3.BackgroundImage = New Bitmap(5, 5)
                    gbLogo_3 = New Bitmap(5, 5)
                    lbl_cert_3.Text = ""
                End If

                'FLAMMABLE
                If TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationDesc(1) = "Follow flammable refrigerant regulations" Then
                    'flammable tab
                    pbox_certification_2.BackgroundImageLayout = ImageLayout.Zoom
                    ' Box 2 is evaluated again after being cleared in both branches above, so the
                    ' flammable logo and the translated text reappear whenever slot 1 of Coll(1)'s
                    ' compressor holds that literal.
                    Try
                        pbox_certification_2.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\" & TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationLogo(1))
                        gbLogo_2 = New Bitmap(Application.StartupPath & "\figures\logo\" & TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CertificationLogo(1))
                    Catch
                        pbox_certification_2.BackgroundImage = New Bitmap(5, 5)
                    End Try

                    lbl_cert_2.Text = "- " & gbDizionario.Desc2(2110)
                Else
                    pbox_certification_2.BackgroundImage = New Bitmap(5, 5)
                    lbl_cert_2.Text = ""
                End If

            End If

        Else
            'funzionamento in modalità 'RESET'

            'Write the new column in comp details in frm_elab
            Call AddNewColumn(frm_info.tblPerformanceDetails, Ciclo.Coll(1), False)
            ' Reset path, reached when no FS or VS was entered: only Coll(1) gets a detail column,
            ' and the total and units columns are written with every flag False. The certification
            ' boxes, labels and gbLogo bitmaps are not touched here.
            Call RemoveBlankColumn(tblPerformance)
            Call RemoveBlankColumn(frm_info.tblPerformance)
            Call RemoveBlankColumn(frm_info.tblPerformanceDetails)
            Call AddTotalColumn(tblPerformance, Ciclo.PTotalComp, False, False)
            Call AddTotalColumn(frm_info.tblPerformance, Ciclo.PTotalComp, False, False)
            Call AddUnitsColumn(tblPerformance, False)
            Call AddUnitsColumn(frm_info.tblPerformance, False)
        End If

        ' Lowered once the tables and certification outputs are written. The notes, labels and
        ' eco-design handling below run with gbStart already False.
        gbStart = False

        ' The note label returns to its base position (443, 556) and is emptied on every run. It
        ' is moved up at the end according to how many lines were added.
        Dim noteLoc As New Point(443, 556)
        ' Counts lines added to lbl_note. Messages joined with Chr(13) add 2, single messages add
        ' 1.
        Dim noteCount As Integer = 0
        ' Cleared each run and set again only when the A2L note is added below.
        warning_A2L = False

        'REINIT
        lbl_note.Location = noteLoc
        lbl_note.Text = ""

        'Label Note for combined outputs
        Dim N_POutput As String = gbDizionario.Desc2(1)

        ' Priority order: the high discharge-temperature flag and the high oil-temperature flag
        ' are checked first. The "close to limit" discharge note is used only when neither high
        ' flag is set, so at most one temperature group is written.
        If Ciclo.PTotalComp.Tdis_isHigh_FS OrElse Ciclo.PTotalComp.TOil_isHigh_FS Then
            'Msg compressor
            If Panel3.Visible = False Then
                ' With Panel3 hidden, the text depends on which flag is set. For a discharge-only
                ' warning, the second sentence depends on whether OilMaxTemp + 13 exceeds Tdis_FS.
                ' For example, OilMaxTemp 80 with Tdis_FS 90 gives 93 > 90 and picks text 149,
                ' while Tdis_FS 95 picks text 146. The oil-only message quotes 70 converted for
                ' display by gbUM(5).
                If Ciclo.PTotalComp.Tdis_isHigh_FS AndAlso Not Ciclo.PTotalComp.TOil_isHigh_FS Then
                    'Msg high temp
                    If Ciclo.PTotalComp.OilMaxTemp + 13 > Ciclo.PTotalComp.Tdis_FS Then
                        lbl_note.Text &= gbDizionario.Item(2016) & "! " & gbDizionario.Item(149) & "."
                    Else
                        lbl_note.Text &= gbDizionario.Item(2016) & "! " & gbDizionario.Item(146) & "."
                    End If
                    lbl_note.Text &= Chr(13)
                    noteCount += 1
                ElseIf Not Ciclo.PTotalComp.Tdis_isHigh_FS AndAlso Ciclo.PTotalComp.TOil_isHigh_FS Then
                    'Msg warning temperature
                    lbl_note.Text &= gbDizionario.Item(2014) & " (> " & gbUM(5).CustomUM(70) & " " & gbUM(5).Unità & ")" & "! " & gbDizionario.Item(149) & "."
                    lbl_note.Text &= Chr(13)
                    noteCount += 1
                Else
                    'Msg temperature combined warning T contains the general Msg
                    If Ciclo.PTotalComp.OilMaxTemp + 13 > Ciclo.PTotalComp.Tdis_FS Then
                        ' Both flags are set, so the discharge sentence, chosen by the same +13
                        ' comparison, and the oil sentence are joined with a line break, which
                        ' counts as two lines.
                        lbl_note.Text &= gbDizionario.Item(2016) & "! " & gbDizionario.Item(149) & ". " & Chr(13) & gbDizionario.Item(2014) & " (> " & gbUM(5).CustomUM(70) & " " & gbUM(5).Unità & ")" & "! " & gbDizionario.Item(149) & "."
                    Else
                        lbl_note.Text &= gbDizionario.Item(2016) & "! " & gbDizionario.Item(146) & ". " & Chr(13) & gbDizionario.Item(2014) & " (> " & gbUM(5).CustomUM(70) & " " & gbUM(5).Unità & ")" & "! " & gbDizionario.Item(149) & "."
                    End If
                    lbl_note.Text &= Chr(13)
                    noteCount += 2
                End If
            Else
                ' With Panel3 visible, an oil-cooler outlet value below 45 gives a two-line
                ' message quoting 45 converted by gbUM(5). A value of exactly 0, or 45 and above,
                ' gives the one-line message. For example, 40 gives two lines, while 0 or 50 gives
                ' one.
                If Ciclo.PTotalComp.OilCoolerOutletTemp_FS < 45 And Ciclo.PTotalComp.OilCoolerOutletTemp_FS <> 0 Then
                    'Small capacities ... oil cooler temp becomes critical ... msg
                    lbl_note.Text &= gbDizionario.Item(2016) & "! " & gbDizionario.Item(144) & ". " & Chr(13) & gbDizionario.Desc2(3011) & " (" & gbUM(5).CustomUM(45) & gbUM(5).Unità & ")."
                    lbl_note.Text &= Chr(13)
                    noteCount += 2
                Else
                    'Msg temperature
                    lbl_note.Text &= gbDizionario.Item(2016) & "! " & gbDizionario.Item(144) & "."
                    lbl_note.Text &= Chr(13)
                    noteCount += 1
                End If
            End If
        ElseIf Ciclo.PTotalComp.Tdis_isClose_FS Then
            'Gestione della warning su T gas allo scarico vicina al limite
            'Msg Tdis close to L.
            lbl_note.Text &= gbDizionario.Item(2057) & "! " & gbDizionario.Item(2058) & "."
            ' The "close to limit" note adds one line and is independent of Panel3.
            lbl_note.Text &= Chr(13)
            noteCount += 1
        End If

        ' The A2L note is added only when FS of slot 1 or VS of Coll(1) is non-zero and all of
        ' these hold: the standalone catalogue Compressori has ModelDef 100, the total's CName
        ' lacks "AXY", the refrigerant is one of the four listed, and gbUM(16) is set to "50 Hz".
        ' It always adds two lines.
        If ud_FS_1.Value <> 0 Or Ciclo.Coll(1).VS <> 0 Then
            'Gestione dell'eventuale warning su A2L con inverter > 50Hz
            If Compressori.ModelDef = 100 AndAlso Not Ciclo.PTotalComp.CName.Contains("AXY") AndAlso (Ciclo.PTotalComp.Refrigerant = "R1234ze" OrElse Ciclo.PTotalComp.Refrigerant = "R1234yf" OrElse Ciclo.PTotalComp.Refrigerant = "R455A" OrElse Ciclo.PTotalComp.Refrigerant = "R454C") AndAlso gbUM(16).Unità = "50 Hz" Then
                warning_A2L = True
                lbl_note.Text &= "The use of standard compressor with A2L refrigerant is possible with an" & Chr(13) & "independently conducted risk analysis based on national standards."
                lbl_note.Text &= Chr(13)
                noteCount += 2
            End If
        End If

        'relocation label to 'Note'
        If noteCount > 1 Then
            ' The label rises 15 for each line beyond the first, measured from the base Y set
            ' above. For example, noteCount 3 gives Y = 556 − 30 = 526, while a single line leaves
            ' it at 556.
            noteLoc = New Point(lbl_note.Location.X, lbl_note.Location.Y - (noteCount - 1) * 15)
            lbl_note.Location = noteLoc
        End If

        'Gestione della label di using RSH o start ups questo senza unità condensante
        If Not gbIsAirCondUnit AndAlso TempComp.ModelDef > 299 Then
            'Icons
            lbl_note_RSH.Visible = False
            ' Standalone catalogues with ModelDef above 299 list the compressors whose oil mass
            ' flow exceeds a limit that is a quadratic in the pressure difference. The loop runs
            ' to contaCompName, not nCompInput.
            lbl_note_RSH.Text = ""
            Dim maxOilMassFlow As Double

            For i = 1 To contaCompName
                ' The limit is PolyOil(0)·d² + PolyOil(1)·d + PolyOil(2), with d = pCond − pEvap.
                ' For example, PolyOil = (0.01, 0.5, 2) with d = 10 gives 1 + 5 + 2 = 8, so an
                ' OilMassFlow of 9 appends " #i" and makes the label visible.
                With TempComp.Coll(Ciclo.Coll(i).Compressor, "index")
                    maxOilMassFlow = .PolyOil(0) * ((Ciclo.Coll(i).pCond - Ciclo.Coll(i).pEvap) ^ 2) + .PolyOil(1) * (Ciclo.Coll(i).pCond - Ciclo.Coll(i).pEvap) + .PolyOil(2)
                    'Valutazione dei fattori di rischio
                    '2. High oil flow
                    If Ciclo.Coll(i).OilMassFlow > maxOilMassFlow Then
                        lbl_note_RSH.Text &= " #" & i
                        lbl_note_RSH.Visible = True
                    End If
                End With
            Next i
            ' The translated prefix and suffix are added only when at least one compressor was
            ' listed. With no entry the text stays empty and the label stays hidden.
            If lbl_note_RSH.Text <> "" Then lbl_note_RSH.Text = gbDizionario.Item(200) & " comp " & lbl_note_RSH.Text & " (" & gbDizionario.Item(201) & " #18 " & gbDizionario.Item(202) & ")"

        Else
            ' In every other case the label text is always written, and visibility alone decides
            ' whether it appears. A step selection equal to one of the four RSH strings makes it
            ' visible.
            Dim rshList As String = ""
            'Icons
            lbl_note_RSH.Visible = False
            ' A condensing unit checks only box_Step_1, and rshList stays empty, so no compressor
            ' numbers appear.
            If gbIsAirCondUnit Then
                'ho scelto di visualizzare l' msg 'attenzione: dati a catalogo' solo tramite il software dei motori
                'quindi non ci saranno dati presi da altri software
                'quindi utilizzo la sottosequente condizione solo per avere i dati di uso RSH in modo affidabile e automatico
                If box_Step_1.SelectedItem.ToString = "75 RSH (N. 2)" Or
                    box_Step_1.SelectedItem.ToString = "50 RSH (N. 4)" Or
                    box_Step_1.SelectedItem.ToString = "50 RSH (N. 2)" Or
                    box_Step_1.SelectedItem.ToString = "67 RSH (N. 2)" Then
                    lbl_note_RSH.Visible = True
                End If
            Else
                ' Each box_Step_i is found by name in Panel2 and its selected item text is
                ' compared with the four RSH strings. Matches append " #i" to rshList.
                For i = 1 To contaCompName
                    'ho scelto di visualizzare l' msg 'attenzione: dati a catalogo' solo tramite il software dei motori
                    'quindi non ci saranno dati presi da altri software
                    'quindi utilizzo la sottosequente condizine solo per avere i dati di uso RSH in modo affidabile e automatico
                    If CType(Panel2.Controls("box_Step_" & i), ComboBox).SelectedItem.ToString = "75 RSH (N. 2)" Or
                        CType(Panel2.Controls("box_Step_" & i), ComboBox).SelectedItem.ToString = "50 RSH (N. 4)" Or
                        CType(Panel2.Controls("box_Step_" & i), ComboBox).SelectedItem.ToString = "50 RSH (N. 2)" Or
                        CType(Panel2.Controls("box_Step_" & i), ComboBox).SelectedItem.ToString = "67 RSH (N. 2)" Then
                        rshList &= " #" & i
                        lbl_note_RSH.Visible = True
                    End If
                Next i
                ' Numbers are kept only when more than one input was accepted. For example,
                ' matches on slots 1 and 3 with nCompInput 3 give " ( #1 #3 )". With a single
                ' input the list is dropped even if a match was found.
                If nCompInput > 1 Then
                    rshList = " (" & rshList & " )"
                Else
                    rshList = ""
                End If
            End If
            lbl_note_RSH.Text = gbDizionario.Item(2201) & " " & gbDizionario.Item(2202) & rshList
        End If


        'Label 'Temp out prodotto'
        Dim tempMsg As String
        ' The product-temperature label starts hidden and is shown only when tempMsg ends up
        ' non-empty or a unit family sets it below.
        tempMsg = ""
        lbl_outProd.Visible = False

        If Not gbIsAirCondUnit Then
            For i = 1 To contaCompName
                ' A compressor whose selected text starts with "(" adds " #i". Only the first
                ' character is compared.
                If CType(Panel2.Controls("box_Comp_" & i), ComboBox).SelectedItem.ToString.First = "(" Then
                    tempMsg &= " #" & i
                End If
            Next i
        Else
            'Unità condensanti
            If box_Unit.SelectedItem.ToString.First = "(" Then tempMsg &= " #"
        End If

        If tempMsg <> "" Then
            lbl_outProd.Visible = True
            ' The same numbering rule as the RSH label applies: numbers appear only with more than
            ' one accepted input. For a condensing unit only " #" is appended, which serves just
            ' to make tempMsg non-empty.
            If nCompInput > 1 Then
                lbl_outProd.Text = gbDizionario.Item(2203) & " (" & tempMsg & " )"
            Else
                lbl_outProd.Text = gbDizionario.Item(2203)
            End If
        End If

        ' For condensing units the family key can override the label set above. Keys 50, 100, 110,
        ' 120, 130 and 140 always show text 2206. Key 101 shows text 2213 only for the four listed
        ' refrigerants and a compressor CName containing "S". Any other key keeps the earlier
        ' result.
        If gbIsAirCondUnit Then
            'UNIT
            Select Case gbFamiglieUnità(box_FamilyUnits.SelectedIndex).Key.ToString
                Case "50", "100", "110", "120", "130", "140"
                    lbl_outProd.Visible = True
                    lbl_outProd.Text = gbDizionario.Item(2206)
                Case "101"
                    'Gestione della label Y-SA + 001
                    If Ciclo.PTotalComp.Refrigerant = "R1234ze" Or Ciclo.PTotalComp.Refrigerant = "R1234yf" Or Ciclo.PTotalComp.Refrigerant = "R455A" Or Ciclo.PTotalComp.Refrigerant = "R454C" Then
                        If TempComp.Coll(Ciclo.Coll(1).Compressor, "index").CName.Contains("S") Then
                            lbl_outProd.Visible = True
                            lbl_outProd.Text = gbDizionario.Item(2213)
                        End If
                    End If
            End Select
        End If

        'Avviso in frm_elab sulla pressione min al condensatore
        lbl_note_TminOil.Visible = False
        ' This note applies only to standalone compressors: Compressori.ModelDef below 155 or
        ' equal to 221, a refrigerant among R1270, R290, R600a and R600, and Tdis_isLow_FS set.
        ' The text quotes 50 converted by gbUM(5).
        If Not gbIsAirCondUnit And (Compressori.ModelDef < 155 Or Compressori.ModelDef = 221) And (Ciclo.PTotalComp.Refrigerant = "R1270" Or Ciclo.PTotalComp.Refrigerant = "R290" Or Ciclo.PTotalComp.Refrigerant = "R600a" Or Ciclo.PTotalComp.Refrigerant = "R600") Then
            If Ciclo.PTotalComp.Tdis_isLow_FS Then
                lbl_note_TminOil.Visible = True
                lbl_note_TminOil.Text = gbDizionario(2204) & " " & gbUM(5).CustomUM(50) & " " & gbUM(5).Unità & ", " & gbDizionario(2205)
            End If
        End If

        If gbIsAirCondUnit Then
            'msg Eco performance
            Dim SEPR, TminAmbMT, TminAmbLT, PmaxAmb As Double
            ' CalcSepr receives these flags and arrays on both calls, first for "MT" and then for
            ' "LT". The checks after each call read PmaxAmb and the matching Certificated flag,
            ' and the second call reuses the same variables.
            Dim SeprCk, IsMTCertificated, IsLTCertificated As Boolean
            Dim TminEvap_MT(4) As Double
            Dim PmaxCond_MT(4) As Double
            Dim TminEvap_LT(4) As Double
            Dim PmaxCond_LT(4) As Double
            ' Both levels default to passing. A level whose Certificated flag stays False keeps
            ' True and never blocks the overall result.
            Dim MTIsOK As Boolean = True
            Dim LTIsOK As Boolean = True
            ' Reset before evaluation. The values written below are 0 (nothing shown), 1, 2 and 3,
            ' chosen by the MT/LT outcome together with the family flags.
            EcoDesignCert = 0

            ' Made visible up front; each branch below sets visibility again to suit its outcome.
            lbl_SEPR.Visible = True
            'MT Evaluation
            SEPR = gbUnitàCondensantiAria.CalcSepr(box_Unit.SelectedIndex, SeprCk, TminAmbMT, IsMTCertificated, TminAmbLT, PmaxAmb, TminEvap_MT, PmaxCond_MT, TminEvap_LT, PmaxCond_LT, "MT", -1)
            'caso condizione rispettata e certificabile
            If IsMTCertificated Then
                ' A certified level passes when the SEPR returned for it is at least PmaxAmb. For
                ' example, SEPR 2.1 against 2.0 passes, while 1.9 fails and sets MTIsOK False.
                If SEPR >= PmaxAmb Then
                    MTIsOK = True
                Else
                    MTIsOK = False
                End If
            End If
            'LT Evaluation
            SEPR = gbUnitàCondensantiAria.CalcSepr(box_Unit.SelectedIndex, SeprCk, TminAmbMT, IsLTCertificated, TminAmbLT, PmaxAmb, TminEvap_MT, PmaxCond_MT, TminEvap_LT, PmaxCond_LT, "LT", -1)
            'caso condizione rispettata e certificabile
            If IsLTCertificated Then
                ' This is the same rule applied to the LT result. SEPR holds the LT value here
                ' because the MT value was overwritten by the second call.
                If SEPR >= PmaxAmb Then
                    LTIsOK = True
                Else
                    LTIsOK = False
                End If
            End If

            ' Condizione1 holds for family keys 101, 111, 121 and 131 when the chosen refrigerant
            ' is not R22. It is combined with the family's IsEC flag to decide whether the
            ' eco-design label and ERP image are shown.
            Dim Condizione1, Condizione2 As Boolean
            'candizione per non avere la certificazione Ecodesign MT e il marchio erp nella pagina di preventivazione
            Condizione1 = {101, 111, 121, 131}.Contains(gbFamiglieUnità(box_FamilyUnits.SelectedIndex).Key) And (box_Refrigerant.SelectedItem <> "R22")
            Condizione2 = gbUnitàCondensantiAria(box_Unit.SelectedIndex).KeyVent_1 = 56

            ' Both levels pass, or are not certified. EcoDesignCert becomes 3 when the family is
            ' EC or Condizione1 holds, with the ERP image and tooltip shown. SbloccaEcoDesignDoc
            ' alone also gives 3 and the tooltip but leaves the ERP image unchanged. Otherwise
            ' every eco-design output is cleared to 0.
            If (MTIsOK Or Not IsMTCertificated) And (LTIsOK Or Not IsLTCertificated) Then
                lbl_SEPR.Text = gbDizionario.Item(2207) & "." '"Ecodesign EU Reg.2281/2016 requirements met."
                'caso certificato Il livello specifico di eco-design viene raggiunto? -> para 1 Metodo di calcolo 
                If gbFamiglieUnità(box_FamilyUnits.SelectedIndex).IsEC Or Condizione1 Then
                    EcoDesignCert = 3
                    lbl_SEPR.Visible = gbFamiglieUnità(box_FamilyUnits.SelectedIndex).IsEC Or Condizione1
                    pBox_Erp.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\ERP.emf")
                    pBox_Erp.BackgroundImageLayout = ImageLayout.Zoom
                    ToolTip1.SetToolTip(pBox_Erp, lbl_SEPR.Text)
                ElseIf SbloccaEcoDesignDoc Then
                    EcoDesignCert = 3
                    lbl_SEPR.Visible = True
                    ToolTip1.SetToolTip(pBox_Erp, lbl_SEPR.Text)
                Else
                    'annullo
                    lbl_SEPR.Text = ""
                    EcoDesignCert = 0
                    pBox_Erp.BackgroundImage = New Bitmap(5, 5)
                    ToolTip1.RemoveAll()
                    lbl_SEPR.Visible = False
                End If
            Else
                ' If both levels fail, EcoDesignCert is 1, the ERP image is emptied, and the label
                ' shows only for EC or Condizione1 families. If one level fails and the other
                ' passes, the branch below picks 2 or 3 from the Certificated flags, or 1 when the
                ' passing level was not certified.
                If Not MTIsOK Then
                    If Not LTIsOK Then
                        'caso certificato
                        EcoDesignCert = 1
                        lbl_SEPR.Visible = gbFamiglieUnità(box_FamilyUnits.SelectedIndex).IsEC Or Condizione1
                        pBox_Erp.BackgroundImage = New Bitmap(5, 5)
                        ToolTip1.RemoveAll()
                        lbl_SEPR.Text = gbDizionario.Item(2208) & "." & vbCrLf & gbDizionario.Item(2209) & " " & gbDizionario.Item(2210)
                        'msg "ATTENZIONE: Temp min. Saturata Ex sulle CP MT fuori dei limiti. Uso chiller solo come SB Unit"
                        'msg "Use as SB-Unit ONLY - ECO PERFORMANCE not achieved" with "Temp min. Saturata Ex sulle CP MT fuori dei limiti."
                        'msg "Requisito RSH non verificato utilizzo consentito solo come unità Stand By"
                    Else
                        'LT contition is complaint
                        If IsLTCertificated Then
                            ' LT passes and is certified. The result is 2 when MT is also
                            ' certified, and the ERP image is then left empty. Otherwise it is 3
                            ' and the ERP image is shown. For example, MT certified and failing
                            ' with LT certified and passing in an EC family gives 2, a visible
                            ' label and no ERP image.
                            If IsMTCertificated Then
                                lbl_SEPR.Text = gbDizionario.Item(2207) & ", " & gbDizionario.Item(2212) & "." & vbCrLf & gbDizionario.Item(2209) & " " & gbDizionario.Item(2211) & "  " & gbDizionario.Item(2210)
                                EcoDesignCert = 2
                            Else
                                lbl_SEPR.Text = gbDizionario.Item(2207) & ", " & gbDizionario.Item(2212) & "."
                                EcoDesignCert = 3
                            End If
                            'caso certificato
                            If gbFamiglieUnità(box_FamilyUnits.SelectedIndex).IsEC Or Condizione1 Then
                                lbl_SEPR.Visible = gbFamiglieUnità(box_FamilyUnits.SelectedIndex).IsEC Or Condizione1
                                If IsMTCertificated Then pBox_Erp.BackgroundImage = New Bitmap(5, 5) Else pBox_Erp.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\ERP.emf")
                                pBox_Erp.BackgroundImageLayout = ImageLayout.Zoom
                                ToolTip1.SetToolTip(pBox_Erp, lbl_SEPR.Text)
                            ElseIf SbloccaEcoDesignDoc Then
                                ' Not EC and not Condizione1 but SbloccaEcoDesignDoc is set: the
                                ' value is forced to 3 even when 2 was just chosen. The label is
                                ' shown, and the ERP image follows the same MT-certified rule.
                                EcoDesignCert = 3
                                'caso 1 Metodo di calcolo 
                                If IsMTCertificated Then pBox_Erp.BackgroundImage = New Bitmap(5, 5) Else pBox_Erp.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\ERP.emf")
                                lbl_SEPR.Visible = True
                                ToolTip1.SetToolTip(pBox_Erp, lbl_SEPR.Text)
                            Else
                                'annullo
                                lbl_SEPR.Text = ""
                                EcoDesignCert = 0
                                pBox_Erp.BackgroundImage = New Bitmap(5, 5)
                                ToolTip1.RemoveAll()
                                lbl_SEPR.Visible = False
                            End If
                        Else
                            'se si sblocca il msg ecco l'assunzione
                            EcoDesignCert = 1
                            lbl_SEPR.Visible = gbFamiglieUnità(box_FamilyUnits.SelectedIndex).IsEC Or Condizione1
                            pBox_Erp.BackgroundImage = New Bitmap(5, 5)
                            ToolTip1.RemoveAll()
                            ' A passing LT level that is not certified gives 1. The warning text
                            ' is written only for EC, Condizione1 or SbloccaEcoDesignDoc, and is
                            ' empty otherwise.
                            If gbFamiglieUnità(box_FamilyUnits.SelectedIndex).IsEC Or Condizione1 Or SbloccaEcoDesignDoc Then
                                lbl_SEPR.Text = gbDizionario.Item(2208) & "." & vbCrLf & gbDizionario.Item(2209) & " " & gbDizionario.Item(2210)
                            Else
                                lbl_SEPR.Text = ""
                            End If

                            'msg "ATTENZIONE: Requisiti RSH non verificati: Oil flow eccessivo per applicazioni LT. Sblocco del controllo possibile in verion avanzata sw."
                            'msg "Use as SB-Unit ONLY - ECO PERFORMANCE not achieved" with "Requisiti RSH non verificati: Oil flow eccessivo per applicazioni LT. Sblocco del controllo possibile in verion avanzata sw."
                            'msg "Requisito RSH non verificato utilizzo consentito solo come unità Stand By"
                        End If
                    End If
                Else
                    If Not LTIsOK Then
                        'Init
                        If IsMTCertificated Then
                            ' This mirrors the LT branch with the roles swapped. MT passes and is
                            ' certified, so the result is 2 when LT is also certified, with no ERP
                            ' image. Otherwise it is 3 with the ERP image. Texts 2211 and 2212
                            ' appear in reverse order.
                            If IsLTCertificated Then
                                lbl_SEPR.Text = gbDizionario.Item(2207) & ", " & gbDizionario.Item(2211) & "." & vbCrLf & gbDizionario.Item(2209) & " " & gbDizionario.Item(2212) & " " & gbDizionario.Item(2210)
                                EcoDesignCert = 2
                            Else
                                lbl_SEPR.Text = gbDizionario.Item(2207) & ", " & gbDizionario.Item(2211) & "."
                                EcoDesignCert = 3
                            End If
                            'caso certificato
                            If gbFamiglieUnità(box_FamilyUnits.SelectedIndex).IsEC Or Condizione1 Then
                                lbl_SEPR.Visible = gbFamiglieUnità(box_FamilyUnits.SelectedIndex).IsEC Or Condizione1
                                If IsLTCertificated Then pBox_Erp.BackgroundImage = New Bitmap(5, 5) Else pBox_Erp.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\ERP.emf")
                                pBox_Erp.BackgroundImageLayout = ImageLayout.Zoom
                                ToolTip1.SetToolTip(pBox_Erp, lbl_SEPR.Text)
                            ElseIf SbloccaEcoDesignDoc Then
                                'caso 1 Metodo di calcolo 
                                EcoDesignCert = 3
                                ' SbloccaEcoDesignDoc without EC or Condizione1 forces 3 here too.
                                ' The ERP image depends on whether LT is certified.
                                If IsLTCertificated Then pBox_Erp.BackgroundImage = New Bitmap(5, 5) Else pBox_Erp.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\ERP.emf")
                                lbl_SEPR.Visible = True
                                ToolTip1.SetToolTip(pBox_Erp, lbl_SEPR.Text)
                            Else
                                'annullo
                                lbl_SEPR.Text = ""
                                EcoDesignCert = 0
                                pBox_Erp.BackgroundImage = New Bitmap(5, 5)
                                ToolTip1.RemoveAll()
                                lbl_SEPR.Visible = False
                            End If
                        Else
                            'se si sblocca il msg in preventivo ecco l'assunzione
                            EcoDesignCert = 1
                            lbl_SEPR.Visible = gbFamiglieUnità(box_FamilyUnits.SelectedIndex).IsEC Or Condizione1
                            pBox_Erp.BackgroundImage = New Bitmap(5, 5)
                            ToolTip1.RemoveAll()
                            ' A passing MT level that is not certified gives 1. The warning text
                            ' is written only for EC, Condizione1 or SbloccaEcoDesignDoc.
                            If gbFamiglieUnità(box_FamilyUnits.SelectedIndex).IsEC Or Condizione1 Or SbloccaEcoDesignDoc Then
                                lbl_SEPR.Text = gbDizionario.Item(2208) & "." & vbCrLf & gbDizionario.Item(2209) & " " & gbDizionario.Item(2210)
                            Else
                                lbl_SEPR.Text = ""
                            End If
                            'msg ATTENZIONE: Temp min. Saturata Ex sulle CP MT fuori dei limiti. Uso chiller solo come SB Unit"
                            'msg "Use as SB-Unit ONLY - ECO PERFORMANCE not achieved" with "Temp min. Saturata Ex sulle CP MT fuori dei limiti."
                            'msg "Requisito RSH non verificato utilizzo consentito solo come unità Stand By"
                        End If

                    End If
                End If
            End If

            'riscaldo i dati dell'unità condensante per avere alcuni dati come tc disp come ipotesi
            AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, box_Unit.SelectedIndex)
            ' The unit data and Tc are reloaded at the end of the unit path. This CalcTc result is
            ' not assigned to ud_Tc, unlike the earlier calls.
            gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), -1)

        Else
            ' Standalone compressors never get eco-design output. The label, EcoDesignCert, the
            ' ERP image and every tooltip are cleared on each run.
            lbl_SEPR.Text = ""
            EcoDesignCert = 0
            lbl_SEPR.Visible = False
            pBox_Erp.BackgroundImage = New Bitmap(5, 5)
            ToolTip1.RemoveAll()
        End If

        'Gestione grafico impianto
        GestioneGraficoImpianto()

        'Grafico Lato alta pressione
        pBox_PI.Refresh()

        'Fine del calcolo
        gbStart = False

    End Sub

End Class
