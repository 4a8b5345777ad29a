' UM describes one quantity as a list of units, where each unit has a label, a factor Fx and an
' offset Fp. Index selects the active unit and Precision the rounding. Conversions compute
' value*Fx+Fp for the selected unit, and the reverse undoes it. UMList.CreateList builds one UM
' per key from the database table, after which GestioneUM sets each entry's Index and Precision by
' position.
Imports System.Data.OleDb
Public Class UM
    Private xkey As Integer
    Private xUnitàBase As String
    Private xlblDescription As String
    Private xIndex As Integer
    Private xPrecision As Integer
    ''' <summary>
    ''' The three lists run in parallel: position i holds the label, factor and offset of one unit.
    ''' Add is the only member that grows them, and it keeps their lengths equal.
    ''' </summary>
    Private xUnità As New List(Of String)
    Private x_Fx As New List(Of Double)
    Private x_Fp As New List(Of Double)
    Public Property Index() As Integer
        Get
            Return xIndex
        End Get
        Set(ByVal value As Integer)
            xIndex = value
        End Set
    End Property

    Public Property Precision() As Integer
        Get
            Return xPrecision
        End Get
        Set(ByVal value As Integer)
            xPrecision = value
        End Set
    End Property

    Public Property key() As Integer
        Get
            key = xkey
        End Get
        Set(ByVal value As Integer)
            xkey = value
        End Set
    End Property

    ''' <summary>
    ''' Setting Unità(i) requires slot i to exist already. Call Add first, as CreateList does.
    ''' </summary>
    Public Property Unità(ByVal i As Integer) As String
        Get
            Unità = xUnità(i)
        End Get
        Set(ByVal value As String)
            xUnità(i) = value
        End Set
    End Property
    ''' <summary>The i-th unit label, as Unità(i), so that um(i) reads it.</summary>
    Default Public ReadOnly Property Item(ByVal i As Integer) As String
        Get
            Return xUnità(i)
        End Get
    End Property
    ''' <summary>
    ''' Returns the label of the unit currently selected by Index.
    ''' </summary>
    Public ReadOnly Property Unità() As String
        Get
            Unità = xUnità(Index)
        End Get
    End Property
    Public Property UnitàBase() As String
        Get
            UnitàBase = xUnitàBase
        End Get
        Set(ByVal value As String)
            xUnitàBase = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Description = xlblDescription
        End Get
        Set(ByVal value As String)
            xlblDescription = value
        End Set
    End Property

    Public Property Fx(ByVal i As Integer) As Double
        Get
            Fx = x_Fx(i)
        End Get
        Set(ByVal value As Double)
            x_Fx(i) = value
        End Set
    End Property

    Public Property Fp(ByVal i As Integer) As Double
        Get
            Fp = x_Fp(i)
        End Get
        Set(ByVal value As Double)
            x_Fp(i) = value
        End Set
    End Property
    Public Sub Add()
        x_Fp.Add(0)
        x_Fx.Add(0)
        xUnità.Add("")
    End Sub
    Public ReadOnly Property Count() As Integer
        Get
            Return xUnità.Count
        End Get
    End Property
    ''' <summary> Calcola in base alle Variabili</summary>
    Public Function CustomUM(ByVal value As Double) As Double
        ' With Fx 1.8, Fp 32 and Precision 1, an input of 20 gives 68.0. Math.Round rounds
        ' midpoint values to the nearest even digit.
        CustomUM = Math.Round(((value * x_Fx(xIndex)) + x_Fp(xIndex)), xPrecision)
    End Function

    ''' <summary> Polynomial Conversion </summary>
    Public Function CustomUMPoly(ByVal value As Double) As Double
        ' Uses the same formula as CustomUM but without rounding, keeping the full Double value.
        CustomUMPoly = (value * x_Fx(xIndex)) + x_Fp(xIndex)
    End Function

    ''' <summary> Polynomial Reverse Conversion </summary>
    Public Function ReverseCustomUM(ByVal value As Double) As Double
        ' Inverts CustomUMPoly: 68 with Fx 1.8 and Fp 32 gives 20. Because this is Double
        ' division, an Fx of 0 yields Infinity or NaN rather than an exception.
        ReverseCustomUM = ((value - x_Fp(xIndex)) / x_Fx(xIndex))
    End Function
    Public Function CustomUMs(ByVal value As Double) As String
        ' Returns the rounded value, a space and the selected unit label. A rounded 68.0 with
        ' label L gives "68 L".
        CustomUMs = Math.Round(((value * x_Fx(xIndex)) + x_Fp(xIndex)), xPrecision).ToString + " " + xUnità(xIndex)
    End Function
End Class

Public Class UMList

    Private xUM As New List(Of UM)

    ''' <summary>
    ''' Returns the UM object itself, so uml(i).Index = n changes the stored entry in place.
    ''' GestioneUM relies on this.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal i As Integer) As UM
        Get
            Return xUM(i)
        End Get
    End Property
    Public ReadOnly Property Count()
        Get
            Return xUM.Count
        End Get
    End Property
    ''' <summary>
    ''' Rows come sorted by key and then Ordine, so all rows of one key are adjacent. A change of
    ''' key starts a new UM, which takes its key, base unit and description from that first row.
    ''' Every row, the first included, appends one unit with its label, Fp and Fx, so keys 1, 1, 2
    ''' give two UMs holding two units and one unit.
    ''' </summary>
    Public Sub CreateList(ByVal PercorsoDB As String)
        Dim strExp, pass, PercorsoDb_, strCon As String

        Dim Conn As OleDbConnection
        Dim Com As OleDbCommand
        Dim Data As OleDbDataReader
        ' currkey starts at -1, so the first row starts a new UM whenever its key is not -1.
        Dim currkey As Integer = -1

        pass = "<DB_PASSWORD>"
        ' PercorsoDB is joined to the file name with no separator added, so it must already end
        ' with one.
        PercorsoDb_ = PercorsoDB & "frdata.fdb"
        strCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PercorsoDb_ & ";" & "Jet OLEDB:Database Password=" & pass & ";" & "Persist Security Info=False"

        Conn = New OleDbConnection(strCon)
        Conn.Open()
        ' Clearing the list discards the old UM objects. Any Index or Precision set on them by
        ' GestioneUM before this call is lost.
        xUM.Clear()
        strExp = "Select * FROM tblUM ORDER BY key, Ordine"
        Com = New OleDbCommand(strExp, Conn)
        Data = Com.ExecuteReader()
        While Data.Read


            ' The key, and further down Fp and Fx, are compared or stored after passing through
            ' DtN.
            If currkey <> DtN(Data.Item("key")) Then
                currkey = DtN(Data.Item("key"))
                xUM.Add(New UM())
                xUM.Last.key = DtN(Data.Item("key"))
                xUM.Last.UnitàBase = Data.Item("Unità Base").ToString
                xUM.Last.Description = Data.Item("Descrizione").ToString
            End If
            xUM.Last.Add()
            With xUM.Last
                .Unità(xUM.Last.Count - 1) = Data.Item("Unità").ToString
                .Fp(xUM.Last.Count - 1) = DtN(Data.Item("Fp"))
                .Fx(xUM.Last.Count - 1) = DtN(Data.Item("Fx"))
            End With
        End While
        Data.Close()
        Com.Dispose()
        Conn.Close()
    End Sub
End Class
