' Loads lookup lists from password-protected Jet databases kept in one folder: compressor model
' definitions with their refrigerants and motor supplies, refrigerant key/name pairs, and caption
' and description texts by ID. Each loader builds its SQL as text and opens an OleDbConnection
' with the Jet OLE DB provider. It reads the rows with a data reader and copies the fields into
' in-memory lists, which the indexed properties then search. For the model list, set percorso and
' Group before calling CreateList; ModifyList then adds or removes a fixed set of five model keys.
' Five other model keys are loaded only when flags on frmStartScreen or frmMainScreen allow them.
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Math
Public Class ListWelrevioModels

    ''' <summary>
    ''' Folder prefix for the database files. The model loaders append "frdata.fdb" and "frlang.fdb"
    ''' to it with no separator, so a folder path must already end with one.
    ''' </summary>
    Private xPercorso As String
    ''' <summary>
    ''' Group filter for the model queries. 0 loads every group; a positive value adds "WHERE
    ''' group_key = n".
    ''' </summary>
    Private xGroup As Integer = 0
    ''' <summary>
    ''' Models in the order they were read: group_key then key from the query, with later additions
    ''' appended at the end.
    ''' </summary>
    Private xLista As New List(Of WelrevioModel)

    Public Property percorso As String
        Get
            Return xPercorso
        End Get
        Set(ByVal value As String)
            xPercorso = value
        End Set
    End Property

    Public Property Group As Integer
        Get
            Return xGroup
        End Get
        Set(ByVal value As Integer)
            xGroup = value
        End Set
    End Property

    ''' <summary>
    ''' With s omitted, i is a list position. With s = "key", i is matched against each model's key.
    ''' Example: Item(130, "key") returns the model whose key is 130, wherever it sits in the list.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal i As Integer, Optional ByVal s As String = "index") As WelrevioModel
        Get
            If s = "key" Then
                ' FindIndex returns -1 when no model has that key, and Item(-1) then throws
                ' ArgumentOutOfRangeException, so a lookup by key needs the key to be loaded.
                Return xLista.Item(xLista.FindIndex(Function(x) x.key = i))
            Else
                Return xLista.Item(i)
            End If

        End Get
    End Property

    Public ReadOnly Property ModelsCount As Integer
        Get
            Return xLista.Count
        End Get
    End Property

    Public Function clear()
        xLista.Clear()
    End Function
    Public Function order()
        ' OrderBy is a stable sort, so models with equal keys keep their relative order. The field
        ' is replaced by a new sorted list.
        xLista = xLista.OrderBy(Function(x) x.key).ToList
    End Function

    ''' <summary>
    ''' With IncludeFormer True, reads only the models with keys 130, 150, 166, 240 and 170 (limited
    ''' to Group when it is positive) and appends them after the existing entries. The list is then
    ''' no longer sorted by key until order() is called. With False, removes those five keys from
    ''' the list instead. Either way, returns the new count.
    ''' </summary>
    Public Function ModifyList(Optional ByVal IncludeFormer = False) As Integer
        Dim strSQL, strPw As String
        Dim oleConn As OleDbConnection
        Dim oleReader, oleReaderElconnect As OleDbDataReader
        Dim olecmd, olecmdElconnect As OleDbCommand

        Dim xKey, I, dummy As Integer
        Dim Dbfdata As String
        Dim oleConn2 As OleDbConnection

        If IncludeFormer Then
            strPw = "<database-password>"
            Dim xRef As Integer = 0
            Dbfdata = xPercorso & "frdata.fdb"
            Dim dbfLang As String = xPercorso & "frlang.fdb"
            oleConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Dbfdata & ";Jet OLEDB:Database Password=" & strPw & ";Persist Security Info=False")
            oleConn.Open()
            Try
            oleConn2 = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dbfLang & ";Jet OLEDB:Database Password=" & strPw & ";Persist Security Info=False")
            oleConn2.Open()
            strSQL = "SELECT tblSetStart.t0, tblSetStart.tC, tblModelDef.* FROM tblModelDef LEFT JOIN tblSetStart ON tblModelDef.SetStart_key = tblSetStart.key"
            ' Example: Group = 3 gives "WHERE group_key = 3 AND (key = 130 OR ... OR key = 170)".
            ' Group = 0 gives the OR list alone. The parentheses keep the group test applied to
            ' all five keys.
            If xGroup > 0 Then
                strSQL = strSQL & " WHERE group_key = " & xGroup
                If IncludeFormer Then strSQL = strSQL & " AND (tblModelDef.key = 130 OR tblModelDef.key = 150 OR tblModelDef.key = 166 OR tblModelDef.key = 240 OR tblModelDef.key = 170)"
            ElseIf IncludeFormer Then
                strSQL = strSQL & " WHERE tblModelDef.key = 130 OR tblModelDef.key = 150 OR tblModelDef.key = 166 OR tblModelDef.key = 240 OR tblModelDef.key = 170"

            End If
            strSQL = strSQL & " ORDER BY tblModelDef.group_key, tblModelDef.key"

            olecmd = New OleDbCommand(strSQL, oleConn)
            oleReader = olecmd.ExecuteReader

            Do While oleReader.Read
                ' In VB, Not binds more loosely than =, so each clause reads "key is not N, or one
                ' of the two forms' flags is set". A row with key 110, 159, 156, 155 or 167 is
                ' kept only when its flag is True on either screen; any other key always passes.
                If (Not DtN(oleReader.Item("key")) = 110 Or frmStartScreen.gbSbloccaAD Or frmMainScreen.gbSbloccaAD) _
                And (Not DtN(oleReader.Item("key")) = 159 Or frmStartScreen.Show_compJC Or frmMainScreen.Show_compJC) _
                    And (Not DtN(oleReader.Item("key")) = 156 Or frmStartScreen.Show_compMAGWK Or frmMainScreen.Show_compMAGWK) _
                    And (Not DtN(oleReader.Item("key")) = 155 Or frmStartScreen.Show_compFVR_ALU_ Or frmMainScreen.Show_compFVR_ALU_) _
                    And (Not DtN(oleReader.Item("key")) = 167 Or frmStartScreen.Show_compCXHI_HT_ND Or frmMainScreen.Show_compCXHI_HT_ND) _
                Then
                    ' Lets the UI process pending messages between rows while a long load runs.
                    Application.DoEvents()
                    xLista.Add(New WelrevioModel)
                    xKey = xLista.Count - 1
                    xLista.Item(xKey).buttonTitle = oleReader.Item("ButtonDesc").ToString
                    xLista.Item(xKey).description = oleReader.Item("Desc").ToString

                    ' Runs only for the first accepted row. It records the ordinal of the "R134a"
                    ' column, which is where the refrigerant flag columns start. The same ordinal
                    ' is used for every later row because all rows share one column layout.
                    If xRef = 0 Then
                        dummy = oleReader.GetOrdinal("R134a")
                        xRef = oleReader.FieldCount - dummy
                    End If
                    xLista.Item(xKey).key = DtN(oleReader.Item("key"))
                    xLista.Item(xKey).Te_Start = DtN(oleReader.Item("t0"))
                    xLista.Item(xKey).Tc_Start = DtN(oleReader.Item("tC"))
                    xLista.Item(xKey).startRef = oleReader.Item("default_ref").ToString
                    xLista.Item(xKey).Tdis_max = DtN(oleReader.Item("t_dis_max"))
                    xLista.Item(xKey).OH_max = DtN(oleReader.Item("OH_max"))
                    xLista.Item(xKey).table = oleReader.Item("tbl_comp").ToString
                    xLista.Item(xKey).ExternalApp = oleReader.Item("ExternalApp").ToString
                    xLista.Item(xKey).IsSub = CBool(oleReader.Item("IsSub"))
                    xLista.Item(xKey).WithMotor = CBool(oleReader.Item("Motor"))
                    xLista.Item(xKey).Doc_list = oleReader.Item("DocKey").ToString

                    ' The subquery uses the table named in the model's tbl_comp field. It keeps
                    ' only motors that some row of that table references in any of mot_key_1 to
                    ' mot_key_14 with mdd_key equal to this model's key. DISTINCT then removes
                    ' repeated supply combinations.
                    If xLista.Item(xKey).WithMotor Then
                        strSQL = "SELECT DISTINCT tblElconnects.voltage, tblElconnects.phase, tblElconnects.frequency,tblElconnects.start" _
                                    & " FROM tblMotors INNER JOIN tblElconnects ON tblMotors.elcon_key = tblElconnects.key" _
                                    & " WHERE (((Exists (SELECT * FROM " & xLista.Item(xKey).table _
                                    & " WHERE (mot_key_1 = tblMotors.key  OR mot_key_2 = tblMotors.key OR mot_key_3 = tblMotors.key OR mot_key_4 = tblMotors.key" _
                                    & " OR mot_key_5 = tblMotors.key OR mot_key_6 = tblmotors.key OR mot_key_7 = tblmotors.key OR mot_key_8 = tblMotors.key OR mot_key_9 = tblMotors.key" _
                                    & " OR mot_key_10 = tblMotors.key OR mot_key_11 = tblMotors.key OR mot_key_12 = tblMotors.key OR mot_key_13 = tblmotors.key OR mot_key_14 = tblmotors.key)" _
                                    & " AND mdd_key = " & xLista.Item(xKey).key & "))<>False))" _
                                    & " ORDER BY frequency,start"

                        ' The second reader runs on the same connection while the outer reader is
                        ' still open on it.
                        olecmdElconnect = New OleDbCommand(strSQL, oleConn)
                        oleReaderElconnect = olecmdElconnect.ExecuteReader
                        Do While oleReaderElconnect.Read
                            ' Example: a row with voltage 400, phase 3, frequency 50 and start "Y"
                            ' adds frequency 50, supply "400/3/50", connection "Y" and motor
                            ' "400/3/50/Y".
                            xLista.Item(xKey).AddFrequency(DtN(oleReaderElconnect.Item("frequency")))
                            xLista.Item(xKey).AddAlim(oleReaderElconnect.Item("voltage").ToString & "/" & oleReaderElconnect.Item("phase").ToString & "/" & oleReaderElconnect.Item("frequency").ToString)
                            xLista.Item(xKey).AddConn(oleReaderElconnect.Item("start").ToString)
                            xLista.Item(xKey).AddMotor(oleReaderElconnect.Item("voltage").ToString & "/" & oleReaderElconnect.Item("phase").ToString & "/" & oleReaderElconnect.Item("frequency").ToString & "/" & oleReaderElconnect.Item("start").ToString)
                        Loop
                        oleReaderElconnect.Close()
                    End If
                    ' Scans from the R134a column up to the third-to-last column, leaving out the
                    ' final two. Each column whose value is True adds its column name as a
                    ' refrigerant for the model.
                    For I = dummy To oleReader.FieldCount - 3
                        If oleReader.Item(I) = True Then
                            xLista.Item(xKey).AddRef((oleReader.GetName(I)))
                        End If
                    Next
                End If
            Loop
            Finally
                ' Runs on success and on error. The readers are closed before their connection,
                ' and oleConn2 is closed only if it was created.
                If oleReaderElconnect IsNot Nothing Then oleReaderElconnect.Close()
                If oleReader IsNot Nothing Then oleReader.Close()
                oleConn.Close()
                If oleConn2 IsNot Nothing Then oleConn2.Close()
            End Try
        Else
            ' A key that is not in the list (another group, or not in the database) is skipped.
            xLista.RemoveAll(Function(x) x.key = 130)
            ' RemoveAll removes every entry with the key, duplicates included, and returns 0 when
            ' none match.
            xLista.RemoveAll(Function(x) x.key = 150)
            xLista.RemoveAll(Function(x) x.key = 166)
            xLista.RemoveAll(Function(x) x.key = 240)
            xLista.RemoveAll(Function(x) x.key = 170)
        End If

        ' The count covers every entry in the list, including those from earlier calls, not just
        ' the rows added here.
        Return xLista.Count
    End Function


    ''' <summary>
    ''' Rows are appended to whatever the list already holds, so calling this a second time without
    ''' clear() adds each model again. With OnlyName True, the motor-supply query is skipped,
    ''' leaving each model's frequency, supply, connection and motor lists unfilled.
    ''' </summary>
    Public Function CreateList(Optional ByVal OnlyName = False) As Integer
        Dim strSQL, strPw As String
        Dim oleConn As OleDbConnection
        Dim oleReader, oleReaderElconnect As OleDbDataReader
        Dim olecmd, olecmdElconnect As OleDbCommand

        Dim xKey, I, dummy As Integer
        Dim Dbfdata As String
        Dim oleConn2 As OleDbConnection
        strPw = "<database-password>"
        Dim xRef As Integer = 0
        Dbfdata = xPercorso & "frdata.fdb"
        Dim dbfLang As String = xPercorso & "frlang.fdb"

        Dim OldModels As Boolean = CBool(frmMainScreen.ck_FormerTypes.CheckState)


        oleConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Dbfdata & ";Jet OLEDB:Database Password=" & strPw & ";Persist Security Info=False")
        oleConn.Open()
        Try
        oleConn2 = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dbfLang & ";Jet OLEDB:Database Password=" & strPw & ";Persist Security Info=False")
        oleConn2.Open()
        strSQL = "SELECT tblSetStart.t0, tblSetStart.tC, tblModelDef.* FROM tblModelDef LEFT JOIN tblSetStart ON tblModelDef.SetStart_key = tblSetStart.key"
        If xGroup > 0 Then
            strSQL = strSQL & " WHERE group_key = " & xGroup
            ' Unless the former-types checkbox on frmMainScreen is checked, the five keys that
            ' ModifyList handles are excluded here. Example: Group = 2 unchecked gives "WHERE
            ' group_key = 2 AND key <> 130 AND ... AND key <> 170".
            If Not frmMainScreen.ck_FormerTypes.Checked Then strSQL = strSQL & " AND tblModelDef.key <> 130 AND tblModelDef.key <> 150 AND tblModelDef.key <> 166 AND tblModelDef.key <> 240 AND tblModelDef.key <> 170"
        ElseIf Not frmMainScreen.ck_FormerTypes.Checked Then
            strSQL = strSQL & " WHERE  tblModelDef.key <> 130 AND tblModelDef.key <> 150 AND tblModelDef.key <> 166 AND tblModelDef.key <> 240 AND tblModelDef.key <> 170"
        End If
        strSQL = strSQL & " ORDER BY tblModelDef.group_key, tblModelDef.key"

        olecmd = New OleDbCommand(strSQL, oleConn)
        oleReader = olecmd.ExecuteReader

        Do While oleReader.Read
            If (Not DtN(oleReader.Item("key")) = 110 Or frmStartScreen.gbSbloccaAD Or frmMainScreen.gbSbloccaAD) _
                And (Not DtN(oleReader.Item("key")) = 159 Or frmStartScreen.Show_compJC Or frmMainScreen.Show_compJC) _
                    And (Not DtN(oleReader.Item("key")) = 156 Or frmStartScreen.Show_compMAGWK Or frmMainScreen.Show_compMAGWK) _
                    And (Not DtN(oleReader.Item("key")) = 155 Or frmStartScreen.Show_compFVR_ALU_ Or frmMainScreen.Show_compFVR_ALU_) _
                    And (Not DtN(oleReader.Item("key")) = 167 Or frmStartScreen.Show_compCXHI_HT_ND Or frmMainScreen.Show_compCXHI_HT_ND) _
                Then
                Application.DoEvents()
                xLista.Add(New WelrevioModel)
                xKey = xLista.Count - 1
                xLista.Item(xKey).buttonTitle = oleReader.Item("ButtonDesc").ToString
                xLista.Item(xKey).description = oleReader.Item("Desc").ToString

                If xRef = 0 Then
                    dummy = oleReader.GetOrdinal("R134a")
                    xRef = oleReader.FieldCount - dummy
                End If
                xLista.Item(xKey).key = DtN(oleReader.Item("key"))
                xLista.Item(xKey).Te_Start = DtN(oleReader.Item("t0"))
                xLista.Item(xKey).Tc_Start = DtN(oleReader.Item("tC"))
                xLista.Item(xKey).startRef = oleReader.Item("default_ref").ToString
                xLista.Item(xKey).Tdis_max = DtN(oleReader.Item("t_dis_max"))
                xLista.Item(xKey).OH_max = DtN(oleReader.Item("OH_max"))
                xLista.Item(xKey).table = oleReader.Item("tbl_comp").ToString
                xLista.Item(xKey).ExternalApp = oleReader.Item("ExternalApp").ToString
                xLista.Item(xKey).IsSub = CBool(oleReader.Item("IsSub"))
                xLista.Item(xKey).WithMotor = CBool(oleReader.Item("Motor"))
                xLista.Item(xKey).Doc_list = oleReader.Item("DocKey").ToString

                ' Needs both conditions: a model flagged with Motor and a full load (OnlyName
                ' False).
                If xLista.Item(xKey).WithMotor And OnlyName = False Then
                    strSQL = "SELECT DISTINCT tblElconnects.voltage, tblElconnects.phase, tblElconnects.frequency,tblElconnects.start" _
                                & " FROM tblMotors INNER JOIN tblElconnects ON tblMotors.elcon_key = tblElconnects.key" _
                                & " WHERE (((Exists (SELECT * FROM " & xLista.Item(xKey).table _
                                & " WHERE (mot_key_1 = tblMotors.key  OR mot_key_2 = tblMotors.key OR mot_key_3 = tblMotors.key OR mot_key_4 = tblMotors.key" _
                                & " OR mot_key_5 = tblMotors.key OR mot_key_6 = tblmotors.key OR mot_key_7 = tblmotors.key OR mot_key_8 = tblMotors.key OR mot_key_9 = tblMotors.key" _
                                & " OR mot_key_10 = tblMotors.key OR mot_key_11 = tblMotors.key OR mot_key_12 = tblMotors.key OR mot_key_13 = tblmotors.key OR mot_key_14 = tblmotors.key)" _
                                & " AND mdd_key = " & xLista.Item(xKey).key & "))<>False))" _
                                & " ORDER BY frequency,start"

                    olecmdElconnect = New OleDbCommand(strSQL, oleConn)
                    oleReaderElconnect = olecmdElconnect.ExecuteReader
                    Do While oleReaderElconnect.Read
                        xLista.Item(xKey).AddFrequency(DtN(oleReaderElconnect.Item("frequency")))
                        xLista.Item(xKey).AddAlim(oleReaderElconnect.Item("voltage").ToString & "/" & oleReaderElconnect.Item("phase").ToString & "/" & oleReaderElconnect.Item("frequency").ToString)
                        xLista.Item(xKey).AddConn(oleReaderElconnect.Item("start").ToString)
                        xLista.Item(xKey).AddMotor(oleReaderElconnect.Item("voltage").ToString & "/" & oleReaderElconnect.Item("phase").ToString & "/" & oleReaderElconnect.Item("frequency").ToString & "/" & oleReaderElconnect.Item("start").ToString)
                    Loop
                    oleReaderElconnect.Close()
                End If
                ' Same column scan as in ModifyList: from the R134a ordinal to FieldCount - 3,
                ' adding the name of each True column as a refrigerant.
                For I = dummy To oleReader.FieldCount - 3
                    If oleReader.Item(I) = True Then
                        xLista.Item(xKey).AddRef((oleReader.GetName(I)))
                    End If
                Next
            End If
        Loop
        Finally
            If oleReaderElconnect IsNot Nothing Then oleReaderElconnect.Close()
            If oleReader IsNot Nothing Then oleReader.Close()
            oleConn.Close()
            If oleConn2 IsNot Nothing Then oleConn2.Close()
        End Try
        Return xLista.Count
    End Function

    ''' <summary>
    ''' Turns a database value into a Double, with 0 for a null field. Example: a DBNull t0 from the
    ''' LEFT JOIN, when SetStart_key has no match, gives 0. Non-numeric text makes CDbl throw
    ''' InvalidCastException.
    ''' </summary>
    Private Function DtN(ByVal Value As Object) As Double
        If VarType(Value) = vbNull Then
            Return 0
        Else
            Return CDbl(Value)
        End If
    End Function

End Class

''' <summary>
''' Holds refrigerant keys and names in two parallel lists, where index n of xKey belongs with index
''' n of xName. CreateList fills both at the same time.
''' </summary>
Public Class ListWelrevioRefrigerants
    Private xKey As New List(Of Integer)
    Private xName As New List(Of String)
    Private xPercorso As String = ""
    Private xCount As Integer = 0

    Sub New()

    End Sub
    Sub New(ByVal percorso As String)
        xPercorso = percorso
    End Sub


    ''' <summary>
    ''' Default lookup from name to key. The name must match exactly, because an unknown name gives
    ''' index -1 and Item then throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property key(ByVal Ref As String) As Integer
        Get
            Return xKey.Item(xName.FindIndex(Function(x) x = Ref))
        End Get
    End Property

    ''' <summary>
    ''' Reverse lookup from key to name. It throws in the same way when the key is not loaded, and
    ''' returns the first match if a key repeats.
    ''' </summary>
    Public ReadOnly Property Ref(ByVal key As Integer) As String
        Get
            Return xName.Item(xKey.FindIndex(Function(x) x = key))
        End Get
    End Property

    Public Property percorso As String
        Get
            Return xPercorso
        End Get
        Set(ByVal value As String)
            xPercorso = value
        End Set
    End Property

    ''' <summary>
    ''' Stays 0 until CreateList runs, and is updated only there.
    ''' </summary>
    Public ReadOnly Property Count As Integer
        Get
            Return xCount
        End Get
    End Property

    Public Function CreateList() As Integer
        Dim Dbfdata, strPw As String
        Dim oleConn As OleDbConnection
        Dim oleReader As OleDbDataReader
        Dim olecmd As OleDbCommand


        Dim strSQL As String
        ' Unlike the model and text loaders, this one inserts a backslash before the file name, so
        ' percorso here should be a folder without a trailing separator.
        Dbfdata = xPercorso & "\frdata.fdb"
        strPw = "<database-password>"
        oleConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Dbfdata & ";Jet OLEDB:Database Password=" & strPw & ";Persist Security Info=False")
        oleConn.Open()
        strSQL = "SELECT key,name FROM tblRefrigerants"
        olecmd = New OleDbCommand(strSQL, oleConn)
        oleReader = olecmd.ExecuteReader
        ' Both lists are cleared before reading, so a reload replaces the previous contents and
        ' never appends to them.
        xKey.Clear()
        xName.Clear()
        Do While oleReader.Read
            ' The key is read as text and converted back to Integer when it is added to the
            ' Integer list.
            xKey.Add(oleReader.Item("key").ToString)
            xName.Add(oleReader.Item("name").ToString)
        Loop
        oleReader.Close()
        oleConn.Close()
        xCount = xKey.Count
        Return xCount
    End Function

End Class

''' <summary>
''' Pairs a numeric text ID with its text, as one row of the caption or description tables.
''' </summary>
Public Class Lingua
    Private xID As Integer
    Private xText As String

    Public Property ID As Integer
        Get
            Return xID
        End Get
        Set(ByVal value As Integer)
            xID = value
        End Set
    End Property

    Public Property Text As String
        Get
            Return xText
        End Get
        Set(ByVal value As String)
            xText = value
        End Set
    End Property

