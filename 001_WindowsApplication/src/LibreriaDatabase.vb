' Opens a password-protected Jet/Access database through OLE DB and loads compressor names and
' compressor data from it into lists the caller supplies. createDataBaseConnection returns an open
' connection, and both loaders need that open connection. createCompressorData runs one large
' joined query, turns each row into a Compressor, and uses DtN to turn database nulls into 0. Both
' loaders return True when the list they filled ends up non-empty. Both call Application.DoEvents
' while reading rows, so the message loop keeps running during long reads.
Imports System.Data.OleDb
Module LibreriaDatabase
    ''' <summary>
    ''' Puts the path and password into a Jet 4.0 connection string and opens the connection before
    ''' returning it. The caller owns the open connection and must close it.
    ''' </summary>
    Public Function createDataBaseConnection(ByVal Percorso As String, ByVal Password As String) As OleDbConnection
        Dim Cn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Percorso & ";Jet OLEDB:Database Password=" & Password & ";Persist Security Info=False")
        Cn.Open()
        createDataBaseConnection = Cn
        Return createDataBaseConnection
    End Function
    ''' <summary>
    ''' Fills Compressors with the name column of every tblSRClist row whose mdd_key is 210, the
    ''' same key createCompressorData uses for model "SK".
    ''' </summary>
    Public Function createCompressorList(ByRef Cn As OleDbConnection, ByRef Compressors As List(Of String)) As Boolean
        ' Old entries are dropped first, so the result holds only this query's names.
        Compressors.Clear()
        Dim cmd As OleDbCommand
        Dim dr1 As OleDbDataReader
        Dim SQL1 As String
        '--SEARCH FOR INPUTS IN DATABASE
        '*SET VARIABLES
        SQL1 = "SELECT name FROM tblSRClist WHERE mdd_key = 210"
        cmd = New OleDbCommand(SQL1, Cn)
        dr1 = cmd.ExecuteReader
        ' DoEvents on each row lets the window repaint and handle input while the reader is open.
        Do While dr1.Read
            Application.DoEvents()
            Compressors.Add(CStr(dr1("name").ToString))
        Loop
        dr1.Close()
        ' An empty table, or no rows for key 210, gives False.
        If Compressors.Count > 0 Then
            createCompressorList = True
        Else
            createCompressorList = False
        End If
        Return createCompressorList
    End Function
    ''' <summary>
    ''' Appends one Compressor per qualifying row of the chosen model to CompData, in tblSRClist.key
    ''' order. CompData is not cleared, so earlier entries stay in it.
    ''' </summary>
    Public Function createCompressorData(ByRef Cn As OleDbConnection, ByRef CompData As List(Of Compressor), ByVal Model As String) As Boolean
        Dim cmd As OleDbCommand
        Dim dr1 As OleDbDataReader
        Dim SQL1, prefix, tblname As String
        Dim ZM As String = False
        Dim mdd As Integer
        ' Only "SK" (210) and "TK" (215) set a key. Any other model leaves mdd at 0, and the query
        ' then filters on mdd_key = 0.
        Select Case Model
            Case "SK"
                mdd = 210
            Case "TK"
                mdd = 215
        End Select
        ' Every compressor loaded here is tagged with this refrigerant name.
        tblname = "R744"

        '--SEARCH FOR INPUTS IN DATABASE
        '*SET VARIABLES
        SQL1 = "SELECT tblSRClist.key,tblSRClist.Name,tblSRClist.mdd_key,tblSRClist.disp, tblPerformance.refCap_C1,tblPerformance.refCap_C2,tblPerformance.refCap_C3,tblPerformance.refCap_C4,tblPerformance.refCap_C5,tblPerformance.refCap_C6,tblPerformance.refCap_C7,tblPerformance.refCap_C8,tblPerformance.refCap_C9,tblPerformance.refCap_C10," _
        & " tblPerformance.powads_C1,tblPerformance.powads_C2,tblPerformance.powads_C3,tblPerformance.powads_C4,tblPerformance.powads_C5,tblPerformance.powads_C6,tblPerformance.powads_C7,tblPerformance.powads_C8,tblPerformance.powads_C9,tblPerformance.powads_C10," _
        & " tblPerformance.Qmass_C1,tblPerformance.Qmass_C2,tblPerformance.Qmass_C3,tblPerformance.Qmass_C4,tblPerformance.Qmass_C5,tblPerformance.Qmass_C6,tblPerformance.Qmass_C7,tblPerformance.Qmass_C8,tblPerformance.Qmass_C9,tblPerformance.Qmass_C10," _
        & " tblLimits.a1_x, tblLimits.a1_y,tblLimits.b1_x, tblLimits.b1_y,tblLimits.c1_x, tblLimits.c1_y,tblLimits.d1_x, tblLimits.d1_y,tblLimits.e1_x, tblLimits.e1_y,tblLimits.f1_x, tblLimits.f1_y,tblLimits.g1_x, tblLimits.g1_y,tblLimits.h1_x, tblLimits.h1_y," _
        & " tblCapControl.min_frequency, tblCapControl.max_frequency," _
        & " tblCapCoef.refcap_C1,tblCapCoef.refcap_C2,tblCapCoef.refcap_C3,tblCapCoef.refcap_C4,tblCapCoef.refcap_C5,tblCapCoef.refcap_C6,tblCapCoef.refcap_C7,tblCapCoef.refcap_C8,tblCapCoef.refcap_C9,tblCapCoef.refcap_C10," _
        & " tblCapCoef.powads_C1,tblCapCoef.powads_C2,tblCapCoef.powads_C3,tblCapCoef.powads_C4,tblCapCoef.powads_C5,tblCapCoef.powads_C6,tblCapCoef.powads_C7,tblCapCoef.powads_C8,tblCapCoef.powads_C9,tblCapCoef.powads_C10," _
        & " tblCapCoef.currcon_C1,tblCapCoef.currcon_C2,tblCapCoef.currcon_C3,tblCapCoef.currcon_C4,tblCapCoef.currcon_C5,tblCapCoef.currcon_C6,tblCapCoef.currcon_C7,tblCapCoef.currcon_C8,tblCapCoef.currcon_C9,tblCapCoef.currcon_C10," _
        & " tblSRCList.MRA_1, tblMotors_1.volt, tblMotors_1.phase, tblMotors_1.freq, tblMotors_1.KWIN1, tblMotors_1.KWIN2, tblMotors_1.KWIN3, tblMotors_1.KWIN4, tblMotors_1.KWIN5,tblMotors_1.KWIN6, tblMotors_1.AMPERE1, tblMotors_1.AMPERE2, tblMotors_1.AMPERE3, tblMotors_1.AMPERE4, tblMotors_1.AMPERE5, tblMotors_1.AMPERE6," _
        & " tblSRCList.MRA_2, tblMotors_2.volt, tblMotors_2.phase, tblMotors_2.freq, tblMotors_2.KWIN1, tblMotors_2.KWIN2, tblMotors_2.KWIN3, tblMotors_2.KWIN4, tblMotors_2.KWIN5,tblMotors_2.KWIN6, tblMotors_2.AMPERE1, tblMotors_2.AMPERE2, tblMotors_2.AMPERE3, tblMotors_2.AMPERE4, tblMotors_2.AMPERE5, tblMotors_2.AMPERE6," _
        & " tblSRCList.MRA_3, tblMotors_3.volt, tblMotors_3.phase, tblMotors_3.freq, tblMotors_3.KWIN1, tblMotors_3.KWIN2, tblMotors_3.KWIN3, tblMotors_3.KWIN4, tblMotors_3.KWIN5,tblMotors_3.KWIN6, tblMotors_3.AMPERE1, tblMotors_3.AMPERE2, tblMotors_3.AMPERE3, tblMotors_3.AMPERE4, tblMotors_3.AMPERE5, tblMotors_3.AMPERE6," _
        & " tblSRCList.MRA_4, tblMotors_4.volt, tblMotors_4.phase, tblMotors_4.freq, tblMotors_4.KWIN1, tblMotors_4.KWIN2, tblMotors_4.KWIN3, tblMotors_4.KWIN4, tblMotors_4.KWIN5,tblMotors_4.KWIN6, tblMotors_4.AMPERE1, tblMotors_4.AMPERE2, tblMotors_4.AMPERE3, tblMotors_4.AMPERE4, tblMotors_4.AMPERE5, tblMotors_4.AMPERE6," _
        & " tblSRCList.MRA_5, tblMotors_5.volt, tblMotors_5.phase, tblMotors_5.freq, tblMotors_5.KWIN1, tblMotors_5.KWIN2, tblMotors_5.KWIN3, tblMotors_5.KWIN4, tblMotors_5.KWIN5,tblMotors_5.KWIN6, tblMotors_5.AMPERE1, tblMotors_5.AMPERE2, tblMotors_5.AMPERE3, tblMotors_5.AMPERE4, tblMotors_5.AMPERE5, tblMotors_5.AMPERE6," _
        & " tblSRCList.MRA_6, tblMotors_6.volt, tblMotors_6.phase, tblMotors_6.freq, tblMotors_6.KWIN1, tblMotors_6.KWIN2, tblMotors_6.KWIN3, tblMotors_6.KWIN4, tblMotors_6.KWIN5,tblMotors_6.KWIN6, tblMotors_6.AMPERE1, tblMotors_6.AMPERE2, tblMotors_6.AMPERE3, tblMotors_6.AMPERE4, tblMotors_6.AMPERE5, tblMotors_6.AMPERE6," _
        & " tblSRCList.MRA_7, tblMotors_7.volt, tblMotors_7.phase, tblMotors_7.freq, tblMotors_7.KWIN1, tblMotors_7.KWIN2, tblMotors_7.KWIN3, tblMotors_7.KWIN4, tblMotors_7.KWIN5,tblMotors_7.KWIN6, tblMotors_7.AMPERE1, tblMotors_7.AMPERE2, tblMotors_7.AMPERE3, tblMotors_7.AMPERE4, tblMotors_7.AMPERE5, tblMotors_7.AMPERE6" _
        & " FROM ((((((((((((tblSRCList INNER JOIN tblCapLists ON tblSRClist.clist_key = tblCaplists.key) INNER JOIN tblPerformance ON tblCapLists.per_key_1 = tblPerformance.key) INNER JOIN  tblLimits ON tblCapLists.lim_key_1 = tblLimits.key) " _
        & "LEFT JOIN tblCapControl ON tblCapLists.ccrc_key_1 = tblCapControl.key) LEFT JOIN tblCapCoef ON tblCapControl.frequency_coef_key = tblCapCoef.key) LEFT JOIN tblMotors as tblMotors_1 ON tblSRCList.mot_key_1 = tblMotors_1.key) LEFT JOIN tblMotors as tblMotors_2 ON tblSRCList.mot_key_2 = tblMotors_2.key) LEFT JOIN tblMotors as tblMotors_3 ON tblSRCList.mot_key_3 = tblMotors_3.key) LEFT JOIN tblMotors as tblMotors_4 ON tblSRCList.mot_key_4 = tblMotors_4.key) LEFT JOIN tblMotors as tblMotors_5 ON tblSRCList.mot_key_5 = tblMotors_5.key) LEFT JOIN tblMotors as tblMotors_6 ON tblSRCList.mot_key_6 = tblMotors_6.key) LEFT JOIN tblMotors as tblMotors_7 ON tblSRCList.mot_key_7 = tblMotors_7.key) " _
        & "WHERE tblSRClist.mdd_key = " & mdd _
        & " ORDER BY tblSRClist.key"
        ' The INNER JOINs drop compressors that lack a capacity list, performance row or limits
        ' row. The LEFT JOINs keep rows whose capacity control, coefficients or motors are
        ' missing, and those columns come back as DBNull.
        cmd = New OleDbCommand(SQL1, Cn)
        dr1 = cmd.ExecuteReader
        ' The Finally block closes the reader even if a conversion inside the loop throws.
        Try
        Do While dr1.Read
            ' Rows whose name begins with "(" are skipped and produce no Compressor.
            If dr1("Name")(0) <> "(" Then
                Application.DoEvents()
                ' The new entry is the last item, so each assignment below reaches it through
                ' CompData.Count - 1.
                CompData.Add(New Compressor)
                '--UNIT ROW
                prefix = "tblPerformance."
                CompData(CompData.Count - 1).CName = dr1("Name").ToString
                CompData(CompData.Count - 1).CNameStd = dr1("Name").ToString
                CompData(CompData.Count - 1).Displacement = CDbl(dr1("disp").ToString)
                ' A missing tblCapControl row gives DBNull here, which DtN turns into 0.
                CompData(CompData.Count - 1).MinFrequency = DtN(dr1("min_frequency"))
                CompData(CompData.Count - 1).MaxFrequency = DtN(dr1("max_frequency"))
                CompData(CompData.Count - 1).MaxFrequency = 70
                ' refCap and powads columns appear in both tblPerformance and tblCapCoef, so the
                ' table prefix picks the performance set. Each polynomial array holds ten
                ' coefficients, C1 to C10 in order.
                CompData(CompData.Count - 1).PolyQ = New Double() {DtN(dr1(prefix & "refCap_C1")), DtN(dr1(prefix & "refCap_C2")), DtN(dr1(prefix & "refCap_C3")), DtN(dr1(prefix & "refCap_C4")), DtN(dr1(prefix & "refCap_C5")), DtN(dr1(prefix & "refCap_C6")), DtN(dr1(prefix & "refCap_C7")), DtN(dr1(prefix & "refCap_C8")), DtN(dr1(prefix & "refCap_C9")), DtN(dr1(prefix & "refCap_C10"))}
                CompData(CompData.Count - 1).PolyP = New Double() {DtN(dr1(prefix & "powads_C1")), DtN(dr1(prefix & "powads_C2")), DtN(dr1(prefix & "powads_C3")), DtN(dr1(prefix & "powads_C4")), DtN(dr1(prefix & "powads_C5")), DtN(dr1(prefix & "powads_C6")), DtN(dr1(prefix & "powads_C7")), DtN(dr1(prefix & "powads_C8")), DtN(dr1(prefix & "powads_C9")), DtN(dr1(prefix & "powads_C10"))}
                ' Qmass columns exist only in tblPerformance, so they are read without a prefix.
                CompData(CompData.Count - 1).PolyM = New Double() {DtN(dr1("Qmass_C1")), DtN(dr1("Qmass_C2")), DtN(dr1("Qmass_C3")), DtN(dr1("Qmass_C4")), DtN(dr1("Qmass_C5")), DtN(dr1("Qmass_C6")), DtN(dr1("Qmass_C7")), DtN(dr1("Qmass_C8")), DtN(dr1("Qmass_C9")), DtN(dr1("Qmass_C10"))}
                '--FREQUENCY COEFFICIENTS
                prefix = "tblCapCoef."
                ' These three arrays come from the frequency coefficient set. If the left-joined
                ' tblCapCoef row is missing, every element is 0.
                CompData(CompData.Count - 1).PolyfQ = New Double() {DtN(dr1(prefix & "refCap_C1")), DtN(dr1(prefix & "refCap_C2")), DtN(dr1(prefix & "refCap_C3")), DtN(dr1(prefix & "refCap_C4")), DtN(dr1(prefix & "refCap_C5")), DtN(dr1(prefix & "refCap_C6")), DtN(dr1(prefix & "refCap_C7")), DtN(dr1(prefix & "refCap_C8")), DtN(dr1(prefix & "refCap_C9")), DtN(dr1(prefix & "refCap_C10"))}
                CompData(CompData.Count - 1).PolyfP = New Double() {DtN(dr1(prefix & "powads_C1")), DtN(dr1(prefix & "powads_C2")), DtN(dr1(prefix & "powads_C3")), DtN(dr1(prefix & "powads_C4")), DtN(dr1(prefix & "powads_C5")), DtN(dr1(prefix & "powads_C6")), DtN(dr1(prefix & "powads_C7")), DtN(dr1(prefix & "powads_C8")), DtN(dr1(prefix & "powads_C9")), DtN(dr1(prefix & "powads_C10"))}
                CompData(CompData.Count - 1).PolyfCurr = New Double() {DtN(dr1("currcon_C1")), DtN(dr1("currcon_C2")), DtN(dr1("currcon_C3")), DtN(dr1("currcon_C4")), DtN(dr1("currcon_C5")), DtN(dr1("currcon_C6")), DtN(dr1("currcon_C7")), DtN(dr1("currcon_C8")), DtN(dr1("currcon_C9")), DtN(dr1("currcon_C10"))}
                ' The x values of limit points a to h go to Te_limit and the matching y values go
                ' to Tc_limit. Index i in both arrays describes the same point; for example, index
                ' 2 holds c1_x and c1_y.
                CompData(CompData.Count - 1).Te_limit = New Double() {DtN(dr1("a1_x")), DtN(dr1("b1_x")), DtN(dr1("c1_x")), DtN(dr1("d1_x")), DtN(dr1("e1_x")), DtN(dr1("f1_x")), DtN(dr1("g1_x")), DtN(dr1("h1_x"))}
                CompData(CompData.Count - 1).Tc_limit = New Double() {DtN(dr1("a1_y")), DtN(dr1("b1_y")), DtN(dr1("c1_y")), DtN(dr1("d1_y")), DtN(dr1("e1_y")), DtN(dr1("f1_y")), DtN(dr1("g1_y")), DtN(dr1("h1_y"))}
                CompData(CompData.Count - 1).Refrigerant = tblname
                CompData(CompData.Count - 1).Type = Model
                '--MOTORS
                prefix = "tblMotors_"
                Dim n As Integer
                ' Motor slots 1 to 5 are read into indices 0 to 4, and the loop stops at the first
                ' slot whose MRA is empty.
                For n = 0 To 4
                    ' A null MRA turns into "" through ToString and ends the motor loop. For
                    ' example, if MRA_1 is set and MRA_2 is null, only index 0 of MRA, NomF, NomV
                    ' and the coefficient rows is filled.
                    If dr1("MRA_" & (n + 1)).ToString <> "" Then
                        CompData(CompData.Count - 1).MRA(n) = DtN(dr1("MRA_" & (n + 1)))
                        CompData(CompData.Count - 1).NomF(n) = DtN(dr1(prefix & (n + 1) & ".freq"))
                        CompData(CompData.Count - 1).NomV(n) = DtN(dr1(prefix & (n + 1) & ".volt"))
                        Dim m As Integer
                        ' Six current coefficients (AMPERE1 to 6) and six power coefficients
                        ' (KWIN1 to 6) fill row n of I_Coef and W_Coef, at columns 0 to 5.
                        For m = 0 To 5
                            CompData(CompData.Count - 1).I_Coef(n, m) = DtN(dr1(prefix & (n + 1) & ".AMPERE" & (m + 1)))
                            CompData(CompData.Count - 1).W_Coef(n, m) = DtN(dr1(prefix & (n + 1) & ".KWIN" & (m + 1)))
                        Next
                    Else
                        Exit For
                    End If
                Next
            End If
        Loop
        Finally
        dr1.Close()
        End Try
        ' The count includes entries that were already in CompData, so True can also come from a
        ' call that added nothing.
        If CompData.Count > 0 Then
            createCompressorData = True
        Else
            createCompressorData = False
        End If
    End Function
    ''' <summary>
    ''' Converts a database value to Double and treats null as 0, which lets the left-joined columns
    ''' load without throwing.
    ''' </summary>
    Public Function DtN(ByVal Value As Object) As Double
        ' DBNull.Value reports vbNull from VarType, so a null field returns 0; a numeric field
        ' such as 3.5 passes through CDbl unchanged.
        If VarType(Value) = vbNull Then DtN = 0 : Exit Function
        DtN = CDbl(Value)
    End Function
End Module
