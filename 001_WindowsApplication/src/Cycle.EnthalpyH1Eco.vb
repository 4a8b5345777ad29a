' Computes the enthalpy at state point MT1.1 for a cycle with an economizer branch. It balances
' the fraction x4 at pressure xpMD against the economizer flow drawn through point E1. Both flows
' come from MassFlow on CompTK, and that flow depends on the MT1.1 state just written. So the
' method repeats a cycle until hDo and the vapour flow settle: an energy balance for x4, a mixed
' enthalpy hDo, a rewrite of MT1.1, then a new MassFlow call. FGBOHConfig and the Eco flags choose
' which of points 3, 4, 4', 5 and AC are rewritten in the shared list p along the way.
Imports MathNet.Numerics
Imports MathNet.Numerics.LinearAlgebra
Imports WindowsApplication.LibreriaRefrigerante

Partial Public Class Cycle

    ''' <summary>
    ''' x4 = -99 marks that no value was passed in. Entries of p are changed in place through Calc
    ''' and .m. In the early m22 &gt; Qtot path the enthalpy is returned without writing MT1.1.
    ''' </summary>
    Private Function CalcEnthalpyH1ECO(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor), Optional ByVal x4 As Double = -99.0) As Double
        Dim m11 As Double
        Dim m22 As Double
        Dim mtot As Double
        Dim Qtot As Double
        Dim hTH As Double
        Dim hTL As Double
        Dim hDoldm As Double
        Dim hAC As Double
        Dim hDo As Double
        Dim hDo_Old As Double
        Dim pC As Double
        Dim pDo As Double
        Dim tol As Double
        Dim xDo_old As Double

        ' tol bounds both the enthalpy change and the vapour flow change between passes. hDo_Old
        ' and xDo_old start at 0, so the first convergence test fails unless hDo and Qtot are
        ' already within tol of 0.
        xDo_old = 0
        tol = 0.001

        ' Both enthalpies are evaluated at pressure xpMD*100000. The formulas below treat hTH as
        ' the x4 = 0 end and hDoldm as the x4 = 1 end, as in x4 = (h - hTH)/(hDoldm - hTH).
        hTH = LibreriaRefrigerante.h_B(Refrigerant, LibreriaRefrigerante.T_B(Refrigerant, xpMD * 100000.0))
        hDoldm = LibreriaRefrigerante.h_Tp(Refrigerant, LibreriaRefrigerante.T_D(Refrigerant, xpMD * 100000.0), xpMD * 100000.0)

        ' A point 4 value of "-" is read as 1, so the whole flow counts as vapour.
        If x4 = -99 Then
            If p(id(p, "4")).Q = "-" Then x4 = 1 Else x4 = p(id(p, "4")).Q
        End If

        ' m11 is group "1" at suction MT1.1 and m22 is group "E" at E1, each taken against point 3
        ' and point 0 or E0. E1 keeps m22 unless a later branch zeroes it.
        m11 = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), CompTK, "1", -1)
        m22 = MassFlow(p(id(p, "E1")), p(id(p, "3")), p(id(p, "E0")), CompTK, "E", -1)

        p(id(p, "E1")).m = m22
        mtot = m11 + m22
        pDo = p(id(p, "MT1.1")).p
        ' Qtot is the vapour share of the total flow, and m22 must be drawn from it. For example,
        ' mtot = 1.0 and x4 = 0.3 give Qtot = 0.3.
        Qtot = mtot * x4
        ' If the economizer would need more vapour than exists, its flow is dropped. hDo is then a
        ' plain x4-weighted mix of point 7' with point 10 (configs 2 and 3) or point 9 (all other
        ' configs).
        If m22 > Qtot AndAlso xEcoConfig AndAlso Not Eco.isAC Then
            p(id(p, "E1")).m = 0
            If FGBOHConfig = 2 Then
                ' Config 2 first solves x4 again from point 4' and the 10-to-9 enthalpy difference
                ' and fixes point 4, so hDo uses the new x4.
                x4 = (hTH - p(id(p, "4'")).H) / (hTH - hDoldm - p(id(p, "10")).H + p(id(p, "9")).H)
                p(id(p, "4")).Calc("pQ", xpMD, x4)
                hDo = x4 * p(id(p, "10")).H + (1 - x4) * p(id(p, "7'")).H
            ElseIf FGBOHConfig = 3 Then
                hDo = x4 * p(id(p, "10")).H + (1 - x4) * p(id(p, "7'")).H
                ' Config 3 keeps x4 and derives a value passed as the h argument for point 5. With
                ' x4 = 0.3 the factor is 0.3/0.7, whatever mtot is.
                pC = hTH - mtot * x4 / (mtot * (1 - x4)) * (p(id(p, "10")).H - p(id(p, "9")).H)
                p(id(p, "5")).Calc("ph", xpMD, pC)
            ElseIf FGBOHConfig = 1 Then
                x4 = (hTH - p(id(p, "3'")).H) / (hTH - hDoldm - (p(id(p, "8'")).H - p(id(p, "8s")).H))

                p(id(p, "4")).Calc("pQ", xpMD, x4)
                p(id(p, "3")).Calc("ph", xpHD, p(id(p, "4")).H)

                hDo = x4 * p(id(p, "9")).H + (1 - x4) * p(id(p, "7'")).H
            Else
                hDo = x4 * p(id(p, "9")).H + (1 - x4) * p(id(p, "7'")).H
            End If
            Return hDo

        ElseIf m22 = Qtot OrElse Not xEcoConfig Then
            If FGBOHConfig = 0 Then
                x4 = (hTH - p(id(p, "3'")).H) / (hTH - hDoldm - p(id(p, "8'")).H + p(id(p, "8s")).H)
                p(id(p, "4")).Calc("pQ", xpMD, x4)
                p(id(p, "3")).Calc("ph", xpHD, p(id(p, "4")).H)
            End If
            Return p(id(p, "MT1.1")).H

        Else
            If xEcoConfig Then
                Dim i As Integer = 0
                hDo_Old = 0
                hDo = p(id(p, "MT1.1")).H
                ' The loop stops after at most 101 passes, or once hDo and Qtot both move less
                ' than tol in the same pass. x4 carries over between passes; the config 1 ECOIHE
                ' AC branch reads the previous x4 in hTL.
                Do Until (Math.Abs(hDo_Old - hDo) < tol AndAlso Math.Abs(xDo_old - Qtot) < tol) Or i > 100
                    hDo_Old = hDo
                    xDo_old = Qtot
                    If FGBOHConfig = 0 Then
                        If Eco.isAC Then
                            hTL = p(id(p, "3'")).H - m22 / mtot * (p(id(p, "8'")).H - p(id(p, "8s")).H)
                            p(id(p, "4'")).Calc("ph", xpMD, hTL)
                            p(id(p, "3")).Calc("ph", xpHD, hTL)
                            ' Eco.Qtarget, scaled by 1000*3600 and divided by mtot, is added to
                            ' hTL before the quality formula. Math.Min caps x4 at 1 when the
                            ' target would pass the hDoldm end.
                            x4 = Math.Min((hTL - hTH + Eco.Qtarget * 1000 * 3600 / mtot) / (hDoldm - hTH), 1)
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                            p(id(p, "AC")).Calc("pQ", xpMD, x4)

                        Else
                            ' Without AC, x4 comes from balancing point 3' against the share
                            ' m22/mtot of the 8'-to-8s difference. Point 3 then takes point 4's
                            ' enthalpy at xpHD.
                            x4 = (m22 / mtot * (p(id(p, "8'")).H - p(id(p, "8s")).H) - p(id(p, "3'")).H + hTH) / (hTH - hDoldm)
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                            p(id(p, "3")).Calc("ph", xpHD, p(id(p, "4")).H)
                        End If
                    ElseIf FGBOHConfig = 1 Then
                        If Eco.isECOIHE Then
                            If Eco.isAC Then
                                hTL = p(id(p, "3'")).H - x4 * (p(id(p, "8'")).H - p(id(p, "8s")).H)
                                p(id(p, "4'")).Calc("ph", xpMD, hTL)
                                p(id(p, "3")).Calc("ph", xpHD, hTL)
                                x4 = Math.Min((hTL - hTH + Eco.Qtarget * 1000 * 3600 / mtot) / (hDoldm - hTH), 1)
                                p(id(p, "4")).Calc("pQ", xpMD, x4)
                                p(id(p, "AC")).Calc("pQ", xpMD, x4)
                            Else
                                x4 = (p(id(p, "3'")).H - hTH) / (hDoldm - hTH + (p(id(p, "8'")).H - p(id(p, "8s")).H))
                                p(id(p, "4")).Calc("pQ", xpMD, x4)
                                p(id(p, "3")).Calc("ph", xpHD, p(id(p, "4")).H)
                            End If
                        Else
                            If Eco.isAC Then
                                hTL = p(id(p, "3'")).H - (Qtot - m22) / mtot * (p(id(p, "8'")).H - p(id(p, "8s")).H)
                                p(id(p, "4'")).Calc("ph", xpMD, hTL)
                                p(id(p, "3")).Calc("ph", xpHD, hTL)
                                x4 = Math.Min((hTL - hTH + Eco.Qtarget * 1000 * 3600 / mtot) / (hDoldm - hTH), 1)
                                p(id(p, "4")).Calc("pQ", xpMD, x4)
                                p(id(p, "AC")).Calc("pQ", xpMD, x4)
                            Else
                                x4 = (hTH - p(id(p, "3'")).H - m22 / mtot * (p(id(p, "8'")).H - p(id(p, "8s")).H)) / (hTH - hDoldm - (p(id(p, "8'")).H - p(id(p, "8s")).H))
                                p(id(p, "4")).Calc("pQ", xpMD, x4)
                                p(id(p, "3")).Calc("ph", xpHD, p(id(p, "4")).H)
                            End If
                        End If
                    ElseIf FGBOHConfig = 2 Then
                        If Eco.isECOIHE Then
                            If Eco.isAC Then
                                hTL = p(id(p, "3'")).H - m22 / mtot * (p(id(p, "8'")).H - p(id(p, "8s")).H)
                                p(id(p, "4'")).Calc("ph", xpMD, hTL)
                                p(id(p, "3")).Calc("ph", xpHD, hTL)

                                ' Capping hAC at hDoldm keeps point AC at or below the x4 = 1 end.
                                ' x4 then subtracts the vapour share (Qtot - m22)/mtot of the
                                ' 10-to-9 difference, using Qtot from the previous pass.
                                hAC = Math.Min(hTL + Eco.Qtarget * 1000 * 3600 / mtot, hDoldm)
                                p(id(p, "AC")).Calc("ph", xpMD, hAC)

                                x4 = Math.Min((hAC - hTH - (Qtot - m22) / mtot * (p(id(p, "10")).H - p(id(p, "9")).H)) / (hDoldm - hTH), 1)
                                p(id(p, "4")).Calc("pQ", xpMD, x4)
                            Else
                                hTL = p(id(p, "3'")).H - m22 / mtot * (p(id(p, "8'")).H - p(id(p, "8s")).H)
                                p(id(p, "4'")).Calc("ph", xpMD, hTL)
                                p(id(p, "3")).Calc("ph", xpHD, hTL)
                                x4 = Math.Min((hTL - hTH - (Qtot - m22) / mtot * (p(id(p, "10")).H - p(id(p, "9")).H)) / (hDoldm - hTH), 1)
                                p(id(p, "4")).Calc("pQ", xpMD, x4)
                                p(id(p, "AC")).Calc("pQ", xpMD, x4)
                            End If
                        Else
                            If Eco.isAC Then
                                hAC = Math.Min(p(id(p, "4'")).H + Eco.Qtarget * 1000 * 3600 / mtot, hDoldm)
                                p(id(p, "AC")).Calc("ph", xpMD, hAC)
                                x4 = Math.Min((hAC - hTH - (Qtot - m22) / mtot * (p(id(p, "10")).H - p(id(p, "9")).H)) / (hDoldm - hTH), 1)

                                p(id(p, "4")).Calc("pQ", xpMD, x4)
                            Else
                                x4 = (hTH - p(id(p, "4'")).H - m22 / mtot * (p(id(p, "10")).H - p(id(p, "9")).H)) / (hTH - hDoldm - (p(id(p, "10")).H - p(id(p, "9")).H))
                                p(id(p, "4")).Calc("pQ", xpMD, x4)
                            End If
                        End If
                    ElseIf FGBOHConfig = 3 Then 'caso tentativo non valido
                        If Eco.isECOIHE Then
                            If Eco.isAC Then
                                hTL = p(id(p, "3'")).H - m22 / mtot * (p(id(p, "8'")).H - p(id(p, "8s")).H)
                                p(id(p, "4'")).Calc("ph", xpMD, hTL)
                                p(id(p, "3")).Calc("ph", xpHD, hTL)
                                x4 = Math.Min((hTL - hTH + Eco.Qtarget * 1000 * 3600 / mtot) / (hDoldm - hTH), 1)
                                p(id(p, "4")).Calc("pQ", xpMD, x4)
                                p(id(p, "AC")).Calc("ph", xpMD, p(id(p, "4")).H)
                                ' The result is used as the h value for point 5. mtot*x4 - m22 is
                                ' the vapour left after the economizer draw.
                                pC = hTH - (mtot * x4 - m22) / (mtot * (1 - x4)) * (p(id(p, "10")).H - p(id(p, "9")).H)
                                p(id(p, "5")).Calc("ph", xpMD, pC)
                            Else
                                x4 = Math.Min((p(id(p, "3'")).H - hTH - m22 / mtot * (p(id(p, "8'")).H - p(id(p, "8s")).H)) / (hDoldm - hTH), 1)
                                p(id(p, "4")).Calc("pQ", xpMD, x4)
                                p(id(p, "3")).Calc("ph", xpHD, p(id(p, "4")).H)
                                pC = hTH - (mtot * x4 - m22) / (mtot * (1 - x4)) * (p(id(p, "10")).H - p(id(p, "9")).H)
                                p(id(p, "5")).Calc("ph", xpMD, pC)
                            End If
                        Else
                            If Eco.isAC Then
                                p(id(p, "4'")).Calc("ph", xpMD, p(id(p, "3")).H)
                                x4 = Math.Min((p(id(p, "3")).H - hTH + Eco.Qtarget * 1000 * 3600 / mtot) / (hDoldm - hTH), 1)
                                p(id(p, "4")).Calc("pQ", xpMD, x4)
                                p(id(p, "AC")).Calc("ph", xpMD, p(id(p, "4")).H)
                                pC = hTH - (mtot * x4 - m22) / (mtot * (1 - x4)) * (p(id(p, "10")).H - p(id(p, "9")).H)
                                p(id(p, "5")).Calc("ph", xpMD, pC)
                            End If
                        End If
                    ElseIf FGBOHConfig < 0 Then
                        If Eco.isAC Then
                            ' For negative configs only the AC case updates x4 and point 4;
                            ' otherwise x4 stays as it was.
                            x4 = Math.Min((p(id(p, "4'")).H - hTH + Eco.Qtarget * 1000 * 3600 / mtot) / (hDoldm - hTH), 1)
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                        End If
                    End If
                    'input per portata liquido iniettore
                    Qtot = mtot * x4
                    ' This repeats the early check with the new x4. If the economizer still needs
                    ' more than Qtot, the same fallback mix is used and E1's flow is zeroed, but
                    ' MT1.1 is still written and the loop goes on.
                    If m22 > Qtot Then
                        If FGBOHConfig = 2 Then
                            x4 = (hTH - p(id(p, "4'")).H) / (hTH - hDoldm - p(id(p, "10")).H + p(id(p, "9")).H)
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                            hDo = x4 * p(id(p, "10")).H + (1 - x4) * p(id(p, "7'")).H

                        ElseIf FGBOHConfig = 3 Then 'caso inserito ma non previsto e non provato
                            hDo = x4 * p(id(p, "10")).H + (1 - x4) * p(id(p, "7'")).H
                            pC = hTH - mtot * x4 / (mtot * (1 - x4)) * (p(id(p, "10")).H - p(id(p, "9")).H)
                            p(id(p, "5")).Calc("ph", xpMD, pC)

                        ElseIf FGBOHConfig = 1 Then
                            x4 = (hTH - p(id(p, "3'")).H) / (hTH - hDoldm - (p(id(p, "8'")).H - p(id(p, "8s")).H))
                            p(id(p, "4")).Calc("pQ", xpMD, x4)
                            p(id(p, "3")).Calc("ph", xpHD, p(id(p, "4")).H)

                            hDo = x4 * p(id(p, "9")).H + (1 - x4) * p(id(p, "7'")).H
                        Else
                            hDo = x4 * p(id(p, "9")).H + (1 - x4) * p(id(p, "7'")).H
                        End If
                        p(id(p, "E1")).m = 0
                    Else
                        If FGBOHConfig > 1 Then
                            ' The weights add up to m11, since (mtot*x4 - m22) + mtot*(1 - x4) =
                            ' mtot - m22. For example, m11 = 0.8, m22 = 0.2 and x4 = 0.3 give hDo
                            ' = (0.1*H + 0.7*H7')/0.8.
                            hDo = ((m11 + m22) * x4 - m22) * p(id(p, "10")).H + (m11 + m22) * (1 - x4) * p(id(p, "7'")).H
                        Else
                            hDo = ((m11 + m22) * x4 - m22) * p(id(p, "9")).H + (m11 + m22) * (1 - x4) * p(id(p, "7'")).H
                        End If
                        hDo = hDo / m11
                    End If
                    ' MT1.1 must be written before m11 is recomputed, because MassFlow reads the
                    ' new suction state. The new mtot feeds the next pass's formulas and Qtot.
                    p(id(p, "MT1.1")).Calc("ph", pDo, hDo)

                    m11 = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), CompTK, "1", -1)
                    mtot = m11 + m22

                    i = i + 1
                Loop
                ' This loop runs only during a seasonal calculation, and only if hDo has not
                ' settled. x4 is now held fixed and only the mixing with an updated m11 is
                ' repeated, sharing the counter i with the first loop.
                Do Until Math.Abs(hDo_Old - hDo) < tol Or Not frm_Main.isSeasonalCalc Or i > 100

                    p(id(p, "MT1.1")).Calc("ph", pDo, hDo)
                    m11 = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), CompTK, "1", -1)
                    mtot = m11 + m22

                    Qtot = mtot * x4
                    ' An economizer flow above the vapour flow is shown in a message box and ends
                    ' the loop, leaving hDo at its last value.
                    If m22 > Qtot Then
                        MsgBox("parallelo troppo grosso!!!" _
                               & frm_Main.gbUM(2).CustomUM(m22) _
                               & " > " & frm_Main.gbUM(2).CustomUM(Qtot) & " " _
                               & frm_Main.gbUM(2).Unità)
                        Exit Do
                    End If
                    hDo_Old = hDo
                    If FGBOHConfig > 1 Then
                        hDo = ((m11 + m22) * x4 - m22) * p(id(p, "10")).H + (m11 + m22) * (1 - x4) * p(id(p, "7'")).H
                    Else
                        hDo = ((m11 + m22) * x4 - m22) * p(id(p, "9")).H + (m11 + m22) * (1 - x4) * p(id(p, "7'")).H
                    End If
                    hDo = hDo / m11
                    i = i + 1
                    ' The warning appears once, when i reaches 100; the loop's own test stops it
                    ' once i exceeds 100.
                    If i = 100 Then
                        MsgBox("Uscito per iterazione ciclo solo MT" & vbNewLine &
                           frm_Main.gbUM(5).CustomUM(xTHD) & " " & frm_Main.gbUM(5).Unità)

                    End If
                Loop
            End If

            ' This returns the last hDo of whichever loop ran. After the second loop, MT1.1 can
            ' still hold the hDo of the previous pass.
            Return hDo
        End If
    End Function


End Class
