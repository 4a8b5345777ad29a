' Fills in the m value of the labelled working points in p from MassFlow results over the
' Compressor lists, using one balance scheme for each value of ConfigInt(). Each case first gets
' its base flows, either by calling MassFlow with an inlet point, point "3" or "0", a reference
' point, a compressor list and a tag, or by reading m already stored on points. It then splits a
' total mRC at point "4" by that point's Q into an mSL share and an mVL share, and copies those
' shares onto the downstream points. xEcoConfig, Ejector, FGBOHConfig and the flags on xB, xE and
' Eco decide which extra points get values and how the split is derived. All results are written
' in place into the list entries, so code that later reads p sees them, and points a case does not
' touch keep the values they held before.
Imports WindowsApplication.DBConnect
Imports MathNet.Numerics
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Cycle

    ''' <summary>
    ''' Results are written through p(index).m on list elements, which compiles only because
    ''' WorkingPoint is a reference type. The lists themselves are never replaced, so ByRef is not
    ''' what carries the results back. Comp serves the calls tagged "1", "2", "3" and "E", and
    ''' CompSK serves the "B" calls on the LT points. Each p(id(p, label)) use indexes the List with
    ''' id's result, so id returns an Integer index.
    ''' </summary>
    Private Sub CalcMassFlow(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor), ByRef CompSK As List(Of Compressor))
        ' There is no Case Else, so values of ConfigInt() with no Case here, such as 2, 10 or 14,
        ' write nothing and leave every point's m unchanged.
        Select Case ConfigInt()
            Case -1
                ' Case -1 makes one MassFlow call over points "1", "3" and "0" with tag "1", and
                ' the flow stays a single stream. The same value goes to points 1, 2, 3', 3, 4, 7
                ' and 7', with no split at point 4, and point 0 is not assigned.
                Dim mEV As Double = MassFlow(p(id(p, "1")), p(id(p, "3")), p(id(p, "0")), Comp, "1", -1)
                Dim mRC As Double = mEV
                p(id(p, "1")).m = mRC
                p(id(p, "2")).m = mRC
                p(id(p, "3'")).m = mRC
                p(id(p, "3")).m = mRC
                p(id(p, "4")).m = mRC
                p(id(p, "7")).m = mRC
                p(id(p, "7'")).m = mRC

            Case 0
                ' Case 0 uses the same single MassFlow call as case -1 but splits the flow at
                ' point 4. Points 0 to 4 keep the full mRC.
                Dim mEV As Double = MassFlow(p(id(p, "1")), p(id(p, "3")), p(id(p, "0")), Comp, "1", -1)
                Dim mRC As Double = mEV
                ' The split gives mSL = mRC·Q and mVL = mRC·(1−Q), so the two shares always add up
                ' to mRC. Example: mRC = 0.5 and Q = 0.2 give mSL = 0.1 and mVL = 0.4.
                Dim mSL As Double = mRC * p(id(p, "4")).Q
                Dim mVL As Double = mRC * (1 - p(id(p, "4")).Q)
                p(id(p, "0")).m = mRC
                p(id(p, "1")).m = mRC
                p(id(p, "2")).m = mRC
                p(id(p, "3")).m = mRC
                p(id(p, "4")).m = mRC
                ' Points 5s to 7' carry the mVL share, and points 8 and 9 carry the mSL share.
                p(id(p, "5s")).m = mVL
                p(id(p, "5")).m = mVL
                p(id(p, "6")).m = mVL
                p(id(p, "7")).m = mVL
                p(id(p, "7'")).m = mVL
                p(id(p, "8")).m = mSL
                p(id(p, "9")).m = mSL
                ' FGBOHConfig adds points that are written only in its layouts. A value of 1 puts
                ' mRC on 3' and mSL on 8s. A value of 2 puts mRC on 4' and mSL on 10. A value of 3
                ' puts mVL on 5'' and mSL on 10. Any other value adds nothing.
                If FGBOHConfig = 1 Then
                    p(id(p, "3'")).m = mRC
                    p(id(p, "8s")).m = mSL
                ElseIf FGBOHConfig = 2 Then
                    p(id(p, "4'")).m = mRC
                    p(id(p, "10")).m = mSL
                ElseIf FGBOHConfig = 3 Then
                    p(id(p, "5s")).m = mVL
                    p(id(p, "5''")).m = mVL
                    p(id(p, "10")).m = mSL
                End If

            ' Case 8 calls MassFlow on MT1.1 with tag "1" to get mMT11. With xEcoConfig, a second
            ' call with tag "E" on E1 and E0 gives mE1. Without it, mE1 is derived from the split
            ' at point 4, either through the ejector formula or the plain one.
            Case 8
                Dim mMT11, mE1 As Double
                mMT11 = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), Comp, "1", -1)
                If xEcoConfig Then
                    mE1 = MassFlow(p(id(p, "E1")), p(id(p, "3")), p(id(p, "E0")), Comp, "E", -1)
                    ' This test reads the m that point E1 holds after the MassFlow call, not the
                    ' returned mE1. When that m is 0 or negative, the Else branch runs and E1 is
                    ' set to 0.
                    If p(id(p, "E1")).m > 0 Then
                        ' The E flow joins the main flow in mRC, and mE1 is taken out of the mRC·Q
                        ' share. So mRC = mMT11 + mE1, mVL = mRC·(1−Q) and mSL = mRC·Q − mE1.
                        ' Example: mMT11 = 1.0, mE1 = 0.2 and Q = 0.3 give mRC = 1.2, mVL = 0.84
                        ' and mSL = 0.16. mSL turns negative when mE1 exceeds mRC·Q.
                        Dim mRC As Double = mMT11 + mE1
                        Dim mVL As Double = mRC * (1 - p(id(p, "4")).Q)
                        Dim mSL As Double = mRC * p(id(p, "4")).Q - mE1
                        p(id(p, "0")).m = mMT11
                        p(id(p, "MT1.1")).m = mMT11
                        p(id(p, "E1")).m = mE1
                        p(id(p, "3")).m = mRC
                        p(id(p, "4")).m = mRC
                        p(id(p, "5s")).m = mVL
                        p(id(p, "5")).m = mVL
                        p(id(p, "6")).m = mVL
                        p(id(p, "7")).m = mVL
                        p(id(p, "7'")).m = mVL
                        p(id(p, "8")).m = mSL
                        p(id(p, "9")).m = mSL
                        ' With xE.isAC set, points 10, AC and 4' are written before the
                        ' FGBOHConfig block. A later FGBOHConfig 2 branch rewrites 4' and 10 with
                        ' the same numbers.
                        If xE.isAC Then
                            p(id(p, "10")).m = mSL
                            p(id(p, "AC")).m = mRC
                            p(id(p, "4'")).m = mRC
                        End If
                        ' FGBOHConfig 0 sends only mE1 through 8s and 8'. A value of 1 sends mSL
                        ' there, plus mE1 when Eco.isECOIHE is set. Values 2 and 3 add their 4'/10
                        ' or 5''/10 points, and they use 3', 8s and 8' for mE1 only when
                        ' Eco.isECOIHE is set.
                        If FGBOHConfig = 0 Then
                            p(id(p, "3'")).m = mRC
                            p(id(p, "8s")).m = mE1
                            p(id(p, "8'")).m = mE1
                        ElseIf FGBOHConfig = 1 Then
                            p(id(p, "3'")).m = mRC
                            If Eco.isECOIHE Then
                                p(id(p, "8s")).m = mSL + mE1
                                p(id(p, "8'")).m = mSL + mE1
                            Else
                                p(id(p, "8s")).m = mSL
                                p(id(p, "8'")).m = mSL
                            End If
                        ElseIf FGBOHConfig = 2 Then
                            p(id(p, "4'")).m = mRC
                            p(id(p, "10")).m = mSL
                            If Eco.isECOIHE Then
                                p(id(p, "3'")).m = mRC
                                p(id(p, "8s")).m = mE1
                                p(id(p, "8'")).m = mE1
                            End If
                        ElseIf FGBOHConfig = 3 Then
                            p(id(p, "5s")).m = mVL
                            p(id(p, "5''")).m = mVL
                            p(id(p, "10")).m = mSL
                            If Eco.isECOIHE Then
                                p(id(p, "3'")).m = mRC
                                p(id(p, "8s")).m = mE1
                                p(id(p, "8'")).m = mE1
                            End If
                        End If
                    Else
                        ' This is the fallback when E1 holds no positive m. The flow is mMT11
                        ' alone, mSL is the full mRC·Q share, and E1 is set to 0 so any earlier
                        ' value there is replaced.
                        Dim mRC As Double = mMT11
                        Dim mVL As Double = mRC * (1 - p(id(p, "4")).Q)
                        Dim mSL As Double = mRC * p(id(p, "4")).Q
                        p(id(p, "0")).m = mMT11
                        p(id(p, "MT1.1")).m = mMT11
                        p(id(p, "E1")).m = 0
                        p(id(p, "3")).m = mRC
                        p(id(p, "4")).m = mRC
                        p(id(p, "5s")).m = mVL
                        p(id(p, "5")).m = mVL
                        p(id(p, "6")).m = mVL
                        p(id(p, "7")).m = mVL
                        p(id(p, "7'")).m = mVL
                        p(id(p, "8")).m = mSL
                        p(id(p, "9")).m = mSL
                        If xE.isAC Then
                            p(id(p, "10")).m = mSL
                            p(id(p, "AC")).m = mRC
                            p(id(p, "4'")).m = mRC
                        End If
                        ' The empty FGBOHConfig = 0 arm leaves 3', 8s and 8' unchanged in this
                        ' branch.
                        If FGBOHConfig = 0 Then
                        ElseIf FGBOHConfig = 1 Then
                            p(id(p, "3'")).m = mRC
                            p(id(p, "8s")).m = mSL
                            p(id(p, "8'")).m = mSL
                        ElseIf FGBOHConfig = 2 Then
                            p(id(p, "4'")).m = mRC
                            p(id(p, "10")).m = mSL
                        ElseIf FGBOHConfig = 3 Then
                            p(id(p, "5s")).m = mVL
                            p(id(p, "5''")).m = mVL
                            p(id(p, "10")).m = mSL
                        End If
                    End If
                Else
                    ' Without xEcoConfig, no MassFlow call is made for E. Instead, mE1 is derived
                    ' so that the flow at point 4 splits exactly into mE1 and mVL.
                    Dim mVL, mRC As Double
                    If Ejector Then
                        ' Write x for the Q of point 4 and r for EntrRatio. Then mE1 =
                        ' x·mMT11·(1+r)/(1−x−x·r) makes the point 4 flow, mRC·(1+r), split into
                        ' exactly mE1 (share x) and mVL (share 1−x). Example: mMT11 = 1, x = 0.2
                        ' and r = 0.5 give mE1 = 0.3/0.7 ≈ 0.4286, mRC ≈ 1.4286, point 4 ≈ 2.1429
                        ' and mVL ≈ 1.7143. This needs x > 0 and x·(1+r) < 1; otherwise the Double
                        ' divisions give NaN or Infinity instead of throwing.
                        Dim HOEjectorENR As Double = p(id(p, "4")).Q
                        mE1 = HOEjectorENR * mMT11 * (1 + EntrRatio) / (1 - HOEjectorENR - HOEjectorENR * EntrRatio)
                        mRC = mE1 + mMT11
                        mVL = mE1 * (1 - HOEjectorENR) / HOEjectorENR
                        ' EJm carries mRC and EJs carries mRC·r. EJd is their sum, read back from
                        ' the two values just stored, so it must be assigned after them. EJd
                        ' equals the m written on point 4 further down.
                        p(id(p, "EJm")).m = mRC
                        p(id(p, "EJs")).m = mRC * EntrRatio
                        p(id(p, "EJd")).m = p(id(p, "EJs")).m + p(id(p, "EJm")).m
                    Else
                        mVL = mMT11
                        mRC = mVL / (1 - p(id(p, "4")).Q)
                        mE1 = mRC - mMT11
                    End If
                    p(id(p, "0")).m = mMT11
                    p(id(p, "MT1.1")).m = mMT11
                    p(id(p, "E1")).m = mE1
                    p(id(p, "3")).m = mRC
                    ' Point 4 gets mRC scaled by (1 + EntrRatio) in both sub-branches, and in the
                    ' ejector path this equals EJd.
                    p(id(p, "4")).m = mRC * (1 + EntrRatio)
                    p(id(p, "5s")).m = mVL
                    p(id(p, "5")).m = mVL
                    p(id(p, "6")).m = mVL
                    p(id(p, "7")).m = mVL
                    p(id(p, "7'")).m = mVL
                    ' Only FGBOHConfig 0 adds points here. Points 8 and 9 are not written in this
                    ' branch, so they keep whatever they held before.
                    If FGBOHConfig = 0 Then
                        p(id(p, "3'")).m = mRC
                        p(id(p, "8s")).m = mE1
                        p(id(p, "8'")).m = mE1
                    End If
                End If

            ' Case 4 handles two independent flows. MassFlow with tag "1" over Comp gives mR134,
            ' and MassFlow with tag "B" over CompSK on LT1, LT2 and LT0 gives mR134R404. The
            ' latter is subtracted from mVL for points 6, 7 and 7'. Example: mRC = 1.0, Q = 0.25
            ' and mR134R404 = 0.3 give mSL = 0.25, mVL = 0.75, and 0.45 on points 6, 7 and 7'.
            ' Nothing limits this difference, so a larger mR134R404 yields a negative m.
            Case 4
                Dim mR134 As Double = MassFlow(p(id(p, "1")), p(id(p, "3")), p(id(p, "0")), Comp, "1", -1)
                Dim mR134R404 As Double = MassFlow(p(id(p, "LT1")), p(id(p, "LT2")), p(id(p, "LT0")), CompSK, "B", -1)
                Dim mRC As Double = mR134
                Dim mSL As Double = mRC * p(id(p, "4")).Q
                Dim mVL As Double = mRC - mSL
                p(id(p, "1")).m = mRC
                p(id(p, "2")).m = mRC
                p(id(p, "3")).m = mRC
                p(id(p, "4")).m = mRC
                p(id(p, "5s")).m = mVL
                p(id(p, "5")).m = mVL
                ' Points 5' and LT1' are written only when xB.IHEOH is positive, and they carry
                ' the "B" flow rather than mVL.
                If xB.IHEOH > 0 Then
                    p(id(p, "5'")).m = mR134R404
                    p(id(p, "LT1'")).m = mR134R404
                End If
                p(id(p, "6")).m = mVL - mR134R404
                p(id(p, "LT1")).m = mR134R404
                p(id(p, "LT2")).m = mR134R404
                ' LT2' is written only when xB.isDOT is set, while LT1 to LT4 always get the "B"
                ' flow.
                If xB.isDOT Then p(id(p, "LT2'")).m = mR134R404
                p(id(p, "LT3")).m = mR134R404
                p(id(p, "LT4")).m = mR134R404
                p(id(p, "8")).m = mSL
                p(id(p, "9")).m = mSL
                p(id(p, "7")).m = mVL - mR134R404
                p(id(p, "7'")).m = mVL - mR134R404
                ' The FGBOHConfig points here take mR134, which is the same number as mRC.
                If FGBOHConfig = 1 Then
                    p(id(p, "3'")).m = mR134
                    p(id(p, "8s")).m = mSL
                ElseIf FGBOHConfig = 2 Then
                    p(id(p, "4'")).m = mR134
                    p(id(p, "10")).m = mSL
                ElseIf FGBOHConfig = 3 Then
                    p(id(p, "5s")).m = mVL
                    p(id(p, "5''")).m = mVL
                    p(id(p, "10")).m = mSL
                End If

            Case 6
                ' Case 6 works backward from the CompSK "B" call. mR404 is taken as the whole mVL
                ' share, so mRC = mR404/(1−Q) and mSL = mRC·Q. Example: mR404 = 0.6 and Q = 0.25
                ' give mRC = 0.8 and mSL = 0.2. No MassFlow call uses Comp in this case, and
                ' points 6, 7 and 9 are not written.
                Dim mR404 As Double = MassFlow(p(id(p, "LT1")), p(id(p, "LT2")), p(id(p, "LT0")), CompSK, "B", -1)
                Dim mRC As Double = mR404 / (1 - p(id(p, "4")).Q)
                Dim mSL As Double = mRC * p(id(p, "4")).Q
                Dim mVL As Double = mR404
                p(id(p, "1")).m = mRC
                p(id(p, "2")).m = mRC
                p(id(p, "3")).m = mRC
                p(id(p, "4")).m = mRC
                p(id(p, "5s")).m = mVL
                p(id(p, "5")).m = mVL
                If xB.IHEOH > 0 Then
                    p(id(p, "5'")).m = mR404
                    p(id(p, "LT1'")).m = mR404
                End If
                p(id(p, "LT1")).m = mR404
                p(id(p, "LT2")).m = mR404
                If xB.isDOT Then p(id(p, "LT2'")).m = mR404
                p(id(p, "LT3")).m = mR404
                p(id(p, "LT4")).m = mR404
                p(id(p, "8")).m = mSL
                p(id(p, "7'")).m = mRC
                ' Only FGBOHConfig 1 adds points in this case, and other values add nothing.
                If FGBOHConfig = 1 Then
                    p(id(p, "3'")).m = mRC
                    p(id(p, "8s")).m = mSL
                End If

            ' Case 12 combines case 8's economizer and ejector logic on MT1.1 with case 4's CompSK
            ' "B" flow. In every branch, mR404 is subtracted from mVL for points 6, 7 and 7', and
            ' the LT points carry mR404.
            Case 12
                Dim mMT11 As Double = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), Comp, "1", -1)
                Dim mR404 As Double = MassFlow(p(id(p, "LT1")), p(id(p, "LT2")), p(id(p, "LT0")), CompSK, "B", -1)
                If xEcoConfig Then
                    Dim mE1 As Double = MassFlow(p(id(p, "E1")), p(id(p, "3")), p(id(p, "E0")), Comp, "E", -1)
                    If p(id(p, "E1")).m > 0 Then
                        Dim mRC As Double = mMT11 + mE1
                        ' mLiq is the mRC·Q share. mE1 comes out of it, leaving mSL, and mVL is
                        ' the rest of mRC. Example: mMT11 = 1.0, mE1 = 0.2 and Q = 0.3 give mLiq =
                        ' 0.36, mSL = 0.16 and mVL = 0.84.
                        Dim mLiq As Double = mRC * p(id(p, "4")).Q
                        Dim mSL As Double = mLiq - mE1
                        Dim mVL As Double = mRC - mLiq
                        ' Unlike case 8, point 0 is not written here. MT1.2 and point 2 are filled
                        ' instead.
                        p(id(p, "MT1.1")).m = mMT11
                        p(id(p, "MT1.2")).m = mMT11
                        p(id(p, "2")).m = mRC
                        p(id(p, "3")).m = mRC
                        p(id(p, "4")).m = mRC
                        p(id(p, "5s")).m = mVL
                        p(id(p, "5")).m = mVL
                        If xB.IHEOH > 0 Then
                            p(id(p, "5'")).m = mR404
                            p(id(p, "LT1'")).m = mR404
                        End If
                        p(id(p, "6")).m = mVL - mR404
                        p(id(p, "7")).m = mVL - mR404
                        p(id(p, "7'")).m = mVL - mR404
                        p(id(p, "8")).m = mSL
                        p(id(p, "9")).m = mSL
                        p(id(p, "E1")).m = mE1
                        p(id(p, "E2")).m = mE1
                        p(id(p, "LT1")).m = mR404
                        p(id(p, "LT2")).m = mR404
                        If xB.isDOT Then p(id(p, "LT2'")).m = mR404
                        p(id(p, "LT3")).m = mR404
                        p(id(p, "LT4")).m = mR404
                        If xE.isAC Then
                            p(id(p, "10")).m = mSL
                            p(id(p, "AC")).m = mRC
                            p(id(p, "4'")).m = mRC
                        End If
                        If FGBOHConfig = 0 Then
                            p(id(p, "3'")).m = mRC
                            p(id(p, "8s")).m = mE1
                            p(id(p, "8'")).m = mE1
                        ElseIf FGBOHConfig = 1 Then
                            p(id(p, "3'")).m = mRC
                            If Eco.isECOIHE Then
                                p(id(p, "8s")).m = mSL + mE1
                                p(id(p, "8'")).m = mSL + mE1
                            Else
                                p(id(p, "8s")).m = mSL
                                p(id(p, "8'")).m = mSL
                            End If
                        ElseIf FGBOHConfig = 2 Then
                            p(id(p, "4'")).m = mRC
                            p(id(p, "10")).m = mSL
                            If Eco.isECOIHE Then
                                p(id(p, "3'")).m = mRC
                                p(id(p, "8s")).m = mE1
                                p(id(p, "8'")).m = mE1
                            End If
                        ElseIf FGBOHConfig = 3 Then
                            p(id(p, "5s")).m = mVL
                            p(id(p, "5''")).m = mVL
                            p(id(p, "10")).m = mSL
                            If Eco.isECOIHE Then
                                p(id(p, "3'")).m = mRC
                                p(id(p, "8s")).m = mE1
                                p(id(p, "8'")).m = mE1
                            End If
                        End If
                    Else
                        ' This branch runs when E1 holds no positive m after the call. E1 and E2
                        ' are set to 0, and points 2 to 4 carry mMT11, which is the same value as
                        ' mRC.
                        Dim mRC As Double = mMT11
                        Dim mSL As Double = mRC * p(id(p, "4")).Q
                        Dim mVL As Double = mRC * (1 - p(id(p, "4")).Q)
                        p(id(p, "MT1.1")).m = mMT11
                        p(id(p, "MT1.2")).m = mMT11
                        p(id(p, "2")).m = mMT11
                        p(id(p, "3")).m = mMT11
                        p(id(p, "4")).m = mMT11
                        p(id(p, "5s")).m = mVL
                        p(id(p, "5")).m = mVL
                        If xB.IHEOH > 0 Then
                            p(id(p, "5'")).m = mR404
                            p(id(p, "LT1'")).m = mR404
                        End If
                        p(id(p, "6")).m = mVL - mR404
                        p(id(p, "7")).m = mVL - mR404
                        p(id(p, "7'")).m = mVL - mR404
                        p(id(p, "8")).m = mSL
                        p(id(p, "9")).m = mSL
                        p(id(p, "E1")).m = 0
                        p(id(p, "E2")).m = 0
                        p(id(p, "LT1")).m = mR404
                        p(id(p, "LT2")).m = mR404
                        If xB.isDOT Then p(id(p, "LT2'")).m = mR404
                        p(id(p, "LT3")).m = mR404
                        p(id(p, "LT4")).m = mR404
                        If xE.isAC Then
                            p(id(p, "10")).m = mSL
                            p(id(p, "AC")).m = mRC
                            p(id(p, "4'")).m = mRC
                        End If
                        If FGBOHConfig = 0 Then
                        ElseIf FGBOHConfig = 1 Then
                            p(id(p, "3'")).m = mRC
                            p(id(p, "8s")).m = mSL
                            p(id(p, "8'")).m = mSL
                        ElseIf FGBOHConfig = 2 Then
                            p(id(p, "4'")).m = mRC
                            p(id(p, "10")).m = mSL
                        ElseIf FGBOHConfig = 3 Then
                            p(id(p, "5s")).m = mVL
                            p(id(p, "5''")).m = mVL
                            p(id(p, "10")).m = mSL
                        End If
                        ' Only this branch clears xE.isActive, while case 8's matching branch
                        ' leaves it unchanged.
                        xE.isActive = False
                    End If
                Else
                    ' This uses the same derivation as case 8's branch without xEcoConfig,
                    ' including the ejector formula. In the plain path, mE1 = mRC·Q equals mRC −
                    ' mMT11 because mVL = mMT11. Here, points 8 and 9 are set to 0 instead of
                    ' being left unchanged.
                    Dim mRC, mVL, mE1 As Double
                    If Ejector Then
                        Dim HOEjectorENR As Double = p(id(p, "4")).Q
                        mE1 = HOEjectorENR * mMT11 * (1 + EntrRatio) / (1 - HOEjectorENR - HOEjectorENR * EntrRatio)
                        mRC = mE1 + mMT11
                        mVL = mE1 * (1 - HOEjectorENR) / HOEjectorENR
                        p(id(p, "EJm")).m = mRC
                        p(id(p, "EJs")).m = mRC * EntrRatio
                        p(id(p, "EJd")).m = p(id(p, "EJs")).m + p(id(p, "EJm")).m
                    Else
                        mVL = mMT11
                        mRC = mVL / (1 - p(id(p, "4")).Q)
                        mE1 = mRC * p(id(p, "4")).Q
                    End If
                    p(id(p, "MT1.1")).m = mMT11
                    p(id(p, "MT1.2")).m = mMT11
                    p(id(p, "2")).m = mRC
                    p(id(p, "3")).m = mRC
                    p(id(p, "4")).m = mRC * (1 + EntrRatio)
                    p(id(p, "5s")).m = mVL
                    p(id(p, "5")).m = mVL
                    If xB.IHEOH > 0 Then
                        p(id(p, "5'")).m = mR404
                        p(id(p, "LT1'")).m = mR404
                    End If
                    p(id(p, "6")).m = mVL - mR404
                    p(id(p, "7")).m = mVL - mR404
                    p(id(p, "7'")).m = mVL - mR404
                    p(id(p, "8")).m = 0
                    p(id(p, "9")).m = 0
                    p(id(p, "E1")).m = mE1
                    p(id(p, "E2")).m = mE1
                    p(id(p, "LT1")).m = mR404
                    p(id(p, "LT2")).m = mR404
                    If xB.isDOT Then p(id(p, "LT2'")).m = mR404
                    p(id(p, "LT3")).m = mR404
                    p(id(p, "LT4")).m = mR404
                    If FGBOHConfig = 0 Then
                        p(id(p, "3'")).m = mRC
                        p(id(p, "8s")).m = mE1
                        p(id(p, "8'")).m = mE1
                    End If
                End If

            ' Case 1 sums two MassFlow calls, tagged "1" and "2", into mRC. The MT2 flow leaves
            ' mVL before points 6, 7 and 7'. Example: mMT11 = 0.8, mMT21 = 0.4 and Q = 0.25 give
            ' mRC = 1.2, mSL = 0.3, mVL = 0.9, and 0.5 on points 6, 7 and 7'. MT2.1 to MT2.4 all
            ' get mMT21.
            Case 1
                Dim mMT11, mMT21 As Double
                mMT11 = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), Comp, "1", -1)
                mMT21 = MassFlow(p(id(p, "MT2.1")), p(id(p, "3")), p(id(p, "MT2.0")), Comp, "2", -1)
                Dim mRC As Double = mMT11 + mMT21
                Dim mSL As Double = mRC * p(id(p, "4")).Q
                Dim mVL As Double = mRC - mSL
                p(id(p, "2")).m = mRC
                p(id(p, "3")).m = mRC
                p(id(p, "4")).m = mRC
                p(id(p, "5")).m = mVL
                p(id(p, "6")).m = mVL - mMT21
                p(id(p, "7")).m = mVL - mMT21
                p(id(p, "7'")).m = mVL - mMT21
                p(id(p, "8")).m = mSL
                p(id(p, "9")).m = mSL
                p(id(p, "MT1.1")).m = mMT11
                p(id(p, "MT1.2")).m = mMT11
                p(id(p, "MT2.1")).m = mMT21
                p(id(p, "MT2.2")).m = mMT21
                p(id(p, "MT2.3")).m = mMT21
                p(id(p, "MT2.4")).m = mMT21

            ' Case 9 is case 1 with the E option added, and it uses the same E1 test on the stored
            ' m as case 8.
            Case 9
                Dim mMT11, mMT21 As Double
                mMT11 = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), Comp, "1", -1)
                mMT21 = MassFlow(p(id(p, "MT2.1")), p(id(p, "3")), p(id(p, "MT2.0")), Comp, "2", -1)
                If xEcoConfig Then
                    Dim mE1 As Double = MassFlow(p(id(p, "E1")), p(id(p, "3")), p(id(p, "E0")), Comp, "E", -1)
                    If p(id(p, "E1")).m > 0 Then
                        ' With an E flow, mE1 is included in mRC, but unlike case 8, mSL keeps the
                        ' full mRC·Q share. Only points 8 and 9 get mSL − mE1. Example: mMT11 =
                        ' 0.8, mMT21 = 0.4, mE1 = 0.1 and Q = 0.25 give mRC = 1.3, mSL = 0.325,
                        ' 0.225 on points 8 and 9, mVL = 0.975, and 0.575 on points 6, 7 and 7'.
                        Dim mRC As Double = mMT11 + mMT21 + mE1
                        Dim mSL As Double = mRC * p(id(p, "4")).Q
                        Dim mVL As Double = mRC * (1 - p(id(p, "4")).Q)
                        p(id(p, "2")).m = mRC
                        p(id(p, "3")).m = mRC
                        p(id(p, "4")).m = mRC
                        p(id(p, "5")).m = mVL
                        p(id(p, "6")).m = mVL - mMT21
                        p(id(p, "7")).m = mVL - mMT21
                        p(id(p, "7'")).m = mVL - mMT21
                        p(id(p, "8")).m = mSL - mE1
                        p(id(p, "9")).m = mSL - mE1
                        p(id(p, "E1")).m = mE1
                        p(id(p, "E2")).m = mE1
                        p(id(p, "MT1.1")).m = mMT11
                        p(id(p, "MT1.2")).m = mMT11
                        p(id(p, "MT2.1")).m = mMT21
                        p(id(p, "MT2.2")).m = mMT21
                        p(id(p, "MT2.3")).m = mMT21
                        p(id(p, "MT2.4")).m = mMT21
                    Else
                        ' With no positive m on E1, E1 and E2 are set to 0 and the remaining
                        ' points match case 1.
                        Dim mRC As Double = mMT11 + mMT21
                        Dim mSL As Double = mRC * p(id(p, "4")).Q
                        Dim mVL As Double = mRC * (1 - p(id(p, "4")).Q)
                        p(id(p, "2")).m = mRC
                        p(id(p, "3")).m = mRC
                        p(id(p, "4")).m = mRC
                        p(id(p, "5")).m = mVL
                        p(id(p, "6")).m = mVL - mMT21
                        p(id(p, "7")).m = mVL - mMT21
                        p(id(p, "7'")).m = mVL - mMT21
                        p(id(p, "8")).m = mSL
                        p(id(p, "9")).m = mSL
                        p(id(p, "E1")).m = 0
                        p(id(p, "E2")).m = 0
                        p(id(p, "MT1.1")).m = mMT11
                        p(id(p, "MT1.2")).m = mMT11
                        p(id(p, "MT2.1")).m = mMT21
                        p(id(p, "MT2.2")).m = mMT21
                        p(id(p, "MT2.3")).m = mMT21
                        p(id(p, "MT2.4")).m = mMT21
                    End If
                Else
                    ' Without xEcoConfig, MT1 and MT2 together form the whole mVL, so mRC = (mMT11
                    ' + mMT21)/(1−Q). mSL goes to points 8, E1 and E2, and point 9 is set to 0.
                    ' Example: 0.8 + 0.4 with Q = 0.25 gives mRC = 1.6 and mSL = 0.4.
                    Dim mRC As Double = (mMT11 + mMT21) / (1 - p(id(p, "4")).Q)
                    Dim mSL As Double = mRC * p(id(p, "4")).Q
                    Dim mVL As Double = mMT11 + mMT21
                    p(id(p, "2")).m = mRC
                    p(id(p, "3")).m = mRC
                    p(id(p, "4")).m = mRC
                    p(id(p, "5")).m = mVL
                    p(id(p, "6")).m = mVL - mMT21
                    p(id(p, "7")).m = mVL - mMT21
                    p(id(p, "7'")).m = mVL - mMT21
                    p(id(p, "8")).m = mSL
                    p(id(p, "9")).m = 0
                    p(id(p, "E1")).m = mSL
                    p(id(p, "E2")).m = mSL
                    p(id(p, "MT1.1")).m = mMT11
                    p(id(p, "MT1.2")).m = mMT11
                    p(id(p, "MT2.1")).m = mMT21
                    p(id(p, "MT2.2")).m = mMT21
                    p(id(p, "MT2.3")).m = mMT21
                    p(id(p, "MT2.4")).m = mMT21
                End If

            ' Case 5 is case 1 plus an LT flow. The third MassFlow call uses CompSK with tag "B"
            ' and passes point "0" where the other calls pass "3". Both mMT21 and mLT1 leave mVL
            ' before points 6, 7 and 7'. Example: mVL = 0.9, mMT21 = 0.4 and mLT1 = 0.2 give 0.3.
            Case 5
                Dim mMT11, mMT21, mLT1 As Double
                mMT11 = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), Comp, "1", -1)
                mMT21 = MassFlow(p(id(p, "MT2.1")), p(id(p, "3")), p(id(p, "MT2.0")), Comp, "2", -1)
                mLT1 = MassFlow(p(id(p, "LT1")), p(id(p, "0")), p(id(p, "LT0")), CompSK, "B", -1)
                Dim mRC As Double = mMT11 + mMT21
                Dim mSL As Double = mRC * p(id(p, "4")).Q
                Dim mVL As Double = mRC - mSL
                p(id(p, "2")).m = mRC
                p(id(p, "3")).m = mRC
                p(id(p, "4")).m = mRC
                p(id(p, "5")).m = mVL
                p(id(p, "6")).m = mVL - mMT21 - mLT1
                p(id(p, "7")).m = mVL - mMT21 - mLT1
                p(id(p, "7'")).m = mVL - mMT21 - mLT1
                p(id(p, "8")).m = mSL
                p(id(p, "9")).m = mSL
                p(id(p, "MT1.1")).m = mMT11
                p(id(p, "MT1.2")).m = mMT11
                p(id(p, "MT2.1")).m = mMT21
                p(id(p, "MT2.2")).m = mMT21
                p(id(p, "MT2.3")).m = mMT21
                p(id(p, "MT2.4")).m = mMT21
                p(id(p, "LT1")).m = mLT1
                p(id(p, "LT2")).m = mLT1
                If xB.isDOT Then p(id(p, "LT2'")).m = mLT1
                p(id(p, "LT3")).m = mLT1
                p(id(p, "LT4")).m = mLT1

            ' Case 13 computes only mMT11 here. mMT21, mLT1 and, with xEcoConfig, mE1 are read
            ' from the m already stored on MT2.1, LT1 and E1, so those points must hold their
            ' values before this method runs.
            Case 13
                Dim mMT11 As Double = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), Comp, "1", -1)
                Dim mMT21, mLT1, mE1 As Double
                If xEcoConfig Then
                    mMT21 = p(id(p, "MT2.1")).m
                    mLT1 = p(id(p, "LT1")).m
                    mE1 = p(id(p, "E1")).m
                    ' This uses case 8's arithmetic, mSL = mRC·Q − mE1, rather than case 9's.
                    ' There is no E1 > 0 test, so a stored 0 on E1 simply gives the plain split.
                    Dim mRC As Double = mMT11 + mMT21 + mE1
                    Dim mVL As Double = mRC * (1 - p(id(p, "4")).Q)
                    Dim mSL As Double = mRC * p(id(p, "4")).Q - mE1
                    p(id(p, "2")).m = mRC
                    p(id(p, "3")).m = mRC
                    p(id(p, "4")).m = mRC
                    p(id(p, "5")).m = mVL
                    ' Both the MT2 and LT flows leave mVL before points 6, 7 and 7'.
                    p(id(p, "6")).m = mVL - (mMT21 + mLT1)
                    p(id(p, "7")).m = mVL - (mMT21 + mLT1)
                    p(id(p, "7'")).m = mVL - (mMT21 + mLT1)
                    p(id(p, "8")).m = mSL
                    p(id(p, "9")).m = mSL
                    p(id(p, "E1")).m = mE1
                    p(id(p, "E2")).m = mE1
                    p(id(p, "MT1.1")).m = mMT11
                    p(id(p, "MT1.2")).m = mMT11
                    p(id(p, "MT2.1")).m = mMT21
                    p(id(p, "MT2.2")).m = mMT21
                    p(id(p, "MT2.3")).m = mMT21
                    p(id(p, "MT2.4")).m = mMT21
                    p(id(p, "LT1")).m = mLT1
                    p(id(p, "LT2")).m = mLT1
                    If xB.isDOT Then p(id(p, "LT2'")).m = mLT1
                    p(id(p, "LT3")).m = mLT1
                    p(id(p, "LT4")).m = mLT1
                Else
                    mMT21 = p(id(p, "MT2.1")).m
                    mLT1 = p(id(p, "LT1")).m
                    ' mE1 = (mMT11 + mMT21)·Q/(1−Q) is the share that balances point 4 when MT1
                    ' and MT2 make up all of mVL, and mRC is then mVL + mSL. Example: 1.0 + 0.6
                    ' with Q = 0.2 gives mE1 = 0.4 and mRC = 2.0. Point 9 is not written in this
                    ' branch.
                    mE1 = (mMT11 + mMT21) / (1 - p(id(p, "4")).Q) * p(id(p, "4")).Q
                    Dim mSL As Double = mE1
                    Dim mVL As Double = mMT11 + mMT21
                    Dim mRC As Double = mVL + mSL
                    p(id(p, "2")).m = mRC
                    p(id(p, "3")).m = mRC
                    p(id(p, "4")).m = mRC
                    p(id(p, "5")).m = mVL
                    p(id(p, "6")).m = mVL - (mMT21 + mLT1)
                    p(id(p, "7")).m = mVL - (mMT21 + mLT1)
                    p(id(p, "7'")).m = mVL - (mMT21 + mLT1)
                    p(id(p, "8")).m = mSL
                    p(id(p, "E1")).m = mE1
                    p(id(p, "E2")).m = mE1
                    p(id(p, "MT1.1")).m = mMT11
                    p(id(p, "MT1.2")).m = mMT11
                    p(id(p, "MT2.1")).m = mMT21
                    p(id(p, "MT2.2")).m = mMT21
                    p(id(p, "MT2.3")).m = mMT21
                    p(id(p, "MT2.4")).m = mMT21
                    p(id(p, "LT1")).m = mLT1
                    p(id(p, "LT2")).m = mLT1
                    If xB.isDOT Then p(id(p, "LT2'")).m = mLT1
                    p(id(p, "LT3")).m = mLT1
                    p(id(p, "LT4")).m = mLT1
                End If

            Case 3
                ' Case 3 makes no MassFlow calls. The three MT flows come from the m already
                ' stored on MT1.1, MT2.1 and MT3.1, and those three points are not rewritten.
                Dim mMT11 As Double = p(id(p, "MT1.1")).m
                Dim mMT21 As Double = p(id(p, "MT2.1")).m
                Dim mMT31 As Double = p(id(p, "MT3.1")).m

                Dim mRC As Double = mMT11 + mMT21 + mMT31
                Dim mSL As Double = mRC * p(id(p, "4")).Q
                Dim mVL As Double = mRC - mSL
                p(id(p, "2")).m = mRC
                p(id(p, "3")).m = mRC
                p(id(p, "4")).m = mRC
                p(id(p, "5")).m = mVL
                ' Points 6, 7 and 7' get mMT11 − mSL, which equals mVL − (mMT21 + mMT31) because
                ' mVL = mRC − mSL. Example: 1.0, 0.5 and 0.5 with Q = 0.2 give mRC = 2.0, mSL =
                ' 0.4 and 0.6 on those points.
                p(id(p, "6")).m = mMT11 - mSL
                p(id(p, "7")).m = mMT11 - mSL
                p(id(p, "7'")).m = mMT11 - mSL
                p(id(p, "8")).m = mSL
                p(id(p, "9")).m = mSL
                p(id(p, "MT1.2")).m = mMT11
                p(id(p, "MT2.2")).m = mMT21
                p(id(p, "MT2.3")).m = mMT21
                p(id(p, "MT2.4")).m = mMT21
                p(id(p, "MT3.2")).m = mMT31
                p(id(p, "MT3.3")).m = mMT31
                p(id(p, "MT3.4")).m = mMT31

            ' Case 11 makes three MassFlow calls tagged "1", "2" and "3", each with point 3, and
            ' adds the E option in the same layout as case 9.
            Case 11
                Dim mMT11, mMT21, mMT31 As Double
                mMT11 = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), Comp, "1", -1)
                mMT21 = MassFlow(p(id(p, "MT2.1")), p(id(p, "3")), p(id(p, "MT2.0")), Comp, "2", -1)
                mMT31 = MassFlow(p(id(p, "MT3.1")), p(id(p, "3")), p(id(p, "MT3.0")), Comp, "3", -1)
                If xEcoConfig Then
                    Dim mE1 As Double = MassFlow(p(id(p, "E1")), p(id(p, "3")), p(id(p, "E0")), Comp, "E", -1)
                    If p(id(p, "E1")).m > 0 Then
                        ' With an E flow, mSL is the full mRC·Q share as in case 9, and only
                        ' points 8 and 9 subtract mE1. The MT2 and MT3 flows both leave mVL before
                        ' points 6, 7 and 7'.
                        Dim mRC As Double = mMT11 + mMT21 + mMT31 + mE1
                        Dim mSL As Double = mRC * p(id(p, "4")).Q
                        Dim mVL As Double = mRC * (1 - p(id(p, "4")).Q)
                        p(id(p, "2")).m = mRC
                        p(id(p, "3")).m = mRC
                        p(id(p, "4")).m = mRC
                        p(id(p, "5")).m = mVL
                        p(id(p, "6")).m = mVL - (mMT21 + mMT31)
                        p(id(p, "7")).m = mVL - (mMT21 + mMT31)
                        p(id(p, "7'")).m = mVL - (mMT21 + mMT31)
                        p(id(p, "8")).m = mSL - mE1
                        p(id(p, "9")).m = mSL - mE1
                        p(id(p, "E1")).m = mE1
                        p(id(p, "E2")).m = mE1
                        p(id(p, "MT1.1")).m = mMT11
                        p(id(p, "MT1.2")).m = mMT11
                        p(id(p, "MT2.1")).m = mMT21
                        p(id(p, "MT2.2")).m = mMT21
                        p(id(p, "MT2.3")).m = mMT21
                        p(id(p, "MT2.4")).m = mMT21
                        p(id(p, "MT3.1")).m = mMT31
                        p(id(p, "MT3.2")).m = mMT31
                        p(id(p, "MT3.3")).m = mMT31
                        p(id(p, "MT3.4")).m = mMT31
                    Else
                        Dim mRC As Double = mMT11 + mMT21 + mMT31
                        Dim mSL As Double = mRC * p(id(p, "4")).Q
                        Dim mVL As Double = mRC * (1 - p(id(p, "4")).Q)
                        p(id(p, "2")).m = mRC
                        p(id(p, "3")).m = mRC
                        p(id(p, "4")).m = mRC
                        p(id(p, "5")).m = mVL
                        p(id(p, "6")).m = mVL - (mMT21 + mMT31)
                        p(id(p, "7")).m = mVL - (mMT21 + mMT31)
                        p(id(p, "7'")).m = mVL - (mMT21 + mMT31)
                        p(id(p, "8")).m = mSL
                        p(id(p, "9")).m = mSL
                        p(id(p, "E1")).m = 0
                        p(id(p, "E2")).m = 0
                        p(id(p, "MT1.1")).m = mMT11
                        p(id(p, "MT1.2")).m = mMT11
                        p(id(p, "MT2.1")).m = mMT21
                        p(id(p, "MT2.2")).m = mMT21
                        p(id(p, "MT2.3")).m = mMT21
                        p(id(p, "MT2.4")).m = mMT21
                        p(id(p, "MT3.1")).m = mMT31
                        p(id(p, "MT3.2")).m = mMT31
                        p(id(p, "MT3.3")).m = mMT31
                        p(id(p, "MT3.4")).m = mMT31
                    End If
                Else
                    ' Without xEcoConfig, the three flows form all of mVL, so mRC is their sum
                    ' divided by (1−Q). mSL goes to points 8, E1 and E2, and point 9 is not
                    ' written.
                    Dim mRC As Double = (mMT11 + mMT21 + mMT31) / (1 - p(id(p, "4")).Q)
                    Dim mSL As Double = mRC * p(id(p, "4")).Q
                    Dim mVL As Double = mMT11 + mMT21 + mMT31
                    p(id(p, "2")).m = mRC
                    p(id(p, "3")).m = mRC
                    p(id(p, "4")).m = mRC
                    p(id(p, "5")).m = mVL
                    p(id(p, "6")).m = mVL - (mMT21 + mMT31)
                    p(id(p, "7")).m = mVL - (mMT21 + mMT31)
                    p(id(p, "7'")).m = mVL - (mMT21 + mMT31)
                    p(id(p, "8")).m = mSL
                    p(id(p, "E1")).m = mSL
                    p(id(p, "E2")).m = mSL
                    p(id(p, "MT1.1")).m = mMT11
                    p(id(p, "MT1.2")).m = mMT11
                    p(id(p, "MT2.1")).m = mMT21
                    p(id(p, "MT2.2")).m = mMT21
                    p(id(p, "MT2.3")).m = mMT21
                    p(id(p, "MT2.4")).m = mMT21
                    p(id(p, "MT3.1")).m = mMT31
                    p(id(p, "MT3.2")).m = mMT31
                    p(id(p, "MT3.3")).m = mMT31
                    p(id(p, "MT3.4")).m = mMT31
                End If

            Case 7
                ' Case 7 is like case 3 but adds an LT flow read from the m on LT1. Points 6, 7
                ' and 7' get mMT11 − mSL − mLT1. MT1.1, MT2.1, MT3.1 and LT1 are left as read.
                Dim mMT11 As Double = p(id(p, "MT1.1")).m
                Dim mMT21 As Double = p(id(p, "MT2.1")).m
                Dim mMT31 As Double = p(id(p, "MT3.1")).m
                Dim mLT1 As Double = p(id(p, "LT1")).m

                Dim mRC As Double = mMT11 + mMT21 + mMT31
                Dim mSL As Double = mRC * p(id(p, "4")).Q
                Dim mVL As Double = mRC - mSL
                p(id(p, "2")).m = mRC
                p(id(p, "3")).m = mRC
                p(id(p, "4")).m = mRC
                p(id(p, "5")).m = mVL
                p(id(p, "6")).m = mVL - (mMT21 + mMT31 + mLT1)
                p(id(p, "7")).m = mVL - (mMT21 + mMT31 + mLT1)
                p(id(p, "7'")).m = mVL - (mMT21 + mMT31 + mLT1)
                p(id(p, "8")).m = mSL
                p(id(p, "9")).m = mSL
                p(id(p, "MT1.2")).m = mMT11
                p(id(p, "MT2.2")).m = mMT21
                p(id(p, "MT2.3")).m = mMT21
                p(id(p, "MT2.4")).m = mMT21
                p(id(p, "MT3.2")).m = mMT31
                p(id(p, "MT3.3")).m = mMT31
                p(id(p, "MT3.4")).m = mMT31
                p(id(p, "LT2")).m = mLT1
                If xB.isDOT Then p(id(p, "LT2'")).m = mLT1
                p(id(p, "LT3")).m = mLT1
                p(id(p, "LT4")).m = mLT1

            Case 15
                ' Case 15 is the three-circuit form of case 13. Only MT1.1 goes through MassFlow,
                ' while MT2.1, MT3.1, LT1 and, with xEcoConfig, E1 are read from their stored m.
                Dim mMT11 As Double = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), Comp, "1", -1)
                Dim mMT21, mMT31, mLT1, mE1 As Double
                If xEcoConfig Then
                    mMT21 = p(id(p, "MT2.1")).m
                    mMT31 = p(id(p, "MT3.1")).m
                    mLT1 = p(id(p, "LT1")).m
                    mE1 = p(id(p, "E1")).m
                    ' This follows case 13's arithmetic, mSL = mRC·Q − mE1, with no E1 > 0 test.
                    Dim mRC As Double = mMT11 + mMT21 + mMT31 + mE1
                    Dim mVL As Double = mRC * (1 - p(id(p, "4")).Q)
                    Dim mSL As Double = mRC * p(id(p, "4")).Q - mE1
                    p(id(p, "2")).m = mRC
                    p(id(p, "3")).m = mRC
                    p(id(p, "4")).m = mRC
                    p(id(p, "5")).m = mVL
                    p(id(p, "6")).m = mVL - (mMT21 + mMT31 + mLT1)
                    p(id(p, "7")).m = mVL - (mMT21 + mMT31 + mLT1)
                    p(id(p, "7'")).m = mVL - (mMT21 + mMT31 + mLT1)
                    p(id(p, "8")).m = mSL
                    p(id(p, "9")).m = mSL
                    p(id(p, "E1")).m = mE1
                    p(id(p, "E2")).m = mE1
                    p(id(p, "MT1.1")).m = mMT11
                    p(id(p, "MT1.2")).m = mMT11
                    p(id(p, "MT2.1")).m = mMT21
                    p(id(p, "MT2.2")).m = mMT21
                    p(id(p, "MT2.3")).m = mMT21
                    p(id(p, "MT2.4")).m = mMT21
                    p(id(p, "MT3.1")).m = mMT31
                    p(id(p, "MT3.2")).m = mMT31
                    p(id(p, "MT3.3")).m = mMT31
                    p(id(p, "MT3.4")).m = mMT31
                    p(id(p, "LT1")).m = mLT1
                    p(id(p, "LT2")).m = mLT1
                    If xB.isDOT Then p(id(p, "LT2'")).m = mLT1
                    p(id(p, "LT3")).m = mLT1
                    p(id(p, "LT4")).m = mLT1
                Else
                    mMT21 = p(id(p, "MT2.1")).m
                    mMT31 = p(id(p, "MT3.1")).m
                    mLT1 = p(id(p, "LT1")).m
                    ' Here mRC = (mMT11 + mMT21 + mMT31)/(1−Q). Example: 1.0 + 0.5 + 0.5 with Q =
                    ' 0.2 gives mRC = 2.5 and mSL = 0.5, which go to points 8, E1 and E2. Point 9
                    ' and the points read above, MT2.1, MT3.1 and LT1, are not rewritten.
                    Dim mRC As Double = (mMT11 + mMT21 + mMT31) / (1 - p(id(p, "4")).Q)
                    Dim mSL As Double = mRC * p(id(p, "4")).Q
                    Dim mVL As Double = mMT11 + mMT21 + mMT31
                    p(id(p, "2")).m = mRC
                    p(id(p, "3")).m = mRC
                    p(id(p, "4")).m = mRC
                    p(id(p, "5")).m = mVL
                    p(id(p, "6")).m = mVL - (mMT21 + mMT31 + mLT1)
                    p(id(p, "7")).m = mVL - (mMT21 + mMT31 + mLT1)
                    p(id(p, "7'")).m = mVL - (mMT21 + mMT31 + mLT1)
                    p(id(p, "8")).m = mSL
                    p(id(p, "E1")).m = mSL
                    p(id(p, "E2")).m = mSL
                    p(id(p, "MT1.1")).m = mMT11
                    p(id(p, "MT1.2")).m = mMT11
                    p(id(p, "MT2.2")).m = mMT21
                    p(id(p, "MT2.3")).m = mMT21
                    p(id(p, "MT2.4")).m = mMT21
                    p(id(p, "MT3.2")).m = mMT31
                    p(id(p, "MT3.3")).m = mMT31
                    p(id(p, "MT3.4")).m = mMT31
                    p(id(p, "LT2")).m = mLT1
                    If xB.isDOT Then p(id(p, "LT2'")).m = mLT1
                    p(id(p, "LT3")).m = mLT1
                    p(id(p, "LT4")).m = mLT1
                End If

        End Select

    End Sub

End Class
