Imports System.Data.OleDb
Module LibreriaDatabase

    ''' createDataBaseConnection : funzione PR che apre la connessione al database prendendo in input il percorso e la psw, ritorna un oggetto connessione
    Public Function createDataBaseConnection(ByVal Percorso As String, ByVal Password As String) As OleDbConnection
        ' Jet 4.0 is only available to 32-bit processes. The connection is returned already open,
        ' and the caller must close it.
        createDataBaseConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Percorso & ";Jet OLEDB:Database Password=" & Password & ";Persist Security Info=False")
        createDataBaseConnection.Open()
    End Function

    ''' createCompressorList : funzione FN che scarica dal database la lista dei compressori disponibili. In output restituisce un valore booleano
    ''' True : lista creata con successo
    ''' False : lista vuota o errore di creazione
    Public Function createCompressorList(ByRef Cn As OleDb.OleDbConnection, ByRef Compressors As List(Of String)) As Boolean
        Compressors.Clear()
        Dim strSQL As String
        ' Only model key 210 is listed, the key createCompressorData uses for "SK".
        strSQL = "SELECT name FROM tblSRClist WHERE mdd_key = 210"
        Dim cmd2 As OleDbCommand = New OleDbCommand(strSQL, Cn)
        Dim dr2 As OleDbDataReader
        dr2 = cmd2.ExecuteReader
        While dr2.Read
            ' DoEvents lets other UI handlers run during the read, so they must not use this
            ' connection or list in the meantime.
            System.Windows.Forms.Application.DoEvents()
            Compressors.Add(dr2("name").ToString)
        End While
        dr2.Close()
        ' An empty table and no matching rows both give False.
        If Compressors.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' createCompressorData : funzione FN che scarica le informazioni relative ai compressori solo nel caso di compressori semplici fissi ad effetto germetico.
    ''' Ritorna in output True se il numero di modelli cercati è maggiore di zero, False le coppie chiave/valore non sono state create correttamente
    Public Function createCompressorData(ByRef Cn As OleDb.OleDbConnection, ByRef CompData As List(Of Compressor), ByVal Model As String) As Boolean
        Dim strSQL As String, cmd2 As OleDbCommand
        Dim dr2 As OleDbDataReader
        Dim mddKey As Integer
        Dim f As String, RefrigerantName As String
        ' Any other model leaves mddKey at 0, so the query filters on mdd_key = 0.
        Select Case Model ' seleziono il codice del model che faccio corrispondere alla chiave numerica
            Case "SK" 'chiave 210
                mddKey = 210
            Case "TK" 'chiave 215
                mddKey = 215
        End Select
        'Specifico il refrigerante
        RefrigerantName = "R744"
        'Stringa per il recupero delle info da database
        strSQL = "SELECT tblSRClist.key,tblSRClist.Name,tblSRClist.mdd_key,tblSRClist.disp, tblPerformance.refCap_C1,tblPerformance.refCap_C2,tblPerformance.refCap_C3,tblPerformance.refCap_C4,tblPerformance.refCap_C5,tblPerformance.refCap_C6,tblPerformance.refCap_C7,tblPerformance.refCap_C8,tblPerformance.refCap_C9,tblPerformance.refCap_C10, tblPerformance.powads_C1,tblPerformance.powads_C2,tblPerformance.powads_C3,tblPerformance.powads_C4,tblPerformance.powads_C5,tblPerformance.powads_C6,tblPerformance.powads_C7,tblPerformance.powads_C8,tblPerformance.powads_C9,tblPerformance.powads_C10, tblLimits.a1_x, tblLimits.a1_y,tblLimits.b1_x, tblLimits.b1_y,tblLimits.c1_x, tblLimits.c1_y,tblLimits.d1_x, tblLimits.d1_y,tblLimits.e1_x, tblLimits.e1_y,tblLimits.f1_x, tblLimits.f1_y,tblLimits.g1_x, tblLimits.g1_y,tblLimits.h1_x, tblLimits.h1_y, tblCapControl.min_frequency, tblCapControl.max_frequency, tblCapCoef.refcap_C1,tblCapCoef.refcap_C2,tblCapCoef.refcap_C3,tblCapCoef.refcap_C4,tblCapCoef.refcap_C5,tblCapCoef.refcap_C6,tblCapCoef.refcap_C7,tblCapCoef.refcap_C8,tblCapCoef.refcap_C9,tblCapCoef.refcap_C10, tblCapCoef.powads_C1,tblCapCoef.powads_C2,tblCapCoef.powads_C3,tblCapCoef.powads_C4,tblCapCoef.powads_C5,tblCapCoef.powads_C6,tblCapCoef.powads_C7,tblCapCoef.powads_C8,tblCapCoef.powads_C9,tblCapCoef.powads_C10, tblSRCList.MRA_1, tblMotors_1.volt, tblMotors_1.phase, tblMotors_1.freq, tblMotors_1.KWIN1, tblMotors_1.KWIN2, tblMotors_1.KWIN3, tblMotors_1.KWIN4, tblMotors_1.KWIN5,tblMotors_1.KWIN6, tblMotors_1.AMPERE1, tblMotors_1.AMPERE2, tblMotors_1.AMPERE3, tblMotors_1.AMPERE4, tblMotors_1.AMPERE5, tblMotors_1.AMPERE6, tblSRCList.MRA_2, tblMotors_2.volt, tblMotors_2.phase, tblMotors_2.freq, tblMotors_2.KWIN1, tblMotors_2.KWIN2, tblMotors_2.KWIN3, tblMotors_2.KWIN4, tblMotors_2.KWIN5,tblMotors_2.KWIN6, tblMotors_2.AMPERE1, tblMotors_2.AMPERE2, tblMotors_2.AMPERE3, tblMotors_2.AMPERE4, tblMotors_2.AMPERE5, tblMotors_2.AMPERE6 FROM (((((((tblSRCList INNER JOIN tblCapLists ON tblSRClist.clist_key = tblCaplists.key) INNER JOIN tblPerformance ON tblCapLists.per_key_1 = tblPerformance.key) INNER JOIN  tblLimits ON tblCapLists.lim_key_1 = tblLimits.key) LEFT JOIN tblCapControl ON tblCapLists.ccrc_key_1 = tblCapControl.key) LEFT JOIN tblCapCoef ON tblCapControl.frequency_coef_key = tblCapCoef.key) LEFT JOIN tblMotors as tblMotors_1 ON tblSRCList.mot_key_1 = tblMotors_1.key) LEFT JOIN tblMotors as tblMotors_2 ON tblSRCList.mot_key_2 = tblMotors_2.key) WHERE tblSRClist.mdd_key = " & mddKey & " ORDER BY tblSRClist.key"
        cmd2 = New OleDbCommand(strSQL, Cn)
        dr2 = cmd2.ExecuteReader
        Try
        While dr2.Read
            System.Windows.Forms.Application.DoEvents()
            ' CompData is appended to, not cleared. Each row fills the entry just added.
            CompData.Add(New Compressor)
            ' A column whose name occurs in two joined tables is read with its table prefix, and a
            ' unique one by its bare name. Adding or renaming a column can change which form a
            ' lookup needs.
            f = "tblPerformance."
            CompData.Item(CompData.Count - 1).CName = dr2("Name").ToString
            CompData.Item(CompData.Count - 1).Displacement = (dr2("disp").ToString)
            ' With no capacity-control row, both frequencies are 0.
            CompData.Item(CompData.Count - 1).MinFrequency = DtN(dr2("min_frequency"))
            CompData.Item(CompData.Count - 1).MaxFrequency = DtN(dr2("max_frequency"))
            'Coeff. refcap e pow
            CompData.Item(CompData.Count - 1).PolyQ = {DtN(dr2(f & "refCap_C1")), DtN(dr2(f & "refCap_C2")), DtN(dr2(f & "refCap_C3")), DtN(dr2(f & "refCap_C4")), DtN(dr2(f & "refCap_C5")), DtN(dr2(f & "refCap_C6")), DtN(dr2(f & "refCap_C7")), DtN(dr2(f & "refCap_C8")), DtN(dr2(f & "refCap_C9")), DtN(dr2(f & "refCap_C10"))}
            CompData.Item(CompData.Count - 1).PolyP = {DtN(dr2(f & "powads_C1")), DtN(dr2(f & "powads_C2")), DtN(dr2(f & "powads_C3")), DtN(dr2(f & "powads_C4")), DtN(dr2(f & "powads_C5")), DtN(dr2(f & "powads_C6")), DtN(dr2(f & "powads_C7")), DtN(dr2(f & "powads_C8")), DtN(dr2(f & "powads_C9")), DtN(dr2(f & "powads_C10"))}
            f = "tblCapCoef."
            CompData.Item(CompData.Count - 1).PolyfQ = {DtN(dr2(f & "refCap_C1")), DtN(dr2(f & "refCap_C2")), DtN(dr2(f & "refCap_C3")), DtN(dr2(f & "refCap_C4")), DtN(dr2(f & "refCap_C5")), DtN(dr2(f & "refCap_C6")), DtN(dr2(f & "refCap_C7")), DtN(dr2(f & "refCap_C8")), DtN(dr2(f & "refCap_C9")), DtN(dr2(f & "refCap_C10"))}
            CompData.Item(CompData.Count - 1).PolyfP = {DtN(dr2(f & "powads_C1")), DtN(dr2(f & "powads_C2")), DtN(dr2(f & "powads_C3")), DtN(dr2(f & "powads_C4")), DtN(dr2(f & "powads_C5")), DtN(dr2(f & "powads_C6")), DtN(dr2(f & "powads_C7")), DtN(dr2(f & "powads_C8")), DtN(dr2(f & "powads_C9")), DtN(dr2(f & "powads_C10"))}
            'Coeff. limiti
            CompData.Item(CompData.Count - 1).Te_limit = {DtN(dr2("a1_x")), DtN(dr2("b1_x")), DtN(dr2("c1_x")), DtN(dr2("d1_x")), DtN(dr2("e1_x")), DtN(dr2("f1_x")), DtN(dr2("g1_x")), DtN(dr2("h1_x"))}
            CompData.Item(CompData.Count - 1).Tc_limit = {DtN(dr2("a1_y")), DtN(dr2("b1_y")), DtN(dr2("c1_y")), DtN(dr2("d1_y")), DtN(dr2("e1_y")), DtN(dr2("f1_y")), DtN(dr2("g1_y")), DtN(dr2("h1_y"))}
            'Refrigerante utilizzato
            CompData.Item(CompData.Count - 1).Refrigerant = RefrigerantName
            'MrdCode
            CompData.Item(CompData.Count - 1).Type = Model
            'Recupero delle informazioni relative al motore
            f = "tblMotors_"
            For k As Integer = 0 To 1
                CompData.Item(CompData.Count - 1).MRA(k) = DtN(dr2("MRA_" & k + 1))
                CompData.Item(CompData.Count - 1).NomF(k) = CInt(DtN(dr2(f & k + 1 & ".freq")))
                CompData.Item(CompData.Count - 1).NomV(k) = CInt(DtN(dr2(f & k + 1 & ".volt")))
                For I As Integer = 0 To 5
                    CompData.Item(CompData.Count - 1).I_Coef(k, I) = DtN(dr2(f & k + 1 & ".AMPERE" & I + 1))
                    CompData.Item(CompData.Count - 1).W_Coef(k, I) = DtN(dr2(f & k + 1 & ".KWIN" & I + 1))
                Next
            Next
        End While
        Finally
            dr2.Close()
        End Try
        ' The count includes entries already in CompData, so True can come back even when no rows
        ' were read.
        If CompData.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' DtN : funzione FN che estrae il numero dal database e lo restituisce con la dovuta corrispondenza AMERICANA.
    ''' Nel caso in cui il database restituisse direttamente un valore DBnull, il valore numerico è convertito in zero
    Public Function DtN(ByVal Value As Object) As Double
        If VarType(Value) = VariantType.Null Then
            'nel caso in cui il database abbia il campo da convertito vuoto, viene restituito lo zero
            DtN = 0
        Else
            ' This is a late-bound conversion to Double, so a non-numeric value throws
            ' InvalidCastException.
            DtN = Value
        End If
    End Function

End Module
