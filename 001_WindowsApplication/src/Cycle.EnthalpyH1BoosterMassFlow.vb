' Finds the enthalpy of a mixed suction stream by fixed-point iteration and computes compressor
' mass flows from compressor tables. Each enthalpy function first mixes flows by weighting
' enthalpies by mass. It then re-evaluates a suction working point at that enthalpy through
' Calc("ph"), recomputes the compressor flow with MassFlow, and remixes until successive
' enthalpies agree within a tolerance. MassFlow reads speed, step and count settings from the
' shared MT, Eco or Boost objects, so MaxMassFlow and MaxMassFlow_MT overwrite those settings,
' call MassFlow, and then put them back. The working-point list p is changed in place (Calc and
' .m), so callers see the converged state afterwards.
Imports MathNet.Numerics

Partial Public Class Cycle

    ''' <summary>
    ''' Returns the enthalpy at MT1.1. When the E1 flow already covers the x4 share of the total, E1
    ''' is zeroed and the x4 share is fed in instead. Otherwise E1 is kept and only the shortfall is
    ''' added. Either way MT1.1 is recomputed each pass.
    ''' </summary>
    Private Function CalcEnthalpyH1ECO_MT2(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor), Optional ByVal Config As String = "2") As Double 'extended economizer parallel compressos with midterm connected to one rack
        Dim mEco As Double, mMT1 As Double, mMT2 As Double, mMT3 As Double, mTOT As Double, xpsuc As Double, x4 As Double, mEV As Double, mNewEco As Double, mNewTot As Double, DeltaM As Double
        Dim vH1ECO As Double
        Dim H1 As Double

        ' mMT3 is only assigned when Config = "3", so in every other case it keeps its Double
        ' default of 0 in all the sums below.
        mMT1 = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), CompTK, "1")
        mMT2 = MassFlow(p(id(p, "MT2.1")), p(id(p, "3")), p(id(p, "MT2.0")), CompTK, "2")
        If Config = "3" Then
            mMT3 = MassFlow(p(id(p, "MT3.1")), p(id(p, "3")), p(id(p, "MT3.0")), CompTK, "3")
        End If
        mEco = MassFlow(p(id(p, "E1")), p(id(p, "3")), p(id(p, "E0")), CompTK, "E")
        ' Side effect: the computed E1 flow is stored in the shared list and may later be set back
        ' to 0.
        p(id(p, "E1")).m = mEco
        mTOT = mMT1 + mMT2 + mMT3 + mEco
        x4 = p(id(p, "4")).Q
        xpsuc = p(id(p, "MT1.1")).p

        ' Share of the total flow at quality x4. For example, mTOT = 1.0 and x4 = 0.2 give 0.2.
        vH1ECO = mTOT * x4

        ' With the numbers above, mEco = 0.3 exceeds 0.2, so this branch runs, and E1 is dropped
        ' from the total.
        If mEco > vH1ECO Then
            'there is more than enough, inject only necessary
            p(id(p, "E1")).m = 0
            mTOT = mMT1 + mMT2 + mMT3
            mEV = mTOT * x4
            mNewEco = mEV
            mNewTot = mTOT * (1 - x4)
            DeltaM = 0
            ' Mixes what is left of the liquid share, after MT2 and MT3 take theirs, at the 7'
            ' enthalpy with the flash share at the 9 enthalpy, per unit of mMT1. For example, mTOT
            ' = 1.0, x4 = 0.2, mMT2 = 0.3 and mMT3 = 0 give (0.5·h7' + 0.2·h9)/mMT1.
            H1 = ((mNewTot - mMT2 - mMT3) * p(id(p, "7'")).H + mNewEco * p(id(p, "9")).H) / mMT1
            ' DeltaM holds the previous H1, so the loop stops once two successive enthalpies
            ' differ by less than 1.
            Do Until Math.Abs(DeltaM - H1) < 1
                ' MT1.1 is re-evaluated at the fixed pressure xpsuc, read before the loop, and the
                ' trial H1, so MassFlow sees the new suction density.
                p(id(p, "MT1.1")).Calc("ph", xpsuc, H1)
                mMT1 = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), CompTK, "1")
                mTOT = mMT1 + mMT2 + mMT3
                mEV = mTOT * x4
                mNewEco = mEV
                mNewTot = mTOT * (1 - x4)
                DeltaM = H1
                H1 = ((mNewTot - mMT2 - mMT3) * p(id(p, "7'")).H + mNewEco * p(id(p, "9")).H) / mMT1
            Loop
            CalcEnthalpyH1ECO_MT2 = H1
        Else
            DeltaM = 0
            ' This branch starts from the current MT1.1 enthalpy rather than from a mixed
            ' estimate.
            H1 = p(id(p, "MT1.1")).H
            Do Until Math.Abs(DeltaM - H1) < 1
                p(id(p, "MT1.1")).Calc("ph", xpsuc, H1)
                mMT1 = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), CompTK, "1")
                mTOT = mMT1 + mMT2 + mMT3 + mEco
                mEV = mTOT * x4
                mNewEco = mEV - mEco
                mNewTot = mTOT * (1 - x4)
                ' mNewEco goes negative when mEco alone exceeds the x4 share. The other branch
                ' then sets mEco to 0, and it stays 0 for all later passes.
                If mNewEco >= 0 Then
                    DeltaM = H1
                    H1 = ((mNewTot - mMT2 - mMT3) * p(id(p, "7'")).H + mNewEco * p(id(p, "9")).H) / mMT1
                Else
                    'injection is not sufficient
                    mEco = 0
                    mTOT = mMT1 + mMT2 + mMT3 + mEco
                    mEV = mTOT * x4
                    mNewEco = mEV - mEco
                    mNewTot = mTOT * (1 - x4)
                    p(id(p, "E1")).m = 0
                    DeltaM = H1
                    H1 = ((mNewTot - mMT2 - mMT3) * p(id(p, "7'")).H + mNewEco * p(id(p, "9")).H) / mMT1
                End If
            Loop
            CalcEnthalpyH1ECO_MT2 = H1
        End If
    End Function

    ''' <summary>
    ''' Returns the enthalpy at point 1 as a mass-weighted mix of three streams: the x4 share of M1,
    ''' the Boost flow ML, and the remainder MTOT. x4 = -99 is a sentinel meaning the quality is
    ''' read from point 4.
    ''' </summary>
    Private Function CalcEnthalpyH1_B_MT1(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor), Optional ByVal x4 As Double = -99) As Double
        Dim M1 As Double, [ME] As Double, MTOT As Double, h9 As Double, h7p As Double, xpEco As Double
        Dim hsbh1 As Double, hsbho As Double
        Dim deltaH1 As Double
        Dim MTECOTOT As Double
        Dim POH As WorkingPoint

        Dim ML As Double = MassFlow(p(id(p, "LT1")), p(id(p, "LT2")), p(id(p, "LT0")), CompSK, "B")
        If x4 = -99 Then x4 = p(id(p, "4")).Q

        If frm_Main.isSeasonalCalc Then
            ' Total flow for the seasonal steps. For example, target 0.8, ML 0.1 and x4 0.1 give
            ' 0.9/0.9 = 1.0.
            MTECOTOT = (MassFlowTarget(p(id(p, "6")).H, p(id(p, "7")).H, "1") + ML) / (1 - x4)
            ' Point 1 is seeded at point-0 pressure with the 7' enthalpy before the seasonal step,
            ' so that step starts from a defined state.
            Call p(id(p, "1")).Calc("ph", p(id(p, "0")).p, p(id(p, "7'")).H)
            If MT(0).isCapaFlex Then
                Call SeasonalMTStep(p, CompTK, MTECOTOT, False)
            Else
                Call SeasonalMTFrequency(p, CompTK, MTECOTOT, 0, False)
            End If
        End If

        M1 = MassFlow(p(id(p, "7'")), p(id(p, "3")), p(id(p, "0")), CompTK, "1")
        [ME] = M1 * x4
        ' For example, M1 = 1.0, x4 = 0.2 and ML = 0.1 give ME = 0.2 and MTOT = 0.7. Because of
        ' this, the mixing denominator below always equals M1.
        MTOT = M1 - ([ME] + ML)
        ' POH is only assigned for FGBOHConfig 2 or 3, and it is only read inside the loop guarded
        ' by the same condition.
        If FGBOHConfig = 2 OrElse FGBOHConfig = 3 Then POH = p(id(p, "10"))
        h9 = p(id(p, "9")).H
        h7p = p(id(p, "7'")).H
        ' The Boost stream enthalpy is taken from LT2' when xB.isDOT is set, otherwise from LT2.
        If xB.isDOT Then 'with DOT
            hsbho = p(id(p, "LT2'")).H
        Else
            hsbho = p(id(p, "LT2")).H
        End If

        deltaH1 = 0
        ' First estimate, which always uses h9 for the ME stream, whatever the FGBOHConfig.
        hsbh1 = ([ME] * h9 + MTOT * h7p + ML * hsbho) / ([ME] + MTOT + ML)
        xpEco = p(id(p, "0")).p

        Dim freqStore As Integer = 0
        Dim fastMode As Boolean = False

        ' When MTOT is not positive, no iteration runs and the first estimate is returned.
        If MTOT > 0 Then
            ' In configs 2 and 3, the ME stream uses the point-10 enthalpy from the second
            ' estimate onward, and the seasonal step runs on every pass.
            If FGBOHConfig = 2 OrElse FGBOHConfig = 3 Then
                Do Until Math.Abs(deltaH1 - hsbh1) < 1 'condizione di convergenza : entalpia a monte della batteria uguale all'entalpia a monte nel ciclo, senza considerare come grandezza di controllo x4
                    p(id(p, "1")).Calc("ph", xpEco, hsbh1)

                    If frm_Main.isSeasonalCalc Then
                        If MT(0).isCapaFlex Then
                            Call SeasonalMTStep(p, CompTK, MTECOTOT, False)
                        Else
                            Call SeasonalMTFrequency(p, CompTK, MTECOTOT, 0, False)
                        End If
                    End If

                    M1 = MassFlow(p(id(p, "1")), p(id(p, "3")), p(id(p, "0")), CompTK, "1")
                    [ME] = M1 * x4
                    MTOT = M1 - ([ME] + ML)

                    deltaH1 = hsbh1
                    hsbh1 = ([ME] * POH.H + MTOT * h7p + ML * hsbho) / ([ME] + MTOT + ML)

                Loop
            Else
                ' In other configs the code converges first, then runs one seasonal step with
                ' True, and then converges again.
                fastMode = False
                Do Until Math.Abs(deltaH1 - hsbh1) < 1 'ripetere il giro , fino a che la differenza tra entalpia hsbh1 calcolata al giro precedente e l'entalpia hsbh1 calcolata al giro corrente è abbastanza piccola
                    Call p(id(p, "1")).Calc("ph", xpEco, hsbh1)

                    M1 = MassFlow(p(id(p, "1")), p(id(p, "3")), p(id(p, "0")), CompTK, "1")
                    [ME] = M1 * x4
                    MTOT = M1 - ([ME] + ML)

                    deltaH1 = hsbh1
                    hsbh1 = ([ME] * h9 + MTOT * h7p + ML * hsbho) / ([ME] + MTOT + ML)
                Loop

                If frm_Main.isSeasonalCalc Then
                    If MT(0).isCapaFlex Then
                        Call SeasonalMTStep(p, CompTK, MTECOTOT, True)
                    Else
                        Call SeasonalMTFrequency(p, CompTK, MTECOTOT, 0, True)
                    End If
                End If

                If Math.Abs(hsbh1 - deltaH1) > 1 Then fastMode = True

                ' Do…Loop Until always runs at least one pass, so point 1 and M1 are refreshed
                ' after the seasonal step changed the compressor state.
                Do
                    Call p(id(p, "1")).Calc("ph", xpEco, hsbh1)
                    M1 = MassFlow(p(id(p, "1")), p(id(p, "3")), p(id(p, "0")), CompTK, "1")
                    [ME] = M1 * x4
                    MTOT = M1 - ([ME] + ML)

                    deltaH1 = hsbh1
                    hsbh1 = ([ME] * h9 + MTOT * h7p + ML * hsbho) / ([ME] + MTOT + ML)
                Loop Until Math.Abs(deltaH1 - hsbh1) < 1
            End If
        End If
        CalcEnthalpyH1_B_MT1 = hsbh1
    End Function

    ''' <summary>
    ''' Seasonal variant with a tighter tolerance of 0.001. The counter stops it after at most 101
    ''' passes, and the last value is returned even if the tolerance was not met. mTOT = -99 and x4
    ''' = -99 are sentinels for values computed here.
    ''' </summary>
    Private Function CalcEnthalpyH1_B_MT1_Seasonal(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor), Optional ByVal x4 As Double = -99, Optional ByVal mTOT As Double = -99) As Double
        Dim tmpHS1 As Double = 0
        Dim deltaToll As Double = 0.001
        Dim counter As Integer = 0
        Dim xpEco As Double = p(id(p, "0")).p
        Dim h9 As Double = p(id(p, "9")).H
        Dim h7p As Double = p(id(p, "7'")).H
        Dim hs5 As Double
        ' hs5 is only set for FGBOHConfig 2 or 3, and it is only read under the same condition.
        If FGBOHConfig = 2 OrElse FGBOHConfig = 3 Then hs5 = p(id(p, "10")).H
        Dim hsbho As Double
        If xB.isDOT Then 'with DOT
            hsbho = p(id(p, "LT2'")).H
        Else
            hsbho = p(id(p, "LT2")).H
        End If
        Dim FGBLT As Double 'gas natural flashed by boost

        ' In seasonal mode the Boost flow is the value already stored on LT1. Otherwise it is
        ' computed with point 7, rather than LT2, as the discharge point.
        If frm_Main.isSeasonalCalc Then
            FGBLT = p(id(p, "LT1")).m
        Else
            FGBLT = MassFlow(p(id(p, "LT1")), p(id(p, "7")), p(id(p, "LT0")), CompSK, "B")
        End If
        Dim ML As Double
        If x4 = -99 Then x4 = p(id(p, "4")).Q

        ' The sentinel mTOT is replaced by the compressor-1 flow evaluated at point 7'.
        If mTOT = -99 Then mTOT = MassFlow(p(id(p, "7'")), p(id(p, "3")), p(id(p, "0")), CompTK, "1") ' M1
        If FGBOHConfig = 2 OrElse FGBOHConfig = 3 Then
            ' ML is used as an enthalpy here. For example, mTOT = 1.0, x4 = 0.2 and FGBLT = 0.1
            ' give 0.2·hs5 + 0.7·h7p + 0.1·hsbho.
            ML = (mTOT * x4 * hs5 + (mTOT * (1 - x4) - FGBLT) * h7p + FGBLT * hsbho) / mTOT
        Else
            ML = (mTOT * x4 * h9 + (mTOT * (1 - x4) - FGBLT) * h7p + FGBLT * hsbho) / mTOT
        End If

        Do Until Math.Abs(tmpHS1 - ML) < deltaToll Or counter > 100             'condizione di convergenza : entalpia a monte della batteria uguale all'entalpia a monte nel ciclo, senza considerare come grandezza di controllo x4
            ' Point 1 is re-evaluated at point-0 pressure and the trial enthalpy before the flow
            ' is recomputed.
            Call p(id(p, "1")).Calc("ph", xpEco, ML)

            If frm_Main.isSeasonalCalc Then
                If MT(0).isCapaFlex Then
                    Call SeasonalMTStep(p, CompTK, mTOT, False)
                Else
                    Call SeasonalMTFrequency(p, CompTK, mTOT, 0, True)
                End If
            End If

            '''/// ML ENTRANTE NEL CICLO
            'mTOT .... in ingresso in eva (ME + MTOT) 
            mTOT = MassFlow(p(id(p, "1")), p(id(p, "3")), p(id(p, "0")), CompTK, "1") ' M1

            tmpHS1 = ML
            If FGBOHConfig = 2 OrElse FGBOHConfig = 3 Then
                ML = (mTOT * x4 * hs5 + (mTOT * (1 - x4) - FGBLT) * h7p + FGBLT * hsbho) / mTOT
            Else
                ML = (mTOT * x4 * h9 + (mTOT * (1 - x4) - FGBLT) * h7p + FGBLT * hsbho) / mTOT
            End If

            counter += 1
        Loop

        CalcEnthalpyH1_B_MT1_Seasonal = ML
    End Function

    ''' <summary>
    ''' Like CalcEnthalpyH1_B_MT1, but the x4 share is taken of MS plus the flow stored on MT2.1.
    ''' That share and the Boost flow ELT are then subtracted from MS only.
    ''' </summary>
    Private Function CalcEnthalpyH1_B_MT12(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor)) As Double
        Dim hsbh1 As Double, hsbho As Double, MS As Double, ML As Double, MTOT As Double, [ME] As Double, MD As Double, x4 As Double, h9 As Double, hD As Double, xpEco As Double
        Dim deltaH1 As Double

        Dim ELT As Double = MassFlow(p(id(p, "LT1")), p(id(p, "6")), p(id(p, "LT0")), CompSK, "B")
        MS = MassFlow(p(id(p, "7'")), p(id(p, "3")), p(id(p, "0")), CompTK, "1")
        ML = p(id(p, "MT2.1")).m       'MT2....è memorizzato come portata complessiva
        MTOT = MS + ML
        x4 = p(id(p, "4")).Q
        [ME] = MTOT * x4
        ' For example, MS = 1.0, ML = 0.5, x4 = 0.2 and ELT = 0.1 give ME = 0.3 and MD = 0.6. The
        ' mix denominator then equals MS.
        MD = MS - [ME] - ELT
        h9 = p(id(p, "9")).H
        hD = p(id(p, "7'")).H
        If xB.isDOT Then 'with DOT
            hsbho = p(id(p, "LT2'")).H
        Else
            hsbho = p(id(p, "LT2")).H
        End If

        deltaH1 = 0
        hsbh1 = ([ME] * h9 + MD * hD + ELT * hsbho) / ([ME] + MD + ELT)
        xpEco = p(id(p, "0")).p

        ' When MD is not positive, the first estimate is returned without iterating.
        If MD > 0 Then
            Do Until Math.Abs(deltaH1 - hsbh1) < 1 'condizione di convergenza : entalpia a monte della batteria uguale all'entalpia a monte nel ciclo, senza considerare come grandezza di controllo x4
                ' This function iterates on MT1.1, not on point 1. ML and ELT stay fixed during
                ' the loop.
                p(id(p, "MT1.1")).Calc("ph", xpEco, hsbh1)
                MS = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), CompTK, "1")
                MTOT = MS + ML
                [ME] = MTOT * x4
                MD = MS - [ME] - ELT

                deltaH1 = hsbh1
                hsbh1 = ([ME] * h9 + MD * hD + ELT * hsbho) / ([ME] + MD + ELT)
            Loop
        End If
        CalcEnthalpyH1_B_MT12 = hsbh1
    End Function

    ''' <summary>
    ''' Adds the MT3.1 flow to the total used for the x4 share. ELT is read from the stored LT1 flow
    ''' instead of being computed.
    ''' </summary>
    Private Function CalcEnthalpyH1_B_MT123(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor)) As Double
        Dim ELT As Double = p(id(p, "LT1")).m
        Dim MS As Double, ML1 As Double, ML2 As Double, MLT As Double, [ME] As Double, MD As Double, x4 As Double, hs5 As Double, hsbho As Double

        MS = MassFlow(p(id(p, "7'")), p(id(p, "3")), p(id(p, "0")), CompTK, "1")
        ML1 = p(id(p, "MT2.1")).m
        ML2 = p(id(p, "MT3.1")).m
        MLT = MS + ML1 + ML2
        x4 = p(id(p, "4")).Q
        [ME] = MLT * x4
        ' The x4 share of all three flows and ELT both come out of MS. For example, MS = 1.0, ML1
        ' = 0.3, ML2 = 0.2, x4 = 0.2 and ELT = 0.1 give ME = 0.3 and MD = 0.6.
        MD = MS - ([ME] + ELT)
        hs5 = p(id(p, "9")).H
        Dim hD As Double = p(id(p, "7'")).H
        If xB.isDOT Then 'with DOT
            hsbho = p(id(p, "LT2'")).H
        Else
            hsbho = p(id(p, "LT2")).H
        End If

        Dim deltaHLT As Double = 0
        Dim hsbh1 As Double = ([ME] * hs5 + MD * hD + ELT * hsbho) / ([ME] + MD + ELT)
        Dim xpEco As Double = p(id(p, "0")).p

        If MD > 0 Then
            Do Until Math.Abs(deltaHLT - hsbh1) < 1 'condizione di convergenza : entalpia a monte della batteria uguale all'entalpia a monte nel ciclo, senza considerare come grandezza di controllo x4
                p(id(p, "MT1.1")).Calc("ph", xpEco, hsbh1)
                MS = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), CompTK, "1")
                MLT = MS + ML1 + ML2
                [ME] = MLT * x4
                MD = MS - ([ME] + ELT)

                deltaHLT = hsbh1
                hsbh1 = ([ME] * hs5 + MD * hD + ELT * hsbho) / ([ME] + MD + ELT)
            Loop
        End If
        CalcEnthalpyH1_B_MT123 = hsbh1
    End Function

    ''' <summary>
    ''' Sums the flows of one or two compressors in the rack chosen by State. h1 = -1.0 is a
    ''' sentinel meaning the density is taken from Wp0.
    ''' </summary>
    Public Function MassFlow(ByRef Wp0 As WorkingPoint, ByRef WpHD As WorkingPoint, ByRef Wp0_poly As WorkingPoint, ByRef Comp As List(Of Compressor), ByVal State As String, Optional ByVal h1 As Double = -1.0) As Double 'versione in cui può eventualmente essere specificato h1
        Dim i As Integer, cc As Integer
        Dim FS(1) As Integer, VS(1) As Integer, vfa As Double, d0 As Double, cp As Double
        Dim Capa(1) As Double
        ' Step values default to 100 for both slots and are overwritten by the selected rack.
        Dim STP() As Integer = {100, 100}
        Dim C(1) As Compressor
        Dim C2 As Boolean
        Dim Fspeed(1) As Double
        Dim m(1) As Double

        vfa = Wp0.p
        cp = WpHD.p
        ' Otherwise the density is 1 over the specific volume from LibreriaRefrigerante.v_ph, with
        ' the pressure scaled by 100000.
        If h1 = -1.0 Then d0 = Wp0.D Else d0 = 1 / LibreriaRefrigerante.v_ph(xRef, vfa * 100000, h1)
        Dim d0poly As Double = Wp0_poly.D

        ' "1" to "3" pick MT(State-1), "E" picks Eco and "B" picks Boost. Boost never sets Capa,
        ' so its capacity term stays 0.
        Select Case State
            Case "1", "2", "3" 'sono in un MT
                For cc = 0 To 1
                    C(cc) = Comp(MT(CInt(CDbl(State) - 1))(cc))
                    Fspeed(cc) = MT(CInt(CDbl(State) - 1)).F(cc) '    CompSpeedSK
                    FS(cc) = MT(CInt(CDbl(State) - 1)).FS(cc) '    = CompFS
                    VS(cc) = MT(CInt(CDbl(State) - 1)).VS(cc) '    = CompVS
                    Capa(cc) = MT(CInt(CDbl(State) - 1)).Capa(cc) '    CompCapaSK
                    STP(cc) = MT(CInt(CDbl(State) - 1)).StepParz(cc) '    CompStepParzSK
                Next
                C2 = MT(CInt(CDbl(State) - 1)).C2
            Case "E"
                For cc = 0 To 1
                    C(cc) = Comp(Eco(cc))
                    Fspeed(cc) = Eco.F(cc) '    CompSpeedSK
                    FS(cc) = Eco.FS(cc) '    CompFS
                    VS(cc) = Eco.VS(cc) '    CompVS
                    Capa(cc) = Eco.Capa(cc) '    CompCapaSK
                    STP(cc) = Eco.StepParz(cc) '    CompStepParzSK
                Next
                C2 = Eco.C2
            Case "B"
                For cc = 0 To 1
                    C(cc) = Comp(Boost(cc))
                    Fspeed(cc) = Boost.F(cc) '    CompSpeedSK
                    FS(cc) = Boost.FS(cc) '    CompFS
                    VS(cc) = Boost.VS(cc) '    CompVS
                    STP(cc) = Boost.StepParz(cc) '    CompStepParzSK
                Next
                C2 = Boost.C2
        End Select
        ' Only compressor 0 is summed unless C2 is set.
        If C2 Then cc = 1 Else cc = 0

        MassFlow = 0.0
        For i = 0 To cc
            ' The table flow is corrected by the density ratio. For example, d0 = 20 and d0poly =
            ' 25 scale it by 0.8.
            m(i) = C(i).MassFlow(vfa, cp) * d0 / d0poly
            ' The multiplier adds three terms: a fixed-speed term (FS times MotorFactor), a
            ' stepped-capacity term (Capa times MotorFactor times StepFactorQ) and a
            ' variable-speed term (VS times FrequencyFactorQ at the current speed). FS = 1 with
            ' Capa = VS = 0 and MotorFactor 1 gives exactly m(i).
            MassFlow += m(i) * (FS(i) * C(i).MotorFactor + Capa(i) * C(i).MotorFactor * C(i).StepFactorQ(STP(i)) + VS(i) * C(i).FrequencyFactorQ(vfa, cp, Fspeed(i)))
        Next
    End Function

    ''' <summary>
    ''' Adds the Eco flow, when xConfig(3) is set, to the MT1 flow, plus the MT2 flow when
    ''' xConfig(0) is set. Each is computed with FS/VS taken from their input values and each
    ''' variable-speed unit at its maximum frequency, and the settings are restored afterwards.
    ''' </summary>
    Public Function MaxMassFlow(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor)) As Double
        Dim MaxStori As Double = 0
        Dim MaxST2 As Double
        Dim Ceco() As Compressor = {Nothing, Nothing}
        Dim Cmaxf() As Compressor = {Nothing, Nothing}
        Dim i As Integer, e As Boolean
        Dim FSeco(1) As Double, OriFSeco(1) As Integer, OriVSeco(1) As Integer
        Dim FS(1) As Double, OriFS(1) As Integer, OriVS(1) As Integer
        Dim Wpa As WorkingPoint, Wp0 As WorkingPoint, xT As Integer       'presa aspirazione
        Dim cc As Integer
        Dim xECO As Double

        'Economizer
        If xConfig(3) Then
            e = Eco.C2
            ' cc is the index of the last compressor, so the loops run once or twice.
            If e Then cc = 1 Else cc = 0       'cc è il numero di compressori -1
            For i = 0 To cc
                ' FSeco keeps the previous frequency F, while OriFSeco and OriVSeco keep FS and
                ' VS. The restore loop needs all three.
                FSeco(i) = Eco.F(i)
                OriFSeco(i) = Eco.FS(i)
                OriVSeco(i) = Eco.VS(i)
                Eco.FS(i) = Eco.FSinput(i)
                Eco.VS(i) = Eco.VSinput(i)
                If Eco.VS(i) > 0 Then
                    Ceco(i) = Comp(Eco(i))
                    ' The maximum frequency is computed at xpMD/xpHD and then capped at
                    ' Eco.MaxFreq.
                    Eco.F(i) = Ceco(i).CalcMaxFreq(xpMD, xpHD) '   CompSpeedSK = Comp(Conta).Speed
                    If Eco.F(i) > Eco.MaxFreq(i) Then Eco.F(i) = Eco.MaxFreq(i) 'max freq non può essere sup alla massima
                End If
            Next
            'lost flow
            xECO = MassFlow(p(id(p, "E1")), p(id(p, "3'")), p(id(p, "E0")), Comp, "E")

            ' The override must stay in place until MassFlow has read Eco's settings. Only after
            ' that does the restore loop undo it.
            MaxStori += xECO

            For i = 0 To cc
                Eco.F(i) = FSeco(i)
                Eco.FS(i) = OriFSeco(i)
                Eco.VS(i) = OriVSeco(i)
            Next
        End If

        ' The loop covers only MT1, or MT1 and MT2 when xConfig(0) is set.
        For xT = 0 To If(xConfig(0), 1, 0)     '0 = MT1   1 = MT2

            If xT = 0 Then
                Wpa = p(id(p, "0"))
                ' The suction point is "1" only when neither xConfig(3) nor xConfig(0) is set;
                ' otherwise it is MT1.1.
                If Not xConfig(3) AndAlso Not xConfig(0) Then
                    Wp0 = p(id(p, "1")) 'xConfig(0) = MT1?
                Else
                    Wp0 = p(id(p, "MT1.1")) 'xConfig(0) = MT1?
                End If
            Else
                Wpa = p(id(p, "MT2.0"))
                Wp0 = p(id(p, "MT2.1"))
            End If

            e = MT(xT).C2
            If e Then cc = 1 Else cc = 0
            For i = 0 To cc
                ' FS(i) holds the previous frequency here, not the FS count.
                FS(i) = MT(xT).F(i)
                OriFS(i) = MT(xT).FS(i)
                OriVS(i) = MT(xT).VS(i)
                MT(xT).FS(i) = MT(xT).FSinput(i)
                MT(xT).VS(i) = MT(xT).VSinput(i)
                If MT(xT).VS(i) > 0 Then
                    Cmaxf(i) = Comp(MT(xT)(i))
                    ' The maximum frequency is computed at this rack's suction pressure and capped
                    ' at its MaxFreq.
                    MT(xT).F(i) = Cmaxf(i).CalcMaxFreq(Wpa.p, xpHD) '   CompSpeedSK = Comp(Conta).Speed
                    If MT(xT).F(i) > MT(xT).MaxFreq(i) Then MT(xT).F(i) = MT(xT).MaxFreq(i) 'max freq non può essere sup alla massima
                End If
            Next
            'lost flow
            MaxST2 = MassFlow(Wp0, p(id(p, "3'")), Wpa, Comp, (xT + 1).ToString)

            ' The flow is computed with point 3' as the discharge and Wpa as the reference
            ' density, before the restore below.
            MaxStori += MaxST2
            For i = 0 To cc
                MT(xT).F(i) = FS(i)
                MT(xT).FS(i) = OriFS(i)
                MT(xT).VS(i) = OriVS(i)
            Next
        Next
        MaxMassFlow = MaxStori
    End Function

    ''' <summary>
    ''' Same override, compute and restore sequence as MaxMassFlow, but for the single rack
    ''' MT(State-1) and without the Eco flow.
    ''' </summary>
    Public Function MaxMassFlow_MT(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor), ByVal State As String) As Double 'shpuld stay with economizer
        Dim MaxST As Double
        Dim e As Boolean
        Dim Cae() As Compressor = {Nothing, Nothing}
        Dim cc As Integer, i As Integer
        Dim FS(1) As Double, OriFS(1) As Integer, OriVS(1) As Integer
        Dim Wpa As WorkingPoint, Wp0 As WorkingPoint      'presa aspirazione

        ' State 1 uses point 0 as the reference, and its suction point is "1" or MT1.1 as in
        ' MaxMassFlow. Any other State uses MT2.0 and MT2.1.
        If CDbl(State) = 1 Then
            Wpa = p(id(p, "0"))
            If Not xConfig(3) AndAlso Not xConfig(0) Then
                Wp0 = p(id(p, "1")) 'xPointR0 = MT1?
            Else
                Wp0 = p(id(p, "MT1.1")) 'xPointR0 = MT1?
            End If
        Else
            Wpa = p(id(p, "MT2.0"))
            Wp0 = p(id(p, "MT2.1"))
        End If

        e = MT(CInt(CDbl(State) - 1)).C2
        If e Then cc = 1 Else cc = 0       'cc è il numero di compressori -1
        For i = 0 To cc
            FS(i) = MT(CInt(CDbl(State) - 1)).F(i)
            OriFS(i) = MT(CInt(CDbl(State) - 1)).FS(i)
            OriVS(i) = MT(CInt(CDbl(State) - 1)).VS(i)
            MT(CInt(CDbl(State) - 1)).FS(i) = MT(CInt(CDbl(State) - 1)).FSinput(i)
            MT(CInt(CDbl(State) - 1)).VS(i) = MT(CInt(CDbl(State) - 1)).VSinput(i)
            If MT(CInt(CDbl(State) - 1)).VS(i) > 0 Then
                Cae(i) = Comp(MT(CInt(CDbl(State) - 1))(i))
                MT(CInt(CDbl(State) - 1)).F(i) = Cae(i).CalcMaxFreq(Wpa.p, xpHD) '   CompSpeedSK = Comp(Conta).Speed
                If MT(CInt(CDbl(State) - 1)).F(i) > MT(CInt(CDbl(State) - 1)).MaxFreq(i) Then MT(CInt(CDbl(State) - 1)).F(i) = MT(CInt(CDbl(State) - 1)).MaxFreq(i) 'max freq non può essere sup alla massima
            End If
        Next
        ' MassFlow reads the overridden F, FS and VS of this rack, so the restore loop must come
        ' after this call.
        MaxST = MassFlow(Wp0, p(id(p, "3'")), Wpa, Comp, State)
        For i = 0 To cc
            MT(CInt(CDbl(State) - 1)).F(i) = FS(i)
            MT(CInt(CDbl(State) - 1)).FS(i) = OriFS(i)
            MT(CInt(CDbl(State) - 1)).VS(i) = OriVS(i)
        Next
        MaxMassFlow_MT = MaxST
    End Function
End Class
