' Loads the oil separator catalogue from a Jet OLE DB database file into a list of OilSeparator
' objects, reachable by position or by name. CreateList must run before the indexers are used: it
' joins each separator with its limit rows and folds consecutive rows of one model into a single
' entry, each row adding one series key and displacement pair.
Imports System.Data.OleDb

Public Class OilSeparatorList

    Private xLista As New List(Of OilSeparator)
    Private xPercorsoDB As String
    Private xPDF As String

    Public ReadOnly Property Count
        Get
            Return Me.xLista.Count
        End Get
    End Property

    Default Public ReadOnly Property Separatore(i As Integer) As OilSeparator
        Get
            Return Me.xLista(i)
        End Get
    End Property

    Default Public ReadOnly Property Separatore(S As String) As OilSeparator
        Get
            ' If no separator has this name, FindIndex gives -1 and the list indexer throws
            ' ArgumentOutOfRangeException.
            Return Me.xLista(Me.xLista.FindIndex(Function(value) value.Name = S))
        End Get
    End Property

    Public ReadOnly Property PDF As String
        Get
            Return Me.xPDF
        End Get
    End Property

    Public Sub CreateList(ByVal PercorsoDB As String)

        Dim psw As String = "<DB_PASSWORD>"
        Dim sql As String

        xPercorsoDB = PercorsoDB
        Dim DB_Location = xPercorsoDB & "w_o_c.avdb"
        ' Clearing first makes a repeated call reload the list instead of appending to it.
        Me.xLista.Clear()

        Dim con = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_Location & ";Jet OLEDB:Database Password=" & psw & ";Persist Security Info=False")
        con.Open()

        'Creazione del vettore dei dati
        sql = "Select tblOilSep.*, tblOilSep_limit.* FROM tblOilSep " &
                             "RIGHT JOIN tblOilSep_Limit " &
                             "ON tblOilSep.ID = tblOilSep_limit.ID_OilSep " &
                             "ORDER BY tblOilSep.ID"
        Dim cmd As OleDbCommand = New OleDbCommand(sql, con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        Do While dr.Read
            If Me.xLista.Count = 0 Then
                Me.xLista.Add(New OilSeparator())
            Else
                ' Each row is compared only with the last entry, so the ORDER BY must keep a
                ' model's rows together; a name that reappears after another model starts a new
                ' entry.
                If Me.xLista.Last.Name <> dr.Item("Model").ToString Then
                    Me.xLista.Add(New OilSeparator())
                End If
            End If

            With Me.xLista.Last
                .Name = dr.Item("Model").ToString
                .Max_OilFlow = LibreriaDatabase.DtN(dr.Item("Vo_max"))
                .Max_NComp = LibreriaDatabase.DtN(dr.Item("nC_max"))
                ' Each row of a group rewrites the name, oil flow and component count, so the
                ' group's last row decides them.
                .AddMdef(LibreriaDatabase.DtN(dr.Item("ID_SeriesKey")), LibreriaDatabase.DtN(dr.Item("VR_max")))
            End With

        Loop
        Me.xPDF = "Info - Oil Separator.pdf"

        dr.Close()
        cmd.Dispose()
        con.Close()

    End Sub

End Class