End Class


''' <summary>
''' Keeps caption and description texts in separate lists, each searched by ID.
''' </summary>
Public Class LinguaList
    Private xListaCaption, xListaDesc As New List(Of Lingua)

    ''' <summary>
    ''' Default lookup for captions. It is a linear search that returns the first entry with the ID,
    ''' or an empty string when none exists, so a missing ID never throws.
    ''' </summary>
    Default Public ReadOnly Property TextCaption(ByVal ID As Integer) As String
        Get
            Dim TextIndex As Integer = xListaCaption.FindIndex(Function(Value) Value.ID = ID)
            If TextIndex >= 0 Then

                Return xListaCaption(TextIndex).Text
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property TextDesc(ByVal ID As Integer) As String
        Get
            Dim TextIndex As Integer = xListaDesc.FindIndex(Function(Value) Value.ID = ID)
            If TextIndex >= 0 Then
                Return xListaDesc(TextIndex).Text
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property CountCaption As Integer
        Get
            Return xListaCaption.Count
        End Get
    End Property

    Public ReadOnly Property CountDesc As Integer
        Get
            Return xListaDesc.Count
        End Get
    End Property


    ''' <summary>
    ''' Reads the lang_2 column from tblCaptions and tblDescriptions in frlang.fdb under PercorsoDB,
    ''' whose path must end with a separator. Entries are appended without clearing, so after a
    ''' repeated call the lookups still return the first copy loaded for each ID.
    ''' </summary>
    Public Sub CreateList(ByVal PercorsoDB As String)
        Dim strSQL, strPw As String
        Dim oleConn As OleDbConnection
        Dim olecmd As OleDbCommand
        Dim oleReader As OleDbDataReader

        strPw = "<database-password>"
        Dim dbfLang As String = PercorsoDB & "frlang.fdb"

        oleConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dbfLang & ";Jet OLEDB:Database Password=" & strPw & ";Persist Security Info=False")
        oleConn.Open()
        Try

        strSQL = "SELECT lnID, lang_2 FROM tblCaptions"
        olecmd = New OleDbCommand(strSQL, oleConn)
        oleReader = olecmd.ExecuteReader
        Do While oleReader.Read

            xListaCaption.Add(New Lingua)
            ' Each new Lingua is filled through Last, which is the item added on the line before.
            xListaCaption.Last.ID = DtN(oleReader.Item("lnID"))
            xListaCaption.Last.Text = oleReader.Item("lang_2").ToString

        Loop
        oleReader.Close()

        ' The same command variable is reused for the second table once the first reader has been
        ' closed.
        strSQL = "SELECT lnID, lang_2 FROM tblDescriptions"
        olecmd = New OleDbCommand(strSQL, oleConn)
        oleReader = olecmd.ExecuteReader
        Do While oleReader.Read

            xListaDesc.Add(New Lingua)
            xListaDesc.Last.ID = DtN(oleReader.Item("lnID"))
            xListaDesc.Last.Text = oleReader.Item("lang_2").ToString

        Loop
        oleReader.Close()
        olecmd.Dispose()
        Finally
            If oleReader IsNot Nothing Then oleReader.Close()
            oleConn.Close()
        End Try
    End Sub


End Class
