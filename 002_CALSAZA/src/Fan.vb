''' <summary>
''' One row of tblVent. Each power and current value is kept twice, for 50 Hz and 60 Hz, both as an
''' operating value and as a nominal value.
''' </summary>
Public Class Fan
    ''' <summary>
    ''' Backing fields for the properties below. CreateList fills each one straight from a tblVent
    ''' column with no range check. A column it never sets stays at 0 for numbers and Nothing for
    ''' strings.
    ''' </summary>
    Private xKey As Integer
    Private xName As String
    Private xNumber_of_fan As Integer
    Private xFanSpeed As Integer
    Private xVolume_flow As Integer
    Private xPower_50Hz As Double
    Private xPower_60Hz As Double
    ''' <summary>
    ''' The supply is kept as text. CreateList reads it with ToString rather than through the
    ''' numeric conversion used for the other columns.
    ''' </summary>
    Private xPowerSupply As String
    Private xCurrent_50Hz As Double
    Private xCurrent_60Hz As Double
    Private xNomPower_50Hz As Double
    Private xNomPower_60Hz As Double
    Private xNomCurrent_50Hz As Double
    Private xNomCurrent_60Hz As Double
    '
    Public Property Key() As Integer
        Get
            Return xKey
        End Get
        Set(ByVal value As Integer)
            xKey = value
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
    Public Property FanSpeed() As Integer
        Get
            Return xFanSpeed
        End Get
        Set(ByVal value As Integer)
            xFanSpeed = value
        End Set
    End Property
    Public Property Number_of_fan() As Integer
        Get
            Return xNumber_of_fan
        End Get
        Set(ByVal value As Integer)
            xNumber_of_fan = value
        End Set
    End Property
    Public Property Volume_flow() As Integer
        Get
            Return xVolume_flow
        End Get
        Set(ByVal value As Integer)
            xVolume_flow = value
        End Set
    End Property
    Public Property Power_50Hz() As Double
        Get
            Return xPower_50Hz
        End Get
        Set(ByVal value As Double)
            xPower_50Hz = value
        End Set
    End Property
    Public Property Power_60Hz() As Double
        Get
            Return xPower_60Hz
        End Get
        Set(ByVal value As Double)
            xPower_60Hz = value
        End Set
    End Property
    Public Property Current_50Hz() As Double
        Get
            Return xCurrent_50Hz
        End Get
        Set(ByVal value As Double)
            xCurrent_50Hz = value
        End Set
    End Property
    Public Property Current_60Hz() As Double
        Get
            Return xCurrent_60Hz
        End Get
        Set(ByVal value As Double)
            xCurrent_60Hz = value
        End Set
    End Property
    Public Property NomPower_50Hz() As Double
        Get
            Return xNomPower_50Hz
        End Get
        Set(ByVal value As Double)
            xNomPower_50Hz = value
        End Set
    End Property
    Public Property NomPower_60Hz() As Double
        Get
            Return xNomPower_60Hz
        End Get
        Set(ByVal value As Double)
            xNomPower_60Hz = value
        End Set
    End Property
    Public Property NomCurrent_50Hz() As Double
        Get
            Return xNomCurrent_50Hz
        End Get
        Set(ByVal value As Double)
            xNomCurrent_50Hz = value
        End Set
    End Property
    Public Property NomCurrent_60Hz() As Double
        Get
            Return xNomCurrent_60Hz
        End Get
        Set(ByVal value As Double)
            xNomCurrent_60Hz = value
        End Set
    End Property
    Public Property PowerSupply() As String
        Get
            Return xPowerSupply
        End Get
        Set(ByVal value As String)
            xPowerSupply = value
        End Set
    End Property
    '
End Class
''' <summary>
''' Fan list loaded from frCond.mdb. Unlike the condenser list, setting percorso loads nothing.
''' </summary>
Public Class ListaVentilatori
    ''' <summary>
    ''' The path is joined directly in front of the file name, so it must end with a separator. For
    ''' example, "C:\data\" gives "C:\data\frCond.mdb", while "C:\data" gives "C:\datafrCond.mdb".
    ''' </summary>
    Private xPercorso As String
    Private xLista As List(Of Fan)
    ''' <summary>
    ''' This is a snapshot of the list size taken at the end of a successful CreateList, not a live
    ''' view of xLista.
    ''' </summary>
    Private xCount As Integer
    '
    Public ReadOnly Property Count()
        Get
            Return xCount
        End Get
    End Property
    '
    Public Sub New()
        ' The list is created here so that the Clear in CreateList and the indexer both work
        ' before any load. Indexing an empty list by position throws ArgumentOutOfRangeException.
        xLista = New List(Of Fan)
    End Sub
    '
    Public Property percorso() As String
        Get
            Return xPercorso
        End Get
        Set(ByVal value As String)
            ' Only the path is stored. The list keeps the rows from the previous path until
            ' CreateList is called again.
            xPercorso = value
        End Set
    End Property
    ''' <summary>
    ''' Same lookup rule as the condensers: "index" means a position, anything else means Key, and
    ''' an unknown key throws.
    ''' </summary>
    Default Public ReadOnly Property Ventilatore(ByVal i As Integer, Optional ByVal s As String = "index") As Fan
        Get
            ' Any string other than "index" selects key lookup. For example, Ventilatore(3) is the
            ' fourth loaded row, while Ventilatore(3, "key") is the fan whose Key equals 3.
            If s = "index" Then
                Return xLista(i)
            Else
                ' FindIndex returns the first match, so if keys repeat, the fan at the lowest
                ' position wins.
                Return xLista(xLista.FindIndex(Function(value As Fan) value.Key = i))
            End If
        End Get
    End Property
    '
    Public Function CreateList() As Integer
        Dim myConnection As OleDb.OleDbConnection
        Dim myCommand As OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader
        Dim sql As String
        Dim cPassword As String = "DB_PASSWORD"
        Dim cPercorso As String = xPercorso & "frCond.mdb"
        'svuota la lista
        xLista.Clear()
        '
        myConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & cPercorso & ";Jet OLEDB:Database Password=" & cPassword & ";Persist Security Info=False")
        myConnection.Open()
        '
        sql = "SELECT * FROM tblVent ORDER BY key"
        myCommand = New OleDb.OleDbCommand(sql, myConnection)
        myReader = myCommand.ExecuteReader
        Do While myReader.Read
            ' Each row first gets an empty Fan added. The With block below then fills xLista.Last,
            ' which is that same new item.
            xLista.Add(New Fan)
            '
            With xLista.Last
                ' Columns are read by name, so a renamed or missing column makes the reader throw
                ' and stops the load partway.
                .Key = DtN(myReader.Item("key"))
                .Name = myReader.Item("nome").ToString
                ' nVent, rpm and m3h are stored in Integer properties, so only whole values are
                ' kept.
                .Number_of_fan = DtN(myReader.Item("nVent"))
                .FanSpeed = DtN(myReader.Item("rpm"))
                .Volume_flow = DtN(myReader.Item("m3h"))
                ' Columns without a suffix hold the 50 Hz values, and the columns ending in 60
                ' hold the 60 Hz ones.
                .Power_50Hz = DtN(myReader.Item("potenza"))
                .Power_60Hz = DtN(myReader.Item("potenza60"))
                ' ToString turns a null supply value into an empty string.
                .PowerSupply = myReader.Item("alim").ToString
                .Current_50Hz = DtN(myReader.Item("corrente"))
                .Current_60Hz = DtN(myReader.Item("corrente60"))
                .NomPower_50Hz = DtN(myReader.Item("potenzaNom50"))
                .NomPower_60Hz = DtN(myReader.Item("potenzaNom60"))
                .NomCurrent_50Hz = DtN(myReader.Item("correnteNom50"))
                .NomCurrent_60Hz = DtN(myReader.Item("correnteNom60"))
            End With
        Loop
        ' Count comes only from this assignment, so it stays 0 until the first CreateList.
        xCount = xLista.Count
        ' The reader is closed before its connection. The command is disposed last, after both are
        ' closed.
        myReader.Close()
        myConnection.Close()
        myCommand.Dispose()
        '
        Return 0
        '
    End Function
    '
End Class
