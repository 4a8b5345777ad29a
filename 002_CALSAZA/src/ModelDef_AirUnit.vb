''' <summary>
''' One row of tblModelDef, plus the refrigerants the model accepts, stored as column names.
''' </summary>
Public Class ModelDef_AirUnit
    Private xKey As Integer
    Private xName As String
    Private xIsEC As Boolean
    Private xType As String
    Private xType_mdef As Integer
    Private xAllowedRef As List(Of String)

    Public Sub New()
        xAllowedRef = New List(Of String)
    End Sub

    Public Property Key() As Integer
        Get
            Return xKey
        End Get
        Set(ByVal value As Integer)
            xKey = value
        End Set
    End Property
    ''' <summary>
    ''' model definition name
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Name() As String
        Get
            Return xName
        End Get
        Set(ByVal value As String)
            xName = value
        End Set
    End Property
    ''' <summary>
    ''' identify if model definition is part of CALSAZA Economizer software
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property isEC() As Boolean
        Get
            Return xIsEC
        End Get
        Set(ByVal value As Boolean)
            xIsEC = value
        End Set
    End Property
    ''' <summary>
    ''' CALSAZA type of AC model (XM, MTF,Packs, Vertical...)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Type() As String
        Get
            Return xType
        End Get
        Set(ByVal value As String)
            xType = value
        End Set
    End Property
    ''' <summary>
    ''' type referred to type definition of model defintion
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Type_mdef() As Integer
        Get
            Return xType_mdef
        End Get
        Set(ByVal value As Integer)
            xType_mdef = value
        End Set
    End Property
    ''' <summary>
    ''' Duplicates are kept, and the order follows the column order of tblModelDef.
    ''' </summary>
    Public Sub AddRef(ByVal Item As String)
        xAllowedRef.Add(Item)
    End Sub
    Public ReadOnly Property CountRef() As Integer
        Get
            Return xAllowedRef.Count
        End Get
    End Property
    Default Public ReadOnly Property ValueRef(ByVal i As Integer) As String
        Get
            Return xAllowedRef(i)
        End Get
    End Property
    '
End Class
''' <summary>
''' rappresenta la lista delle modeldef in genere dato da SelectionAirCondFilter.MDEF, è l'elenco di tutte le modeldef valide
''' </summary>
''' <remarks></remarks>
Public Class ListaModelDef_AirUnit
    '
    Private xLista As List(Of ModelDef_AirUnit)
    ''' <summary>
    ''' Folder of frCond.mdb. It is joined to the file name with no separator, so it must end with
    ''' one and be set before CreateList.
    ''' </summary>
    Private xPercorso As String
    '
    Public Sub New()
        xLista = New List(Of ModelDef_AirUnit)
    End Sub
    Public Property Percorso() As String
        Get
            Return xPercorso
        End Get
        Set(ByVal value As String)
            xPercorso = value
        End Set
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Return xLista.Count
        End Get
    End Property
    Default Public ReadOnly Property ModelDef(ByVal i As Integer) As ModelDef_AirUnit
        Get
            Return xLista(i)
        End Get
    End Property
    '
    Public Function CreateList() As Integer
        'apre il database in cui soo contenute le informazioni delle modeldef, inizializza le modeldef
        Dim myConnection As OleDb.OleDbConnection
        Dim myCommand As OleDb.OleDbCommand = Nothing
        Dim myReader As OleDb.OleDbDataReader = Nothing
        Dim sql As String
        Dim cPassword As String = "DB_PASSWORD"
        Dim cPercorso As String = xPercorso & "frCond.mdb"
        'svuota la lista
        xLista.Clear()
        '
        myConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & cPercorso & ";Jet OLEDB:Database Password=" & cPassword & ";Persist Security Info=False")
        '
        Try
        myConnection.Open()
        '
        sql = "SELECT * FROM tblModelDef "
        myCommand = New OleDb.OleDbCommand(sql, myConnection)
        myReader = myCommand.ExecuteReader
        Do While myReader.Read
            xLista.Add(New ModelDef_AirUnit)
            '
            With xLista.Last
                .Key = DtN(myReader.Item("key"))
                .Name = myReader.Item("name").ToString
                .isEC = myReader.Item("is_EC")
                .Type = myReader.Item("type").ToString
                .Type_mdef = DtN(myReader.Item("type_mdef"))
                '
                Dim e As Integer = myReader.GetOrdinal("R134a") 'gestione solo dei refrigeranti di tipo A
                For t As Integer = e To myReader.FieldCount - 1
                    If myReader.Item(t) = True Then .AddRef(myReader.GetName(t))
                Next
                '
            End With

        Loop
        '
        Finally
            myConnection.Close()
            If myReader IsNot Nothing Then myReader.Close()
            If myCommand IsNot Nothing Then myCommand.Dispose()
        End Try
        '
        Return 0
        '
    End Function
    '
End Class
