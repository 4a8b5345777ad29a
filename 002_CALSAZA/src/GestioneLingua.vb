' Loads interface texts for a chosen language from an OLE DB database file and serves them by
' numeric ID. GetListaLingue reads the language names from one header row. GetListe must run
' before any lookup: it clears and refills parallel lists of IDs and texts from the descriptions
' and captions tables, with one set for the selected language and fixed sets for several language
' columns. Wherever a cell is empty it falls back to the lang_2 column. Each getter finds an ID's
' position in a shared ID list, reads the text list at that position, and returns the first entry
' when the ID is missing.
Imports System.Data.OleDb
Public Class GestioneLingua
    ''' <summary>
    ''' Active-language lists. xID1 and xDescriptions come from tblDescriptions, xID2 and xCaptions
    ''' from tblCaptions, and xID3, xCaptionsLing and xCaptionsEng from a third caption query;
    ''' within each group, entry k of every list belongs to the same database row.
    ''' </summary>
    Private xDescriptions As New List(Of String)
    Private xCaptions As New List(Of String)
    Private xCaptionsEng As New List(Of String)
    Private xCaptionsLing As New List(Of String)
    Private xID1 As New List(Of Integer)
    Private xID2 As New List(Of Integer)
    Private xID3 As New List(Of Integer)

    ''' <summary>
    ''' Per-language copies, each filled from a fixed column. The Desc1_XX and Desc2_XX getters
    ''' index them with positions found in the shared xID1 and xID2. These lists must therefore keep
    ''' the same length and order as the shared ones, which GetListe ensures by adding to all of
    ''' them in the same loop pass.
    ''' </summary>
    Private xDescriptions_IT As New List(Of String)
    Private xCaptions_IT As New List(Of String)
    Private xID1_IT As New List(Of Integer)
    Private xID2_IT As New List(Of Integer)

    Private xDescriptions_EN As New List(Of String)
    Private xCaptions_EN As New List(Of String)
    Private xID1_EN As New List(Of Integer)
    Private xID2_EN As New List(Of Integer)

    Private xDescriptions_DE As New List(Of String)
    Private xCaptions_DE As New List(Of String)
    Private xID1_DE As New List(Of Integer)
    Private xID2_DE As New List(Of Integer)

    Private xDescriptions_FR As New List(Of String)
    Private xCaptions_FR As New List(Of String)
    Private xID1_FR As New List(Of Integer)
    Private xID2_FR As New List(Of Integer)

    Private xDescriptions_ES As New List(Of String)
    Private xCaptions_ES As New List(Of String)
    Private xID1_ES As New List(Of Integer)
    Private xID2_ES As New List(Of Integer)

    Private xDescriptions_RU As New List(Of String)
    Private xCaptions_RU As New List(Of String)
    Private xID1_RU As New List(Of Integer)
    Private xID2_RU As New List(Of Integer)

    Private xDescriptions_PT As New List(Of String)
    Private xCaptions_PT As New List(Of String)
    Private xID1_PT As New List(Of Integer)
    Private xID2_PT As New List(Of Integer)

    ''' <summary>
    ''' Language names read by GetListaLingue; a language's position in this list is the value
    ''' FindIDLingua returns.
    ''' </summary>
    Private xLingue As New List(Of String)

    ''' <summary>
    ''' Default lookup, so an instance g can be read as g(ID). FindIndex gives the first matching
    ''' position or -1, and a miss returns entry 0, which after GetListe's ORDER BY is the row with
    ''' the smallest lnID. Before GetListe has run, or if the table is empty, entry 0 does not exist
    ''' and the list throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID1.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xDescriptions.Item(0)
            Else
                Return xDescriptions.Item(xNdx)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same lookup and same entry-0 fallback as the default property, but over the tblCaptions ID
    ''' list and caption texts.
    ''' </summary>
    Public ReadOnly Property Desc2(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID2.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xCaptions(0)
            Else
                Return xCaptions(xNdx)
            End If

        End Get
    End Property
    ''' <summary>
    ''' Maps a caption shown in the active language back to its lang_2 text. It finds the first
    ''' position in xCaptionsLing whose text equals captionsLing exactly and case-sensitively, then
    ''' returns xCaptionsEng at that position. The two lists were filled in the same loop, so their
    ''' positions match. When two rows show the same text the first row wins, and unknown text
    ''' returns entry 0.
    ''' </summary>
    Public ReadOnly Property Desc2EN(ByVal captionsLing As String) As String
        Get
            Dim Ndx As Integer? = New Integer?(xCaptionsLing.FindIndex(Function(str As String) str = captionsLing))
            If Ndx.Value < 0 Then
                Return xCaptionsEng(0)
            End If
            Return xCaptionsEng(Ndx)
        End Get
    End Property


    ''' <summary>
    ''' Searches the shared xID1 rather than xID1_IT and relies on GetListe having added to both
    ''' lists in the same pass, so the position is valid in xDescriptions_IT; every Desc1_XX getter
    ''' below works the same way.
    ''' </summary>
    Public ReadOnly Property Desc1_IT(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID1.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xDescriptions_IT.Item(0)
            Else
                Return xDescriptions_IT.Item(xNdx)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Uses the shared caption ID list xID2 to index xCaptions_IT, like every Desc2_XX getter
    ''' below.
    ''' </summary>
    Public ReadOnly Property Desc2_IT(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID2.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xCaptions_IT.Item(0)
            Else
                Return xCaptions_IT.Item(xNdx)
            End If
        End Get
    End Property

    ''' <summary>
    ''' The _EN lists hold the lang_2 value of every row, so this returns the same text the other
    ''' languages use as their fallback.
    ''' </summary>
    Public ReadOnly Property Desc1_EN(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID1.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xDescriptions_EN.Item(0)
            Else
                Return xDescriptions_EN.Item(xNdx)
            End If
        End Get
    End Property
    Public ReadOnly Property Desc2_EN(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID2.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xCaptions_EN.Item(0)
            Else
                Return xCaptions_EN.Item(xNdx)
            End If
        End Get
    End Property

    Public ReadOnly Property Desc1_DE(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID1.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xDescriptions_DE.Item(0)
            Else
                Return xDescriptions_DE.Item(xNdx)
            End If
        End Get
    End Property

    Public ReadOnly Property Desc2_DE(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID2.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xCaptions_DE.Item(0)
            Else
                Return xCaptions_DE.Item(xNdx)
            End If
        End Get
    End Property
    Public ReadOnly Property Desc1_FR(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID1.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xDescriptions_FR.Item(0)
            Else
                Return xDescriptions_FR.Item(xNdx)
            End If
        End Get
    End Property
    Public ReadOnly Property Desc2_FR(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID2.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xCaptions_FR.Item(0)
            Else
                Return xCaptions_FR.Item(xNdx)
            End If
        End Get
    End Property
    Public ReadOnly Property Desc1_ES(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID1.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xDescriptions_ES.Item(0)
            Else
                Return xDescriptions_ES.Item(xNdx)
            End If
        End Get
    End Property
    Public ReadOnly Property Desc2_ES(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID2.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xCaptions_ES.Item(0)
            Else
                Return xCaptions_ES.Item(xNdx)
            End If
        End Get
    End Property

    Public ReadOnly Property Desc1_RU(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID1.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xDescriptions_RU.Item(0)
            Else
                Return xDescriptions_RU.Item(xNdx)
            End If
        End Get
    End Property
    Public ReadOnly Property Desc2_RU(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID2.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xCaptions_RU.Item(0)
            Else
                Return xCaptions_RU.Item(xNdx)
            End If
        End Get
    End Property
    Public ReadOnly Property Desc1_PT(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID1.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xDescriptions_PT.Item(0)
            Else
                Return xDescriptions_PT.Item(xNdx)
            End If
        End Get
    End Property

    Public ReadOnly Property Desc2_PT(ByVal ID As Integer) As String
        Get
            Dim xNdx As Integer = xID2.FindIndex(Function(str As Integer) str = ID)
            If xNdx < 0 Then
                Return xCaptions_PT.Item(0)
            Else
                Return xCaptions_PT.Item(xNdx)
            End If
        End Get
    End Property


    ''' <summary>
    ''' Declared without a type, so it reads and writes Object. i is a zero-based position in
    ''' xLingue, and the setter only overwrites an existing entry, so i must be below CountLingue().
    ''' </summary>
    Public Property GetLingua(ByVal i As Integer)
        Get
            Return xLingue.Item(i)
        End Get
        Set(ByVal value)
            xLingue.Item(i) = value

        End Set
    End Property
    Function CountLingue() As Integer
        Return xLingue.Count
    End Function

    ''' <summary>
    ''' Returns the position of the first exact, case-sensitive match, or -1 when s is absent, typed
    ''' as Object because no return type is declared.
    ''' </summary>
    Function FindIDLingua(ByVal s As String)
        Return xLingue.FindIndex(Function(str As String) str = s)
    End Function
    ''' <summary>
    ''' Opens frlang.fdb in folder xPercorso, which is joined as is and so must end with a
    ''' separator: "C:\app\" gives "C:\app\frlang.fdb". The tblCaptions row with lnID = 1 acts as
    ''' the list of language names, and every column from the second onward is appended. That row
    ''' must exist, since reading an item without a current row throws. Returns 0.
    ''' </summary>
    Function GetListaLingue(ByVal xPercorso As String) As Integer
        Dim conn As OleDbConnection
        Dim galileoComm As OleDbCommand
        Dim reader As OleDbDataReader
        Dim comm As String
        Dim i As Integer
        Dim xnomeDB As String
        Dim xDBpassword As String
        xDBpassword = "YOUR_DB_PASSWORD"
        xnomeDB = xPercorso & "frlang.fdb"

        conn = New OleDb.OleDbConnection( _
"Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
xnomeDB & _
";Jet OLEDB:Database Password=" & _
xDBpassword & _
";Persist Security Info=False")
        conn.Open()

        comm = "SELECT * FROM tblCaptions WHERE lnID = 1"
        galileoComm = New OleDb.OleDbCommand(comm, conn)

        reader = galileoComm.ExecuteReader()

        reader.Read()

        ' The old names are cleared only after the query has succeeded, so a failure to open or
        ' query leaves the previous list in place.
        xLingue.Clear()
        For i = 1 To reader.FieldCount - 1
            xLingue.Add(reader.Item(i).ToString)
        Next

        reader.Close()
        conn.Close()
        Return 0
    End Function

    ''' <summary>
    ''' Reloads every lookup list through three queries on one connection. IDLingua is joined into a
    ''' column name, so language n reads column lang_n, and it must name an existing column or
    ''' ExecuteReader fails. The result columns are: 0 lnID, 1 the selected language, 2 lang_2 (the
    ''' fallback), 3 lang_1, 4 lang_3, 5 lang_4, 6 lang_5, 7 lang_6, 8 lang_16. Returns 0.
    ''' </summary>
    Function GetListe(ByVal xPercorso As String, ByVal IDLingua As Integer)
        Dim conn As OleDbConnection
        Dim galileoComm As OleDbCommand
        Dim reader As OleDbDataReader
        Dim comm As String
        Dim xnomeDB As String
        Dim xDBpassword As String
        xDBpassword = "YOUR_DB_PASSWORD"
        xnomeDB = xPercorso & "frlang.fdb"

        conn = New OleDb.OleDbConnection( _
"Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
xnomeDB & _
";Jet OLEDB:Database Password=" & _
xDBpassword & _
";Persist Security Info=False")

        conn.Open()

        'descrizioni
        comm = "SELECT lnID,lang_" & IDLingua & ",lang_2,lang_1,lang_3,lang_4,lang_5,lang_6,lang_16 FROM tblDescriptions" & " ORDER BY lnID"
        galileoComm = New OleDb.OleDbCommand(comm, conn)

        reader = galileoComm.ExecuteReader()

        xID1.Clear()
        xDescriptions.Clear()
        xID1_IT.Clear()
        xDescriptions_IT.Clear()

        xID1_EN.Clear()
        xDescriptions_EN.Clear()

        xID1_DE.Clear()
        xDescriptions_DE.Clear()
        xID1_FR.Clear()
        xDescriptions_FR.Clear()
        xID1_ES.Clear()
        xDescriptions_ES.Clear()
        xID1_RU.Clear()
        xDescriptions_RU.Clear()
        xID1_PT.Clear()
        xDescriptions_PT.Clear()


        ' Each row adds exactly once to every ID list and every text list, which keeps positions
        ' aligned. An empty cell, including a null that ToString turns into an empty string, falls
        ' back to column 2. For example, with IDLingua = 4 and a row with lnID 7, an empty lang_4
        ' and lang_2 "Start", xID1 gets 7 and xDescriptions gets "Start" at the same index.
        While reader.Read()
            ' The string form of lnID is implicitly converted back to Integer when it is added to
            ' the Integer list.
            xID1.Add(reader.Item(0).ToString)
            If reader.Item(1).ToString = "" Then
                xDescriptions.Add(reader.Item(2).ToString)
            Else
                xDescriptions.Add(reader.Item(1).ToString)
            End If

            ' Both branches add column 2, so the _EN lists mirror lang_2 exactly, empty cells
            ' included.
            xID1_EN.Add(reader.Item(0).ToString)
            If reader.Item(2).ToString = "" Then
                xDescriptions_EN.Add(reader.Item(2).ToString)
            Else
                xDescriptions_EN.Add(reader.Item(2).ToString)
            End If


            xID1_IT.Add(reader.Item(0).ToString)
            If reader.Item(3).ToString = "" Then
                xDescriptions_IT.Add(reader.Item(2).ToString)
            Else
                xDescriptions_IT.Add(reader.Item(3).ToString)
            End If

            xID1_DE.Add(reader.Item(0).ToString)
            If reader.Item(4).ToString = "" Then
                xDescriptions_DE.Add(reader.Item(2).ToString)
            Else
                xDescriptions_DE.Add(reader.Item(4).ToString)
            End If

            xID1_FR.Add(reader.Item(0).ToString)
            If reader.Item(5).ToString = "" Then
                xDescriptions_FR.Add(reader.Item(2).ToString)
            Else
                xDescriptions_FR.Add(reader.Item(5).ToString)
            End If

            xID1_ES.Add(reader.Item(0).ToString)
            If reader.Item(6).ToString = "" Then
                xDescriptions_ES.Add(reader.Item(2).ToString)
            Else
                xDescriptions_ES.Add(reader.Item(6).ToString)
            End If

            xID1_RU.Add(reader.Item(0).ToString)
            If reader.Item(7).ToString = "" Then
                xDescriptions_RU.Add(reader.Item(2).ToString)
            Else
                xDescriptions_RU.Add(reader.Item(7).ToString)
            End If

            xID1_PT.Add(reader.Item(0).ToString)
            If reader.Item(8).ToString = "" Then
                xDescriptions_PT.Add(reader.Item(2).ToString)
            Else
                xDescriptions_PT.Add(reader.Item(8).ToString)
            End If
        End While
        reader.Close()

        ' Same column layout and empty-cell fallback as the descriptions query, applied to
        ' tblCaptions to fill the xID2 and caption lists.
        comm = "SELECT lnID, lang_" & IDLingua & ",lang_2,lang_1,lang_3,lang_4,lang_5,lang_6,lang_16 FROM tblCaptions" & " ORDER BY lnID"
        galileoComm = New OleDb.OleDbCommand(comm, conn)
        reader = galileoComm.ExecuteReader()

        xID2.Clear()
        xCaptions.Clear()

        xID2_IT.Clear()
        xCaptions_IT.Clear()

        xID2_EN.Clear()
        xCaptions_EN.Clear()

        xID2_DE.Clear()
        xCaptions_DE.Clear()

        xID2_FR.Clear()
        xCaptions_FR.Clear()

        xID2_ES.Clear()
        xCaptions_ES.Clear()

        xID2_RU.Clear()
        xCaptions_RU.Clear()

        xID2_PT.Clear()
        xCaptions_PT.Clear()

        While reader.Read()
            xID2.Add(reader.Item(0).ToString)
            If reader.Item(1).ToString = "" Then
                xCaptions.Add(reader.Item(2).ToString)
            Else
                xCaptions.Add(reader.Item(1).ToString)
            End If

            xID2_EN.Add(reader.Item(0).ToString)
            If reader.Item(2).ToString = "" Then
                xCaptions_EN.Add(reader.Item(2).ToString)
            Else
                xCaptions_EN.Add(reader.Item(2).ToString)

            End If


            xID2_IT.Add(reader.Item(0).ToString)
            If reader.Item(3).ToString = "" Then
                xCaptions_IT.Add(reader.Item(2).ToString)
            Else
                xCaptions_IT.Add(reader.Item(3).ToString)
            End If

            xID2_DE.Add(reader.Item(0).ToString)
            If reader.Item(4).ToString = "" Then
                xCaptions_DE.Add(reader.Item(2).ToString)
            Else
                xCaptions_DE.Add(reader.Item(4).ToString)

            End If

            xID2_FR.Add(reader.Item(0).ToString)
            If reader.Item(5).ToString = "" Then
                xCaptions_FR.Add(reader.Item(2).ToString)
            Else
                xCaptions_FR.Add(reader.Item(5).ToString)
            End If


            xID2_ES.Add(reader.Item(0).ToString)
            If reader.Item(6).ToString = "" Then
                xCaptions_ES.Add(reader.Item(2).ToString)
            Else
                xCaptions_ES.Add(reader.Item(6).ToString)
            End If

            xID2_RU.Add(reader.Item(0).ToString)
            If reader.Item(7).ToString = "" Then
                xCaptions_RU.Add(reader.Item(2).ToString)
            Else
                xCaptions_RU.Add(reader.Item(7).ToString)
            End If

            xID2_PT.Add(reader.Item(0).ToString)
            If reader.Item(8).ToString = "" Then
                xCaptions_PT.Add(reader.Item(2).ToString)
            Else
                xCaptions_PT.Add(reader.Item(8).ToString)
            End If
        End While
        reader.Close()

        ' A third pass over tblCaptions keeps the selected-language text (with the lang_2
        ' fallback) beside the raw lang_2 text; Desc2EN needs this pair for its reverse lookup.
        comm = "SELECT lnID, lang_" & IDLingua & ", lang_2 FROM tblCaptions" & " ORDER BY lnID"
        galileoComm = New OleDb.OleDbCommand(comm, conn)
        reader = galileoComm.ExecuteReader()
        xID3.Clear()
        xCaptionsEng.Clear()
        xCaptionsLing.Clear()
        While reader.Read()
            xID3.Add(reader.Item(0).ToString)
            If reader.Item(1).ToString = "" Then
                xCaptionsLing.Add(reader.Item(2).ToString)
            Else
                xCaptionsLing.Add(reader.Item(1).ToString)
            End If
            ' Added without any check, so xCaptionsEng can hold an empty string wherever lang_2 is
            ' empty.
            xCaptionsEng.Add(reader.Item(2).ToString)
        End While
        reader.Close()

        conn.Close()
        Return 0
    End Function

End Class
