''' <summary>
''' Models a compressor from stored polynomial coefficients. Pressures are given in bar; T_D
''' converts them to saturation temperatures, which feed ten-term cubic fits for capacity, power and
''' mass flow, along with frequency and capacity-step correction factors. Type selects the fit
''' variables: "SK" uses both saturation temperatures, "TK" uses the suction temperature and the
''' discharge pressure itself, and any other type makes MassFlow and PowerInput return 0. The
''' database constructor fills only the name and the coefficient arrays, so Refrigerant, Type, the
''' envelope points and the motor tables must be set through the properties before calculating.
''' LimitCk tests the operating point against the envelope polygon in lx and ly and may rewrite
''' frm_Main's seasonal cycle, while CurrentCk and CalcMaxFreq combine power, frequency factors and
''' the per-motor current curves selected by NMotor.
''' </summary>
Public Class Compressor
    Private Name As String
    Private NameStd As String
    Private Disp As Double

    ''' <summary>
    ''' Frequency band in Hz. CalcMaxFreq starts its search at xMaxF and overwrites xMinF with 30
    ''' each time it runs.
    ''' </summary>
    Private xMinF As Double
    Private xMaxF As Double = 70
    ''' <summary>
    ''' Ten coefficients each for the capacity, power and mass-flow fits, indexed in the term order
    ''' used by MassFlow and PowerInput.
    ''' </summary>
    Private Q0() As Double
    Private P0() As Double
    Private M0() As Double
    ''' <summary>
    ''' Envelope polygon vertices. lx holds suction saturation temperatures; ly holds condensing
    ''' temperature for SK or discharge pressure for TK. The list ends at the first index where both
    ''' values are equal.
    ''' </summary>
    Private lx() As Double
    Private ly() As Double

    ''' <summary>
    ''' Per-motor tables, indexed by xNMotor from 0 to 6. Each row of xW_Coef holds six power nodes
    ''' in kW, and the same row of xI_Coef holds the matching currents that Current interpolates.
    ''' </summary>
    Private xI_Coef(6, 5) As Double
    Private xW_Coef(6, 5) As Double
    Private xMRA(6) As Double
    Private xNomF(6) As Double
    Private xNomV(6) As Double
    Private xNMotor As Integer

    ''' <summary>
    ''' Ten coefficients each for the frequency corrections of capacity, power and current,
    ''' evaluated as c1 in the FrequencyFactor functions.
    ''' </summary>
    Private xfQ(9) As Double
    Private xfP(9) As Double
    Private xfCurr(9) As Double

    Private xRef As String
    Private xType As String

    ''' <summary>
    ''' Starts with empty names, a 50–70 Hz band and motor 0. All arrays are zeroed, so an all-zero
    ''' lx/ly puts the envelope terminator at index 0.
    ''' </summary>
    Public Sub New()
        Name = ""
        NameStd = ""
        xRef = ""
        xType = ""
        Disp = 0
        xMinF = 50
        xMaxF = 70
        xNMotor = 0
        ReDim xNomF(6)
        ReDim Q0(9)
        ReDim P0(9)
        ReDim M0(9)
        ReDim xfQ(9)
        ReDim xfP(9)
        ReDim xfCurr(9)
        ReDim lx(7)
        ReDim ly(7)
        ReDim xI_Coef(6, 5)
        ReDim xW_Coef(6, 5)
    End Sub

    ''' <summary>
    ''' Loads one model by name. The joins follow its tblCapLists row to the first performance,
    ''' limits and control rows, then to the frequency coefficients named by that control row.
    ''' </summary>
    Public Sub New(ByVal Nome As String, ByRef Cn As OleDb.OleDbConnection)
        Dim stringaSQL As String = ("SELECT tblSRClist.Name,tblSRClist.mdd_key, " _
                    & "tblPerformance.refCap_C1,tblPerformance.refCap_C2,tblPerformance.refCap_C3,tblPerformance.refCap_C4,tblPerformance.refCap_C5,tblPerformance.refCap_C6,tblPerformance.refCap_C7,tblPerformance.refCap_C8,tblPerformance.refCap_C9,tblPerformance.refCap_C10, " _
                    & "tblPerformance.powads_C1,tblPerformance.powads_C2,tblPerformance.powads_C3,tblPerformance.powads_C4,tblPerformance.powads_C5,tblPerformance.powads_C6,tblPerformance.powads_C7,tblPerformance.powads_C8,tblPerformance.powads_C9,tblPerformance.powads_C10, " _
                    & "tblLimits.a1_x, tblLimits.a1_y,tblLimits.b1_x, tblLimits.b1_y,tblLimits.c1_x, tblLimits.c1_y,tblLimits.d1_x, tblLimits.d1_y,tblLimits.e1_x, tblLimits.e1_y,tblLimits.f1_x, tblLimits.f1_y,tblLimits.g1_x, tblLimits.g1_y,tblLimits.h1_x, tblLimits.h1_y, " _
                    & "tblCapCoef.refcap_C1,tblCapCoef.refcap_C2,tblCapCoef.refcap_C3,tblCapCoef.refcap_C4,tblCapCoef.refcap_C5,tblCapCoef.refcap_C6,tblCapCoef.refcap_C7,tblCapCoef.refcap_C8,tblCapCoef.refcap_C9,tblCapCoef.refcap_C10, " _
                    & "tblCapCoef.powads_C1,tblCapCoef.powads_C2,tblCapCoef.powads_C3,tblCapCoef.powads_C4,tblCapCoef.powads_C5,tblCapCoef.powads_C6,tblCapCoef.powads_C7,tblCapCoef.powads_C8,tblCapCoef.powads_C9,tblCapCoef.powads_C10, " _
                    & "tblCapCoef.currcon_C1,tblCapCoef.currcon_C2,tblCapCoef.currcon_C3,tblCapCoef.currcon_C4,tblCapCoef.currcon_C5,tblCapCoef.currcon_C6,tblCapCoef.currcon_C7,tblCapCoef.currcon_C8,tblCapCoef.currcon_C9,tblCapCoef.currcon_C10 " _
                    & "FROM (((((tblSRCList INNER JOIN tblCapLists ON tblSRClist.clist_key = tblCaplists.key) " _
                    & "INNER JOIN tblPerformance ON tblCapLists.per_key_1 = tblPerformance.key) " _
                    & "INNER JOIN  tblLimits ON tblCapLists.lim_key_1 = tblLimits.key) " _
                    & "INNER JOIN tblCapControl ON tblCapLists.ccrc_key_1 = tblCapControl.key) " _
                    & "INNER JOIN tblCapCoef ON tblCapControl.frequency_coef_key = tblCapCoef.key) WHERE tblSRClist.name=?")

        Dim Cmd As New OleDb.OleDbCommand(stringaSQL, Cn)
        ' If(Nome, "") sends an empty string instead of Nothing, so a null name simply matches no
        ' row.
        Cmd.Parameters.AddWithValue("@name", If(Nome, ""))

        Dim MyReader1 As OleDb.OleDbDataReader = Cmd.ExecuteReader
        Dim i As Integer
        ' With no matching row the names stay empty and the coefficients stay zero, so the
        ' capacity and power fits evaluate to 0.
        If MyReader1.Read = False Then
            Name = ""
            NameStd = ""
            ReDim Q0(9)
            ReDim P0(9)
            ReDim xfQ(9)
            ReDim xfP(9)
            ReDim xfCurr(9)
        Else
            Name = Nome
            NameStd = Nome
            ReDim Q0(9)
            ReDim P0(9)
            ReDim xfQ(9)
            ReDim xfP(9)
            ReDim xfCurr(9)
            ' Columns C1..C10 map to indices 0..9. A DBNull value cannot convert to Double and
            ' would throw. The indexed PolyfQ/PolyfP/PolyfCurr overloads write into the arrays
            ' just reallocated above.
            For i = 0 To 9
                Q0(i) = MyReader1.Item("tblPerformance.refCap_C" & i + 1)
                P0(i) = MyReader1.Item("tblPerformance.powads_C" & i + 1)
                PolyfQ(i) = MyReader1.Item("tblCapCoef.refCap_C" & i + 1)
                PolyfP(i) = MyReader1.Item("tblCapCoef.powads_C" & i + 1)
                PolyfCurr(i) = MyReader1.Item("tblCapCoef.currcon_C" & i + 1)
            Next
        End If
        ' Only the reader and command are released here; the connection belongs to the caller and
        ' stays open.
        MyReader1.Close()
        Cmd.Dispose()

    End Sub

    Public Property CName() As String
        Get
            Return Name
        End Get
        Set(ByVal Value As String)
            Name = Value
        End Set
    End Property
    Public Property CNameStd() As String
        Get
            Return NameStd
        End Get
        Set(ByVal Value As String)
            NameStd = Value
        End Set
    End Property
    Public Property Refrigerant() As String
        Get
            Return xRef
        End Get
        Set(ByVal Value As String)
            xRef = Value
        End Set
    End Property

    ''' <summary>
    ''' The array properties hand out and take the array object itself, so writing into a returned
    ''' array changes this compressor's coefficients.
    ''' </summary>
    Public Property PolyQ() As Double()
        Get
            Return Q0
        End Get
        Set(ByVal Value As Double())
            Q0 = Value
        End Set
    End Property
    Public Property PolyP() As Double()
        Get
            Return P0
        End Get
        Set(ByVal Value As Double())
            P0 = Value
        End Set
    End Property
    Public Property PolyM() As Double()
        Get
            Return M0
        End Get
        Set(ByVal Value As Double())
            M0 = Value
        End Set
    End Property
    Public Property PolyfQ() As Double()
        Get
            Return xfQ
        End Get
        Set(ByVal Value As Double())
            xfQ = Value
        End Set
    End Property
    ''' <summary>
    ''' Indexed access into the ten frequency coefficients; an index outside 0..9 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Property PolyfQ(ByVal i As Integer) As Double
        Get
            Return xfQ(i)
        End Get
        Set(ByVal Value As Double)
            xfQ(i) = Value
        End Set
    End Property
    Public Property PolyfP() As Double()
        Get
            Return xfP
        End Get
        Set(ByVal Value As Double())
            xfP = Value
        End Set
    End Property
    Public Property PolyfP(ByVal i As Integer) As Double
        Get
            Return xfP(i)
        End Get
        Set(ByVal Value As Double)
            xfP(i) = Value
        End Set
    End Property
    Public Property PolyfCurr() As Double()
        Get
            Return xfCurr
        End Get
        Set(ByVal Value As Double())
            xfCurr = Value
        End Set
    End Property
    Public Property PolyfCurr(ByVal i As Integer) As Double
        Get
            Return xfCurr(i)
        End Get
        Set(ByVal Value As Double)
            xfCurr(i) = Value
        End Set
    End Property

    Public Property Displacement() As Double
        Get
            Return Disp
        End Get
        Set(ByVal Value As Double)
            Disp = Value
        End Set
    End Property
    ''' <summary>
    ''' Vertex lists read by LimitCk and CalcLimEstremi, which scan up to eight entries, so both
    ''' arrays need at least that many unless a terminator comes earlier.
    ''' </summary>
    Public Property Te_limit() As Double()
        Get
            Return lx
        End Get
        Set(ByVal Value As Double())
            lx = Value
        End Set
    End Property
    Public Property Tc_limit() As Double()
        Get
            Return ly
        End Get
        Set(ByVal Value As Double())
            ly = Value
        End Set
    End Property
    Public Property MinFrequency() As Double
        Get
            Return xMinF
        End Get
        Set(ByVal Value As Double)
            xMinF = Value
        End Set
    End Property
    Public Property MaxFrequency() As Double
        Get
            Return xMaxF
        End Get
        Set(ByVal Value As Double)
            xMaxF = Value
        End Set
    End Property
    Public Property Type() As String
        Get
            Return xType
        End Get
        Set(ByVal Value As String)
            xType = Value
        End Set
    End Property
    ''' <summary>
    ''' Maximum current per motor row, compared by CurrentCk against the interpolated current.
    ''' </summary>
    Public Property MRA(ByVal i As Integer) As Double
        Get
            Return xMRA(i)
        End Get
        Set(ByVal Value As Double)
            xMRA(i) = Value
        End Set
    End Property
    Public Property NMotor() As Integer
        Get
            Return xNMotor
        End Get
        Set(ByVal Value As Integer)
            xNMotor = Value
        End Set
    End Property
    ''' <summary>
    ''' NomF and NomV store Double but expose Integer, so the getter rounds to the nearest integer
    ''' by VB conversion rules.
    ''' </summary>
    Public Property NomF(ByVal i As Integer) As Integer
        Get
            Return xNomF(i)
        End Get
        Set(ByVal Value As Integer)
            xNomF(i) = Value
        End Set
    End Property
    Public Property NomV(ByVal i As Integer) As Integer
        Get
            Return xNomV(i)
        End Get
        Set(ByVal Value As Integer)
            xNomV(i) = Value
        End Set
    End Property
    Public Property I_Coef(ByVal i As Integer, ByVal j As Integer) As Double
        Get
            Return xI_Coef(i, j)
        End Get
        Set(ByVal Value As Double)
            xI_Coef(i, j) = Value
        End Set
    End Property
    Public Property W_Coef(ByVal i As Integer, ByVal j As Integer) As Double
        Get
            Return xW_Coef(i, j)
        End Get
        Set(ByVal Value As Double)
            xW_Coef(i, j) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns mass flow per hour, as 3600 times a per-second result. Bar times 100000 gives Pa for
    ''' T_D, and subtracting 273.15 gives °C. For TK the fit gives mass flow directly, with Pc as
    ''' its second variable; for SK capacity is divided by an enthalpy difference.
    ''' </summary>
    Public Function MassFlow(ByVal p0 As Double, ByVal Pc As Double) As Double
        Dim In0, Out0, Q As Double
        Dim t0, tc As Double
        t0 = T_D(Refrigerant, p0 * 100000) - 273.15
        Select Case Type
            Case "TK"
                Return (PolyM(0) + PolyM(1) * t0 + PolyM(2) * Pc + PolyM(3) * t0 ^ 2 + PolyM(4) * t0 * Pc + PolyM(5) * Pc ^ 2 + PolyM(6) * t0 ^ 3 + PolyM(7) * Pc * t0 ^ 2 + PolyM(8) * t0 * Pc ^ 2 + PolyM(9) * Pc ^ 3) * 3600
            Case "SK"
                ' Suction enthalpy is taken 10 K above t0 at p0, and the other side uses h_B at
                ' tc. If the two enthalpies are equal, the division yields infinity instead of
                ' throwing.
                In0 = h_Tp(Refrigerant, (t0 + 10) + 273.15, p0 * 100000)
                tc = T_D(Refrigerant, Pc * 100000) - 273.15
                Out0 = h_B(Refrigerant, tc + 273.15)
                Q = PolyQ(0) + PolyQ(1) * t0 + PolyQ(2) * tc + PolyQ(3) * t0 ^ 2 + PolyQ(4) * t0 * tc + PolyQ(5) * tc ^ 2 + PolyQ(6) * t0 ^ 3 + PolyQ(7) * tc * t0 ^ 2 + PolyQ(8) * t0 * tc ^ 2 + PolyQ(9) * tc ^ 3
                Return (Q / (In0 - Out0)) * 3600
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' For TK the raw discharge pressure enters the fit; for SK its saturation temperature does,
    ''' matching MassFlow.
    ''' </summary>
    Public Function PowerInput(ByVal p0 As Double, ByVal Pc As Double) As Double
        'Ritorna la potenza elettrica del compressore in W
        Dim t0, tc As Double
        t0 = T_D(Refrigerant, p0 * 100000) - 273.15
        Select Case Type
            Case "TK"
                Return PolyP(0) + PolyP(1) * t0 + PolyP(2) * Pc + PolyP(3) * t0 ^ 2 + PolyP(4) * t0 * Pc + PolyP(5) * Pc ^ 2 + PolyP(6) * t0 ^ 3 + PolyP(7) * Pc * t0 ^ 2 + PolyP(8) * t0 * Pc ^ 2 + PolyP(9) * Pc ^ 3
            Case "SK"
                tc = T_D(Refrigerant, Pc * 100000) - 273.15
                Return PolyP(0) + PolyP(1) * t0 + PolyP(2) * tc + PolyP(3) * t0 ^ 2 + PolyP(4) * t0 * tc + PolyP(5) * tc ^ 2 + PolyP(6) * t0 ^ 3 + PolyP(7) * tc * t0 ^ 2 + PolyP(8) * t0 * tc ^ 2 + PolyP(9) * tc ^ 3
        End Select
        Return 0
    End Function
    Public Function FrequencyByFreqFactQ(ByVal p0 As Double, ByVal Pc As Double, ByVal FreqFactorQ As Double, ByVal minFreq As Double, ByVal maxFreq As Double, Optional ByVal round As Double = 99) As Double
        'FreqFactorQ è una percentuale
        Dim aX As Double = (1 - FreqFactorQ) / xfQ(7)
        Dim t0 As Double = T_D(xRef, p0 * 100000) - 273.15
        Dim tC As Double = T_D(xRef, Pc * 100000) - 273.15

        Dim bX As Double
        Dim cX As Double
        If Type = "SK" Then
            ' bX gathers the c1 terms free of p1 (A), and cX the terms multiplied by p1 (B), each
            ' divided by xfQ(7).
            bX = (xfQ(0) + xfQ(2) * t0 + xfQ(3) * tC + xfQ(5) * t0 * tC + xfQ(8) * t0 * t0 + xfQ(9) * tC * tC) / xfQ(7)
            cX = (xfQ(1) + xfQ(4) * t0 + xfQ(6) * tC) / xfQ(7)
        Else
            bX = (xfQ(0) + xfQ(2) * t0 + xfQ(3) * Pc + xfQ(5) * t0 * Pc + xfQ(8) * t0 * t0 + xfQ(9) * Pc * Pc) / xfQ(7)
            cX = (xfQ(1) + xfQ(4) * t0 + xfQ(6) * Pc) / xfQ(7)
        End If

        Dim xx As System.Tuple(Of Double, Double, Double)


        ' RealRoots(a0, a1, a2) solves x³ + a2·x² + a1·x + a0 = 0. Roots that are not real come
        ' back as NaN, which fail both range comparisons below and are skipped.
        xx = MathNet.Numerics.RootFinding.Cubic.RealRoots(aX, bX, cX)
        ' Each root is turned back into a frequency as (p1 + 1)·50. Item3, then Item1, then Item2
        ' are tried, and the first inside [minFreq, maxFreq] wins; if none fits, 0 is returned.
        ' Example: FreqFactorQ = 1 makes aX = 0, so p1 = 0 is a root, giving 50 Hz.
        If (xx.Item3 + 1) * 50 >= minFreq AndAlso (xx.Item3 + 1) * 50 <= maxFreq Then
            ' The default 99 returns the exact frequency; any other value floors it, so 57.8
            ' becomes 57.
            If round = 99 Then
                Return (xx.Item3 + 1) * 50
            Else
                Return Math.Floor((xx.Item3 + 1) * 50)
            End If
        ElseIf (xx.Item1 + 1) * 50 >= minFreq AndAlso (xx.Item1 + 1) * 50 <= maxFreq Then
            If round = 99 Then
                Return (xx.Item1 + 1) * 50
            Else
                Return Math.Floor((xx.Item1 + 1) * 50)
            End If
        ElseIf (xx.Item2 + 1) * 50 >= minFreq AndAlso (xx.Item2 + 1) * 50 <= maxFreq Then
            If round = 99 Then
                Return (xx.Item2 + 1) * 50
            Else
                Return Math.Floor((xx.Item2 + 1) * 50)
            End If
        Else
            Return 0
        End If


    End Function
    ''' <summary>
    ''' Capacity multiplier relative to 50 Hz. Example: f = 60 gives p1 = 0.2 and a result of 1 +
    ''' 0.2·c1, while f = 50 gives exactly 1 whatever the coefficients.
    ''' </summary>
    Public Function FrequencyFactorQ(ByVal p0 As Double, ByVal Pc As Double, ByVal f As Double) As Double
        Dim p1 As Double
        p1 = f / 50 - 1
        Dim c1 As Double
        Dim t0 As Double = T_D(xRef, p0 * 100000) - 273.15
        Dim tc As Double = T_D(xRef, Pc * 100000) - 273.15
        ' SK uses the condensing saturation temperature as the second variable; every other type
        ' uses the raw discharge pressure.
        If Type = "SK" Then
            c1 = xfQ(0) + xfQ(1) * p1 + xfQ(2) * t0 + xfQ(3) * tc + _
            xfQ(4) * p1 * t0 + xfQ(5) * t0 * tc + xfQ(6) * p1 * tc + _
            xfQ(7) * p1 * p1 + xfQ(8) * t0 * t0 + xfQ(9) * tc * tc
        Else
            c1 = xfQ(0) + xfQ(1) * p1 + xfQ(2) * t0 + xfQ(3) * Pc + _
            xfQ(4) * p1 * t0 + xfQ(5) * t0 * Pc + xfQ(6) * p1 * Pc + _
            xfQ(7) * p1 * p1 + xfQ(8) * t0 * t0 + xfQ(9) * Pc * Pc
        End If
        Return 1 + p1 * c1
    End Function

    ''' <summary>
    ''' Same form as FrequencyFactorQ with the power coefficients; CurrentCk uses it to scale power
    ''' when a frequency is given.
    ''' </summary>
    Public Function FrequencyFactorP(ByVal p0 As Double, ByVal Pc As Double, ByVal f As Double) As Double
        Dim p1 As Double
        p1 = f / 50 - 1
        Dim c1 As Double
        Dim t0 As Double = T_D(xRef, p0 * 100000) - 273.15
        Dim tc As Double = T_D(xRef, Pc * 100000) - 273.15
        If Type = "SK" Then
            c1 = xfP(0) + xfP(1) * p1 + xfP(2) * t0 + xfP(3) * tc + _
            xfP(4) * p1 * t0 + xfP(5) * t0 * tc + xfP(6) * p1 * tc + _
            xfP(7) * p1 * p1 + xfP(8) * t0 * t0 + xfP(9) * tc * tc
        Else
            c1 = xfP(0) + xfP(1) * p1 + xfP(2) * t0 + xfP(3) * Pc + _
            xfP(4) * p1 * t0 + xfP(5) * t0 * Pc + xfP(6) * p1 * Pc + _
            xfP(7) * p1 * p1 + xfP(8) * t0 * t0 + xfP(9) * Pc * Pc
        End If
        Return 1 + p1 * c1
    End Function

    ''' <summary>
    ''' Unlike the Q and P factors, p1 here is measured from the selected motor's nominal frequency
    ''' rather than 50 Hz. A nominal frequency of 0 makes p1 infinite.
    ''' </summary>
    Public Function FrequencyFactorI(ByVal p0 As Double, ByVal pc As Double, ByVal f As Double) As Double
        Dim p1 As Double
        Dim Penalty As Double = 1
        Dim FilterCosPhi As Double = 1.0188
        Dim button As Double = 0.0274

        Dim t0 As Double
        Dim tc As Double
        Dim c1 As Double

        p1 = f / xNomF(xNMotor) - 1
        t0 = T_D(xRef, p0 * 100000) - 273.15
        tc = T_D(xRef, pc * 100000) - 273.15

        If Type = "SK" Then
            c1 = xfCurr(0) + xfCurr(1) * p1 + xfCurr(2) * t0 + xfCurr(3) * tc + _
            xfCurr(4) * p1 * t0 + xfCurr(5) * t0 * tc + xfCurr(6) * p1 * tc + _
            xfCurr(7) * p1 * p1 + xfCurr(8) * t0 * t0 + xfCurr(9) * tc * tc
        Else
            c1 = xfCurr(0) + xfCurr(1) * p1 + xfCurr(2) * t0 + xfCurr(3) * pc + _
            xfCurr(4) * p1 * t0 + xfCurr(5) * t0 * pc + xfCurr(6) * p1 * pc + _
            xfCurr(7) * p1 * p1 + xfCurr(8) * t0 * t0 + xfCurr(9) * pc * pc
        End If

        Return 1 + p1 * c1

    End Function
    ''' <summary>
    ''' Power fraction for a capacity step given in percent, from a sixth-degree polynomial in the
    ''' step fraction. Example: 50 gives about 0.624. The polynomial at 1.0 sums to about 0.9977, so
    ''' 100 is returned as exactly 1 first. With no declared return type, the result is an Object.
    ''' </summary>
    Public Function StepFactorP(ByVal CapStep As Double)
        Dim xx, mm As Double
        Dim Coef() As Decimal = {-29.831, 101.2, -134.1, 87.489, -29.01, 5.2482, 0.0015}
        If CapStep = 100 Then Return 1

        CapStep = CapStep / 100
        Return Coef(0) * (CapStep ^ 6) + Coef(1) * (CapStep ^ 5) + Coef(2) * (CapStep ^ 4) + Coef(3) * (CapStep ^ 3) + Coef(4) * (CapStep ^ 2) + Coef(5) * CapStep + Coef(6)
    End Function

    ''' <summary>
    ''' Capacity scales linearly with the step, so 50 gives 0.5.
    ''' </summary>
    Public Function StepFactorQ(ByVal CapStep As Double)
        If CapStep = 100 Then Return 1
        Return CapStep / 100
    End Function

    ''' <summary>
    ''' Nominal frequency over 50, so a 60 Hz motor gives 1.2. CurrentCk uses this when no frequency
    ''' is passed.
    ''' </summary>
    Public Function MotorFactor() As Double
        Return xNomF(xNMotor) / 50
    End Function
    ''' <summary>
    ''' Returns the bounding box of the envelope vertices that come before the terminator.
    ''' </summary>
    Public Sub CalcLimEstremi(ByRef xMinX As Double, ByRef xMaxX As Double, ByRef xMinY As Double, ByRef xMaxY As Double)
        Dim i As Integer
        Dim NoNull As Boolean = False

        i = 0
        ' Stops at the first index where ly equals lx, or at 8; NewPoint is then the number of
        ' real vertices.
        Do While i < 8 AndAlso Not NoNull
            If ly(i) = lx(i) Then
                NoNull = True
            Else
                i = i + 1
            End If
        Loop
        'ho trovato primo punto successivo all'origine
        Dim NewPoint As Integer = i
        ' A terminator at index 0 leaves these arrays empty, and Min then throws
        ' InvalidOperationException.
        Dim xlx(NewPoint - 1) As Double
        Dim xly(NewPoint - 1) As Double
        For i = 0 To NewPoint - 1
            xlx(i) = lx(i)
            xly(i) = ly(i)
        Next
        xMinX = xlx.Min
        xMaxX = xlx.Max
        xMinY = xly.Min
        xMaxY = xly.Max
    End Sub

    ''' <summary>
    ''' Returns True when the point passes, or has been moved onto the envelope; returns False when
    ''' it lies outside and is not corrected. pc is ByRef and may be overwritten.
    ''' </summary>
    Public Function LimitCk(ByVal p0 As Double, ByRef pc As Double, Optional ByVal ChangePressure As Boolean = True) As Boolean
        '10.1
        Dim xStart As Integer = 0
        Dim xt As Double = 0
        Dim LastRow As Integer
        Dim x As Double 'Temperature di aspirazione
        Dim y As Double 'Temperature di mandata
        Dim InvertX As Boolean

        ' For types other than TK and SK, y stays 0.
        x = Math.Round(T_D(Refrigerant, p0 * 100000) - 273.15, 5)
        Select Case Type
            Case "TK"
                y = pc
            Case "SK"
                y = Math.Round(T_D(Refrigerant, pc * 100000) - 273.15, 5)
        End Select

        ' Uses the same terminator rule as CalcLimEstremi. Example: five vertices followed by the
        ' terminator at index 5 give LastRow 4, so edges 0–1 through 3–4 are tested in the loop
        ' and edge 4–0 afterwards.
        Do While xStart < 8 AndAlso ly(xStart) <> lx(xStart)
            xStart = xStart + 1
        Loop
        LastRow = xStart - 1 'indica l'ultima riga di riferimento per la verifica limiti
        'scansiono le righe e valuto quella da considerare
        xStart = -1
        xt = -1
        InvertX = True
        ' Stops at the first edge where the point lies on the positive side, or after the last
        ' open edge.
        Do While xt <= 0 AndAlso xStart < LastRow - 1
            xStart = xStart + 1
            xt = TestLim(x, y, lx(xStart), lx(xStart + 1), ly(xStart), ly(xStart + 1))
            If xt > 0 Then
                ' A point outside an edge is accepted only in a seasonal calculation, for TK with
                ' ChangePressure, and with x inside the lx range. In that case pc is moved onto
                ' the edge line and the seasonal cycle is updated; in every other case the result
                ' becomes False.
                If frm_Main.isSeasonalCalc Then
                    If x > lx.Max OrElse x < lx.Min Then
                        InvertX = False
                    Else
                        Select Case Type
                            Case "TK"
                                If ChangePressure = True Then
                                    pc = PLim(x, lx(xStart), lx(xStart + 1), ly(xStart), ly(xStart + 1))
                                    frm_Main.cicloSeas.pHD = pc
                                    ' Tc is recomputed only below the critical pressure, where a
                                    ' saturation temperature exists.
                                    If pc < p_crit(xRef) Then
                                        frm_Main.cicloSeas.Tc = T_D(xRef, pc * 100000) - 273.15
                                    End If
                                Else
                                    InvertX = False
                                End If
                            Case Else
                                InvertX = False
                        End Select
                    End If
                Else
                    InvertX = False
                End If
            End If

        Loop
        ' Closes the polygon with the edge from the last tested end vertex back to vertex 0.
        If InvertX = True Then
            xt = TestLim(x, y, lx(xStart + 1), lx(0), ly(xStart + 1), ly(0))
            If xt > 0 Then
                If frm_Main.isSeasonalCalc Then
                    If x > lx.Max OrElse x < lx.Min Then
                        InvertX = False
                    Else
                        Select Case Type
                            Case "TK"
                                If ChangePressure = True Then
                                    pc = PLim(x, lx(xStart + 1), lx(0), ly(xStart + 1), ly(0))
                                    frm_Main.cicloSeas.pHD = pc
                                    If pc < p_crit(xRef) Then
                                        frm_Main.cicloSeas.Tc = T_D(xRef, pc * 100000) - 273.15
                                    End If
                                Else
                                    InvertX = False
                                End If
                            Case Else
                                InvertX = False
                        End Select
                    End If
                Else
                    InvertX = False
                End If
            End If
        End If

        '10.1
        LimitCk = InvertX
    End Function
    ''' <summary>
    ''' Signed area test: zero when (x, y) lies on the line through the two vertices, with the sign
    ''' giving the side. Example: edge (0,0)→(1,0) returns y, so points above it are positive.
    ''' </summary>
    Public Function TestLim(ByVal x As Double, ByVal y As Double, ByVal x0 As Double, ByVal x1 As Double, ByVal y0 As Double, ByVal y1 As Double) As Double
        TestLim = x * (y0 - y1) - y * (x0 - x1) + x0 * y1 - x1 * y0
    End Function

    ''' <summary>
    ''' Returns the y of the line through the two vertices at abscissa x. Example: (0,10), (10,30)
    ''' and x = 5 give 20. A vertical edge (x0 = x1) divides by zero.
    ''' </summary>
    Public Function PLim(ByVal x As Double, ByVal x0 As Double, ByVal x1 As Double, ByVal y0 As Double, ByVal y1 As Double) As Double
        PLim = x * (y0 - y1) / (x0 - x1) + (x0 * y1 - x1 * y0) / (x0 - x1)


    End Function

    ''' <summary>
    ''' PowerInput's watts become kW, scaled by MotorFactor when f is -1 or by FrequencyFactorP
    ''' otherwise, then converted to current. A current equal to MRA still passes.
    ''' </summary>
    Public Function CurrentCk(ByVal p0 As Double, ByVal pc As Double, Optional ByVal f As Double = -1) As Boolean
        Dim zw, ill As Double

        zw = PowerInput(p0, pc) / 1000
        If f = -1 Then
            ill = Current(zw * MotorFactor, p0, pc, f)
        Else
            ill = Current(zw * FrequencyFactorP(p0, pc, f), p0, pc, f)
        End If

        If ill > xMRA(xNMotor) Then 'Current limit of compressor is reached
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Lagrange interpolation through the six (power, current) nodes in row xNMotor. Example: if P
    ''' equals W_Coef(n, j), every other term vanishes and the result is I_Coef(n, j). Two equal
    ''' power nodes in a row cause division by zero.
    ''' </summary>
    Public Function Current(ByVal P As Double, ByVal p0 As Double, ByVal pc As Double, Optional ByVal f As Double = -1) As Double
        'Calcolo della corrente assorbita
        'Input: Potenza compressore in KW e frequenza del motore in Hz
        Dim v As Double
        Dim Koeff As Double
        Dim i As Integer
        Dim j As Integer
        Dim xNom As Integer = xNMotor

        Current = 0

        For i = 0 To 5
            Koeff = xI_Coef(xNom, i)
            For j = 0 To 5
                If i <> j Then Koeff = Koeff * (P - xW_Coef(xNom, j)) / (xW_Coef(xNom, i) - xW_Coef(xNom, j))
            Next
            Current = Current + Koeff
        Next
        If f = -1 Then f = xNomF(xNMotor)

        Return Current

    End Function

    ''' <summary>
    ''' Steps down from xMaxF in 1 Hz steps until CurrentCk passes. Example: with xMaxF 70 and
    ''' nominal 50, it tries 70 down to 50, and if 50 fails, 49 falls below nominal and -1 results.
    ''' </summary>
    Public Function CalcMaxFreq(ByVal p0 As Double, ByVal pc As Double) As Integer
        'Restituisce la massima frequenza di funzionamento del compressore alle condizioni indicate se non vengono superati i limiti di corrente, altrimenti restituisce -1
        Dim i As Integer
        Dim fok As Boolean = True
        Dim Current_ok As Boolean = False


        xMinF = 30
        ' xMaxF is a Double and is rounded on assignment to the Integer loop counter.
        i = xMaxF
        ' A nominal frequency of zero or less skips the search and returns -1.
        If xNomF(xNMotor) > 0 Then
            Do
                If CurrentCk(p0, pc, i) Then
                    Current_ok = True
                Else
                    i = i - 1
                    If i < xNomF(xNMotor) Then fok = False
                End If

            Loop While Current_ok = False AndAlso fok = True

        Else
            fok = False
        End If
        If Current_ok = True Then
            Return i
        Else
            Return -1
        End If

    End Function

End Class
