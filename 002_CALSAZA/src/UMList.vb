' Builds one UM per distinct key in tblUM. Rows come sorted by key and then Ordine, so the rows of
' each key arrive together. Each row adds one unit to the current UM. List positions therefore
' follow ascending key order.
Imports System.Data.OleDb
Public Class UMList
    Private xUM As New List(Of UM)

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

    Public Sub CreateList(ByVal PercorsoDB As String)
        Dim lNomeDB As String = "frdata.fdb"
        Dim lPasswordDB As String = "<DB_PASSWORD>"
        Dim lDBConn As OleDbConnection
        Dim lCommand As String
        Dim lOleDbCommand As OleDbCommand
        Dim lOleDatareader As OleDbDataReader
        ' The value -1 makes the first row open a new UM, as long as no key is -1.
        Dim lkey As Integer = -1
        Dim PathDB = PercorsoDB & lNomeDB

        lDBConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PathDB & ";Jet OLEDB:Database Password=" & lPasswordDB & ";Persist Security Info=False")
        lDBConn.Open()
        ' The list is emptied first, so calling CreateList again rebuilds it instead of appending.
        xUM.Clear()
        lCommand = "Select * FROM tblUM ORDER BY key, Ordine"
        lOleDbCommand = New OleDbCommand(lCommand, lDBConn)
        lOleDatareader = lOleDbCommand.ExecuteReader()
        ' Continue until reaching the end of the records
        While lOleDatareader.Read()
            ' The ORDER BY keeps rows with the same key adjacent, so comparing with the previous
            ' key is enough to find where each quantity starts.
            If lkey <> DtN(lOleDatareader("key")) Then
                lkey = DtN(lOleDatareader("key"))
                xUM.Add(New UM)
                xUM.Last.key = DtN(lOleDatareader("key"))
                xUM.Last.UnitàBase = lOleDatareader("Unità Base").ToString
                xUM.Last.Description = lOleDatareader("Descrizione").ToString
            End If
            ' A slot is appended before it is filled at Count - 1. Unit positions follow Ordine,
            ' and these are the positions that UM.Index selects.
            xUM.Last.Add()
            With xUM.Last
                .Unità(xUM.Last.Count - 1) = lOleDatareader("Unità").ToString
                .Fp(xUM.Last.Count - 1) = DtN(lOleDatareader("Fp"))
                .Fx(xUM.Last.Count - 1) = DtN(lOleDatareader("Fx"))
            End With
        End While

        ' Close
        lOleDatareader.Close()
        lOleDbCommand.Dispose()
        lDBConn.Close()
    End Sub

End Class
