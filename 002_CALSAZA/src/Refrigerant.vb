''' <summary>
''' Loads the compressors of one family and refrigerant from a Jet OLE DB database into an in-memory
''' list, and can then reshape their operating envelopes for some refrigerant and unit-group
''' combinations. The percorso setter has to run first: it points both this list and its refrigerant
''' list at the data folder, and the refrigerant list turns a refrigerant name into the key the main
''' query filters on. CreateList fills each Compressor from one joined row, then from follow-up
''' reads of coefficient, envelope and motor or coupling rows. Count, the refrigerant and ModelDef
''' are updated only at the end of CreateList. The public CalcolaNuoviLimiti edits the loaded
''' envelopes in place through its private overload, which finds the replacement points with the
''' line helpers CalcMQ and CalcXY; Motore and MotoreGiuntoCoprigiunto hold the motor and coupling
''' rows.
''' </summary>
Public Class ListWelrevioCompressors
    ''' <summary>
    ''' Folder of frdata.fdb. It is joined straight to the file name, so it must end with a path
    ''' separator.
    ''' </summary>
    Private xPercorso As String
    Private xLista As New List(Of Compressor)
    ''' <summary>
    ''' Set only at the end of CreateList. It reads 0 before the first load and keeps the previous
    ''' count if a load throws partway.
    ''' </summary>
    Private xCount As Integer
    ''' <summary>
    ''' Rebuilt each time percorso is set. CreateList uses it to turn the refrigerant name into its
    ''' key.
    ''' </summary>
    Private xRefrigeranti As New ListWelrevioRefrigerants
    Private xRef As String
    Private xIsSubcritical As Boolean = True
    ''' <summary>
    ''' Key of the family last loaded by CreateList.
    ''' </summary>
    Private xModelDef As Integer

    ''' <summary>
    ''' Declared without a type, so it returns the Integer boxed as Object.
    ''' </summary>
    ReadOnly Property Count
        Get
            Return xCount
        End Get
    End Property
    Property percorso As String
        Get
            Return xPercorso
        End Get
        Set(ByVal value As String)
            xPercorso = value
            ' Setting the path also rebuilds the refrigerant list. CreateList needs that list for
            ' its refrigerant key, so percorso must be set before the first load.
            xRefrigeranti.percorso = xPercorso
            xRefrigeranti.CreateList()
        End Set
    End Property

    ''' <summary>
    ''' With the default "index" the argument is a position in the list; any other string makes it a
    ''' compressor Key.
    ''' </summary>
    Default ReadOnly Property Item(ByVal i As Integer, Optional ByVal s As String = "index") As Compressor
        Get
            If s = "index" Then
                Return xLista(i)
            Else
                ' For example, Item(42, "key") returns the compressor whose Key is 42. A key not
                ' in the list makes FindIndex return -1, and the list indexer then throws
                ' ArgumentOutOfRangeException.
                Return xLista(xLista.FindIndex(Function(value) value.Key = i))
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same lookup as the default property, for callers that name the member.
    ''' </summary>
    ReadOnly Property Coll(ByVal i As Integer, Optional ByVal s As String = "index") As Compressor
        Get
            Return Item(i, s)
        End Get
    End Property


    ReadOnly Property Index(ByVal i As Integer) As Integer
        Get
            ' Returns -1 when no compressor has that Key; unlike Item, it does not throw.
            Return xLista.FindIndex(Function(value) value.Key = i)
        End Get
    End Property

    ReadOnly Property ModelDef As Integer
        Get
            Return xModelDef
        End Get
    End Property

    ''' <summary>
    ''' VarType reports DBNull as Null, so database nulls become 0. Any other value goes through
    ''' CDbl, which throws on text that is not a number.
    ''' </summary>
    Private Function DtN(ByVal Value) As Double
        If VarType(Value) = VariantType.Null Then Return 0
        Return CDbl(Value)
    End Function

    ''' <summary>
    ''' Rebuilds the list from frdata.fdb in percorso: the compressors of the family's table
    ''' (model.table, rows with mdd_key = model.key) that have a tblCapLists row for the
    ''' refrigerant. tblCapLists gives the reference conditions, economiser, certifications and
    ''' the keys of the EN12900 polynomials (tblPerformance), of the envelopes (tblLimits, one row
    ''' per kind) and of the capacity control (tblCapControl: frequency and speed limits, steps,
    ''' inverter, and the tblCapCoef keys of the frequency, speed, step and RSH corrections).
    ''' Motors(0) is the reference motor (mot_key_1, the one the certifications refer to), then
    ''' every motor mot_key_1 to mot_key_14 follows; a family without motor gets its
    ''' motor/coupling/guard choices from tblCouplings instead.
    ''' </summary>
    Public Sub CreateList(ByVal model As WelrevioModel, ByVal refrigerant As String)
        ' The family's table name is spliced into the SQL text; only the two filter values are
        ' passed as parameters.
        Dim T As String = model.table
        Dim c As Compressor
        Dim drX As OleDb.OleDbDataReader
        Dim k, j As Integer
        ' One connection per load. It serves the main reader and every follow-up reader opened
        ' below.
        Dim oleConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & xPercorso & "frdata.fdb;Jet OLEDB:Database Password=<database-password>;Persist Security Info=False")
        oleConn.Open()
        ' The INNER JOINs drop compressors with no capacity-list row for the refrigerant, or whose
        ' per_key_1 matches no performance row. The LEFT JOIN keeps compressors without capacity
        ' control; their tblCapControl columns then read as DBNull.
        Dim olecmd As New OleDb.OleDbCommand("SELECT " & T & ".key AS comp_key, " & T & ".*, tblCapLists.*, tblPerformance.*, tblCapControl.* FROM ((" & T _
            & " INNER JOIN tblCapLists ON " & T & ".clist_key = tblCapLists.key) INNER JOIN tblPerformance ON tblCapLists.per_key_1 = tblPerformance.key)" _
            & " LEFT JOIN tblCapControl ON tblCapLists.ccrc_key_1 = tblCapControl.key WHERE " & T & ".mdd_key = ? AND tblCapLists.ref_key = ? ORDER BY " & T & ".key", oleConn)
        ' OLE DB binds ? markers by position, not by name, so these two AddWithValue calls must
        ' stay in the order of the ? marks in the WHERE clause.
        olecmd.Parameters.AddWithValue("@mdd_key", model.key)
        olecmd.Parameters.AddWithValue("@ref_key", xRefrigeranti(refrigerant))
        Dim oleReader As OleDb.OleDbDataReader = olecmd.ExecuteReader
        ' Cleared only after the query has run, so a failure to open or execute leaves the
        ' previous list untouched.
        xLista.Clear()
        Do While oleReader.Read
            c = New Compressor
            ' The compressor is added before it is filled, so an exception while reading the row
            ' leaves a half-filled compressor in the list.
            xLista.Add(c)
            With c
                ' The comp_key alias is needed because the later .* of the joined tables brings in
                ' other columns named key.
                .Key = DtN(oleReader("comp_key"))
                .CName = oleReader("name").ToString
                .Refrigerant = refrigerant
                ' As in createCompressorData, the family decides the polynomial form: SK in
                ' (t0, tc), TK in (t0, gas-cooler pressure).
                .Type = If(model.IsSub, "SK", "TK")
                .WithMotor = model.WithMotor
                .TdisMax = model.Tdis_max
                .OH_max = model.OH_max
                .Displacement = DtN(oleReader("disp"))
                .PistNum = DtN(oleReader("pist_num"))
                .NomSpeed = DtN(oleReader("n"))
                .Speed60Hz = DtN(oleReader("n_60Hz"))
                ' 999 = not given: Tasp_Ref or OH_Ref, Tliq_Ref or SC_Ref.
                .Tasp_Ref = DtN(oleReader("tasp_ref"))
                .OH_Ref = DtN(oleReader("oh_ref"))
                .SC_Ref = DtN(oleReader("sc_ref"))
                .Tliq_Ref = DtN(oleReader("tliq_ref"))
                ' eco and cer_limit go through CBool without DtN, so a null in either column
                ' raises an exception.
                .EcoEnable = CBool(oleReader("eco"))
                .CerLimitCk = CBool(oleReader("cer_limit"))
                ' Certification columns are numbered from 1: slot k reads cert_(k+1) and
                ' logo_(k+1).
                For k = 0 To .CertificationCount - 1
                    .CertificationDesc(k) = oleReader("cert_" & k + 1).ToString
                    .CertificationLogo(k) = oleReader("logo_" & k + 1).ToString
                Next
                ' Columns C1 to C10 fill slots 0 to 9 of each of the three polynomials.
                For k = 0 To 9
                    .PolyQ(k) = DtN(oleReader("refCap_C" & k + 1))
                    .PolyP(k) = DtN(oleReader("powads_C" & k + 1))
                    .PolyM(k) = DtN(oleReader("massflow_C" & k + 1))
                Next
                For k = 0 To 2
                    .PolyOil(k) = DtN(oleReader("oil_C" & k + 1))
                Next
                .MinFrequency = DtN(oleReader("min_frequency"))
                .MaxFrequency = DtN(oleReader("max_frequency"))
                .MinSpeed = DtN(oleReader("min_speed"))
                .MaxSpeed = DtN(oleReader("max_speed"))
                .GestioneInverter = DtN(oleReader("inverter"))
                ' Steps as "100,75,50,...": slots 0-5 are plain steps, 6-11 RSH steps.
                Dim steps() As String = oleReader("steps").ToString.Split(","c)
                ' Math.Min stops a longer list from overrunning StepCount, and a shorter list
                ' leaves the remaining slots untouched. For example, "100,75,50" sets slots 0 to 2
                ' to 100, 75 and 50. Val reads the leading number of each piece, so an empty
                ' column writes 0 into slot 0.
                For k = 0 To Math.Min(steps.Length, .StepCount) - 1
                    .StepValue(k) = Val(steps(k))
                Next
            End With
            ' Only the frequency correction passes a fourth name, which reads the currcon columns.
            ' A null key column skips the read and leaves those polynomials as they were.
            LeggiCoef(oleConn, oleReader("frequency_coef_key"), c, "PolyfQ", "PolyfP", "PolyfTdis", "PolyfCurr")
            LeggiCoef(oleConn, oleReader("speed_coef_key"), c, "PolySpeedQ", "PolySpeedP", "PolySpeedTdis")
            LeggiCoef(oleConn, oleReader("step75_coef_key"), c, "PolyStepQ_75", "PolyStepP_75", "PolyStepTdis_75")
            LeggiCoef(oleConn, oleReader("step50_coef_key"), c, "PolyStepQ_50", "PolyStepP_50", "PolyStepTdis_50")
            LeggiCoef(oleConn, oleReader("step25_coef_key"), c, "PolyStepQ_25", "PolyStepP_25", "PolyStepTdis_25")
            LeggiCoef(oleConn, oleReader("rsh_coef_key"), c, "PolyRSHQ", "PolyRSHP", "PolyRSHTdis")
            c.CkFreqEnable()
            c.CkSpeedEnable()

            ' kind "" is the envelope (Te_limit/Tc_limit); "eco_", "extd_", "eco_extd_", "Cooling_",
            ' "Inj_", "Green_", "Purple_", "Maroon_" and their "eco_" forms fill Te_<kind>limit.
            drX = LeggiRighe(oleConn, "SELECT * FROM tblLimits WHERE key = ?", oleReader("lim_key_1"))
            Do While drX.Read
                For k = 0 To 7
                    ' A null x skips the slot without compacting. Later points keep their slot
                    ' numbers, and the skipped slot keeps whatever it held.
                    If Not IsDBNull(drX(Chr(97 + k) & "1_x")) Then
                        CallByName(c, "Te_" & drX("kind").ToString & "limit", CallType.Let, k, DtN(drX(Chr(97 + k) & "1_x")))
                        CallByName(c, "Tc_" & drX("kind").ToString & "limit", CallType.Let, k, DtN(drX(Chr(97 + k) & "1_y")))
                    End If
                Next
            Loop
            drX.Close()

            If model.WithMotor Then
                ' k runs from 0 to 14 but reads mot_key_(Math.Max(k, 1)). Both k = 0 and k = 1
                ' therefore read mot_key_1, so when that key exists, Motors(0) and Motors(1) are
                ' the same motor, followed by mot_key_2 to mot_key_14.
                For k = 0 To 14
                    ' A null key adds no motor, so later motors move down one Motors index while k
                    ' keeps counting.
                    If IsDBNull(oleReader("mot_key_" & Math.Max(k, 1))) Then Continue For
                    drX = LeggiRighe(oleConn, "SELECT tblMotors.*, tblElconnects.voltage, tblElconnects.phase AS el_phase, tblElconnects.frequency, tblElconnects.start FROM tblMotors INNER JOIN tblElconnects ON tblMotors.elcon_key = tblElconnects.key WHERE tblMotors.key = ?", oleReader("mot_key_" & Math.Max(k, 1)))
                    ' A key with no matching motor and connection row also adds nothing.
                    If drX.Read Then
                        c.AddMotor()
                        With c.Motors(c.MotorCount - 1)
                            ' Same strings as the family's supplies (ListWelrevioModels).
                            .Alimentazione = drX("voltage").ToString & "/" & drX("el_phase").ToString & "/" & drX("frequency").ToString
                            .Connessione = drX("start").ToString
                            .Description = .Alimentazione & "/" & .Connessione
                            .NomF = DtN(drX("frequency"))
                            .NomV = drX("voltage").ToString
                            .MRA = DtN(drX("MRA"))
                            For j = 0 To 5
                                .I_Coef(j) = DtN(drX("AMPERE" & j + 1))
                                .W_Coef(j) = DtN(drX("KWIN" & j + 1))
                            Next
                            For j = 0 To 1
                                .LRA(j) = DtN(drX("LRA_" & j + 1))
                                .coeff_IPM(j) = DtN(drX("IPM_" & j + 1))
                            Next
                            .ConnectionDraw = drX("conn_draw").ToString
                            .ConnectionPDF = drX("conn_pdf").ToString
                        End With
                        ' The two-motor arrays of CurrentCk/OLDCurrent follow Motors(0) and (1).
                        If k < 2 Then
                            c.MRA(k) = DtN(drX("MRA"))
                            c.NomF(k) = DtN(drX("freq"))
                            c.NomV(k) = DtN(drX("volt"))
                            For j = 0 To 5
                                c.I_Coef(k, j) = DtN(drX("AMPERE" & j + 1))
                                c.W_Coef(k, j) = DtN(drX("KWIN" & j + 1))
                            Next
                        End If
                    End If
                    ' Each follow-up reader is closed before the next one is opened on the shared
                    ' connection.
                    drX.Close()
                Next
            Else
                ' Sorted by kw_motor, so the coupling choices come out in that column's order.
                drX = LeggiRighe(oleConn, "SELECT * FROM tblCouplings WHERE comp_key = ? ORDER BY kw_motor", c.Key)
                Do While drX.Read
                    c.AddMotoreGiuntoCoprigiunto()
                    With c.MotoreGiuntoCoprigiuntoItem(c.MotoreGiuntoCoprigiuntoCount - 1)
                        .kWMotore = drX("kw_motor").ToString
                        .AlberoMotore = drX("shaft_motor").ToString
                        .AlberoComp = drX("shaft_comp").ToString
                        .Giunto = drX("coupling").ToString
                        .Coprigiunto = drX("guard").ToString
                        .Rendimento = DtN(drX("efficiency"))
                    End With
                Loop
                drX.Close()
            End If
        Loop
        oleReader.Close()
        oleConn.Close()
        ' These summary values are stored only after every row has loaded.
        xCount = xLista.Count
        xRef = refrigerant
        xIsSubcritical = model.IsSub
        xModelDef = model.key
    End Sub

    ''' <summary>
    ''' Runs a query with a single ? marker on the given connection and returns the open reader; the
    ''' caller reads and closes it.
    ''' </summary>
    Private Function LeggiRighe(ByVal conn As OleDb.OleDbConnection, ByVal sql As String, ByVal key As Object) As OleDb.OleDbDataReader
        Dim cmd As New OleDb.OleDbCommand(sql, conn)
        cmd.Parameters.AddWithValue("@key", key)
        Return cmd.ExecuteReader
    End Function

    ''' <summary>
    ''' Copies the tblCapCoef row with that key (none when the key is null) into the named
    ''' polynomials, in the order refCap, powads, tdis, currcon.
    ''' </summary>
    Private Sub LeggiCoef(ByVal conn As OleDb.OleDbConnection, ByVal key As Object, ByVal c As Compressor, ByVal ParamArray poly() As String)
        If IsDBNull(key) Then Exit Sub
        Dim dr As OleDb.OleDbDataReader = LeggiRighe(conn, "SELECT * FROM tblCapCoef WHERE key = ?", key)
        ' A key with no row leaves the named polynomials unchanged.
        If dr.Read Then
            ' Name n is paired by position with column prefix n, so at most four names may be
            ' passed. Ten coefficients C1 to C10 go into slots 0 to 9 of each named polynomial.
            For n As Integer = 0 To poly.Length - 1
                For k As Integer = 0 To 9
                    CallByName(c, poly(n), CallType.Let, k, DtN(dr({"refCap_C", "powads_C", "tdis_C", "currcon_C"}(n) & k + 1)))
                Next
            Next
        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' First a TcMax pass sets a new upper Tc, then a TeMin pass sets a new lower Te. The unit
    ''' group comes from the main form's selected family and the refrigerant from the first
    ''' compressor, so the list must be loaded and not empty.
    ''' </summary>
    Public Sub CalcolaNuoviLimiti()
        Dim i, j, n_rec As Integer
        Dim xIN(), yIN() As Double
        ' These start with three slots, but each call to the private overload replaces them with
        ' its four-slot arrays before slots 0 to 3 are read.
        Dim xOUT(2), yOUT(2) As Double
        Dim TNewLim As Double
        Dim TNewLim_TeMin As Double
        Dim TNewLim_TeMax As Double
        Dim TChange As String

        Dim Gruppo As Integer = frmMainScreen.gbFamiglieUnità(frmMainScreen.box_FamilyUnits.SelectedIndex).Key
        Dim UnitFamily(1) As String

        UnitFamily(0) = "Q5-21.1Y"
        UnitFamily(1) = "Q5-21.1Y"

        TNewLim = 0
        ' -100 and +100 mean "no change"; the passes below test against them.
        TNewLim_TeMin = -100
        TNewLim_TeMax = +100
        TChange = "None"

        ' R404A gives Tc max 60 and Te max -15, plus Te min -30 for groups 3 and 4. R22 gives Tc
        ' max 63. R448A and R449A give Te min -30 in group 1 only. R452A gives Te min -30 in
        ' groups 1 and 2, and Te max -15 in group 1. Any other refrigerant changes nothing.
        Select Case xLista(0).Refrigerant
            Case "R404A"
                TNewLim = 60
                TNewLim_TeMax = -15
                If Gruppo = 3 Or Gruppo = 4 Then TNewLim_TeMin = -30
                TChange = "TcMax"
            Case "R22"
                TNewLim = 63
                TChange = "TcMax"
            Case "R448A", "R449A"
                If Gruppo = 1 Then
                    TNewLim_TeMin = -30
                    TChange = "TeMin"
                End If
            Case "R452A"
                If Gruppo = 1 Then
                    TNewLim_TeMin = -30
                    TNewLim_TeMax = -15
                    TChange = "TeMin"
                ElseIf Gruppo = 2 Then
                    TNewLim_TeMin = -30
                    TChange = "TeMin"
                End If
            Case Else
                TNewLim = 0
                TNewLim_TeMin = -100
                TNewLim_TeMax = +100
                TChange = "None"
        End Select


        ' The TcMax pass runs only for R404A and R22.
        If TNewLim > 0 Then
                For i = 0 To xLista.Count - 1

                    j = 0

                    ' The point list ends at the first Tc of 0 or after 8 points, so a real point
                    ' at Tc 0 would end it. The TeMin passes below use the same end marker.
                    Do Until xLista(i).Tc_limit(j) = 0
                        j = j + 1
                        If j >= 8 Then Exit Do
                    Loop

                    ' n_rec is the index of the last real point: with eight points, j stops at 8
                    ' and n_rec is 7. If the first Tc is already 0, n_rec is -1, the arrays are
                    ' empty and the overload returns all zeros.
                    n_rec = j - 1
                    ReDim xIN(n_rec)
                    ReDim yIN(n_rec)

                    For j = 0 To n_rec
                        xIN(j) = xLista(i).Te_limit(j)
                        yIN(j) = xLista(i).Tc_limit(j)
                    Next

                    ' TChange is set again for each compressor. Only this name with R404A in group
                    ' 1 also moves its right edge to Te -15.
                    If xLista(i).CName = "V20-84Y" And xLista(0).Refrigerant = "R404A" And Gruppo = 1 Then
                        TChange = "TcTeMax"
                    Else
                        TChange = "TcMax"
                    End If

                    ' For example, the envelope (-40,20), (-40,65), (10,65), (10,20) with TNewLim
                    ' 60 returns slot 0 = (-40,65) with slot 1 = (-40,60), and slot 3 = (10,65)
                    ' with slot 2 = (10,60).
                    CalcolaNuoviLimiti(xIN, yIN, TNewLim, xOUT, yOUT, TChange)

                    ' Slots 0 and 3 are exact copies of envelope points, so equality finds the
                    ' corners to move: a point equal to slot 0 becomes slot 1, and one equal to
                    ' slot 3 becomes slot 2. In the example the top edge drops from 65 to 60.
                    For j = 0 To xLista(i).Te_limit.Count - 1
                        If xLista(i).Te_limit(j) = xOUT(0) And xLista(i).Tc_limit(j) = yOUT(0) Then
                            xLista(i).Te_limit(j) = xOUT(1)
                            xLista(i).Tc_limit(j) = yOUT(1)
                        End If
                        If xLista(i).Te_limit(j) = xOUT(3) And xLista(i).Tc_limit(j) = yOUT(3) Then
                            xLista(i).Te_limit(j) = xOUT(2)
                            xLista(i).Tc_limit(j) = yOUT(2)
                        End If
                        ' With TcTeMax, slot 2 is (-15,60), so (10,65) becomes (-15,60). This test
                        ' then moves the rest of the old right edge (same Te, lower Tc) to Te -15,
                        ' turning (10,20) into (-15,20).
                        If xLista(i).Te_limit(j) = xOUT(3) And xLista(i).Tc_limit(j) < yOUT(3) And TChange = "TcTeMax" Then
                            xLista(i).Te_limit(j) = xOUT(2)
                        End If
                    Next
                Next
            End If

        ' The TcMax pass leaves TChange at TcMax or TcTeMax, so for R404A in groups 3 and 4 it is
        ' set back to TeMin here. In every other case that reaches the TeMin pass, TChange is
        ' already TeMin from the table above.
        If (Gruppo = 3 Or Gruppo = 4) And xLista(0).Refrigerant = "R404A" Then TChange = "TeMin"

        ' TeMin pass: only the listed compressor names in each group are changed; the others keep
        ' their envelopes.
        If TNewLim_TeMin > -100 Then
            Select Case Gruppo
                Case 1
                    For i = 0 To xLista.Count - 1

                        Select Case xLista(i).CName
                            Case "Q5-21.1Y"

                                If xLista(0).Refrigerant = "R448A" Or xLista(0).Refrigerant = "R449A" Or xLista(0).Refrigerant = "R452A" Then 'Hp Case
                                        j = 0

                                        Do Until xLista(i).Tc_limit(j) = 0
                                            j = j + 1
                                            If j >= 8 Then Exit Do
                                        Loop

                                        n_rec = j - 1
                                        ReDim xIN(n_rec)
                                        ReDim yIN(n_rec)

                                        For j = 0 To n_rec
                                            xIN(j) = xLista(i).Te_limit(j)
                                            yIN(j) = xLista(i).Tc_limit(j)
                                        Next

                                        ' Example with points (-40,20), (-40,45), (-10,55) and
                                        ' TeMin -30. The vertical edge sets slot 0 = (-30,20). The
                                        ' sloped edge then crosses Te -30 at about (-30,48.33),
                                        ' which overwrites slot 1.
                                        CalcolaNuoviLimiti(xIN, yIN, TNewLim_TeMin, xOUT, yOUT, TChange)

                                        ' Points left of the new TeMin are pulled onto it. One at
                                        ' slot 0's Tc goes to slot 0; one with a higher Tc goes to
                                        ' slot 1, since yOUT(1) - Tc < yOUT(1) - yOUT(0) is the
                                        ' same as Tc > yOUT(0). In the example, (-40,20) becomes
                                        ' (-30,20) and (-40,45) becomes (-30,48.33).
                                        For j = 0 To xLista(i).Te_limit.Count - 1
                                            If xLista(i).Te_limit(j) < TNewLim_TeMin And xLista(i).Tc_limit(j) = yOUT(0) Then
                                                xLista(i).Te_limit(j) = xOUT(0)
                                                xLista(i).Tc_limit(j) = yOUT(0)
                                            End If

                                            If xLista(i).Te_limit(j) < TNewLim_TeMin And yOUT(1) - xLista(i).Tc_limit(j) < yOUT(1) - yOUT(0) Then
                                                xLista(i).Te_limit(j) = xOUT(1)
                                                xLista(i).Tc_limit(j) = yOUT(1)
                                            End If
                                        Next

                                End If

                            ' For R452A only, the same cut and point moves as the case above.
                            Case "D2-13.1Y", "D4-16.1Y", "Q5-24.1Y", "Q7-28.1Y", "Q7-33.1Y", "S10-52Y", "V20-59Y"
                                If xLista(0).Refrigerant = "R452A" Then

                                    j = 0

                                    Do Until xLista(i).Tc_limit(j) = 0
                                        j = j + 1
                                        If j >= 8 Then Exit Do
                                    Loop

                                    n_rec = j - 1
                                    ReDim xIN(n_rec)
                                    ReDim yIN(n_rec)

                                    For j = 0 To n_rec
                                        xIN(j) = xLista(i).Te_limit(j)
                                        yIN(j) = xLista(i).Tc_limit(j)
                                    Next

                                    CalcolaNuoviLimiti(xIN, yIN, TNewLim_TeMin, xOUT, yOUT, TChange)

                                    For j = 0 To xLista(i).Te_limit.Count - 1 'Assign the values
                                        If xLista(i).Te_limit(j) < TNewLim_TeMin And xLista(i).Tc_limit(j) = yOUT(0) Then
                                            xLista(i).Te_limit(j) = xOUT(0)
                                            xLista(i).Tc_limit(j) = yOUT(0)
                                        End If

                                        If xLista(i).Te_limit(j) < TNewLim_TeMin And yOUT(1) - xLista(i).Tc_limit(j) < yOUT(1) - yOUT(0) Then
                                            xLista(i).Te_limit(j) = xOUT(1)
                                            xLista(i).Tc_limit(j) = yOUT(1)
                                        End If
                                    Next

                                End If


                            ' No line crossing is computed here. Any real point (Tc above 0) with
                            ' Te above -15 is clipped to Te -15.
                            Case "S15-56Y"

                                If xLista(0).Refrigerant = "R452A" Then

                                    For j = 0 To xLista(i).Te_limit.Count - 1 'Assign the values
                                        If xLista(i).Te_limit(j) > TNewLim_TeMax And xLista(i).Tc_limit(j) > 0 Then
                                            xLista(i).Te_limit(j) = TNewLim_TeMax
                                        End If
                                    Next

                                    TChange = "TeMin"

                                End If

                        End Select
                    Next

                Case 2
                    For i = 0 To xLista.Count - 1

                        Select Case xLista(i).CName

                            ' Group 2 reaches this pass only with R452A.
                            Case "D4-16.1Y", "D3-18.1Y", "D4-18.1Y", "V20-84Y"

                                j = 0

                                Do Until xLista(i).Tc_limit(j) = 0
                                    j = j + 1
                                    If j >= 8 Then Exit Do
                                Loop

                                n_rec = j - 1
                                ReDim xIN(n_rec)
                                ReDim yIN(n_rec)

                                For j = 0 To n_rec
                                    xIN(j) = xLista(i).Te_limit(j)
                                    yIN(j) = xLista(i).Tc_limit(j)
                                Next

                                CalcolaNuoviLimiti(xIN, yIN, TNewLim_TeMin, xOUT, yOUT, TChange)

                                For j = 0 To xLista(i).Te_limit.Count - 1
                                    If xLista(i).Te_limit(j) < TNewLim_TeMin And xLista(i).Tc_limit(j) = yOUT(0) Then
                                        xLista(i).Te_limit(j) = xOUT(0)
                                        xLista(i).Tc_limit(j) = yOUT(0)
                                    End If

                                    If xLista(i).Te_limit(j) < TNewLim_TeMin And yOUT(1) - xLista(i).Tc_limit(j) < yOUT(1) - yOUT(0) Then
                                        xLista(i).Te_limit(j) = xOUT(1)
                                        xLista(i).Tc_limit(j) = yOUT(1)
                                    End If
                                Next
                        End Select

                    Next
                Case 3
                    For i = 0 To xLista.Count - 1

                        Select Case xLista(i).CName
                            ' Groups 3 and 4 reach this pass only with R404A. These two names get
                            ' the same cut as in the other groups.
                            Case "A05-4Y", "A1-6Y"
                                j = 0

                                Do Until xLista(i).Tc_limit(j) = 0
                                    j = j + 1
                                    If j >= 8 Then Exit Do
                                Loop

                                n_rec = j - 1
                                ReDim xIN(n_rec)
                                ReDim yIN(n_rec)

                                For j = 0 To n_rec
                                    xIN(j) = xLista(i).Te_limit(j)
                                    yIN(j) = xLista(i).Tc_limit(j)
                                Next

                                CalcolaNuoviLimiti(xIN, yIN, TNewLim_TeMin, xOUT, yOUT, TChange)

                                For j = 0 To xLista(i).Te_limit.Count - 1
                                    If xLista(i).Te_limit(j) < TNewLim_TeMin And xLista(i).Tc_limit(j) = yOUT(0) Then
                                        xLista(i).Te_limit(j) = xOUT(0)
                                        xLista(i).Tc_limit(j) = yOUT(0)
                                    End If
                                    If xLista(i).Te_limit(j) < TNewLim_TeMin And yOUT(1) - xLista(i).Tc_limit(j) < yOUT(1) - yOUT(0) Then
                                        xLista(i).Te_limit(j) = xOUT(1)
                                        xLista(i).Tc_limit(j) = yOUT(1)
                                    End If
                                Next
                        End Select
                    Next
                Case 4
                    For i = 0 To xLista.Count - 1

                        Select Case xLista(i).CName

                            Case "A05-4Y", "A1-6Y"
                                j = 0

                                Do Until xLista(i).Tc_limit(j) = 0
                                    j = j + 1
                                    If j >= 8 Then Exit Do
                                Loop

                                n_rec = j - 1
                                ReDim xIN(n_rec)
                                ReDim yIN(n_rec)
                                For j = 0 To n_rec
                                    xIN(j) = xLista(i).Te_limit(j)
                                    yIN(j) = xLista(i).Tc_limit(j)
                                Next

                                CalcolaNuoviLimiti(xIN, yIN, TNewLim_TeMin, xOUT, yOUT, TChange)

                                For j = 0 To xLista(i).Te_limit.Count - 1
                                    If xLista(i).Te_limit(j) < TNewLim_TeMin And xLista(i).Tc_limit(j) = yOUT(0) Then
                                        xLista(i).Te_limit(j) = xOUT(0)
                                        xLista(i).Tc_limit(j) = yOUT(0)
                                    End If
                                    If xLista(i).Te_limit(j) < TNewLim_TeMin And yOUT(1) - xLista(i).Tc_limit(j) < yOUT(1) - yOUT(0) Then
                                        xLista(i).Te_limit(j) = xOUT(1)
                                        xLista(i).Tc_limit(j) = yOUT(1)
                                    End If
                                Next
                        End Select
                    Next
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Works on the envelope points x/y taken in order and returns four points: slot 0 is the point
    ''' to replace with slot 1, and slot 3 the point to replace with slot 2. TeMin and TeMax use the
    ''' vertical line Te = TNewLim; any other TChange uses the horizontal line Tc = TNewLim. Slots
    ''' never set stay 0.
    ''' </summary>
    Private Sub CalcolaNuoviLimiti(ByRef x() As Double, ByRef y() As Double, ByVal TNewLim As Single, ByRef xNew() As Double, ByRef yNew() As Double, ByVal TChange As String)
        Dim i, n_v As Integer
        Dim m_q1(1), m_q2(1) As Double
        Dim Param_NL(1) As String
        Dim m As Integer
        Dim Insert_TeMin, Insert_TcTeMax As Boolean
        Dim x_New(3), y_New(3) As Double

        n_v = UBound(x)

        If TChange = "TeMin" Or TChange = "TeMax" Then
            ' -999 is the slope marker that CalcXY reads as the vertical line x = q.
            m_q1(0) = -999
            m_q1(1) = TNewLim
        Else
            m_q1(0) = 0
            m_q1(1) = TNewLim
        End If

        m = 0

        Insert_TeMin = False
        Insert_TcTeMax = False

        ' Each segment from point i to point i + 1 is classed as vertical rising, vertical falling
        ' or sloped.
        For i = 0 To n_v - 1

            Param_NL = CalcMQ(x(i), y(i), x(i + 1), y(i + 1))

            ' Rising vertical edge: for TeMin the whole edge moves to Te = TNewLim, with slots 0
            ' and 1 at its bottom and top Tc. For the Tc cases its top point is moved to Tc =
            ' TNewLim.
            If Param_NL(0) = "INF" And y(i) < y(i + 1) Then
                If TChange = "TeMin" Then
                    If x_New(1) < x(i + 1) Or Insert_TeMin = False Then
                        y_New(0) = y(i)
                        x_New(0) = TNewLim
                        y_New(1) = y(i + 1)
                        x_New(1) = TNewLim
                        Insert_TeMin = True
                    End If
                ElseIf TChange = "TeMax" Then

                ElseIf x_New(1) < x(i + 1) Or Insert_TeMin = False Then
                    x_New(0) = x(i + 1)
                    y_New(0) = y(i + 1)
                    x_New(1) = x(i + 1)
                    y_New(1) = TNewLim
                    Insert_TeMin = True
                End If
            ElseIf Param_NL(0) = "INF" And y(i) > y(i + 1) Then
                If TChange = "TeMin" Then

                ElseIf TChange = "TcTeMax" Then
                    If x_New(2) > x(i) Or Insert_TcTeMax = False Then
                        x_New(2) = -15
                        y_New(2) = TNewLim
                        x_New(3) = x(i)
                        y_New(3) = y(i)
                        Insert_TcTeMax = True
                    End If
                Else
                    If x_New(2) > x(i) Or Insert_TcTeMax = False Then
                        x_New(2) = x(i)
                        y_New(2) = TNewLim
                        x_New(3) = x(i)
                        y_New(3) = y(i)
                        Insert_TcTeMax = True
                    End If
                End If
            ElseIf Param_NL(0) <> "INF" Then
                m_q2(0) = CSng(Param_NL(0))
                m_q2(1) = CSng(Param_NL(1))

                ' Sloped edge: its line is intersected with the limit line. Parallel lines return
                ' INF and add nothing.
                Param_NL = CalcXY(m_q1(0), m_q1(1), m_q2(0), m_q2(1))

                If Param_NL(0) <> "INF" Then
                    ' Only segments with rising Te are used. If the crossing lies beyond the right
                    ' end, the end point is extended along its line to the crossing, and the
                    ' largest crossing Te wins.
                    If x(i) < x(i + 1) And CDbl(Param_NL(0)) > x(i + 1) Then
                        If x_New(1) < CDbl(Param_NL(0)) Or Insert_TeMin = False Then
                            x_New(0) = x(i + 1)
                            y_New(0) = y(i + 1)
                            x_New(1) = Param_NL(0)
                            y_New(1) = Param_NL(1)
                            Insert_TeMin = True
                        End If
                    ElseIf x(i) < x(i + 1) And CDbl(Param_NL(0)) < x(i) Then
                        If x_New(2) > CDbl(Param_NL(0)) Or Insert_TcTeMax = False Then
                            x_New(3) = x(i)
                            y_New(3) = y(i)
                            x_New(2) = Param_NL(0)
                            y_New(2) = Param_NL(1)
                            Insert_TcTeMax = True
                        End If
                    ElseIf (x(i) < x(i + 1) And CDbl(Param_NL(0)) > x(i)) Then
                        x_New(1) = Param_NL(0)
                        y_New(1) = Param_NL(1)
                        x_New(2) = x(i + 1)
                        y_New(2) = y(i + 1)
                        Insert_TeMin = True
                    End If
                End If
            End If
        Next

        If x_New(1) > x_New(2) Then
            Param_NL = CalcMQ(x_New(0), y_New(0), x_New(1), y_New(1))
            If Param_NL(0) = "INF" Then
                x_New(1) = x_New(0)
                Param_NL = CalcMQ(x_New(2), y_New(2), x_New(3), y_New(3))
                y_New(1) = x_New(0) * CDbl(Param_NL(0)) + CDbl(Param_NL(1))
            Else
                m_q1(0) = CSng(Param_NL(0))
                m_q1(1) = CSng(Param_NL(1))
                Param_NL = CalcMQ(x_New(2), y_New(2), x_New(3), y_New(3))
                If Param_NL(0) = "INF" Then
                    x_New(1) = x_New(3)
                    y_New(1) = x_New(3) * m_q1(0) + m_q1(1)
                Else
                    m_q2(0) = CSng(Param_NL(0))
                    m_q2(1) = CSng(Param_NL(1))

                    Param_NL = CalcXY(m_q1(0), m_q1(1), m_q2(0), m_q2(1))

                    x_New(1) = CSng(Param_NL(0))
                    y_New(1) = CSng(Param_NL(1))
                End If
            End If

            x_New(2) = x_New(1)
            y_New(2) = y_New(1)
        End If

        ' The ByRef assignment hands the caller these four-slot arrays, replacing the arrays it
        ' passed in.
        xNew = x_New
        yNew = y_New

    End Sub

    ''' <summary>
    ''' Returns the meeting point of y = m1*x + q1 and y = m2*x + q2 as two strings, with m1 = -999
    ''' standing for the vertical line x = q1. For example, m1 0, q1 60 with m2 1, q2 50 gives x =
    ''' (60-50)/(1-0) = 10 and y = (1*60 - 0*50)/1 = 60. Callers parse the strings back with CDbl or
    ''' CSng in the same culture.
    ''' </summary>
    Private Function CalcXY(ByVal m1 As Single, ByVal q1 As Single, ByVal m2 As Single, ByVal q2 As Single) As String()
        Dim Param(1) As String
        Dim x, y As String

        ' Equal slopes are caught before the error handler, since parallel lines have no single
        ' meeting point; either path yields INF in both slots.
        If m1 = m2 Then GoTo pNoSol

        On Error GoTo pNoSol

        If m1 = -999 Then
           x = q1
           y = m2 * q1 + q2
        Else
           x = (q1 - q2) / (m2 - m1)
           y = (m2 * q1 - m1 * q2) / (m2 - m1)
        End If

        Param(0) = x
        Param(1) = y
        Return Param

pNoSol:
        Param(0) = "INF"
        Param(1) = "INF"
        Return Param

    End Function
    ''' <summary>
    ''' Returns the slope m and intercept q of the line through two points, as strings. For example,
    ''' (-10,40) and (10,60) give m = (40-60)/(-10-10) = 1 and q = (-10*60 - 40*10)/(-20) = 50. The
    ''' Single parameters round Double envelope values to single precision.
    ''' </summary>
    Private Function CalcMQ(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single) As String()
        Dim m, q As String
        Dim Param(1) As String

        ' A vertical pair (x1 = x2) returns INF, which every caller tests for before parsing.
        If x1 = x2 Then GoTo pNoSol

        On Error GoTo pNoSol

        m = (y1 - y2) / (x1 - x2)
        q = (x1 * y2 - y1 * x2) / (x1 - x2)

        Param(0) = m
        Param(1) = q

        Return Param

