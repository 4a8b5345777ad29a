' Both routines find the enthalpy at point MT1.1 by fixed-point iteration. On each pass a target
' enthalpy is built as a mass-weighted mix of stream points, MT1.1 is recomputed at suction
' pressure from it, compressor mass flow is re-read through MassFlow, and the mix is rebuilt until
' it stops changing. Both read and write WorkingPoint entries of p found by label through id, so
' every label used must exist in the list. NewCalcEnthalpyH1_E_B_MT1 also re-derives the fraction
' x4 at point 4 and the E and booster flows on every pass, choosing formulas by FGBOHConfig and
' the Eco flags. CalcEnthalpyH1_E_B_MT1 covers the simpler split and an optional ejector mixing
' step.
Imports WindowsApplication.LibreriaRefrigerante
Imports System.Management
Imports MathNet.Numerics
Partial Public Class Cycle
    ''' <summary>
    ''' Returns the converged MT1.1 enthalpy and leaves points 3, 4, 4', AC, MT1.1 and E1 updated in
    ''' p. Configurazione "1", "2" or "3" sets how many MT lines feed the total. Any other value
    ''' leaves mMTtarget2 and mMTtarget3 at their default 0. An x4 of -99 means "read it from point
    ''' 4".
    ''' </summary>
    Private Function NewCalcEnthalpyH1_E_B_MT1(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor), Optional ByVal Configurazione As String = "1", Optional ByVal x4 As Double = -99) As Double
        Dim mLTtarget, mEtarget, mMTtarget1, mMTtarget2, mMTtarget3, mBDischargeTarget, mMTTKtarget, mMTtargetTot, mBTKtarget, mMTreturn, hMTreturnTarget, hMTreturn As Double
        Dim Diffmtot0, Diffmtc, LastDiffm4 As Double
        Dim OutRelax As Boolean = False
        Dim pMD As Double
        Dim WP7linea, WP9, WPLT2, WPMT1, WP3, WP0 As WorkingPoint
        ' Absolute convergence limit, used both for enthalpy and for the booster flow mBTKtarget.
        Dim tolerance As Double = 0.001
        Dim h4linea, hAC As Double
        ' xpMD is scaled by 100000 before each library call. WP4prime and hEvp are the two ends of
        ' the span that every x4 formula below divides by.
        Dim WP4prime As Double = CDbl(LibreriaRefrigerante.h_B(Refrigerant, CDbl(LibreriaRefrigerante.T_B(Refrigerant, xpMD * 100000)))) ' Liquid enthalpy
        Dim hEvp As Double = LibreriaRefrigerante.h_Tp(Refrigerant, CDbl(LibreriaRefrigerante.T_D(Refrigerant, xpMD * 100000)), xpMD * 100000) ' Vapor enthalpy
        WP7linea = p(id(p, "7'"))
        ' When FGBOHConfig is above 1, point "10" stands in for "9" as the booster discharge state
        ' that WP9 weights in the mix.
        If FGBOHConfig > 1 Then
            WP9 = p(id(p, "10"))
        Else
            WP9 = p(id(p, "9"))
        End If
        If xB.isDOT Then
            WPLT2 = p(id(p, "LT2'"))
        Else
            WPLT2 = p(id(p, "LT2"))
        End If

        WPMT1 = p(id(p, "MT1.1"))

        WP3 = p(id(p, "3"))
        WP0 = p(id(p, "0"))


        ' A quality of "-" on point 4 is taken as x4 = 1, so the whole TK flow counts as booster
        ' flow on the first pass.
        If x4 = -99 Then
            If p(id(p, "4")).Q = "-" Then
                x4 = 1
            Else
                x4 = p(id(p, "4")).Q
            End If
        End If
        mLTtarget = p(id(p, "LT1")).m
        ' The first MT line's flow comes from the CompTK compressors at the current 7', 3 and 0
        ' states. Later passes re-read it at MT1.1 instead.
        mMTtarget1 = MassFlow(WP7linea, WP3, WP0, CompTK, "1", -1)

        If Configurazione = "1" Then
            mMTtarget2 = 0
            mMTtarget3 = 0
        End If

        If Configurazione = "2" Then
            mMTtarget2 = MassFlow(p(id(p, "MT2.1")), WP3, p(id(p, "MT2.0")), CompTK, "2", -1)
            mMTtarget3 = 0
        End If
        If Configurazione = "3" Then
            mMTtarget2 = MassFlow(p(id(p, "MT2.1")), WP3, p(id(p, "MT2.0")), CompTK, "2", -1)
            mMTtarget3 = MassFlow(p(id(p, "MT3.1")), WP3, p(id(p, "MT3.0")), CompTK, "3", -1)
        End If

        mEtarget = MassFlow(p(id(p, "E1")), WP3, p(id(p, "E0")), CompTK, "E", -1)
        p(id(p, "E1")).m = mEtarget

        ' The TK total includes the E flow. Booster flow is the x4 share of it, and the MT share
        ' is the rest.
        mMTTKtarget = mMTtarget1 + mMTtarget2 + mMTtarget3 + mEtarget
        mBTKtarget = mMTTKtarget * x4
        pMD = p(id(p, "0")).p 'pressione di aspirazione

        ' Taken when the E flow alone exceeds the booster share, the economizer flag xEcoConfig is
        ' on, and Eco is not AC. The E flow is then left out of the balance entirely, and E1 ends
        ' with zero flow.
        If mEtarget > mBTKtarget AndAlso xEcoConfig = True AndAlso Eco.isAC = False Then

            ' Starting guess for the MT1 flow: the MassFlowTarget result plus the LT flow, grossed
            ' up by 1/(1 - x4).
            mMTreturn = CDbl((MassFlowTarget(p(id(p, "6")).H, p(id(p, "7")).H, "1") + mLTtarget) / (1 - x4))
            mMTtarget1 = mMTreturn
            mMTTKtarget = mMTtarget1 + mMTtarget2 + mMTtarget3
            mBTKtarget = mMTTKtarget * x4
            mBDischargeTarget = mBTKtarget
            mMTtargetTot = mMTTKtarget * (1 - x4)
            hMTreturn = 0
            ' The weights on 7', LT2 and 9 add up to mMTtarget1, so this is a true average. For
            ' example, m1=1.0, x4=0.25 and mLT=0.4 give mMTTK=1.0, mBD=0.25 and tot=0.75, so the
            ' weights are 0.35, 0.4 and 0.25.
            hMTreturnTarget = ((mMTtargetTot - mLTtarget - mMTtarget2 - mMTtarget3) * WP7linea.H + mLTtarget * WPLT2.H + mBDischargeTarget * WP9.H) / mMTtarget1
            ' This loop has no pass limit. It ends only when two successive targets differ by less
            ' than tolerance.
            While Not Math.Abs(hMTreturn - hMTreturnTarget) < tolerance

                p(id(p, "MT1.1")).Calc("ph", pMD, hMTreturnTarget)

                mMTtarget1 = MassFlow(WPMT1, WP3, WP0, CompTK, "1", -1)
                mMTTKtarget = mMTtarget1 + mMTtarget2 + mMTtarget3
                mBTKtarget = mMTTKtarget * x4
                mBDischargeTarget = mBTKtarget
                mMTtargetTot = mMTTKtarget * (1 - x4)
                hMTreturn = hMTreturnTarget
                ' Only FGBOHConfig 1 and 2 re-derive x4 here. Config 1 also moves point 3 at xpHD
                ' onto point 4's new enthalpy.
                If FGBOHConfig = 1 Then

                    x4 = (WP4prime - p(id(p, "3'")).H) / (WP4prime - hEvp - (p(id(p, "8'")).H - p(id(p, "8s")).H))
                    p(id(p, "4")).Calc("pQ", xpMD, x4)
                    p(id(p, "3")).Calc("ph", xpHD, p(id(p, "4")).H)
                    hMTreturnTarget = ((mMTtargetTot - mLTtarget - mMTtarget2 - mMTtarget3) * WP7linea.H + mLTtarget * WPLT2.H + mBDischargeTarget * WP9.H) / mMTtarget1
                ElseIf FGBOHConfig = 2 Then
                    x4 = (WP4prime - p(id(p, "4'")).H) / (WP4prime - hEvp - p(id(p, "10")).H + p(id(p, "9")).H)
                    p(id(p, "4")).Calc("pQ", xpMD, x4)
                    hMTreturnTarget = ((mMTtargetTot - mLTtarget - mMTtarget2 - mMTtarget3) * WP7linea.H + mLTtarget * WPLT2.H + mBDischargeTarget * WP9.H) / mMTtarget1
                ElseIf FGBOHConfig = 3 Then
                    hMTreturnTarget = ((mMTtargetTot - mLTtarget - mMTtarget2 - mMTtarget3) * WP7linea.H + mLTtarget * WPLT2.H + mBDischargeTarget * WP9.H) / mMTtarget1
                Else
                    hMTreturnTarget = ((mMTtargetTot - mLTtarget - mMTtarget2 - mMTtarget3) * WP7linea.H + mLTtarget * WPLT2.H + mBDischargeTarget * WP9.H) / mMTtarget1
                End If
            End While
            ' The E branch is dropped in this path, so its flow is cleared on the point.
            p(id(p, "E1")).m = 0
        Else
            mBTKtarget = mMTTKtarget * x4
            ' Booster discharge is the booster share minus the E flow. It can go negative, so each
            ' use of it in the initial guess is clamped at 0.
            mBDischargeTarget = mBTKtarget - mEtarget
            mMTtargetTot = mMTTKtarget * (1 - x4)
            Dim safety As Integer = 0
            mMTreturn = CDbl(MassFlowTarget(p(id(p, "6")).H, p(id(p, "7")).H, "1") + mLTtarget + Math.Max(mBDischargeTarget, 0))


            mMTtarget1 = mMTreturn

            hMTreturn = 0
            hMTreturnTarget = ((mMTtargetTot - mLTtarget - mMTtarget2 - mMTtarget3) * WP7linea.H + mLTtarget * WPLT2.H + Math.Max(mBDischargeTarget, 0) * WP9.H) / mMTtarget1


            ' Convergence needs both a steady enthalpy and a steady booster flow. LastDiffm4
            ' starts at 0, so at least one more pass runs unless mBTKtarget is already near 0. The
            ' safety counter stops the loop after at most 101 passes even without convergence.
            While Not ((Math.Abs(hMTreturn - hMTreturnTarget) < tolerance AndAlso Math.Abs(LastDiffm4 - mBTKtarget) < tolerance) Or safety > 100)
                Diffmtot0 = Diffmtc
                Diffmtc = hMTreturn
                hMTreturn = hMTreturnTarget
                LastDiffm4 = mBTKtarget
                ' Each case sets x4 as a lever-rule fraction, (h - WP4prime)/(hEvp - WP4prime),
                ' for a point-4 enthalpy reduced by the heat moved across the 8'–8s pair or the
                ' 10–9 pair. Each case then writes the dependent points.
                If FGBOHConfig = 0 Then
                    If EcoConfig Then
                        If Eco.isAC = True Then
                            ' The E share of TK flow scales the 8'–8s enthalpy drop taken from 3'.
                            ' Points 4' and 3 are then set to that same enthalpy, at xpMD and xpHD
                            ' respectively.
                            h4linea = p(id(p, "3'")).H - mEtarget / mMTTKtarget * (p(id(p, "8'")).H - p(id(p, "8s")).H)
                            p(id(p, "4'")).Calc("ph", xpMD, h4linea)
                            p(id(p, "3")).Calc("ph", xpHD, h4linea)
                            ' The Eco.Qtarget term raises the point-4 enthalpy per unit TK flow
                            ' before the lever rule is applied, and Math.Min caps x4 at 1.
                            x4 = Math.Min((h4linea - WP4prime + (Eco.Qtarget * 1000 * 3600) / mMTTKtarget) / (hEvp - WP4prime), 1)
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                            p(id(p, "AC")).Calc("pQ", xpMD, x4)
                        Else
                            x4 = ((mEtarget / mMTTKtarget) * (p(id(p, "8'")).H - p(id(p, "8s")).H) - p(id(p, "3'")).H + WP4prime) / (WP4prime - hEvp)

                            p(id(p, "4")).Calc("pQ", xpMD, x4)

                            p(id(p, "3")).Calc("ph", xpHD, p(id(p, "4")).H)
                        End If
                    Else
                        x4 = (WP4prime - p(id(p, "3'")).H) / (WP4prime - hEvp - p(id(p, "8'")).H + p(id(p, "8s")).H)
                        p(id(p, "4")).Calc("pQ", xpMD, x4)
                        p(id(p, "3")).Calc("ph", xpHD, p(id(p, "4")).H)
                    End If
                ElseIf FGBOHConfig = 1 Then
                    If Eco.isECOIHE = True Then
                        If Eco.isAC Then
                            ' This variant scales the 8'–8s drop by the current x4, not by the E
                            ' share as the other AC cases do.
                            h4linea = p(id(p, "3'")).H - x4 * (p(id(p, "8'")).H - p(id(p, "8s")).H)
                            p(id(p, "4'")).Calc("ph", xpMD, h4linea)
                            p(id(p, "3")).Calc("ph", xpHD, h4linea)
                            x4 = (h4linea - WP4prime + (Eco.Qtarget * 1000 * 3600) / mMTTKtarget) / (hEvp - WP4prime)
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                            p(id(p, "AC")).Calc("pQ", xpMD, x4)
                        Else
                            x4 = ((p(id(p, "3'")).H - WP4prime) / (hEvp - WP4prime + (p(id(p, "8'")).H - p(id(p, "8s")).H)))
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                            p(id(p, "3")).Calc("ph", xpHD, p(id(p, "4")).H)
                        End If
                    Else
                        If Eco.isAC = True Then
                            ' Here the drop is weighted by the booster discharge share (mBTKtarget
                            ' - mEtarget)/mMTTKtarget.
                            h4linea = p(id(p, "3'")).H - (mBTKtarget - mEtarget) / mMTTKtarget * (p(id(p, "8'")).H - p(id(p, "8s")).H)
                            p(id(p, "4'")).Calc("ph", xpMD, h4linea)
                            p(id(p, "3")).Calc("ph", xpHD, h4linea)
                            x4 = (h4linea - WP4prime + (Eco.Qtarget * 1000 * 3600) / mMTTKtarget) / (hEvp - WP4prime)
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                            p(id(p, "AC")).Calc("pQ", xpMD, x4)
                        Else
                            x4 = (WP4prime - p(id(p, "3'")).H - mEtarget / mMTTKtarget * (p(id(p, "8'")).H - p(id(p, "8s")).H)) / (WP4prime - hEvp - (p(id(p, "8'")).H - p(id(p, "8s")).H))

                            p(id(p, "4")).Calc("pQ", xpMD, x4)

                            p(id(p, "3")).Calc("ph", xpHD, p(id(p, "4")).H)
                        End If
                    End If
                ElseIf FGBOHConfig = 2 Then
                    If Eco.isECOIHE = True Then
                        If Eco.isAC Then
                            h4linea = p(id(p, "3'")).H - mEtarget / mMTTKtarget * (p(id(p, "8'")).H - p(id(p, "8s")).H)
                            p(id(p, "4'")).Calc("ph", xpMD, h4linea)
                            p(id(p, "3")).Calc("ph", xpHD, h4linea)
                            ' The AC enthalpy is capped at hEvp, so point AC never goes past the
                            ' vapor end of the span before x4 is taken from it.
                            hAC = Math.Min(h4linea + (Eco.Qtarget * 1000 * 3600) / mMTTKtarget, hEvp)
                            p(id(p, "AC")).Calc("ph", xpMD, hAC)
                            x4 = Math.Min((hAC - WP4prime - (mBTKtarget - mEtarget) / mMTTKtarget * (p(id(p, "10")).H - p(id(p, "9")).H)) / (hEvp - WP4prime), 1)
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                        Else
                            h4linea = p(id(p, "3'")).H - mEtarget / mMTTKtarget * (p(id(p, "8'")).H - p(id(p, "8s")).H)
                            p(id(p, "4'")).Calc("ph", xpMD, h4linea)
                            p(id(p, "3")).Calc("ph", xpHD, h4linea)
                            ' Heat moved across 10–9 in proportion to booster discharge flow
                            ' lowers the enthalpy used for x4.
                            x4 = Math.Min((h4linea - WP4prime - (mBTKtarget - mEtarget) / mMTTKtarget * (p(id(p, "10")).H - p(id(p, "9")).H)) / (hEvp - WP4prime), 1)
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                            p(id(p, "AC")).Calc("pQ", xpMD, x4)
                        End If
                    Else
                        If Eco.isAC Then
                            hAC = Math.Min(p(id(p, "4'")).H + (Eco.Qtarget * 1000 * 3600) / mMTTKtarget, hEvp)
                            p(id(p, "AC")).Calc("ph", xpMD, hAC)
                            x4 = Math.Min((hAC - WP4prime - (mBTKtarget - mEtarget) / mMTTKtarget * (p(id(p, "10")).H - p(id(p, "9")).H)) / (hEvp - WP4prime), 1)
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                        Else
                            x4 = (WP4prime - p(id(p, "4'")).H - mEtarget / mMTTKtarget * (p(id(p, "10")).H - p(id(p, "9")).H)) / (WP4prime - hEvp - (p(id(p, "10")).H - p(id(p, "9")).H))
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                        End If
                    End If
                ElseIf FGBOHConfig = 3 Then
                    If Eco.isECOIHE = True Then
                        If Eco.isAC Then
                            h4linea = p(id(p, "3'")).H - mEtarget / mMTTKtarget * (p(id(p, "8'")).H - p(id(p, "8s")).H)
                            p(id(p, "4'")).Calc("ph", xpMD, h4linea)
                            p(id(p, "3")).Calc("ph", xpHD, h4linea)
                            x4 = Math.Min(((h4linea) - WP4prime + (Eco.Qtarget * 1000 * 3600) / mMTTKtarget) / (hEvp - WP4prime), 1)
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                            p(id(p, "AC")).Calc("ph", xpMD, p(id(p, "4")).H)
                        Else
                            x4 = Math.Min(((p(id(p, "3'")).H) - WP4prime - mEtarget / mMTTKtarget * (p(id(p, "8'")).H - p(id(p, "8s")).H)) / (hEvp - WP4prime), 1)
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                            p(id(p, "3")).Calc("ph", xpHD, p(id(p, "4")).H)
                        End If
                    Else
                        ' When FGBOHConfig is 3 and both Eco flags are false, no case applies and
                        ' x4 keeps its previous value.
                        If Eco.isAC Then
                            p(id(p, "4'")).Calc("ph", xpMD, p(id(p, "3")).H)
                            x4 = Math.Min(((p(id(p, "3")).H) - WP4prime + (Eco.Qtarget * 1000 * 3600) / mMTTKtarget) / (hEvp - WP4prime), 1)
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                            p(id(p, "AC")).Calc("ph", xpMD, p(id(p, "4")).H)
                        End If
                    End If
                Else
                    If Eco.isAC Then
                        x4 = ((p(id(p, "4'")).H) - WP4prime + (Eco.Qtarget * 1000 * 3600) / mMTTKtarget) / (hEvp - WP4prime)
                        p(id(p, "4")).Calc("pQ", xpMD, x4)
                    End If
                End If

                ' The flows are rebuilt from the new x4. If mBDischargeTarget is not negative, the
                ' normal mix is used with E included.
                mMTTKtarget = mMTtarget1 + mMTtarget2 + mMTtarget3 + mEtarget
                mBTKtarget = mMTTKtarget * x4
                mBDischargeTarget = mBTKtarget - mEtarget
                mMTtargetTot = mMTTKtarget * (1 - x4)
                ' OutRelax never resets inside the loop. Once an oscillation is seen, every later
                ' pass takes the fallback path without E.
                If mBDischargeTarget >= 0 AndAlso OutRelax = False Then
                    hMTreturnTarget = ((mMTtargetTot - mLTtarget - mMTtarget2 - mMTtarget3) * WP7linea.H + mLTtarget * WPLT2.H + mBDischargeTarget * WP9.H) / mMTtarget1
                    p(id(p, "E1")).m = mEtarget
                Else
                    ' In the fallback, x4 is recomputed without the E term, E is left out of the
                    ' TK total, and the full booster flow is weighted with WP9.
                    If FGBOHConfig = 0 Then
                        If Eco.isAC Then
                            x4 = p(id(p, "4'")).Q
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                        End If
                    ElseIf FGBOHConfig = 1 Then
                        x4 = (WP4prime - p(id(p, "3'")).H) / (WP4prime - hEvp - (p(id(p, "8'")).H - p(id(p, "8s")).H))
                        p(id(p, "4")).Calc("pQ", xpMD, x4)
                        p(id(p, "3")).Calc("ph", xpHD, p(id(p, "4")).H)
                    ElseIf FGBOHConfig = 2 Then
                        x4 = (WP4prime - p(id(p, "4'")).H) / (WP4prime - hEvp - p(id(p, "10")).H + p(id(p, "9")).H)
                        p(id(p, "4")).Calc("pQ", xpMD, x4)
                    ElseIf FGBOHConfig <> 3 Then
                        If Eco.isAC Then
                            x4 = p(id(p, "4'")).Q
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                        End If
                    End If
                    mMTTKtarget = mMTtarget1 + mMTtarget2 + mMTtarget3
                    mBTKtarget = mMTTKtarget * x4
                    mMTtargetTot = mMTTKtarget * (1 - x4)
                    hMTreturnTarget = ((mMTtargetTot - mLTtarget - mMTtarget2 - mMTtarget3) * WP7linea.H + mLTtarget * WPLT2.H + mBTKtarget * WP9.H) / mMTtarget1
                    p(id(p, "E1")).m = 0
                End If


                ' MT1.1 is updated at suction pressure before MassFlow is called, so the
                ' compressor flow reflects the new enthalpy. mMTTKtarget then includes E again for
                ' the next pass.
                p(id(p, "MT1.1")).Calc("ph", pMD, hMTreturnTarget)


                mMTtarget1 = MassFlow(WPMT1, WP3, WP0, CompTK, "1", -1)
                mMTTKtarget = mMTtarget1 + mMTtarget2 + mMTtarget3 + mEtarget

                safety += 1
                ' Exact equality with either of the two previous targets is treated as a cycle,
                ' and from the next pass on the fallback path is forced.
                If hMTreturnTarget = Diffmtc OrElse hMTreturnTarget = Diffmtot0 Then OutRelax = True

            End While
        End If
        ' Returns the last target even when the loop stopped on the safety limit.
        Return hMTreturnTarget
    End Function
    ''' <summary>
    ''' Simpler form. All TK flow is split into LT flow and E flow only, and convergence uses an
    ''' absolute enthalpy tolerance of 1, not 0.001.
    ''' </summary>
    Private Function CalcEnthalpyH1_E_B_MT1(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor)) As Double
        Dim mLTtarget, mEtarget, mMTtarget1, mMTTKtarget As Double
        Dim hMTreturnTarget, hMTreturn, xg4, pMD, hMix As Double
        Dim WP7linea, WPLT2, WPMT1, WP3, WP0 As WorkingPoint
        mLTtarget = p(id(p, "LT1")).m


        mMTTKtarget = MassFlow(p(id(p, "7'")), p(id(p, "3")), p(id(p, "0")), CompTK, "1", -1)
        xg4 = p(id(p, "4")).Q
        ' With an ejector, the compressor flow is scaled by a factor built from xg4 and
        ' xEntrRatio. For example, xg4 = 0.2 and xEntrRatio = 0.5 give (1 + 0.3/0.7) × 0.8 × 1.5 ≈
        ' 1.714. A finite, positive factor requires xg4·(1 + xEntrRatio) < 1.
        If Ejector Then mMTTKtarget = mMTTKtarget * (1 + xg4 * (1 + xEntrRatio) / (1 - xg4 - xg4 * xEntrRatio)) * (1 - xg4) * (1 + xEntrRatio)
        mEtarget = mMTTKtarget - mLTtarget
        WP7linea = p(id(p, "7'"))
        If xB.isDOT Then
            WPLT2 = p(id(p, "LT2'"))
        Else
            WPLT2 = p(id(p, "LT2"))
        End If

        hMTreturn = 0
        ' E and LT weights add up to mMTTKtarget, so this is a mass-weighted average of the 7' and
        ' LT2 enthalpies.
        hMTreturnTarget = (mEtarget * WP7linea.H + mLTtarget * WPLT2.H) / mMTTKtarget
        pMD = p(id(p, "0")).p 'pressione di aspirazione
        WPMT1 = p(id(p, "MT1.1"))
        WP3 = p(id(p, "3"))
        WP0 = p(id(p, "0"))
        ' The ejector loop runs only when xEntrRatio is positive. With a zero ratio the ejector
        ' case falls through to the plain loop below, which leaves out the scaling factor.
        If Ejector AndAlso xEntrRatio > 0 Then
            While Not Math.Abs(hMTreturn - hMTreturnTarget) < 1
                p(id(p, "MT1.1")).Calc("ph", pMD, hMTreturnTarget)
                ' EJs takes MT1.1's temperature and pressure. It is mixed with EJm in proportions
                ' 1/(1+r) and r/(1+r), and the mixed enthalpy sets both EJd and point 4 at xpMD.
                p(id(p, "EJs")).Calc("Tp", p(id(p, "MT1.1")).T, p(id(p, "MT1.1")).p)
                hMix = 1 / (1 + xEntrRatio) * p(id(p, "EJm")).H + xEntrRatio / (1 + xEntrRatio) * p(id(p, "EJs")).H
                p(id(p, "EJd")).Calc("ph", xpMD, hMix)
                p(id(p, "4")).Calc("ph", xpMD, hMix)
                ' The new quality at point 4 feeds the same scaling factor used before the loop,
                ' so the flow split follows the ejector state.
                xg4 = p(id(p, "4")).Q

                mMTtarget1 = MassFlow(WPMT1, WP3, WP0, CompTK, "1", -1)
                mMTTKtarget = mMTtarget1 * (1 + xg4 * (1 + xEntrRatio) / (1 - xg4 - xg4 * xEntrRatio)) * (1 - xg4) * (1 + xEntrRatio)
                mEtarget = mMTTKtarget - mLTtarget
                hMTreturn = hMTreturnTarget

                hMTreturnTarget = (mEtarget * WP7linea.H + mLTtarget * WPLT2.H) / mMTTKtarget

            End While
        Else
            ' Without an ejector, each pass only re-reads compressor flow at the updated MT1.1 and
            ' re-weights the two streams.
            While Not Math.Abs(hMTreturn - hMTreturnTarget) < 1
                p(id(p, "MT1.1")).Calc("ph", pMD, hMTreturnTarget)

                mMTTKtarget = MassFlow(WPMT1, WP3, WP0, CompTK, "1", -1)
                mEtarget = mMTTKtarget - mLTtarget
                hMTreturn = hMTreturnTarget
                hMTreturnTarget = (mEtarget * WP7linea.H + mLTtarget * WPLT2.H) / mMTTKtarget

            End While
        End If
        Return hMTreturnTarget
    End Function
End Class
