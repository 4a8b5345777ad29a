Option Strict Off
Imports System.Math

Partial Public Class Cycle

    ''' <summary>
    ''' CompTK is passed to the ECO and MT routines and CompSK to the LT routines. The x4 argument
    ''' is overwritten from the quality of point "4" before it is first read, so its passed value is
    ''' never used. The passed mTOT is the starting total flow in the mixing formulas until the
    ''' first pass replaces it with mTK + mECO + mSK.
    ''' </summary>
    Private Sub CalcEnthalpyH1_Seasonal(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor), Optional ByVal x4 As Double = -99, Optional ByVal mTOT As Double = -99)

        'Inizializzazione delle variabili
        Dim mTOT_sim As Double
        Dim mTK As Double                           '[kg/s]    Portata circolante nel circuito Terra-Acqua dall'evaporatore al condensatore
        Dim mECO As Double                          '[kg/s]    Portata circolante nell'economizzatore
        Dim mTK_LT As Double
        Dim mSK As Double                           '[kg/s]    Portata circolante nel circuito Solo Acqua dall'evaporatore al condensatore
        Dim mTK_sim As Double
        Dim mTKtarget As Double
        Dim mLTtarget As Double
        Dim mTOTmax As Double
        Dim mECOmax As Double                       '[kg/s]    Portata massima circolante nell'economizzatore
        Dim mTKmaxstart As Double
        Dim itH1 As Double
        Dim H1 As Double                            '[kJ/kg]   Entalpia da calcolare, uscita mix
        Dim H3 As Double                            '[kJ/kg]   Entalpia di uscita condensatore
        Dim T3 As Double                            '[°C]      Temperatura di uscita condensatore
        Dim H3med As Double
        Dim H5 As Double
        Dim HAC As Double
        Dim H4 As Double
        Dim H5med As Double
        Dim H5s As Double                           '[kJ/kg]   Entalpia teorica uscita compressore HP/MT
        Dim dHsubcool As Double
        Dim H6 As Double
        Dim H7 As Double                            '[kJ/kg]   Entalpia uscita compressore di BP/LT
        Dim H7dot As Double
        Dim H8s As Double                           '[kJ/kg]   Entalpia uscita valvola laminazione ECO
        Dim T8ECO As Double                         '[°C]      Temperatura uscita ECO
        Dim H8ECO As Double                         '[kJ/kg]   Entalpia uscita ECO
        Dim hT3 As Double
        Dim H9 As Double                            '[kJ/kg]   Entalpia uscita mix
        Dim H4ECO As Double
        Dim hTsat As Double
        Dim H1_LT As Double
        Dim H6_LT As Double
        Dim H2_LT As Double
        Dim H3_LT As Double
        Dim H4_LT As Double
        Dim H5_LT As Double
        Dim H10 As Double
        Dim A10 As Double
        Dim B10 As Double
        Dim A12 As Double
        Dim B12 As Double
        Dim C12 As Double
        Dim D12 As Double
        Dim H3ECOmed As Double
        Dim H3AC As Double
        Dim H3ECO As Double
        Dim pHP As Double
        Dim pLT As Double

        Dim itH1_old As Double = 0
        Dim itH1_oldold As Double = 0
        ' The outer loop stops only when both tolerances hold in the same pass: H1 within 0.001
        ' and mTOT within 0.000001 of the values saved at the start of that pass.
        Dim itH1_tol As Double = 0.001
        Dim itmTOT_tol As Double = 0.000001
        ' After n_it consecutive passes in which H1 does not fall, it0_frequency_MT becomes 1 and
        ' SeasonalMTFrequency is no longer called on later passes.
        Dim n_it As Integer = 2                 'Numero di iterazioni per riduzione It0
        Dim it0_ECO As Integer = 0
        Dim it0_MT As Integer = 0
        ' it_NegativeEcoMaxMass and it_EcoOff count passes spent in the max-ECO and ECO-off
        ' branches. Blocks that test them for equality with 1 therefore run their setup (H8ECO,
        ' H4ECO, the closed-form mTOT) only on the first pass of that regime, and reuse the stored
        ' results afterwards.
        Dim it_NegativeEcoMaxMass As Integer = 0
        Dim it_EcoOff As Integer = 0
        ' it0_frequency_ECO is set to 3 when FGBOHConfigSeas is neither 1 nor 2 in the max-ECO
        ' branch. From then on it keeps that branch selected whenever mECO > 0, even if mECO later
        ' falls below mECOmax.
        Dim it0_frequency_ECO As Integer = 0
        Dim it0_frequency_MT As Integer = 0
        ' When it0_EcoFixed is 1, the ECO routine at the top of each pass is skipped, so mECO and
        ' mECOmax keep their last values. It is set when ECO turns off, or when H1 and mTK show a
        ' two-pass oscillation.
        Dim it0_EcoFixed As Integer = 0
        Dim It_H3 As Integer = 0
        ' It_H3 is shared by every inner Do loop and is reset to zero only before the two loops
        ' that derive x4 from the loads. The other inner loops continue counting from its current
        ' value, and a loop whose entry finds it above 50 runs no pass.
        Dim tol_H3 As Double = 0.0001
        ' These inner-loop history values are not cleared between loops, so the first convergence
        ' comparison in each inner loop uses whatever the previous inner loop left.
        Dim itH3med_old As Double, itH4_old As Double, itH5med_old As Double
        Dim itmTOT_old As Double = 0
        Dim mTK_old As Double = 0
        Dim ecoC2 As Boolean = Eco.C2
        Dim H9med As Double

        'Inizializzazione delle variabili con punti precedentemente calcolati
        pHP = p(id(p, "0")).p
        ' The choice between point "1" and "MT1.1" is repeated where H1 is written and where
        ' MassFlow reads the suction point, so the three tests must stay identical.
        If (Not xConfig(3) AndAlso Not xConfig(0)) Then H1 = p(id(p, "1")).H _
        Else H1 = p(id(p, "MT1.1")).H
        itH1 = H1

        H3 = p(id(p, "3'")).H
        T3 = p(id(p, "3'")).T
        H3med = p(id(p, "3")).H
        H4 = p(id(p, "4")).H
        ' From here on, x4 is re-derived as (H4 - H5s) / (H8s - H5s), the position of H4 between
        ' H5s and H8s. For example, H5s = 200, H8s = 400 and H4 = 260 give x4 = 0.3.
        x4 = CDbl(p(id(p, "4")).Q)
        H5s = p(id(p, "5s")).H
        H6 = p(id(p, "6")).H
        H7 = p(id(p, "7")).H
        H7dot = p(id(p, "7'")).H
        H8s = p(id(p, "8s")).H
        T8ECO = p(id(p, "8s")).T
        H9 = p(id(p, "9")).H
        mTOT_sim = mTOT
        ' mECO and mSK start at zero, so mTOT - mECO - mSK is the whole flow when neither the ECO
        ' branch nor xConfig(0) supplies a value.
        mECO = 0
        mSK = 0
        ' When ECOOH is not positive, H8ECO is set only by the FGBOHConfigSeas = 1 setup at the
        ' top of the max-ECO branch.
        If (xConfig(3) AndAlso Eco.ECOOH > 0) Then H8ECO = p(id(p, "8'")).H
        mTKtarget = CDbl(MassFlowTarget(H6, H7, "1"))
        ' mTK_sim starts as the MT target flow. The LT and MT2.1 flows are added below, because
        ' the ECO-off balances take mTOT = mTK_sim / (1 - x4), making mTK_sim the whole (1 - x4)
        ' share.
        mTK_sim = mTKtarget

        ' MT(0).Q is the load used in balances of the form MT(0).Q / (H7 - H6). For example,
        ' Qtarget = 12 and xHRmassRatio = 0.5 give 6000.
        MT(0).Q = MT(0).Qtarget * 1000 * xHRmassRatio

        'If LT circulating
        Boost.Q = 0
        ' With both LT flags set, the LT enthalpies are loaded once and Boost.Q takes its scaled
        ' target; otherwise Boost.Q stays zero. Because of that, the Boost.Q / (H5_LT - H4_LT)
        ' terms in the inner loops vanish when LT is off.
        If (xConfig(2) AndAlso xConfig(3)) Then
            pLT = p(id(p, "LT0")).p
            mTK_LT = p(id(p, "LT1")).m
            H1_LT = p(id(p, "LT1")).H
            H2_LT = p(id(p, "LT2")).H
            H3_LT = p(id(p, "LT2'")).H
            H4_LT = p(id(p, "LT3")).H
            H5_LT = p(id(p, "LT4")).H
            Boost.Q = Boost.Qtarget * 1000
            ' H6_LT is loaded only when IHEOH > 0, since only the dHsubcool branches read it.
            If (xB.IHEOH > 0) Then H6_LT = p(id(p, "LT1'")).H
            mTK_sim = mTK_sim + mTK_LT
        ElseIf xConfig(2) Then
            pLT = p(id(p, "LT0")).p
            If (FGBOHConfig = 2 OrElse FGBOHConfig = 3) Then H4ECO = p(id(p, "10")).H
            ' With isDOT, the LT stream enters the mix at LT2', the state after the desuperheater
            ' step; otherwise it enters at LT2.
            If xB.isDOT Then H2_LT = p(id(p, "LT2'")).H Else H2_LT = p(id(p, "LT2")).H
            mTK_LT = p(id(p, "LT1")).m
            If FGBOHConfig = 2 OrElse FGBOHConfig = 3 Then
                ' The weights mTOT * x4, mTOT * (1 - x4) - mTK_LT and mTK_LT add up to mTOT, so H1
                ' is a mass-weighted mean. For example, mTOT = 100, x4 = 0.2, mTK_LT = 30, H4ECO =
                ' 250, H7dot = 400 and H2_LT = 430 give (5000 + 20000 + 12900) / 100 = 379.
                H1 = (mTOT * x4 * H4ECO + (mTOT * (1 - x4) - mTK_LT) * H7dot + mTK_LT * H2_LT) / mTOT
            Else
                H1 = (mTOT * x4 * H9 + (mTOT * (1 - x4) - mTK_LT) * H7dot + mTK_LT * H2_LT) / mTOT
            End If
        End If

        'If critical ECO
        If (xConfig(0)) Then
            H9 = p(id(p, "9")).H
            mSK = p(id(p, "MT2.1")).m
            H10 = p(id(p, "MT2.2")).H
            ' mSK joins mTK_sim here and is later subtracted from mTOT both in the flow handed to
            ' the MT routine and in the mix denominators.
            mTK_sim = mTK_sim + mSK      'Inizializzazione delle portate circolanti
        End If

        ' itH1_old and itmTOT_old start at zero, so the first pass runs unless H1 and mTOT already
        ' lie within tolerance of zero. The it0_MT > 100 guard ends the loop after at most 101
        ' passes, converged or not.
        While Not ((Abs(itH1_old - H1) < itH1_tol AndAlso Abs(itmTOT_old - mTOT) < itmTOT_tol) Or it0_MT > 100)

            ' The value from two passes back is kept for the oscillation test at the end of the
            ' pass, which compares H1 against it.
            itH1_oldold = itH1_old
            itH1_old = H1

            mTK_old = mTK
            ' Inner loops borrow itmTOT_old and restore it, so by the time this pass ends it still
            ' holds mTOT as it was here.
            itmTOT_old = mTOT

            'PRIMO STEP:    Prova dell'ECO con mtot max ---> mECO = mECOmax
            If (xConfig(3) AndAlso it0_EcoFixed = 0) Then
                ' CapaFlex selects the step routine; otherwise the frequency routine runs. Both
                ' are offered mTOT * x4. MassFlow with tag "E" then gives mECO, and the branch
                ' test below compares it for exact equality with mECOmax.
                If (Eco.isCapaFlex) Then SeasonalEcoStep(p, CompTK, mTOT * x4, False) Else SeasonalEcoFrequency(p, CompTK, mTOT * x4, True)
                mECO = MassFlow(p(id(p, "E1")), p(id(p, "3")), p(id(p, "E0")), CompTK, "E", -1)
                mECOmax = MaxMassFlow_ECO(p, CompTK)
            End If

            ' AndAlso binds tighter than OrElse, so the branch is entered when (mECO = mECOmax
            ' AndAlso isFGBIHE) OrElse (it0_frequency_ECO = 3 AndAlso mECO > 0).
            If (xConfig(3) AndAlso ((mECO = mECOmax AndAlso isFGBIHE) OrElse it0_frequency_ECO = 3 AndAlso mECO > 0)) Then
                it_NegativeEcoMaxMass = it_NegativeEcoMaxMass + 1

                If (FGBOHConfigSeas = 1) Then
                    ' The seasonal choice is copied into FGBOHConfig, which the LT-only mix and
                    ' the final write-back read to decide between H9 and H4ECO and which points to
                    ' store.
                    FGBOHConfig = 1
                    If it_NegativeEcoMaxMass = 1 Then
                        If (T8ECO < T3) Then
                            hT3 = LibreriaRefrigerante.h_Tp(xRef, T3 + 273.15, xpMD * 100000)
                            ' H8ECO moves a fraction FGBOH of the way from H8s toward the enthalpy
                            ' at T3 and xpMD, but only when T8ECO is below T3. For example, H8s =
                            ' 400, hT3 = 420 and FGBOH = 0.5 give 410.
                            H8ECO = H8s + FGBOH * (hT3 - H8s)
                        Else
                            H8ECO = H8s
                        End If
                        H9 = H8ECO
                        ' H3ECOmed, H3AC and H3ECO fix the enthalpy difference H3ECO - H3AC used
                        ' by the A10/A12 coefficients after MassFlow and by the H5med balances.
                        H3ECOmed = H3
                        H3AC = H8s
                        H3ECO = H8ECO
                    End If
                    If xConfig(2) Then
                        ' mECO is removed from the x4 share and from the denominator, so the
                        ' weights still sum to it. For example, without LT, mTOT = 100, x4 = 0.3,
                        ' mECO = 10, H9 = 250 and H7dot = 400 give (5000 + 28000) / 90 = 366.67.
                        H1 = ((mTOT * x4 - mECO) * H9 + (mTOT * (1 - x4) - mTK_LT) * H7dot + mTK_LT * H3_LT) / (mTOT - mECO)
                    Else
                        H1 = ((mTOT * x4 - mECO) * H9 + mTOT * (1 - x4) * H7dot) / (mTOT - mECO)
                    End If

                ElseIf (FGBOHConfigSeas = 2) Then
                    FGBOHConfig = 2
                    If it_NegativeEcoMaxMass = 1 Then
                        hTsat = LibreriaRefrigerante.h_Tp(xRef, p(id(p, "4")).T + 273.15, pHP * 100000)
                        ' FGBOH interpolates between H9 (at 0) and the enthalpy at the temperature
                        ' of point "4" and pHP (at 1).
                        H4ECO = H9 + FGBOH * (hTsat - H9)
                        H3ECOmed = H3med
                        H3AC = H9
                        H3ECO = H4ECO
                    End If
                    If xConfig(2) Then
                        H1 = ((mTOT * x4 - mECO) * H4ECO + (mTOT * (1 - x4) - mTK_LT) * H7dot + mTK_LT * H3_LT) / (mTOT - mECO)
                    Else
                        H1 = ((mTOT * x4 - mECO) * H4ECO + mTOT * (1 - x4) * H7dot) / (mTOT - mECO)
                    End If

                Else
                    it0_frequency_ECO = 3
                    ' Unlike configurations 1 and 2, this one also pins it0_frequency_ECO to 3,
                    ' which keeps later passes in this branch while mECO > 0.
                    FGBOHConfig = 3
                    If it_NegativeEcoMaxMass = 1 Then
                        ' This setup uses the temperature of point "5s", not point "4", for the
                        ' saturation enthalpy.
                        hTsat = LibreriaRefrigerante.h_Tp(xRef, p(id(p, "5s")).T + 273.15, pHP * 100000)
                        H4ECO = H9 + FGBOH * (hTsat - H9)
                        H3ECOmed = H3med
                        H3AC = H9
                        H3ECO = H4ECO
                    End If

                    If xConfig(2) Then
                        ' In configuration 3 the LT side is re-solved every pass. The target flow
                        ' from H4_LT and H5_LT drives the LT frequency routine, and the resulting
                        ' xPLT feeds CalcEnthalpyH2 before MassFlow updates the LT1 flow.
                        mLTtarget = CDbl(MassFlowTarget(H4_LT, H5_LT, "B"))
                        SeasonalLTFrequency(p, CompSK, mLTtarget, False)
                        xPLT = CalcPowerInput(p(id(p, "LT1")).p, pHP, CompSK, "B")

                        H2_LT = CalcEnthalpyH2(p(id(p, "LT1")), xPLT)
                        p(id(p, "LT2")).Calc("ph", pHP, H2_LT)

                        ' mTK_LT takes this pass's MassFlow result, so the H1 mix below uses the
                        ' current LT flow rather than the one read at entry.
                        p(id(p, "LT1")).m = MassFlow(p(id(p, "LT1")), p(id(p, "0")), p(id(p, "LT0")), CompSK, "B", -1)
                        mTK_LT = p(id(p, "LT1")).m
                        If (xB.isDOT) Then
                            ' If LT2 is hotter than DesuperheaterOT, LT2' is clamped to that
                            ' temperature and xQDOT = mTK_LT * (H_LT2 - H_LT2') / 3600, for
                            ' example 360 * 20 / 3600 = 2. Otherwise LT2' copies the temperature
                            ' of LT2 and xQDOT is 0.
                            If (p(id(p, "LT2")).T > xB.DesuperheaterOT) Then
                                p(id(p, "LT2'")).Calc("Tp", xB.DesuperheaterOT, pHP)
                                xQDOT = mTK_LT * (p(id(p, "LT2")).H - p(id(p, "LT2'")).H) / 3600
                            Else
                                p(id(p, "LT2'")).Calc("Tp", p(id(p, "LT2")).T, pHP)
                                xQDOT = 0
                            End If
                        Else
                            p(id(p, "LT2'")).Calc("ph", pHP, H2_LT)
                        End If
                        H3_LT = p(id(p, "LT2'")).H

                        H1 = ((mTOT * x4 - mECO) * H4ECO + (mTOT * (1 - x4) - mTK_LT) * H7dot + mTK_LT * H3_LT) / (mTOT - mECO)
                    Else
                        H1 = ((mTOT * x4 - mECO) * H4ECO + mTOT * (1 - x4) * H7dot) / (mTOT - mECO)
                    End If
                End If

                ' Only without LT, and from the second max-ECO pass on: a pass whose H1 is not
                ' below the previous one counts toward n_it. Any improving pass resets the count,
                ' so the passes must be consecutive.
                If (Not xConfig(2) AndAlso H1 >= itH1_old) AndAlso it_NegativeEcoMaxMass > 1 Then
                    it0_ECO = it0_ECO + 1
                    If (it0_ECO = n_it) Then it0_frequency_MT = 1
                Else
                    it0_ECO = 0
                End If

            ElseIf xConfig(3) Then
                If mECO > 0 Then
                    ' With ECOOH > 0 under configuration 1, the ECO stream re-enters at H8ECO; in
                    ' every other case it re-enters at H8s.
                    If Eco.ECOOH > 0 AndAlso FGBOHConfig = 1 Then H9 = H8ECO Else H9 = H8s

                    If (Not xConfig(0)) Then 'no riscaldatore a monte di E
                        If xConfig(2) Then
                            H1 = ((mTOT * x4 - mECO) * H9 + (mTOT * (1 - x4) - mTK_LT) * H7dot + mTK_LT * H3_LT) / (mTOT - mECO)
                        Else
                            H1 = ((mTOT * x4 - mECO) * H9 + mTOT * (1 - x4) * H7dot) / (mTOT - mECO)
                        End If
                    Else        'riscaldatore a monte di E
                        If xConfig(2) Then
                            ' The MT2.1 flow mSK is taken out of the (1 - x4) share and out of the
                            ' denominator, so the weights still add up to mTOT - mECO - mSK.
                            H1 = ((mTOT * x4 - mECO) * H9 + (mTOT * (1 - x4) - mTK_LT - mSK) * H7dot + mTK_LT * H3_LT) / (mTOT - mECO - mSK)
                        Else
                            H1 = ((mTOT * x4 - mECO) * H9 + (mTOT * (1 - x4) - mSK) * H7dot) / (mTOT - mECO - mSK)
                        End If
                    End If

                Else
                    'QUARTO STEP:  mECO = 0 ----> variante H8, H5, H4 in considerazione degli effetti dell'ECO off
                    it0_EcoFixed = 1
                    ' ECO off: it0_EcoFixed = 1 stops the ECO routine, and mECO is assigned
                    ' nowhere else, so it stays 0 for the rest of the loop. Everything guarded by
                    ' it_EcoOff = 1 runs once.
                    it_EcoOff = it_EcoOff + 1
                    ' The AC duty is zeroed only on the first ECO-off pass, so later balances that
                    ' read Eco.QAC see zero.
                    If (it_EcoOff = 1 AndAlso Eco.isAC) Then Eco.QAC = 0
                    If isFGBIHE AndAlso Not xConfig(0) Then
                        If FGBOHConfigSeas = 1 Then
                            FGBOHConfig = 1
                            If it_EcoOff = 1 Then
                                If (T8ECO < T3) Then
                                    Dim hTcond As Double = LibreriaRefrigerante.h_Tp(xRef, T3 + 273.15, xpMD * 100000)
                                    ' Same rule as the max-ECO setup: H9med moves FGBOH of the way
                                    ' toward the T3 enthalpy only when T8ECO < T3; otherwise it
                                    ' equals H8s.
                                    H9med = H8s + FGBOH * (hTcond - H8s)
                                Else
                                    H9med = H8s
                                End If
                                H9 = H9med
                                A10 = (H9med - H8s) / (H8s - H5s)
                                B10 = H5s * A10
                                A12 = H8s / (H8s - H5s)
                                B12 = 1 / (H8s - H5s)
                                ' This closed form solves x4 = 1 - mTK_sim / mTOT and H3med = H3 -
                                ' x4 * (H9med - H8s) together. It reduces to mTOT = mTK_sim * (D +
                                ' E) / (H8s - H3 + E), with D = H8s - H5s and E = H9med - H8s.
                                mTOT = mTK_sim * (1 + A10) / (A12 + A10 * A12 - B10 * B12 - H3 * B12)
                                H3med = H8s - mTK_sim * (H8s - H5s) / mTOT
                                H5 = H3med
                                H4 = H5
                            Else
                                ' On later passes, mTOT comes from MassFlow, and only the enthalpy
                                ' drop from the last x4 is reapplied.
                                H3med = H3 - x4 * (H9med - H8s)
                                H5 = H3med
                                H4 = H5
                            End If
                            ' x4 is re-derived from the new H4, so the mix below and the next
                            ' ECO-off pass use the updated split.
                            x4 = (H4 - H5s) / (H8s - H5s)
                            If xConfig(2) Then
                                H1 = (mTOT * x4 * H9 + (mTOT * (1 - x4) - mTK_LT) * H7dot + mTK_LT * H3_LT) / mTOT
                            Else
                                ' With mECO = 0, the flows cancel and H1 is just the x4-weighted
                                ' mean. For example, x4 = 0.25, H9 = 260 and H7dot = 400 give 65 +
                                ' 300 = 365.
                                H1 = x4 * H9 + (1 - x4) * H7dot
                            End If

                        ElseIf FGBOHConfigSeas = 2 Then
                            FGBOHConfig = 2
                            If it_EcoOff = 1 Then
                                H9 = H8s
                                hTsat = LibreriaRefrigerante.h_Tp(xRef, p(id(p, "4")).T + 273.15, pHP * 100000)
                                H4ECO = H9 + FGBOH * (hTsat - H9)
                                H3med = H3
                                H5 = H3med
                                ' This closed form satisfies both x4 = 1 - mTK_sim / mTOT and H4 =
                                ' H3 - x4 * (H4ECO - H9) with H9 = H8s and H5 = H3, giving x4 =
                                ' (H3 - H5s) / (H4ECO - H5s).
                                mTOT = mTK_sim * (H4ECO - H5s) / (H4ECO - H5)
                                H4 = H9 - mTK_sim * (H9 - H5s) / mTOT
                            Else
                                H4 = H3 - x4 * (H4ECO - H9)
                            End If
                            x4 = (H4 - H5s) / (H8s - H5s)
                            If xConfig(2) Then
                                H1 = (mTOT * x4 * H4ECO + (mTOT * (1 - x4) - mTK_LT) * H7dot + mTK_LT * H2_LT) / mTOT
                            Else
                                H1 = x4 * H4ECO + (1 - x4) * H7dot
                            End If

                        Else
                            FGBOHConfig = 3
                            If it_EcoOff = 1 Then
                                H9 = H8s
                                hTsat = LibreriaRefrigerante.h_Tp(xRef, p(id(p, "5s")).T + 273.15, pHP * 100000)
                                H4ECO = H9 + FGBOH * (hTsat - H9)
                                H3med = H3
                                H5 = H3med
                                H4 = H5
                                x4 = (H4 - H5s) / (H8s - H5s)
                                ' Energy balance: the heat gained by the x4 share, H4ECO - H9, is
                                ' taken from the (1 - x4) share starting at H5s. For example, H5s
                                ' = 220, x4 = 0.2 and a gain of 40 give 220 - 8 / 0.8 = 210.
                                H5med = H5s - x4 * (H4ECO - H9) / (1 - x4)
                                H6 = H5med
                                ' The MT target flow is rebuilt from the lowered H6. For example,
                                ' Q = 6000 and H7 - H6 = 200 give 6000 / 200 * 3600 = 108000.
                                ' mTK_sim restarts from this value before the LT target is added.
                                mTKtarget = MT(0).Q / (H7 - H6) * 3600
                                mTK_sim = mTKtarget

                                If (xConfig(2)) Then
                                    Dim hSubCooling As Double
                                    If xB.IHEOH > 0 Then
                                        hSubCooling = LibreriaRefrigerante.h_Tp(xRef, p(id(p, "5")).T + 273.15, pLT * 100000)
                                        p(id(p, "LT1'")).Calc("Tp", xB.t0 + xB.EvOH + xB.POH, pLT)
                                        H6_LT = p(id(p, "LT1'")).H
                                        ' With IHEOH > 0, the LT suction enthalpy moves IHEOH of
                                        ' the way from H6_LT toward the enthalpy at the
                                        ' temperature of point "5". dHsubcool then subtracts that
                                        ' same rise, H1_LT - H6_LT, from H5med, so what one side
                                        ' gains the other loses.
                                        H1_LT = H6_LT + xB.IHEOH * (hSubCooling - H6_LT)
                                        p(id(p, "LT1")).Calc("ph", pLT, H1_LT)
                                        dHsubcool = H5med - H1_LT + H6_LT
                                        p(id(p, "5'")).Calc("ph", xpMD, dHsubcool)
                                        H4_LT = dHsubcool
                                    Else
                                        H4_LT = H5med
                                    End If
                                    p(id(p, "LT3")).Calc("ph", pLT, H4_LT)

                                    mLTtarget = CDbl(MassFlowTarget(H4_LT, H5_LT, "B"))
                                    SeasonalLTFrequency(p, CompSK, mLTtarget, False)
                                    xPLT = CalcPowerInput(p(id(p, "LT1")).p, p(id(p, "9")).p, CompSK, "B")

                                    ' Unlike the configuration-3 block in the max-ECO branch, this
                                    ' MassFlow call uses point "9" and the LT1 enthalpy instead of
                                    ' point "0" and -1.
                                    p(id(p, "LT1")).m = MassFlow(p(id(p, "LT1")), p(id(p, "9")), p(id(p, "LT0")), CompSK, "B", p(id(p, "LT1")).H)
                                    mTK_LT = p(id(p, "LT1")).m
                                    H2_LT = CalcEnthalpyH2(p(id(p, "LT1")), xPLT)
                                    p(id(p, "LT2")).Calc("ph", pHP, H2_LT)
                                    If (xB.isDOT) Then
                                        If (p(id(p, "LT2")).T > xB.DesuperheaterOT) Then
                                            p(id(p, "LT2'")).Calc("Tp", xB.DesuperheaterOT, pHP)
                                            xQDOT = mTK_LT * (p(id(p, "LT2")).H - p(id(p, "LT2'")).H) / 3600
                                        Else
                                            p(id(p, "LT2'")).Calc("Tp", p(id(p, "LT2")).T, pHP)
                                            xQDOT = 0
                                        End If
                                    Else
                                        p(id(p, "LT2'")).Calc("ph", pHP, H2_LT)
                                    End If
                                    H3_LT = p(id(p, "LT2'")).H
                                    ' The LT target flow joins mTK_sim, so the mTOT below covers
                                    ' both loads within the (1 - x4) share.
                                    mTK_sim = mTK_sim + mLTtarget
                                End If
                                ' mTOT is chosen so that its (1 - x4) share equals mTK_sim. For
                                ' example, mTK_sim = 70 and x4 = 0.3 give 100.
                                mTOT = mTK_sim / (1 - x4)
                            End If
                            If xConfig(2) Then
                                H1 = (mTOT * x4 * H4ECO + (mTOT * (1 - x4) - mTK_LT) * H7dot + mTK_LT * H3_LT) / mTOT
                            Else
                                H1 = x4 * H4ECO + (1 - x4) * H7dot
                            End If
                        End If

                    Else
                        ' Without FGBIHE, or with xConfig(0), ECO off only resets H4 and H5 to H3
                        ' on the first pass, and mTOT follows from the (1 - x4) share.
                        If it_EcoOff = 1 Then
                            H9 = H8s
                            H3med = H3
                            H5 = H3med
                            H4 = H5
                            x4 = (H4 - H5s) / (H8s - H5s)
                            mTOT = mTK_sim / (1 - x4)
                        End If
                        If xConfig(2) Then
                            H1 = (mTOT * x4 * H9 + (mTOT * (1 - x4) - mTK_LT) * H7dot + mTK_LT * H2_LT) / mTOT
                        Else
                            H1 = x4 * H9 + (1 - x4) * H7dot
                        End If
                    End If
                End If

            ElseIf xConfig(2) Then  'LT ciclo

                If Not xConfig(0) Then
                    ' LT without ECO: the mix uses H4ECO when the last configuration was 2 or 3
                    ' and H9 otherwise, with the LT stream entering at H2_LT.
                    If FGBOHConfig = 2 OrElse FGBOHConfig = 3 Then H1 = (mTOT * x4 * H4ECO + (mTOT * (1 - x4) - mTK_LT) * H7dot + mTK_LT * H2_LT) / mTOT _
                    Else H1 = (mTOT * x4 * H9 + (mTOT * (1 - x4) - mTK_LT) * H7dot + mTK_LT * H2_LT) / mTOT
                Else
                    ' Both xConfig(0) and LT are active, so mSK is removed from the (1 - x4) share
                    ' and from the denominator.
                    H1 = (mTOT * x4 * H9 + (mTOT * (1 - x4) - mTK_LT - mSK) * H7dot + mTK_LT * H2_LT) / (mTOT - mSK)
                End If

            ElseIf xConfig(0) Then
                H1 = (mTOT * x4 * H9 + (mTOT * (1 - x4) - mSK) * H7dot) / (mTOT - mSK)
                ' Stall detection as in the max-ECO branch, skipped on the first pass because
                ' itH1_old still holds the starting value there.
                If it0_MT > 0 AndAlso H1 >= itH1_old Then
                    it0_ECO = it0_ECO + 1
                    If (it0_ECO = n_it) Then it0_frequency_MT = 1
                Else
                    it0_ECO = 0
                End If
            End If

            ' H1 is written to the suction point before the MT routine and MassFlow are called
            ' with p.
            If Not xConfig(3) AndAlso Not xConfig(0) Then
                p(id(p, "1")).Calc("ph", pHP, H1)
            Else
                p(id(p, "MT1.1")).Calc("ph", pHP, H1)
            End If
            ' The MT routine is offered the flow left after ECO and MT2.1. The frequency routine
            ' is skipped once it0_frequency_MT is set; the step routine is never skipped.
            If (MT(0).isCapaFlex) Then
                SeasonalMTStep(p, CompTK, mTOT - mECO - mSK, False)
            Else
                If it0_frequency_MT = 0 Then SeasonalMTFrequency(p, CompTK, mTOT - mECO - mSK, 0, True)
            End If

            If Not xConfig(3) AndAlso Not xConfig(0) Then
                mTK = MassFlow(p(id(p, "1")), p(id(p, "3")), p(id(p, "0")), CompTK, "1", -1)
            Else
                mTK = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), CompTK, "1", -1)
            End If
            mTKmaxstart = MaxMassFlow_MT(p, CompTK, "1")    'max mTK al tempo in ambito di ciclo
            ' mTOT is rebuilt from the parts each pass, replacing any balance value set earlier in
            ' this pass. Only the mECO > 0 balances below can change it again before the
            ' convergence test.
            mTOT = mTK + mECO + mSK
            mTOTmax = MaxMassFlow(p, CompTK)
            If (mECO > 0) Then
                ' These coefficients are built only on the first max-ECO pass and reused on later
                ' passes. A12 and D12 are heat flows of mECOmax / 3600 times an enthalpy
                ' difference.
                If (xConfig(3) AndAlso (mECO = mECOmax AndAlso isFGBIHE AndAlso it_NegativeEcoMaxMass = 1)) Then
                    A10 = (H3ECO - H3AC) / (H8s - H5s)
                    B10 = H5s * A10
                    A12 = mECOmax / 3600 * (H3ECO - H3AC)
                    If FGBOHConfig = 3 Then
                        ' For configuration 3, B12 and C12 become enthalpy ratios and D12 holds
                        ' the ECOOH heat flow; the other configurations keep B12 as an mTK_sim
                        ' heat flow and C12 as the ECOOH heat flow.
                        B12 = (H5s - H7) / (H8s - H5s)
                        C12 = H8s * B12
                        If (Eco.ECOOH > 0) Then D12 = mECOmax / 3600 * (H8ECO - H8s)
                    Else
                        B12 = mTK_sim / 3600 * (H8s - H5s)
                        C12 = mECOmax / 3600 * (H8ECO - H8s)
                    End If
                End If

                'QUINTO STEP
                If (xConfig(3) AndAlso Eco.ECOOH > 0) Then
                    ' ECO with ECOOH > 0 and no AC: the ECOOH heat H8ECO - H8s is taken from H3 to
                    ' give H3med.
                    If (Not Eco.isAC) Then
                        If ((mECO = mECOmax AndAlso isFGBIHE) OrElse it0_frequency_ECO = 3) Then
                            If FGBOHConfig = 1 Then
                                ' Under configuration 1, the drop is scaled by x4 rather than by
                                ' mECO / mTOT, and H4 and H5 equal H3med.
                                H3med = H3 - x4 * (H8ECO - H8s)
                                H5 = H3med
                                H4 = H5
                                x4 = (H4 - H5s) / (H8s - H5s)
                            ElseIf FGBOHConfig = 2 Then
                                If it_NegativeEcoMaxMass = 1 Then
                                    ' This is the closed-form mTOT from the linear balances in
                                    ' A10, B10, A12, B12 and C12. H3med and H4 are then backed out
                                    ' of it by dividing the heat flows by mTOT / 3600.
                                    mTOT = (A12 + B12 - C12 + A10 * B12) / (H8s * A10 - B10 - H3 + H8s) * 3600
                                    H3med = (mTOT / 3600 * H3 - C12) / (mTOT / 3600)
                                    H5 = H3med
                                    H4 = (mTOT / 3600 * H8s - B12) / (mTOT / 3600)
                                    x4 = (H4 - H5s) / (H8s - H5s)
                                Else
                                    H3med = H3 - mECO * (H8ECO - H8s) / mTOT
                                    H5 = H3med
                                    ' With mTOT fixed, H4 is solved from the A10/B10 relation and
                                    ' the A12 heat flow, and x4 follows from H4.
                                    H4 = (mTOT / 3600 * H3med + mTOT / 3600 * B10 + A12) / (mTOT / 3600 * A10 + mTOT / 3600)
                                    x4 = (H4 - H5s) / (H8s - H5s)
                                End If
                            ElseIf FGBOHConfig = 3 Then
                                If it_NegativeEcoMaxMass = 1 Then
                                    If Not xConfig(2) Then
                                        ' This closed form also carries the MT(0).Q load. H5med
                                        ' then follows from H7 - MT(0).Q / (mTOT / 3600 * (1 -
                                        ' x4)).
                                        mTOT = (MT(0).Q + A12 + A10 * D12 + B12 * D12) / (H3 * A10 - B10 - C12 + H3 * B12) * 3600
                                        H3med = H3 - mECO * (H8ECO - H8s) / mTOT
                                        H5 = H3med
                                        H4 = H5
                                        x4 = (H4 - H5s) / (H8s - H5s)
                                        H5med = H7 - MT(0).Q / (mTOT / 3600 * (1 - x4))
                                        H6 = H5med
                                    Else
                                        itH5med_old = H5s
                                        ' The inner loop uses itmTOT_old as its own history, so
                                        ' the outer value is saved here and restored afterwards to
                                        ' keep the outer convergence test meaningful.
                                        Dim itmTOT_outer As Double = itmTOT_old
                                        Do Until Abs(itH3med_old - H3med) < tol_H3 And Abs(itmTOT_old - mTOT) < tol_H3 And Abs(itH5med_old - H5med) < tol_H3 Or It_H3 > 50
                                            itH3med_old = H3med
                                            itH4_old = H4
                                            itH5med_old = H5med
                                            itmTOT_old = mTOT
                                            H3med = H3 - mECO * (H8ECO - H8s) / mTOT
                                            H5 = H3med
                                            H4 = H5
                                            x4 = (H4 - H5s) / (H8s - H5s)
                                            ' This is the H5med balance: the heat H3ECO - H3AC,
                                            ' carried by the share x4 - mECO / mTOT, is taken from
                                            ' the (1 - x4) share starting at H5s.
                                            H5med = H5s - (x4 - mECO / mTOT) * ((H3ECO - H3AC) / (1 - x4))
                                            H6 = H5med
                                            If xB.IHEOH > 0 Then
                                                dHsubcool = H5med - H1_LT + H6_LT
                                                H4_LT = dHsubcool
                                            Else
                                                H4_LT = H5med
                                            End If
                                            ' mTOT is the flow whose (1 - x4) share covers both
                                            ' loads. For example, MT(0).Q = 6000 over 200 plus
                                            ' Boost.Q = 2000 over 100 gives 50; with x4 = 0.5 that
                                            ' is 100 * 3600 = 360000.
                                            mTOT = (MT(0).Q / (H7 - H6) + Boost.Q / (H5_LT - H4_LT)) / (1 - x4) * 3600
                                            It_H3 = It_H3 + 1
                                        Loop
                                        itmTOT_old = itmTOT_outer
                                    End If
                                Else
                                    If Not xConfig(2) Then
                                        H3med = H3 - mECO * (H8ECO - H8s) / mTOT
                                        H5 = H3med
                                        H4 = H5
                                        x4 = (H4 - H5s) / (H8s - H5s)
                                        H5med = H5s - (x4 - mECO / mTOT) * ((H3ECO - H3AC) / (1 - x4))
                                        H6 = H5med
                                    Else
                                        ' On later passes, with LT, the same chain runs once per
                                        ' outer pass instead of to convergence, and mTOT is left
                                        ' to MassFlow.
                                        H3med = H3 - mECO * (H8ECO - H8s) / mTOT
                                        H5 = H3med
                                        H4 = H5
                                        x4 = (H4 - H5s) / (H8s - H5s)
                                        H5med = H5s - (x4 - mECO / mTOT) * ((H3ECO - H3AC) / (1 - x4))
                                        H6 = H5med
                                        If xB.IHEOH > 0 Then
                                            dHsubcool = H5med - H1_LT + H6_LT
                                            H4_LT = dHsubcool
                                        Else
                                            H4_LT = H5med
                                        End If
                                    End If
                                End If
                            End If

                        Else
                            If FGBOHConfig = 1 AndAlso isFGBIHE Then
                                ' Below the maximum, configuration 1 with FGBIHE scales the ECOOH
                                ' drop by x4; every other case scales it by mECO / mTOT.
                                H3med = H3 - x4 * (H8ECO - H8s)
                            Else
                                H3med = H3 - mECO * (H8ECO - H8s) / mTOT
                            End If
                            H5 = H3med
                            H4 = H5
                            x4 = (H4 - H5s) / (H8s - H5s)
                        End If

                    Else        'If (Eco.isAC) Then
                        ' The AC duty is at target and ECO is below its maximum, so HAC adds QAC *
                        ' 1000 / (mTOT / 3600) to the liquid side. For example, QAC = 2 and mTOT =
                        ' 3600 add 2000.
                        If (Eco.QAC = Eco.Qtarget AndAlso (mECO < mECOmax)) Then
                            If FGBOHConfig = 1 AndAlso isFGBIHE Then
                                A10 = (H8ECO - H8s) / (H8s - H5s)
                                B10 = H5s * A10
                                ' This solves H3med = H3 - (H4 - H5s) * A10 and HAC = H3med + duty
                                ' together, so that HAC, H4 and H3med agree.
                                HAC = (Eco.QAC * 1000 / (mTOT / 3600) + H3 + B10) / (1 + A10)
                                H4 = HAC
                                H3med = H3 - (H4 - H5s) * A10
                                H5 = H3med
                                x4 = (H4 - H5s) / (H8s - H5s)
                            Else
                                H3med = H3 - mECO * (H8ECO - H8s) / mTOT
                                H5 = H3med
                                HAC = H5 + Eco.QAC * 1000 / (mTOT / 3600)
                                H4 = HAC
                                x4 = (H4 - H5s) / (H8s - H5s)
                            End If
                        Else
                            If ((mECO = mECOmax AndAlso isFGBIHE) OrElse it0_frequency_ECO = 3) Then
                                If FGBOHConfig = 1 Then
                                    ' H4 is chosen so that x4 = 1 - mTK_sim / mTOT. For example,
                                    ' mTK_sim = 70 and mTOT = 100 give x4 = 0.3.
                                    H4 = H8s - mTK_sim * (H8s - H5s) / mTOT
                                    x4 = (H4 - H5s) / (H8s - H5s)
                                    HAC = H4
                                    H3med = H3 - x4 * (H8ECO - H8s)
                                    H5 = H3med
                                ElseIf FGBOHConfig = 2 Then
                                    If it_NegativeEcoMaxMass = 1 Then
                                        ' Same closed form as the non-AC configuration-2 case,
                                        ' with the AC duty Eco.QAC * 1000 added to the numerator.
                                        mTOT = (Eco.QAC * 1000 + A12 + B12 - C12 + A10 * B12) / (H8s * A10 - B10 - H3 + H8s) * 3600
                                        H3med = (mTOT / 3600 * H3 - C12) / (mTOT / 3600)
                                        H5 = H3med
                                        HAC = (Eco.QAC * 1000 + mTOT / 3600 * H3med) / (mTOT / 3600)
                                        H4 = (mTOT / 3600 * H8s - B12) / (mTOT / 3600)
                                        x4 = (H4 - H5s) / (H8s - H5s)
                                    Else
                                        H4 = H8s - mTK_sim * (H8s - H5s) / mTOT
                                        x4 = (H4 - H5s) / (H8s - H5s)
                                        HAC = H4 + (x4 - mECO / mTOT) * (H3ECO - H3AC)
                                        H3med = H3 - mECO * (H8ECO - H8s) / mTOT
                                        H5 = H3med
                                    End If
                                ElseIf FGBOHConfig = 3 Then
                                    If Not xConfig(2) Then
                                        If it_NegativeEcoMaxMass = 1 Then
                                            ' The AC duty enters the numerator weighted by A10 +
                                            ' B12; H3med is then found by removing D12 and HAC by
                                            ' adding the duty back.
                                            mTOT = (MT(0).Q - Eco.QAC * 1000 * (A10 + B12) + A12 + A10 * D12 + B12 * D12) / (H3 * A10 - B10 - C12 + H3 * B12) * 3600
                                            H3med = (mTOT / 3600 * H3 - D12) / (mTOT / 3600)
                                            H5 = H3med
                                            HAC = (mTOT / 3600 * H3med + Eco.QAC * 1000) / (mTOT / 3600)
                                            H4 = HAC
                                            x4 = (H4 - H5s) / (H8s - H5s)
                                            H5med = H7 - MT(0).Q / (mTOT / 3600 * (1 - x4))
                                            H6 = H5med
                                        Else
                                            H3med = H3 - mECO * (H8ECO - H8s) / mTOT
                                            H5 = H3med
                                            A10 = (H3ECO - H3AC) / (H7 - H5s) - 1
                                            B10 = MT(0).Q / (mTOT / 3600 * (H7 - H5s))
                                            A12 = mECO * (H3ECO - H3AC) / (mTOT * (H7 - H5s)) - 1
                                            ' x4 is where both H5med expressions agree: H7 - Q /
                                            ' (m * (1 - x4)) and H5s - (x4 - mECO / mTOT) * (H3ECO
                                            ' - H3AC) / (1 - x4). Multiplying through by (1 - x4)
                                            ' gives a linear equation solved as (B10 + A12) / A10.
                                            x4 = (B10 + A12) / A10
                                            H4 = H5s + x4 * (H8s - H5s)
                                            HAC = H4
                                            H5med = H7 - MT(0).Q / (mTOT / 3600 * (1 - x4))
                                            H6 = H5med
                                        End If
                                    Else
                                        If it_NegativeEcoMaxMass = 1 Then
                                            itH5med_old = H5s
                                            ' The outer itmTOT_old is saved because the loop
                                            ' condition and body reuse it; it is restored after
                                            ' the loop.
                                            Dim itmTOT_outer As Double = itmTOT_old
                                            Do Until Abs(itH4_old - H4) < tol_H3 And Abs(itmTOT_old - mTOT) < tol_H3 And Abs(itH5med_old - H5med) < tol_H3 And Abs(itH3med_old - H3med) < tol_H3 Or It_H3 > 50
                                                itH3med_old = H3med
                                                itH4_old = H4
                                                itH5med_old = H5med
                                                itmTOT_old = mTOT
                                                H3med = H3 - mECO * (H8ECO - H8s) / mTOT
                                                H5 = H3med
                                                HAC = (Eco.QAC * 1000 + mTOT / 3600 * H5) / (mTOT / 3600)
                                                H4 = HAC
                                                x4 = (H4 - H5s) / (H8s - H5s)
                                                H5med = H5s - (x4 - mECO / mTOT) * ((H3ECO - H3AC) / (1 - x4))
                                                H6 = H5med
                                                If xB.IHEOH > 0 Then
                                                    dHsubcool = H5med - H1_LT + H6_LT
                                                    H4_LT = dHsubcool
                                                Else
                                                    H4_LT = H5med
                                                End If
                                                mTOT = (MT(0).Q / (H7 - H6) + Boost.Q / (H5_LT - H4_LT)) / (1 - x4) * 3600
                                                It_H3 = It_H3 + 1
                                            Loop
                                            itmTOT_old = itmTOT_outer
                                        Else
                                            H3med = H3 - mECO * (H8ECO - H8s) / mTOT
                                            H5 = H3med
                                            It_H3 = 0
                                            itH5med_old = H5s
                                            ' With LT on later passes, mTOT stays at the MassFlow
                                            ' value, and x4 is iterated from the loads until H4
                                            ' and H5med settle.
                                            Do Until Abs(itH4_old - H4) < tol_H3 And Abs(itH5med_old - H5med) < tol_H3 Or It_H3 > 50
                                                itH4_old = H4
                                                itH5med_old = H5med
                                                H6 = H5med
                                                ' x4 is whatever fraction is left once the flow
                                                ' needed by the MT and Boost loads is taken from
                                                ' mTOT / 3600.
                                                x4 = 1 - (MT(0).Q / (H7 - H6) + Boost.Q / (H5_LT - H4_LT)) / (mTOT / 3600)
                                                H4 = H5s + x4 * (H8s - H5s)
                                                H5med = H5s - (x4 - mECO / mTOT) * ((H3ECO - H3AC) / (1 - x4))
                                                If xB.IHEOH > 0 Then
                                                    dHsubcool = H5med - H1_LT + H6_LT
                                                    H4_LT = dHsubcool
                                                Else
                                                    H4_LT = H5med
                                                End If
                                                It_H3 = It_H3 + 1
                                            Loop
                                            HAC = H4
                                        End If
                                    End If
                                End If
                            Else
                                H3med = H3 - mECO * (H8ECO - H8s) / mTOT
                                H5 = H3med
                                ' Not at the maximum: H4 and x4 follow from x4 = 1 - mTK_sim /
                                ' mTOT, and HAC equals H4.
                                HAC = H8s - mTK_sim * (H8s - H5s) / mTOT
                                H4 = HAC
                                x4 = (H4 - H5s) / (H8s - H5s)
                            End If
                        End If

                    End If
                ElseIf (xConfig(3)) Then
                    ' AC without ECOOH: H3med keeps its earlier value and no ECOOH drop is
                    ' applied, so HAC is built on it directly.
                    If (Eco.isAC) Then
                        If (Eco.QAC = Eco.Qtarget AndAlso (mECO < mECOmax)) Then
                            HAC = H3med + Eco.QAC * 1000 / (mTOT / 3600)
                            H4 = HAC
                            x4 = (H4 - H5s) / (H8s - H5s)
                        Else
                            If ((mECO = mECOmax AndAlso isFGBIHE) OrElse it0_frequency_ECO = 3) Then
                                If it_NegativeEcoMaxMass = 1 Then
                                    If FGBOHConfig = 3 Then
                                        If Not xConfig(2) Then
                                            ' This is the configuration-3 closed form with ECOOH
                                            ' absent, so the D12 terms drop out and H3med replaces
                                            ' H3.
                                            mTOT = (MT(0).Q - Eco.QAC * 1000 * (B12 + A10)) / (H3med * A10 - B10 - C12 + H3med * B12) * 3600
                                            HAC = (Eco.QAC * 1000 + mTOT / 3600 * H3med) / (mTOT / 3600)
                                            H4 = HAC
                                            x4 = (H4 - H5s) / (H8s - H5s)
                                            H5med = H7 - MT(0).Q / (mTOT / 3600 * (1 - x4))
                                            H6 = H5med
                                        Else
                                            itH5med_old = H5s
                                            ' Same save and restore of itmTOT_old as the other
                                            ' inner loops; here only HAC, x4 and H5med are
                                            ' iterated, with H3med held fixed.
                                            Dim itmTOT_outer As Double = itmTOT_old
                                            Do Until Abs(itH4_old - H4) < tol_H3 And Abs(itmTOT_old - mTOT) < tol_H3 And Abs(itH5med_old - H5med) < tol_H3 Or It_H3 > 50
                                                itH4_old = H4
                                                itH5med_old = H5med
                                                itmTOT_old = mTOT
                                                HAC = (Eco.QAC * 1000 + mTOT / 3600 * H3med) / (mTOT / 3600)
                                                H4 = HAC
                                                x4 = (H4 - H5s) / (H8s - H5s)
                                                H5med = H5s - (x4 - mECO / mTOT) * ((H3ECO - H3AC) / (1 - x4))
                                                H6 = H5med
                                                If xB.IHEOH > 0 Then
                                                    dHsubcool = H5med - H1_LT + H6_LT
                                                    H4_LT = dHsubcool
                                                Else
                                                    H4_LT = H5med
                                                End If
                                                mTOT = (MT(0).Q / (H7 - H6) + Boost.Q / (H5_LT - H4_LT)) / (1 - x4) * 3600
                                                It_H3 = It_H3 + 1
                                            Loop
                                            itmTOT_old = itmTOT_outer
                                        End If
                                    Else
                                        ' Configurations 1 and 2 take mTOT in closed form with the
                                        ' AC duty, using H3ECOmed in place of H3.
                                        mTOT = (Eco.QAC * 1000 + B12 + A12 + A10 * B12) / (H8s * A10 - B10 - H3ECOmed + H8s) * 3600
                                        H4 = (mTOT / 3600 * H8s - B12) / (mTOT / 3600)
                                        HAC = H4
                                        x4 = (H4 - H5s) / (H8s - H5s)
                                    End If
                                Else
                                    If FGBOHConfig = 1 Then
                                        H4 = H8s - mTK_sim * (H8s - H5s) / mTOT
                                        x4 = (H4 - H5s) / (H8s - H5s)
                                        ' In configuration 1 on later passes, H3med is lowered by
                                        ' the ECO heat carried by the share x4 - mECO / mTOT.
                                        H3med = H3 - (x4 - mECO / mTOT) * (H3ECO - H3AC)
                                        H5 = H3med
                                        HAC = H4
                                    ElseIf FGBOHConfig = 2 Then
                                        H4 = H8s - mTK_sim * (H8s - H5s) / mTOT
                                        x4 = (H4 - H5s) / (H8s - H5s)
                                        HAC = H4 + (x4 - mECO / mTOT) * (H3ECO - H3AC)
                                    Else
                                        If Not xConfig(2) Then
                                            ' Same linear solve for x4 as in the ECOOH case,
                                            ' reusing A10, B10 and A12 as scratch.
                                            A10 = (H3ECO - H3AC) / (H7 - H5s) - 1
                                            B10 = MT(0).Q / (mTOT / 3600 * (H7 - H5s))
                                            A12 = mECO * (H3ECO - H3AC) / (mTOT * (H7 - H5s)) - 1
                                            x4 = (B10 + A12) / A10
                                            H4 = H5s + x4 * (H8s - H5s)
                                            HAC = H4
                                            H5med = H7 - MT(0).Q / (mTOT / 3600 * (1 - x4))
                                            H6 = H5med
                                        Else
                                            It_H3 = 0
                                            itH5med_old = H5s
                                            Do Until Abs(itH4_old - H4) < tol_H3 And Abs(itH5med_old - H5med) < tol_H3 Or It_H3 > 50
                                                itH4_old = H4
                                                itH5med_old = H5med
                                                ' H5med from the previous inner pass stands in for
                                                ' H6 in the MT load term.
                                                x4 = 1 - (MT(0).Q / (H7 - H5med) + Boost.Q / (H5_LT - H4_LT)) / (mTOT / 3600)
                                                H4 = H5s + x4 * (H8s - H5s)
                                                H5med = H5s - (x4 - mECO / mTOT) * ((H3ECO - H3AC) / (1 - x4))
                                                H6 = H5med
                                                If xB.IHEOH > 0 Then
                                                    dHsubcool = H5med - H1_LT + H6_LT
                                                    H4_LT = dHsubcool
                                                Else
                                                    H4_LT = H5med
                                                End If
                                                It_H3 = It_H3 + 1
                                            Loop
                                            HAC = H4
                                        End If
                                    End If
                                End If
                            Else
                                ' Not at the maximum: HAC, H4 and x4 follow from x4 = 1 - mTK_sim
                                ' / mTOT.
                                HAC = H8s - mTK_sim * (H8s - H5s) / mTOT
                                H4 = HAC
                                x4 = (H4 - H5s) / (H8s - H5s)
                            End If
                        End If
                    Else
                        ' No ECOOH and no AC: x4 stays at its last value in configuration 3, and
                        ' only H5med, H6 and mTOT are balanced.
                        If ((mECO = mECOmax AndAlso isFGBIHE) OrElse it0_frequency_ECO = 3) Then
                            If it_NegativeEcoMaxMass = 1 Then
                                If FGBOHConfig = 3 Then
                                    If Not xConfig(2) Then
                                        A10 = (H3ECO - H3AC) / (1 - x4)
                                        B10 = x4 * A10
                                        A12 = MT(0).Q / (1 - x4)
                                        ' Equating H7 - A12 / m with H5s - B10 + (mECO / 3600) *
                                        ' A10 / m, where m = mTOT / 3600, gives m = (mECO / 3600 *
                                        ' A10 + A12) / (H7 - H5s + B10).
                                        mTOT = (mECO / 3600 * A10 + A12) / (B10 - H5s + H7) * 3600
                                        H5med = (mTOT / 3600 * H7 - A12) / (mTOT / 3600)
                                        H6 = H5med
                                    Else
                                        itH5med_old = H5s
                                        Dim itmTOT_outer As Double = itmTOT_old
                                        Do Until Abs(itmTOT_old - mTOT) < tol_H3 And Abs(itH5med_old - H5med) < tol_H3 Or It_H3 > 50
                                            itH5med_old = H5med
                                            itmTOT_old = mTOT
                                            H5med = H5s - (x4 - mECO / mTOT) * ((H3ECO - H3AC) / (1 - x4))
                                            H6 = H5med
                                            If xB.IHEOH > 0 Then
                                                dHsubcool = H5med - H1_LT + H6_LT
                                                H4_LT = dHsubcool
                                            Else
                                                H4_LT = H5med
                                            End If
                                            mTOT = (MT(0).Q / (H7 - H6) + Boost.Q / (H5_LT - H4_LT)) / (1 - x4) * 3600
                                            It_H3 = It_H3 + 1
                                        Loop
                                        itmTOT_old = itmTOT_outer
                                    End If
                                Else
                                    ' Configurations 1 and 2 use the same closed form as the AC
                                    ' case, without the duty term.
                                    mTOT = (A12 + B12 + A10 * B12) / (H8s * A10 - B10 - H3ECOmed + H8s) * 3600
                                    H4 = (mTOT / 3600 * H8s - B12) / (mTOT / 3600)
                                    x4 = (H4 - H5s) / (H8s - H5s)
                                End If
                            Else
                                If FGBOHConfig = 3 Then
                                    If Not xConfig(2) Then
                                        ' A10 and B10 are not set in this pass; they carry the
                                        ' values from an earlier pass, so the x4 inside them is
                                        ' the x4 from that pass.
                                        H5med = H5s - (B10 - mECO * A10 / mTOT)
                                        H6 = H5med
                                    Else
                                        H5med = H5s - (x4 - mECO / mTOT) * ((H3ECO - H3AC) / (1 - x4))
                                        H6 = H5med
                                        If xB.IHEOH > 0 Then
                                            dHsubcool = H5med - H1_LT + H6_LT
                                            H4_LT = dHsubcool
                                        Else
                                            H4_LT = H5med
                                        End If
                                    End If
                                Else
                                    ' H4 is solved from the A10/B10 relation with H3ECOmed as the
                                    ' liquid-side enthalpy and A12 as the ECO heat flow.
                                    H4 = (mTOT / 3600 * H3ECOmed + mTOT / 3600 * B10 + A12) / (mTOT / 3600 * A10 + mTOT / 3600)
                                    x4 = (H4 - H5s) / (H8s - H5s)
                                End If
                            End If
                        End If
                    End If

                End If

            End If
            ' it0_MT counts outer passes. Besides capping the loop, it lets the xConfig(0)-only
            ' stall test skip the first pass.
            it0_MT = it0_MT + 1

            ' If H1 returns exactly to its value from two passes back while mTK rises, the ECO
            ' routine is frozen so the loop can settle.
            If H1 = itH1_oldold AndAlso mTK > mTK_old Then it0_EcoFixed = 1

        End While

        If Not xConfig(3) Then
            ' Without the ECO branch, only the suction flow is stored, on the same point chosen at
            ' entry.
            If xConfig(0) Then p(id(p, "MT1.1")).m = mTK Else p(id(p, "1")).m = mTK
        Else
            p(id(p, "E1")).m = mECO
            p(id(p, "MT1.1")).m = mTK
            p(id(p, "3")).m = mTOT
            ' Point "3" takes the total flow and H3med at xpHD, point "4" takes H4 at xpMD, and
            ' point "9" takes H9 at pHP.
            p(id(p, "3")).Calc("ph", xpHD, H3med)
            p(id(p, "4")).Calc("ph", xpMD, H4)
            p(id(p, "9")).Calc("ph", pHP, H9)
            ' While ECO has never been off, 4' and AC are written only for the combinations whose
            ' balances computed H5 and HAC.
            If (it_EcoOff = 0) Then
                If (Eco.ECOOH > 0) Then
                    If Eco.isAC Then
                        p(id(p, "4'")).Calc("ph", xpMD, H5)
                        p(id(p, "AC")).Calc("ph", xpMD, HAC)
                    Else
                        p(id(p, "4'")).Calc("ph", xpMD, H5)
                    End If
                Else
                    If (Eco.isAC) Then
                        If (mECO = mECOmax AndAlso FGBOHConfig = 1 AndAlso isFGBIHE) Then
                            p(id(p, "4'")).Calc("ph", xpMD, H5)
                        End If
                        p(id(p, "AC")).Calc("ph", xpMD, HAC)
                    End If
                End If
            Else
                ' After ECO has been off, both 4' and AC take H5, since no AC duty is applied.
                p(id(p, "4'")).Calc("ph", xpMD, H5)
                p(id(p, "AC")).Calc("ph", xpMD, H5)
            End If
            ' By De Morgan, this is (mECO = mECOmax AndAlso isFGBIHE) OrElse it0_frequency_ECO = 3
            ' OrElse it_EcoOff > 0: the cases that computed H8ECO or H4ECO.
            If Not ((mECO <> mECOmax OrElse Not isFGBIHE) AndAlso it0_frequency_ECO <> 3) OrElse it_EcoOff > 0 Then
                If (FGBOHConfig = 1) Then
                    p(id(p, "8'")).Calc("ph", xpMD, H8ECO)
                    p(id(p, "8")).Calc("ph", xpMD, H8ECO)
                ElseIf FGBOHConfig = 2 Then
                    p(id(p, "10")).Calc("ph", pHP, H4ECO)
                Else
                    p(id(p, "10")).Calc("ph", pHP, H4ECO)
                    ' In configuration 3 with LT, the LT3 point takes the last H4_LT, and 5' is
                    ' rewritten from dHsubcool when IHEOH > 0.
                    If xConfig(2) Then
                        p(id(p, "LT3")).Calc("ph", pLT, H4_LT)
                        If xB.IHEOH > 0 Then p(id(p, "5'")).Calc("ph", xpMD, dHsubcool)
                    End If
                End If
            End If
            ' Only configuration 3 moves H5med and H6, so points "5" and "6" are rewritten only
            ' then.
            If FGBOHConfig = 3 Then
                p(id(p, "5")).Calc("ph", xpMD, H5med)
                p(id(p, "6")).Calc("ph", pHP, H6)
            End If
        End If

    End Sub

End Class