pNoSol:
        Param(0) = "INF"
        Param(1) = "INF"

        Return Param
    End Function
End Class
''' <summary>
''' Electrical data of one motor, as CreateList fills it from a motor row joined to its connection
''' row.
''' </summary>
Public Class Motore
    ''' <summary>
    ''' Six current and six power coefficients (indices 0 to 5), plus two LRA and two IPM values;
    ''' any other index throws IndexOutOfRangeException.
    ''' </summary>
    Private xI_Coef(5), xW_Coef(5), xMRA, xcoeff_IPM(1), xNomF As Double
    ''' <summary>
    ''' The voltage is kept as text here, while the compressor's NomV array holds numbers.
    ''' </summary>
    Private xNomV As String
    Private xNMotor As Integer
    Private xDesc As String
    Private xConnectionDraw As String
    Private xConnectionPDF As String
    Private xAlim As String
    Private xConn As String
    Private xLRA(1) As Double

    Public Property Connessione As String
        Get
            Return xConn
        End Get
        Set(ByVal value As String)
            xConn = value
        End Set
    End Property

    Public Property Alimentazione As String
        Get
            Return xAlim
        End Get
        Set(ByVal value As String)
            xAlim = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return xDesc
        End Get
        Set(ByVal value As String)
            xDesc = value
        End Set
    End Property

    ''' <summary>
    ''' As the default property, motor(i) reads I_Coef(i).
    ''' </summary>
    Default Public Property I_Coef(i As Integer) As Double
        Get
            Return xI_Coef(i)
        End Get
        Set(value As Double)
            xI_Coef(i) = value
        End Set
    End Property

    Public Property W_Coef(i As Integer) As Double
        Get
            Return xW_Coef(i)
        End Get
        Set(value As Double)
            xW_Coef(i) = value
        End Set
    End Property

    Public Property MRA As Double
        Get
            Return xMRA
        End Get
        Set(value As Double)
            xMRA = value
        End Set
    End Property

    Public Property LRA(i As Integer) As Double
        Get
            Return xLRA(i)
        End Get
        Set(value As Double)
            xLRA(i) = value
        End Set
    End Property

    Public Property coeff_IPM(i As Integer) As Double
        Get
            Return xcoeff_IPM(i)
        End Get
        Set(value As Double)
            xcoeff_IPM(i) = value
        End Set
    End Property

    Public Property NomF As Double
        Get
            Return xNomF
        End Get
        Set(value As Double)
            xNomF = value
        End Set
    End Property

    Public Property NomV As String
        Get
            Return xNomV
        End Get
        Set(value As String)
            xNomV = value
        End Set
    End Property

    Public Property ConnectionDraw As String
        Get
            Return xConnectionDraw
        End Get
        Set(value As String)
            xConnectionDraw = value
        End Set
    End Property

    Public Property ConnectionPDF As String
        Get
            Return xConnectionPDF
        End Get
        Set(ByVal value As String)
            xConnectionPDF = value
        End Set
    End Property
