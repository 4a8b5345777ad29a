Imports System, System.Collections.Generic, System.Collections.ObjectModel, System.ComponentModel, System.Data, System.Drawing, System.Diagnostics, System.Windows.Forms, System.Linq, System.Xml.Linq, System.Threading, System.Windows.Forms.DataVisualization.Charting
Imports System.Collections.Concurrent
Imports MathNet.Numerics.Interpolation.Algorithms
Imports MathNet.Numerics


Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    Public Sub InitHR(ByRef ciclo As Cycle, ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor), Tamb As Double, ByRef hHRoutput() As Double, ByRef controlloHR As Integer)

#Region "Dichiarazioni variabili"
        With ciclo
            Dim WPs As New List(Of WorkingPoint)

            WPs.Add(New WorkingPoint("0", .Refrigerant, "T", .MT(0).t0, 10))
            Dim p0 As Double = WPs(.id(WPs, "0")).p
            WPs.Add(New WorkingPoint("1", .Refrigerant))
            WPs.Add(New WorkingPoint("MT1.1", .Refrigerant))
            WPs.Add(New WorkingPoint("3'", .Refrigerant))
            WPs.Add(New WorkingPoint("LT0", .Refrigerant, "T", .Boost.t0, 10))
            WPs.Add(New WorkingPoint("LT1", .Refrigerant))
            WPs.Add(New WorkingPoint("LT2", .Refrigerant))
            WPs.Add(New WorkingPoint("E0", .Refrigerant, "T", LibreriaRefrigerante.T_D(.Refrigerant, .pMD * 100000) - 273.15, 10))
            WPs.Add(New WorkingPoint("E1", .Refrigerant))
            WPs.Add(New WorkingPoint("MT2.0", .Refrigerant, "T", .MT(1).t0, 10))
            WPs.Add(New WorkingPoint("MT2.1", .Refrigerant))


            Dim ritorno As Integer = -1, uscita As Boolean = False

            Dim mWork, mCalc, powComp, pintermalt, ptBoost, Q0, harmotore, htin As Double
            Dim Vc, rho As Double
            Dim Ho, H1, hHR1, h2 As Double '(£¡£)11_04_2013
            Dim h1Boost, h2Boost, hTinBoost As Double 'Dichiarazioni variabili ciclo boost (£¡£)11_04_2013
            Dim Qboost, PowerBoost, [To], pHDTrial, hE0, hInEco, hOutEco, mInEco, hMT1MT, hLT1LT, hLT2LT, rhoSuc As Double
            Dim mHR, MaxmHR, TGc As Double

            ' The search ceiling for the high-side pressure in bar is the lower of the
            ' heat-recovery maximum and the cycle's own maximum pressure.
            Dim MaxHR As Double = Math.Min(pHRmax, .pMax)

            Dim vCompTK() As Compressor 'cmq Ë polimorfismo rispetto ai compressori dello step, nel ciclo ideale sono tutti fittizi e attivi (£¡£)06_06_2014
            ReDim vCompTK(1)

            Dim frascoTKeco() As Compressor 'cmq Ë polimorfismo rispetto ai compressori dello step, nel ciclo ideale sono tutti fittizi e attivi (£¡£)06_06_2014
            ReDim frascoTKeco(1)

            Dim Freq() As Double 'cmq Ë polimorfismo rispetto ai compressori dello step, nel ciclo ideale sono tutti fittizi e attivi (£¡£)06_06_2014
            ReDim Freq(1)
            Dim Freq2() As Double 'cmq Ë polimorfismo rispetto ai compressori dello step, nel ciclo ideale sono tutti fittizi e attivi (£¡£)06_06_2014
            ReDim Freq2(1)
            Dim FreqECO() As Double 'cmq Ë polimorfismo rispetto ai compressori dello step, nel ciclo ideale sono tutti fittizi e attivi (£¡£)06_06_2014
            ReDim FreqECO(1)
            Dim Vc_max() As Double 'cmq Ë polimorfismo rispetto ai compressori dello step, nel ciclo ideale sono tutti fittizi e attivi (£¡£)06_06_2014
            ReDim Vc_max(1)
            Dim Vc_maxEco() As Double 'cmq Ë polimorfismo rispetto ai compressori dello step, nel ciclo ideale sono tutti fittizi e attivi (£¡£)06_06_2014
            ReDim Vc_maxEco(1)
            Dim Vc_maxComp2() As Double 'cmq Ë polimorfismo rispetto ai compressori dello step, nel ciclo ideale sono tutti fittizi e attivi (£¡£)06_06_2014
            ReDim Vc_maxComp2(1)

            Dim ncicli As Integer = 0, ciclo_flag As Integer = 0, ch As Boolean = False, conh As Boolean = False
            Dim h01, h02, hEnd As Double, betaEnd As Double = 0.0001
