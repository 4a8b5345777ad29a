''' <summary>
''' Computes condenser capacity from a cubic polynomial in two temperatures, inverts it to find a
''' temperature for a required capacity, and loads the condensers for one refrigerant from a Jet
''' database. Each Condenser keeps eleven coefficients per supply frequency: ten polynomial terms
''' and a base that scales the result by Tdes. ListaCondensatori owns the list, and its percorso
''' must be assigned before CreateList, because the setter fixes the database folder and loads the
''' refrigerant list that CreateList uses to turn the refrigerant name into the value matched in the
''' query.
''' </summary>
Public Class Condenser
    Private xKey As Integer
    Private xName As String
    Private xVolume As Double
    Private xRefrigerant As String
    ''' <summary>
    ''' Indexes 0 to 9 hold the polynomial terms from columns C1 to C10, and index 10 holds the CDes
    ''' base of the Tdes factor; the 60 Hz array has the same layout.
    ''' </summary>
    Private xPoly_Cond_50Hz(10) As Double
    Private xPoly_Cond_60Hz(10) As Double
    '
    Public Property Key() As Integer
        Get
            Return xKey
        End Get
        Set(ByVal value As Integer)
            xKey = value
        End Set
    End Property
    Public Property Refrigerant() As String
        Get
            Return xRefrigerant
        End Get
        Set(ByVal value As String)
            xRefrigerant = value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return xName
        End Get
        Set(ByVal value As String)
            xName = value
        End Set
    End Property
    Public Property Volume() As Double
        Get
            Return xVolume
        End Get
        Set(ByVal value As Double)
            xVolume = value
        End Set
    End Property
    ''' <summary>
    ''' Because this is the default property, cond(i) reaches the 50 Hz set; the 60 Hz set is
    ''' reached only through Poly_Cond_60Hz.
    ''' </summary>
    Default Public Property Poly_Cond_50Hz(ByVal i As Integer) As Double
        Get
            Return xPoly_Cond_50Hz(i)
        End Get
        Set(ByVal value As Double)
            xPoly_Cond_50Hz(i) = value
        End Set
    End Property
    Public Property Poly_Cond_60Hz(ByVal i As Integer) As Double
        Get
            Return xPoly_Cond_60Hz(i)
        End Get
        Set(ByVal value As Double)
            xPoly_Cond_60Hz(i) = value
        End Set
    End Property
    '
    Public Function CondenserCapacity(ByVal Ta As Double, ByVal Tc As Double, ByVal Tdes As Double, Optional ByVal Freq60 As Boolean = False) As Double
        'restituisce la potenza del condensatore selezionato in W
        Dim CondCap As Double
        ' The sum is multiplied by c10^((Tdes-25)/10) and then by 1000. Example: polynomial 2.5,
        ' c10 = 1.05 and Tdes = 35 give 2.5 * 1.05 * 1000 = 2625; at Tdes = 25 the factor is 1.
        If Freq60 = False Then
            CondCap = (xPoly_Cond_50Hz(0) + xPoly_Cond_50Hz(1) * Ta + xPoly_Cond_50Hz(2) * Tc + xPoly_Cond_50Hz(3) * Ta * Ta + xPoly_Cond_50Hz(4) * Ta * Tc + xPoly_Cond_50Hz(5) * Tc * Tc + xPoly_Cond_50Hz(6) * Ta * Ta * Ta + xPoly_Cond_50Hz(7) * Ta * Ta * Tc + xPoly_Cond_50Hz(8) * Ta * Tc * Tc + xPoly_Cond_50Hz(9) * Tc * Tc * Tc) * xPoly_Cond_50Hz(10) ^ ((Tdes - 25) / 10)
        Else
            CondCap = (xPoly_Cond_60Hz(0) + xPoly_Cond_60Hz(1) * Ta + xPoly_Cond_60Hz(2) * Tc + xPoly_Cond_60Hz(3) * Ta * Ta + xPoly_Cond_60Hz(4) * Ta * Tc + xPoly_Cond_60Hz(5) * Tc * Tc + xPoly_Cond_60Hz(6) * Ta * Ta * Ta + xPoly_Cond_60Hz(7) * Ta * Ta * Tc + xPoly_Cond_60Hz(8) * Ta * Tc * Tc + xPoly_Cond_60Hz(9) * Tc * Tc * Tc) * xPoly_Cond_60Hz(10) ^ ((Tdes - 25) / 10)
        End If
        '
        Return CondCap * 1000
        '
    End Function
    ''' <summary>
    ''' Finds the first temperature argument of CondenserCapacity for a given Qcond. With Tc and
    ''' Tdes fixed, the capacity is a cubic in that argument, so Qcond/1000 divided by the Tdes
    ''' factor is moved to the constant term, every coefficient is divided by coefficient 6, and the
    ''' cubic is solved with Cardano's method.
    ''' </summary>
    Public Function CondenserTemperature(ByVal Qcond As Double, ByVal Tc As Double, ByVal Tdes As Double, Optional ByVal Freq60 As Boolean = False) As Double
        '
        Dim xNewTc As Double
        Dim xA3 As Double = 1
        Dim xB2 As Double
        Dim xC1 As Double
        Dim xD As Double
        Dim xQ As Double
        Dim xR As Double
        Dim xt1 As Double
        Dim xt2 As Double
        Dim xr1 As Double
        Dim xr2 As Double
        Dim xp As Double
        '
        If Freq60 = False Then
            xB2 = (xPoly_Cond_50Hz(3) + xPoly_Cond_50Hz(7) * Tc) / xPoly_Cond_50Hz(6)
            xC1 = (xPoly_Cond_50Hz(1) + xPoly_Cond_50Hz(4) * Tc + xPoly_Cond_50Hz(8) * Tc ^ 2) / xPoly_Cond_50Hz(6)
            xD = (xPoly_Cond_50Hz(0) + xPoly_Cond_50Hz(2) * Tc + xPoly_Cond_50Hz(5) * Tc ^ 2 + xPoly_Cond_50Hz(9) * Tc ^ 3 - Qcond / 1000 / xPoly_Cond_50Hz(10) ^ ((Tdes - 25) / 10)) / xPoly_Cond_50Hz(6)
            ' Shifting x = t - b/3 gives t^3 + Q*t + R = 0; xp is its discriminant and decides
            ' which branch runs.
            xQ = xC1 / xA3 - xB2 ^ 2 / 3
            xR = xD / xA3 - xB2 * xC1 / 3 + 2 * xB2 ^ 3 / (27 * xA3 ^ 3)
            xp = xR ^ 2 / 4 + xQ ^ 3 / 27
            ' This branch has one real root. A negative Double raised to 1/3 gives NaN, so each
            ' cube root is taken on the absolute value and the sign is restored.
            If xp > 0 Then
                xt1 = -xR / 2 + xp ^ 0.5
                xt2 = -xR / 2 - xp ^ 0.5
                xNewTc = Math.Sign(xt1) * Math.Abs(xt1) ^ (1 / 3) + Math.Sign(xt2) * Math.Abs(xt2) ^ (1 / 3) - xB2 / 3
            ElseIf xp = 0 Then
                ' For a repeated root, xr1 is returned when it is positive, otherwise xr2.
                xr1 = -2 * (xR / 2) ^ (1 / 3)
                xr2 = (xR / 2) ^ (1 / 3)
                If xr1 > 0 Then
                    xNewTc = xr1
                Else
                    xNewTc = xr2
                End If
            Else
                ' Three real roots are not resolved; the input Tc is returned unchanged.
                xNewTc = Tc
            End If
            '
        Else
            xB2 = (xPoly_Cond_60Hz(3) + xPoly_Cond_60Hz(7) * Tc) / xPoly_Cond_60Hz(6)
            xC1 = (xPoly_Cond_60Hz(1) + xPoly_Cond_60Hz(4) * Tc + xPoly_Cond_60Hz(8) * Tc ^ 2) / xPoly_Cond_60Hz(6)
            xD = (xPoly_Cond_60Hz(0) + xPoly_Cond_60Hz(2) * Tc + xPoly_Cond_60Hz(5) * Tc ^ 2 + xPoly_Cond_60Hz(9) * Tc ^ 3 - Qcond / 1000 / xPoly_Cond_60Hz(10) ^ ((Tdes - 25) / 10)) / xPoly_Cond_60Hz(6)
            xQ = xC1 / xA3 - xB2 ^ 2 / 3
            xR = xD / xA3 - xB2 * xC1 / 3 + 2 * xB2 ^ 3 / (27 * xA3 ^ 3)
            xp = xR ^ 2 / 4 + xQ ^ 3 / 27
            If xp > 0 Then
                xt1 = -xR / 2 + xp ^ 0.5
                xt2 = -xR / 2 - xp ^ 0.5
                xNewTc = Math.Sign(xt1) * Math.Abs(xt1) ^ (1 / 3) + Math.Sign(xt2) * Math.Abs(xt2) ^ (1 / 3) - xB2 / 3
            ElseIf xp = 0 Then
                xr1 = -2 * (xR / 2) ^ (1 / 3)
                xr2 = (xR / 2) ^ (1 / 3)
                If xr1 > 0 Then
                    xNewTc = xr1
                Else
                    xNewTc = xr2
                End If
            Else
                xNewTc = Tc
            End If
            '
        End If
        '
        Return xNewTc
        '
    End Function
    '
End Class
Public Class ListaCondensatori
    Private xPercorso As String
    Private xLista As List(Of Condenser)
    ''' <summary>
    ''' Count returns this cached value, which is updated only at the end of a completed CreateList.
    ''' </summary>
    Private xCount As Integer
    Private xRefrigeranti As New ListWelrevioRefrigerants
    Private xRef As String
    '
    Public ReadOnly Property Count()
        Get
            Return xCount
        End Get
    End Property

    Public Sub New()
        xLista = New List(Of Condenser)
    End Sub
    '
    Public Property percorso() As String
        Get
            Return xPercorso
        End Get
        Set(ByVal value As String)
            ' The setter also hands the folder to the refrigerant list and calls its CreateList,
            ' which the CreateList below needs for its name lookup.
            xPercorso = value
            xRefrigeranti.percorso = xPercorso
            xRefrigeranti.CreateList()
        End Set
    End Property
    ''' <summary>
    ''' With s at its default, i is a position; any other s treats i as a Key. An unknown Key makes
    ''' FindIndex return -1, which then throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Condensatore(ByVal i As Integer, Optional ByVal s As String = "index") As Condenser
        Get
            If s = "index" = True Then
                Return xLista(i)
            Else
                Return xLista(xLista.FindIndex(Function(value As Condenser) value.Key = i))
            End If
        End Get
    End Property
    Public Function Index(ByVal i As Integer) As Integer
        Return xLista.FindIndex(Function(value As Condenser) value.Key = i)
    End Function
    '
    Public Function CreateList(ByVal Refrigerant As String) As Integer
        Dim myConnection As OleDb.OleDbConnection
        Dim myCommand As OleDb.OleDbCommand = Nothing
        Dim myReader As OleDb.OleDbDataReader = Nothing
        Dim sql As String
        Dim i As Integer
        '
        Dim cPassword As String = "DB_PASSWORD"
        Dim cPercorso As String = xPercorso & "frCond.mdb"
        'svuota la lista
        xLista.Clear()
        '
        myConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & cPercorso & ";Jet OLEDB:Database Password=" & cPassword & ";Persist Security Info=False")
        Try
        myConnection.Open()
        'prepara il riferimento del refrigerante per la ricerca
        xRef = xRefrigeranti(Refrigerant)
        '
        sql = "SELECT tblCond.key,nome,Volume,C1_50,C2_50,C3_50,C4_50,C5_50,C6_50,C7_50,C8_50,C9_50,C10_50,CDes_50," _
            & "C1_60,C2_60,C3_60,C4_60,C5_60,C6_60,C7_60,C8_60,C9_60,C10_60,CDes_60" _
            & " FROM tblCond INNER JOIN tblPerfCond ON tblCond.Key_@N = tblPerfCond.key" _
            & " WHERE tblCond.Ref_@N = " & xRef _
            & " ORDER BY tblCond.key"
        '
        Dim xUnion As String
        ' Expands @N to 1 through 15, joined by UNION ALL, so each of the fifteen refrigerant
        ' slots is checked: for N = 3 the part joins on Key_3 and filters Ref_3. A condenser that
        ' matches in several slots yields one row per slot.
        xUnion = sql.Replace("@N", 1)
        For i = 2 To 15
            xUnion = xUnion & " UNION ALL " & sql.Replace("@N", i)
        Next
        myCommand = New OleDb.OleDbCommand(xUnion, myConnection)
        myReader = myCommand.ExecuteReader
        Do While myReader.Read
            xLista.Add(New Condenser)
            '
            With xLista.Last
                .Key = DtN(myReader.Item("key"))
                .Name = myReader.Item("nome").ToString
                .Volume = DtN(myReader.Item("Volume"))
                'leggo prima i coeffeicinte a 50 poi quelli a 60
                For i = 1 To 10 Step 1
                    ' Column Ci goes to index i-1, and CDes is stored at index 10.
                    .Poly_Cond_50Hz(i - 1) = DtN(myReader.Item("C" & i & "_50"))
                    .Poly_Cond_60Hz(i - 1) = DtN(myReader.Item("C" & i & "_60"))
                Next
                .Poly_Cond_50Hz(10) = DtN(myReader.Item("CDes_50"))
                .Poly_Cond_60Hz(10) = DtN(myReader.Item("CDes_60"))
                '
            End With
        Loop
        xCount = xLista.Count
        Finally
            ' The reader is closed before the connection, and the null checks cover a failure that
            ' happens before the command or reader exists. The function returns 0 whenever no
            ' exception escapes.
            If myReader IsNot Nothing Then myReader.Close()
            myConnection.Close()
            If myCommand IsNot Nothing Then myCommand.Dispose()
        End Try
        '
        Return 0
        '
    End Function
    '
End Class