End Class
''' <summary>
''' One motor, shaft, coupling and guard combination, one per tblCouplings row, for a compressor
''' family without its own motor.
''' </summary>
Public Class MotoreGiuntoCoprigiunto
    Private xAlberoComp, xAlberoMotore, xGiunto, xCoprigiunto, xKWMotore As String
    Private xRendimento As Double

    Public Property AlberoComp As String
        Get
            Return xAlberoComp
        End Get
        Set(ByVal value As String)
            xAlberoComp = value
        End Set
    End Property
    Public Property AlberoMotore As String
        Get
            Return xAlberoMotore
        End Get
        Set(ByVal value As String)
            xAlberoMotore = value
        End Set
    End Property
    Public Property Giunto As String
        Get
            Return xGiunto
        End Get
        Set(ByVal value As String)
            xGiunto = value
        End Set
    End Property
    Public Property Coprigiunto As String
        Get
            Return xCoprigiunto
        End Get
        Set(ByVal value As String)
            xCoprigiunto = value
        End Set
    End Property
    ''' <summary>
    ''' Kept as text; the order of the choices comes from the query's ORDER BY kw_motor, which sorts
    ''' by the database column's own type.
    ''' </summary>
    Public Property kWMotore As String
        Get
            Return xKWMotore
        End Get
        Set(ByVal value As String)
            xKWMotore = value
        End Set
    End Property
    ''' <summary>
    ''' Efficiency from the efficiency column, or 0 when that column is null.
    ''' </summary>
    Public Property Rendimento As Double
        Get
            Return xRendimento
        End Get
        Set(ByVal value As Double)
            xRendimento = value
        End Set
    End Property
End Class