#End Region
            ' The high-side pressure being tried starts from the incoming pHD, so that the first pass
            ' rates the cycle as given.
            pHDTrial = .pHD
            pintermalt = 0
            h1Boost = 0
            MaxmHR = 0
            Dim phd_set As Double = MaxHR
            ' pHD is pushed to the ceiling only so that LimitCkCycle can check compressor limits
            ' there. The loop restores pHD from pHDTrial on every pass.
            .pHD = MaxHR
            If .EcoConfig Then
                ritorno = .LimitCkCycle(Compressors, SK_Compressors, True)
            Else
                ritorno = .LimitCkCycle(Compressors, SK_Compressors, False)
            End If
            ' If the limit check lowered pHD, the ceiling follows it, so the search never goes
            ' past what the compressors allow.
            If .pHD < phd_set Then MaxHR = .pHD

            Do
                .pHD = pHDTrial
                ' From the second pass on, pHD has moved, so the intermediate pressure and the
                ' economizer state are worked out again for the new high side.
                If ciclo_flag > 0 AndAlso ciclo(4) Then

                    If .EcoConfig Then
                        initECO(ciclo, Compressors, SK_Compressors, Tamb)
                    Else
                        initPint(ciclo, Tamb)
                    End If
                End If

                If ciclo(3) Then
                    Dim e As Integer = If(.Eco.C2, 1, 0)
                    For i As Integer = 0 To e

                        If .Eco.VS(i) > 0 Then
                            frascoTKeco(i) = CompTK(.Eco.Compressor(i)) 'setto tutti i compressori attivi (£¡£)06_06_2014
                            ' Each running economizer compressor gets its highest frequency for
                            ' this pressure pair, capped at the stored maximum.
                            .Eco.F(i) = frascoTKeco(i).CalcMaxFreq(.pMD, .pHD)
                            If .Eco.F(i) > .Eco.MaxFreq(i) Then .Eco.F(i) = .Eco.MaxFreq(i) 'in caso di upgrade con modelli superiori, ho bisogno di inserire i nuovi valori di frequenza nell'ECO
                        End If
                    Next
                End If

                Dim e1 As Integer = If(.MT(0).C2, 1, 0)
                For i As Integer = 0 To e1

                    If .MT(0).VS(i) > 0 Then

                        vCompTK(i) = CompTK(.MT(0).Compressor(i)) 'setto tutti i compressori attivi (£¡£)06_06_2014
                        .MT(0).F(i) = vCompTK(i).CalcMaxFreq(p0, .pHD)
                        If .MT(0).F(i) > .MT(0).MaxFreq(i) Then .MT(0).F(i) = .MT(0).MaxFreq(i) 'in caso di upgrade con modelli superiori, ho bisogno di inserire i nuovi valori di frequenza nell'ECO
                    End If
                Next

                ' At or above the critical pressure there is no condensing temperature. Below it,
                ' Tc is the saturation temperature at pHD and subcooling is Tc minus THD.
                If .pHD >= LibreriaRefrigerante.p_crit(.Refrigerant) / 100000 Then
                    .TK_Application = True
                Else
                    .Tc = LibreriaRefrigerante.T_D(.Refrigerant, .pHD * 100000) - 273.15
                    .Subcooling = .Tc - .THD
                    .TK_Application = False
                End If
                pHDTrial = .pHD
                WPs(.id(WPs, "3'")).Calc("Tp", .THD, pHDTrial)
                Calcolocicloideale(ciclo, WPs, CompTK, CompSK, Tamb, mCalc, powComp, rho, Vc, [To], harmotore, Ho)

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' porto tutte le variabili in SIM NOTAZIONE e non piu' KSIM (divise per 1000)
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                mWork = mCalc / 3600
                mInEco = rho / 3600
                hInEco = Vc / 3600
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                ' Calcolo la capacita effettiva ipotizzando ECO OFF'''''''''''''''''''''''''''''
                Q0 = mWork * (1 - powComp)
                ' Nel frattempo vado a vedere se posso imporre HRmRatio = 1 e Toutgc max:
                If gbToutGCControl Then
                    If .pHD = MaxHR Then
                        MaxmHR = (.MaxMassFlow(WPs, CompTK)) / 3600
                    End If
                End If

                '
                ' qui sotto controllo un passaggio in transcritico quando la pressione di alta coincide con quella interemdia
                '
                If Not ciclo(0) Then
                    If hInEco = 0 AndAlso pHDTrial >= MaxHR Then
                        mInEco = Q0
                    End If
                End If

                '********************************************
                hHR1 = LibreriaRefrigerante.h_Tp(.Refrigerant, .T_HR1_Target(1) + apHR + 273.15, pHDTrial * 100000)
                hMT1MT = LibreriaRefrigerante.h_Tp(.Refrigerant, .T_HR1_Target(0) + apHR + 273.15, pHDTrial * 100000) '(£¡£)13_06_2013
                h2 = LibreriaRefrigerante.h_Tp(.Refrigerant, .T_HR2_Target(1) + apHR + 273.15, pHDTrial * 100000)
                hLT2LT = LibreriaRefrigerante.h_Tp(.Refrigerant, .T_HR2_Target(0) + apHR + 273.15, pHDTrial * 100000) '(£¡£)13_06_2013
                hE0 = LibreriaRefrigerante.h_Tp(.Refrigerant, .THD + 273.15, pHDTrial * 100000)
                ' H1 is the enthalpy left after the first recovery duty, which is given in kW. For
                ' example, Ho = 480000 J/kg, a 50 kW target and mWork = 0.5 kg/s give H1 = 480000
                ' - 100000 = 380000 J/kg.
                H1 = Ho - .Q_HR_Target(0) * 1000 / mWork

                'verifico se uscita caldaia Ë miscela di vapor saturo e vapor surriscaldato (vapor saturo in fondo al tubo) (£¡£)07_06_2014
                If .Q_HR_Target(1) > 0 Then
                    ' With a second recovery stage, the first-stage outlet may not fall below the
                    ' second-stage target enthalpy, and the second-stage outlet may not fall below
                    ' the enthalpy at THD.
                    hMT1MT = Math.Max(h2, hMT1MT)
                    hLT2LT = Math.Max(hLT2LT, hE0)
                Else
                    hMT1MT = Math.Max(hMT1MT, hE0)
                End If


                '(£¡£)07_06_2014
                'verifico se sondino E0 misura temperatura tubo obliquo con vap saturo o cotroll. di sovraris.
                If ((hMT1MT > H1 AndAlso System.Math.Abs(hMT1MT / H1 - 1) > betaEnd) OrElse _
             (H1 > hMT1MT AndAlso System.Math.Abs(H1 / hMT1MT - 1) > betaEnd AndAlso ncicli <> 1) OrElse Ho < hHR1 AndAlso pHDTrial < MaxHR) _
             AndAlso (.Q_HR_Target(0) > 0 AndAlso Not conh) Then 'conh serve a verificare che isola transcritico qd disposto condensatore in secondo stage (£¡£)29_01_2014

                    ' ch is set only on the pass after the jump to the ceiling, so it means the
                    ' target was still missed at maximum pressure.
                    If ncicli = 1 AndAlso ciclo_flag = 1 Then ch = True

                    If pHDTrial >= MaxHR AndAlso ch Then

                        ' At the ceiling the pressure cannot rise further, so the recovery mass
                        ' flow is solved directly from the first-stage duty.
                        mHR = .Q_HR_Target(0) * 1000 / (Ho - hMT1MT)

                        hHRoutput(0) = hMT1MT

                        If .Q_HR_Target(1) > 0 Then
                            hHRoutput(1) = hHRoutput(0) - (.Q_HR_Target(1) * 1000) / mHR
                            If hHRoutput(1) < hLT2LT Then
                                ' Both stages carry the same flow, so the split enthalpy is the
                                ' duty-weighted mean of Ho and hLT2LT. For example, 30 kW and 10
                                ' kW with Ho = 480000 and hLT2LT = 280000 give 330000 J/kg and mHR
                                ' = 30000 / 150000 = 0.2 kg/s.
                                hHRoutput(0) = ((.Q_HR_Target(1) * 1000) * Ho + (.Q_HR_Target(0) * 1000) * hLT2LT) / ((.Q_HR_Target(0) * 1000) + (.Q_HR_Target(1) * 1000))
                                hHRoutput(1) = hLT2LT
                                mHR = (.Q_HR_Target(0) * 1000) / (Ho - hHRoutput(0))

                            End If

                        End If


                        If Not gbToutGCControl Then
                            '******---------- no control Toutgc
                            .HRmassRatio = .HRmassRatio * (1 + (mHR - mWork) * (1 - powComp) / mInEco)

                        Else
                            '' qui imposto gbToutGCControl 
                            If mHR > MaxmHR Then
                                mHR = MaxmHR
                                If System.Math.Abs(mHR / mWork - 1) < betaEnd Then
                                    uscita = True
                                End If
                            End If

                            ' With gas-cooler outlet control, the outlet condition is solved for
                            ' this flow, and THD and point 3' are moved to match it.
                            TGc = CalcoloToutGC(ciclo, Tamb, mHR, Q0) '(£¡£)10_04_2013
                            .THD = LibreriaRefrigerante.T_ph(.Refrigerant, .pHD * 100000, TGc) - 273.15

                            WPs(.id(WPs, "3'")).Calc("ph", pHDTrial, TGc)
                        End If
                    Else
                        ' This is a bisection on the high-side pressure. The first step jumps to
                        ' the ceiling and keeps max(pHRmin, pHD) as the lower bound. The second
                        ' step tries the midpoint.
                        ncicli = ncicli + 1
                        If ncicli = 1 Then
                            h01 = Math.Max(pHRmin, .pHD)
                            h02 = MaxHR
                            pHDTrial = h02

                        ElseIf ncicli = 2 Then
                            pHDTrial = (h01 + h02) / 2
                            If .Q_HR_Target(1) > 0 Then conh = True
                        Else
                            ' If the target is still missed, the lower bound moves up, otherwise
                            ' the upper bound moves down. For example, bounds of 80 and 100 bar
                            ' give 90 bar, then 95 or 85 bar.
                            If hMT1MT > H1 OrElse Ho < hHR1 Then
                                h01 = pHDTrial
                                pHDTrial = (pHDTrial + h02) / 2
                            Else
                                h02 = pHDTrial
                                pHDTrial = (h01 + pHDTrial) / 2
                            End If
                        End If
                    End If

                ElseIf .Q_HR_Target(1) > 0 Then
                    'doppio sondino scambiatore 
                    hHRoutput(0) = H1 '(£¡£)07_06_2014
                    ' For the second stage, H1 is lowered again by the second duty, and the same
                    ' search runs against hLT2LT.
                    H1 = H1 - .Q_HR_Target(1) * 1000 / mWork

                    If hLT2LT > H1 AndAlso (System.Math.Abs(hLT2LT / H1 - 1) > betaEnd) OrElse (H1 > hLT2LT _
                           AndAlso System.Math.Abs(H1 / hLT2LT - 1) > betaEnd AndAlso ncicli <> 1) OrElse (hHRoutput(0) < h2 AndAlso pHDTrial < MaxHR) Then

                        If ncicli = 1 AndAlso ciclo_flag = 1 Then ch = True
                        If pHDTrial >= MaxHR AndAlso ch Then

                            ' This is the same duty-weighted split as in the first-stage case,
                            ' because both exchangers share one mass flow.
                            hHRoutput(0) = ((.Q_HR_Target(1) * 1000) * Ho + (.Q_HR_Target(0) * 1000) * hLT2LT) / ((.Q_HR_Target(0) * 1000) + (.Q_HR_Target(1) * 1000))
                            hHRoutput(1) = hLT2LT


                            mHR = (.Q_HR_Target(0) * 1000) / (Ho - hHRoutput(0))

                            If Not gbToutGCControl Then
                                '******---------- no control Toutgc
                                .HRmassRatio = .HRmassRatio * (1 + (mHR - mWork) * (1 - powComp) / mInEco)
                            Else
                                '' qui imposto gbToutGCControl 
                                If mHR > MaxmHR Then
                                    mHR = MaxmHR
                                    If System.Math.Abs(mHR / mWork - 1) < betaEnd Then
                                        uscita = True
                                    End If
                                End If

                                TGc = CalcoloToutGC(ciclo, Tamb, mHR, Q0) '(£¡£)10_04_2013
                                .THD = LibreriaRefrigerante.T_ph(.Refrigerant, .pHD * 100000, TGc) - 273.15
                                WPs(.id(WPs, "3'")).Calc("ph", pHDTrial, TGc)
                            End If
                        Else
                            ncicli = ncicli + 1
                            If ncicli = 1 Then
                                h01 = Math.Max(pHRmin, .pHD)
                                h02 = MaxHR
                                pHDTrial = h02

                            ElseIf ncicli = 2 Then
                                pHDTrial = (h01 + h02) / 2
                                conh = True
                            Else
                                If hLT2LT > H1 OrElse hHRoutput(0) < h2 Then
                                    h01 = pHDTrial
                                    pHDTrial = (pHDTrial + h02) / 2
                                Else
                                    h02 = pHDTrial
                                    pHDTrial = (h01 + pHDTrial) / 2
                                End If
                            End If
                        End If

                    Else
                        ' In this single-line If, both statements after Else belong to the Else.
                        ' If the target was met right after the jump to the ceiling, the search
                        ' drops back to the lower bound instead of exiting.
                        If ncicli = 1 AndAlso ciclo_flag = 1 Then pHDTrial = h01 Else hHRoutput(1) = H1 : uscita = True
                    End If 'if hLT2LT>H1
                Else
                    ' In this single-line If, both statements after Else belong to the Else. The
                    ' same fallback to the lower bound applies when only one recovery stage is
                    ' set.
                    If ncicli = 1 AndAlso ciclo_flag = 1 Then pHDTrial = h01 Else hHRoutput(0) = H1 : uscita = True
                End If

                ciclo_flag = ciclo_flag + 1
                ' After 50 passes the tolerance grows tenfold on each pass, from 0.0001 to 0.001,
                ' 0.01 and so on, so the loop is sure to end.
                If ciclo_flag > 50 Then betaEnd = betaEnd * 10
                ' If on the second pass the pressure is at the ceiling and discharge is still too
                ' cold for hHR1, the target cannot be reached. Code 30 ends the search and also
                ' blocks limitsError(0) = 3 below.
                If ciclo_flag = 2 AndAlso WPs(.id(WPs, "3'")).p = MaxHR Then
                    If Ho < hHR1 Then
                        controlloHR = 30
                        uscita = True
                    End If
                End If
            Loop While Not uscita

            ' A result at a ceiling that the compressor limits lowered is flagged as error 3.
            If .pHD = MaxHR AndAlso MaxHR < phd_set AndAlso Not controlloHR = 30 Then
                .limitsError(0) = 3
            End If

            'ripristino eventualmente l'ECO al suo stato iniziale
            If ciclo(3) Then
                Dim ec As Integer = If(.Eco.C2, 1, 0)
                For i As Integer = 0 To ec
                    If .Eco.VS(i) > 0 Then
                        frascoTKeco(i) = CompTK(.Eco.Compressor(i))
                        .Eco.F(i) = .Eco.MaxFreq(i)
                    End If
                Next
            End If

            Dim ec1 As Integer = If(.MT(0).C2, 1, 0)
            For i As Integer = 0 To ec1
                If .MT(0).VS(i) > 0 Then

                    vCompTK(i) = CompTK(.MT(0).Compressor(i))
                    .MT(0).F(i) = .MT(0).MaxFreq(i)
                End If
            Next

        End With
    End Sub

    Private Sub initECO(ByRef ciclo As Cycle, ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor), Optional Tamb As Double = -999)

#Region "Dichiarazioni variabili"
        With ciclo

            Dim frascoTKeco As Compressor
            Dim WPs As New List(Of WorkingPoint)

            WPs.Add(New WorkingPoint("0", .Refrigerant, "T", .MT(0).t0, 10))
            Dim p0 As Double = WPs(.id(WPs, "0")).p
            WPs.Add(New WorkingPoint("1", .Refrigerant))
            WPs.Add(New WorkingPoint("MT1.1", .Refrigerant))
            WPs.Add(New WorkingPoint("3'", .Refrigerant))
            WPs.Add(New WorkingPoint("LT0", .Refrigerant, "T", .Boost.t0, 10))
            WPs.Add(New WorkingPoint("LT1", .Refrigerant))
            WPs.Add(New WorkingPoint("LT2", .Refrigerant))
            WPs.Add(New WorkingPoint("E0", .Refrigerant, "T", LibreriaRefrigerante.T_D(.Refrigerant, .pMD * 100000) - 273.15, 10))
            WPs.Add(New WorkingPoint("E1", .Refrigerant))
            WPs.Add(New WorkingPoint("MT2.0", .Refrigerant, "T", .MT(1).t0, 10))
            WPs.Add(New WorkingPoint("MT2.1", .Refrigerant))
            Dim modoECO As Integer


            Dim mWork, powComp, Q0, harmotore As Double
            Dim Vc, rho As Double
            Dim [To] As Double
#End Region

            ' The economizer is assumed to be on until the ambient test or the flow test below
            ' turns it off.
            ciclo(3) = True

            'qui determino se COP con o senza ECO non è piu' conveniente sulla base della portata massima pari al bypass di GC
            If Tamb < TambEcoON Then
                ciclo(3) = False

                .Eco.isActive = False
            Else
                ' The compressor to test is chosen in order of preference: a variable-speed
                ' secondary, a variable-speed primary, a capacity-step unit, and last a
                ' fixed-speed unit at its nominal frequency.
                If .Eco.C2 AndAlso .Eco.VS(1) > 0 Then
                    'è acceso il compressore secondario ECO, setto come compressore ECO da esaminare il secondario
                    frascoTKeco = CompTK(.Eco.Compressor(1)) 'setto compressore secondario 
                    modoECO = 30
                ElseIf .Eco.VS(0) > 0 Then
                    frascoTKeco = CompTK(.Eco.Compressor(0)) 'setto compressore prpincipale
                    modoECO = 30
                ElseIf .Eco.C2 AndAlso .Eco.Capa(1) > 0 Then
                    frascoTKeco = CompTK(.Eco.Compressor(1)) 'setto compressore secondario 
                ElseIf .Eco.Capa(0) > 0 Then
                    frascoTKeco = CompTK(.Eco.Compressor(0)) 'setto compressore prpincipale
                ElseIf .Eco.C2 AndAlso .Eco.FS(1) > 0 Then
                    frascoTKeco = CompTK(.Eco.Compressor(1)) 'setto compressore secondario 
                    modoECO = frascoTKeco.NomF(frascoTKeco.NMotor)
                Else
                    frascoTKeco = CompTK(.Eco.Compressor(0)) 'setto compressore prpincipale
                    modoECO = frascoTKeco.NomF(frascoTKeco.NMotor)
                End If
            End If
            ' The intermediate pressure must be set before the flow test, because the flow test
            ' reads pMD.
            initPint(ciclo, Tamb)

            If ciclo(3) Then
                Calcolocicloideale(ciclo, WPs, CompTK, CompSK, Tamb, mWork, powComp, rho, Vc, Q0, harmotore, [To])
                'qui stimo portatanecessaria per raffreddamento isolatore della pinhce
                Dim mIsolEva As Double = mWork * powComp
                ' poi confronto vol specifico in condisoni standard SH=10K TE=TRIF+10 con VC che ho nello stato attuale di compressione
                Dim Vspecprecooling As Double = 1 / LibreriaRefrigerante.v_ph("R744", .pMD * 100000, harmotore)
                Dim Vstd10 As Double = 1 / LibreriaRefrigerante.v_Tp("R744", LibreriaRefrigerante.T_D("R744", .pMD * 100000) + 10, .pMD * 100000)
                Dim mprecooling As Double

                If .Eco.isCapaFlex Then
                    mprecooling = frascoTKeco.MassFlow(.pMD, .pHD) * (Vspecprecooling / Vstd10) * frascoTKeco.StepFactorQ(minCapStep)
                Else
                    mprecooling = (frascoTKeco.MassFlow(.pMD, .pHD) * (Vspecprecooling / Vstd10)) * frascoTKeco.FrequencyFactorQ(.pMD, .pHD, modoECO)
                End If
                ' controllo che questa portata sea maggiore rispetto a mIsolaDP, in caso contrario interrompo il ciclo
                If mIsolEva < mprecooling Then
                    ciclo(3) = False
                    .Eco.isActive = False
                    initPint(ciclo, Tamb)
                    'setto pressione intermedia in base a TK o TE 'override setting 

                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' The rule of initPint on the inputs: ud_pMD is kept between minDPint and maxDPint above the highest
    ''' MT evaporating pressure (MT1 left out in the critical layout, where its t0 follows pMD) and at
    ''' least minDPint below the high pressure.
    ''' </summary>
    Public Sub controlloDPTankEva()
        Dim pEva As Double = 0
        If box_FGas.SelectedIndex <> 3 Then pEva = LibreriaRefrigerante.p_D("R744", gbUM(5).ReverseCustomUM(ud_1MT_t0.Value) + 273.15) / 100000
        If ck_2MT.Checked Then pEva = Math.Max(pEva, LibreriaRefrigerante.p_D("R744", gbUM(5).ReverseCustomUM(ud_2MT_t0.Value) + 273.15) / 100000)
        If ck_3MT.Checked Then pEva = Math.Max(pEva, LibreriaRefrigerante.p_D("R744", gbUM(5).ReverseCustomUM(ud_3MT_t0.Value) + 273.15) / 100000)
        Dim pHDcond As Double = gbUM(7).ReverseCustomUM(ud_pHD.Value)
        If Not opt_TK.Checked Then pHDcond = LibreriaRefrigerante.p_D("R744", gbUM(5).ReverseCustomUM(ud_pHD.Value) + 273.15) / 100000

        Dim pMD As Double = gbUM(7).ReverseCustomUM(ud_pMD.Value)
        If pEva > 0 Then pMD = Math.Min(Math.Max(pMD, pEva + minDPint), pEva + maxDPint)
        pMD = Math.Min(pMD, pHDcond - minDPint)
        ud_pMD.Value = Math.Min(Math.Max(CDec(gbUM(7).CustomUM(pMD)), ud_pMD.Minimum), ud_pMD.Maximum)
    End Sub

    Private Sub initPint(ByRef ciclo As Cycle, Optional Tamb As Double = -999)


        With ciclo
            ' pMD is reset from the input each time, so repeated calls during the search do not
            ' build on one another.
            .pMD = .pMDinput

            Dim ppmin As Double = LibreriaRefrigerante.p_D(.Refrigerant, .MT(0).t0 + 273.15) / 100000

            .limitsError(1) = 0
            Dim MinPint As Double = ppmin
            ' With a second MT level, the lower limit for pMD is the higher of the two evaporating
            ' pressures.
            If ciclo(0) Then
                Dim pmt1 As Double = LibreriaRefrigerante.p_D(.Refrigerant, .MT(1).t0 + 273.15) / 100000
                If pmt1 > ppmin Then
                    MinPint = pmt1
                End If
            End If

            If ciclo(3) Then
                Dim frascoTK As Compressor
                Dim frascoTK2 As Compressor = Compressors(.Eco.Compressor(1))

                frascoTK = Compressors(.Eco.Compressor(0))
                Dim pTKMax As Double

                ' With two economizer compressors, the stricter suction temperature limit sets the
                ' highest pressure allowed.
                If .Eco.C2 Then
                    pTKMax = LibreriaRefrigerante.p_D("R744", Math.Min(frascoTK.Te_limit.Max, frascoTK2.Te_limit.Max) + 273.15) / 100000
                Else
                    pTKMax = LibreriaRefrigerante.p_D("R744", frascoTK.Te_limit.Max + 273.15) / 100000
                End If

                ' A pMD above the compressor limit is clamped when optimizing, and otherwise turns
                ' the economizer off. Both cases raise error 1.
                If .pMD > pTKMax Then

                    If isOptFGTp Then
                        .pMD = pTKMax
                        .limitsError(1) = 1
                    Else
                        ciclo(3) = False

                        .Eco.isActive = False
                        .limitsError(1) = 1
                    End If
                Else

                    If isOptFGTp Then
                        If Not .Eco.isAC OrElse Tamb < TambMinAC Then
                            If ciclo(2) Then
                                Dim ptBoost As Double = LibreriaRefrigerante.p_D(.Refrigerant, .Boost.t0 + 273.15) / 100000
                                Dim Qhx1 As Double = .MT(0).Qtarget * .HRmassRatio
                                Dim Qbo As Double = .Boost.Qtarget
                                ' Mean suction pressure weighted by load. For example, 100 kW at
                                ' 30 bar and 20 kW at 12 bar give (3000 + 240) / 120 = 27 bar.
                                Dim PintLT As Double = (Qhx1 * ppmin + Qbo * ptBoost) / (Qhx1 + Qbo)

                                ' The geometric mean gives both stages the same pressure ratio.
                                ' For example, sqrt(27 × 90) ≈ 49.3 bar, capped at pTKMax.
                                .pMD = Math.Min(Math.Sqrt(PintLT * .pHD), pTKMax)

                            Else
                                .pMD = Math.Min(Math.Sqrt(ppmin * .pHD), pTKMax)
                            End If
                        End If
                    End If
                End If

            Else
                If isOptFGTp Then
                    .pMD = ppmin + minDPint
                End If
            End If

            'verifica salti pressione solo su pinter in quanto caso isoentalpico
            If .pHD - .pMD < minDPint Then
                If ciclo(3) AndAlso .Eco.isAC AndAlso Tamb >= TambMinAC Then
                    .pHD = .pMD + minDPint
                Else
                    .pMD = .pHD - minDPint 'se non rispettato modifico pintermedia in modo da rispettare salto di pressione
                    .limitsError(1) = 2
                End If

            ElseIf .pMD - MinPint < minDPint Then
                .pMD = MinPint + minDPint 'se non rispettato modifico pintermedia in modo da rispettare salto di pressione
                .limitsError(1) = 3
            End If

            ' -  controllo che h_hp sia maggiore di h alla minima pressione (caso isoentalpico) 
            ' - altrimenti cerco la pintermedia che soddisfa questa condizione preservando il salto minimo

            Dim ho_hp As Double = LibreriaRefrigerante.h_Tp("R744", .THD + 273.15, .pHD * 100000)
            ' The enthalpy at the high-side outlet must be above the saturated-liquid enthalpy at
            ' pMD, or expansion into the receiver gives no vapour.
            Dim ho_min As Double = LibreriaRefrigerante.h_B("R744", LibreriaRefrigerante.T_B("R744", .pMD * 100000))
            If ho_hp <= ho_min Then
                Dim minP As Double = .pMD
                ' pMD steps down by 0.1 bar, never below the minimum drop, until the high-side
                ' enthalpy exceeds that of 0.5 % quality. If pMD is already at or below that
                ' floor, the loop does not run.
                For ppint As Double = minP To MinPint + minDPint Step -0.1
                    ho_min = LibreriaRefrigerante.h_pq("R744", ppint * 100000, 0.005)

                    If ho_hp > ho_min Then
                        .pMD = ppint
                        .limitsError(1) = 4
                        Exit For
                    End If
                Next
            End If

            ' If no pressure is found, THD is raised so that the outlet enthalpy sits just above
            ' ho_min.
            If ho_hp <= ho_min Then .THD = LibreriaRefrigerante.T_ph("R744", .pHD * 100000, ho_min + 0.01) - 273.15

            ' The economizer evaporating temperature follows the final pMD.
            .Eco.t0 = LibreriaRefrigerante.T_B("R744", .pMD * 100000) - 273.15
        End With

    End Sub

End Class
