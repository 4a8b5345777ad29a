' Loads every row of table tblColdRoom from a Jet database into an in-memory list of ColdRoom
' records and serves them by position or by prod_name. ColdRoom holds one field per column.
' ColdRoomList owns the List(Of ColdRoom), and its CreateList opens the database, clears the list
' and fills one record per row in key order. CreateList has to run before any indexer is used,
' because the list starts empty; calling it again replaces the contents.
Imports System.Data.OleDb
''' <summary>
''' Holds one row of tblColdRoom. Numeric columns are stored as Single or Double, but the two
''' storage temperatures and phi_storage keep the column's text, so callers must parse them before
''' doing arithmetic.
''' </summary>
Public Class ColdRoom
    Private xkey As Integer
    Private xgen_key As Integer
    Private xprod_name As String
    Private xmois_perc As Single
    Private xprot_perc As Single
    Private xfat_perc As Single
    Private xcarb_perc As Single
    Private xfib_perc As Single
    Private xash_perc As Single
    Private xt_freez_ini As Single
    Private xcp_above As Single
    Private xcp_below As Single
    Private xcoef_res_g As Double
    Private xcoef_res_f As Double
    Private xt_storage_min As String
    Private xt_storage_max As String
    Private xphi_storage As String
    Private xbulk_density As Single
    '
    Public Property Key() As Integer
        Get
            Return xkey
        End Get
        Set(ByVal value As Integer)
            xkey = value
        End Set
    End Property
    Public Property gen_key() As Integer
        Get
            Return xgen_key
        End Get
        Set(ByVal value As Integer)
            xgen_key = value
        End Set
    End Property
    Public Property prod_name() As String
        Get
            Return xprod_name
        End Get
        Set(ByVal value As String)
            xprod_name = value
        End Set
    End Property
    Public Property mois_perc() As Single
        Get
            Return xmois_perc
        End Get
        Set(ByVal value As Single)
            xmois_perc = value
        End Set
    End Property
    Public Property prot_perc() As Single
        Get
            Return xprot_perc
        End Get
        Set(ByVal value As Single)
            xprot_perc = value
        End Set
    End Property
    Public Property fat_perc() As Single
        Get
            Return xfat_perc
        End Get
        Set(ByVal value As Single)
            xfat_perc = value
        End Set
    End Property
    Public Property carb_perc() As Single
        Get
            Return xcarb_perc
        End Get
        Set(ByVal value As Single)
            xcarb_perc = value
        End Set
    End Property
    Public Property fib_perc() As Single
        Get
            Return xfib_perc
        End Get
        Set(ByVal value As Single)
            xfib_perc = value
        End Set
    End Property
    Public Property ash_perc() As Single
        Get
            Return xash_perc
        End Get
        Set(ByVal value As Single)
            xash_perc = value
        End Set
    End Property
    Public Property t_freez_ini() As Single
        Get
            Return xt_freez_ini
        End Get
        Set(ByVal value As Single)
            xt_freez_ini = value
        End Set
    End Property
    Public Property cp_above() As Single
        Get
            Return xcp_above
        End Get
        Set(ByVal value As Single)
            xcp_above = value
        End Set
    End Property
    Public Property cp_below() As Single
        Get
            Return xcp_below
        End Get
        Set(ByVal value As Single)
            xcp_below = value
        End Set
    End Property
    Public Property coef_res_g() As Double
        Get
            Return xcoef_res_g
        End Get
        Set(ByVal value As Double)
            xcoef_res_g = value
        End Set
    End Property
    Public Property coef_res_f() As Double
        Get
            Return xcoef_res_f
        End Get
        Set(ByVal value As Double)
            xcoef_res_f = value
        End Set
    End Property
    Public Property t_storage_min() As String
        Get
            Return xt_storage_min
        End Get
        Set(ByVal value As String)
            xt_storage_min = value
        End Set
    End Property
    Public Property t_storage_max() As String
        Get
            Return xt_storage_max
        End Get
        Set(ByVal value As String)
            xt_storage_max = value
        End Set
    End Property
    Public Property phi_storage() As String
        Get
            Return xphi_storage
        End Get
        Set(ByVal value As String)
            xphi_storage = value
        End Set
    End Property

    Public Property bulk_density() As Single
        Get
            Return xbulk_density
        End Get
        Set(ByVal value As Single)
            xbulk_density = value
        End Set
    End Property
    '
End Class
''' <summary>
''' A record's position in this list is its rank by key after the last CreateList, not the key
''' itself: with keys 3, 7 and 9, the record with key 7 is at index 1.
''' </summary>
Public Class ColdRoomList
    Private xLista_product As List(Of ColdRoom)
    Private xPercorsoDB As String
    Private xprodname As Integer
    '
    Sub New()
        xLista_product = New List(Of ColdRoom)
    End Sub
    ''' <summary>
    ''' Access is zero-based; an index outside 0 to Count-1 throws ArgumentOutOfRangeException from
    ''' the underlying List.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal i As Integer) As ColdRoom
        Get
            Return xLista_product(i)
        End Get
    End Property
    Public ReadOnly Property Count()
        Get
            Return xLista_product.Count
        End Get
    End Property
    ''' <summary>
    ''' Returns the same element as the default Item indexer for the same position.
    ''' </summary>
    Public ReadOnly Property product(ByVal i As Integer) As ColdRoom
        Get
            Return xLista_product(i)
        End Get
    End Property
    ''' <summary>
    ''' Scans in list order and returns the first record whose prod_name equals S, so with duplicate
    ''' names the lowest-key row wins. It returns -1 when nothing matches, and that must be checked
    ''' before the result is passed to Item.
    ''' </summary>
    Public ReadOnly Property productindex(ByVal S As String) As Integer
        Get
            Return xLista_product.FindIndex(Function(c As ColdRoom) c.prod_name = S)
        End Get
    End Property
    ''' <summary>
    ''' PercorsoDB is joined directly to the file name, so it must end with a path separator: "db\"
    ''' gives "db\frdata.fdb", while "db" gives "dbfrdata.fdb".
    ''' </summary>
    Public Sub CreateList(ByVal PercorsoDB As String)
        Dim sqlString As String
        Dim cPassword As String = "DB_PASSWORD"
        xPercorsoDB = PercorsoDB
        Dim cPercorso As String = xPercorsoDB & "frdata.fdb"
        Dim myConnection As OleDbConnection
        Dim myCommand As OleDbCommand
        Dim myReader As OleDbDataReader
        '
        myConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & cPercorso & ";Jet OLEDB:Database Password=" & cPassword & ";Persist Security Info=False")
        myConnection.Open()
        ' Clearing only after Open succeeds means a database that cannot be opened leaves the
        ' previously loaded records in place.
        xLista_product.Clear()
        'recupero le informazioni della cella secondo la produzione del prodotto
        sqlString = "SELECT * FROM tblColdRoom ORDER BY tblColdRoom.key"
        ' Rows arrive sorted by key, which fixes the list positions that Item and productindex
        ' rely on.
        myCommand = New OleDbCommand(sqlString, myConnection)
        myReader = myCommand.ExecuteReader
        Do While myReader.Read
            ' A new record is appended and then filled through List.Last, which is the one just
            ' added. Text columns use ToString, so a database null becomes an empty string instead
            ' of raising an error.
            xLista_product.Add(New ColdRoom)
            With xLista_product.Last
                .Key = DtN(myReader.Item("key"))
                .gen_key = DtN(myReader.Item("gen_key"))
                .prod_name = myReader.Item("prod_name").ToString
                .mois_perc = DtN(myReader.Item("mois_perc"))
                .prot_perc = DtN(myReader.Item("prot_perc"))
                .fat_perc = DtN(myReader.Item("fat_perc"))
                .carb_perc = DtN(myReader.Item("carb_perc"))
                .fib_perc = DtN(myReader.Item("fib_perc"))
                .ash_perc = DtN(myReader.Item("ash_perc"))
                .t_freez_ini = DtN(myReader.Item("t_freez_ini"))
                .cp_above = DtN(myReader.Item("cp_above"))
                .cp_below = DtN(myReader.Item("cp_below"))
                .coef_res_g = DtN(myReader.Item("coef_res_g"))
                .coef_res_f = DtN(myReader.Item("coef_res_f"))
                .t_storage_min = myReader.Item("t_storage_min").ToString
                .t_storage_max = myReader.Item("t_storage_max").ToString
                .phi_storage = myReader.Item("phi_storage").ToString
                .bulk_density = DtN(myReader.Item("bulk_density")) 'kg/m3
            End With
        Loop
        '
        myReader.Close()
        ' The reader is closed before the connection, since an open reader keeps the connection
        ' busy.
        myCommand.Dispose()
        myConnection.Close()
    End Sub
    '
End Class
