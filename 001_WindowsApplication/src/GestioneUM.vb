' Fills the Index and Precision of each entry of a UMList from "index_precision" text pairs.
' RecuperaUMCustom reads them from UM2.txt in a given folder, and impostaUMStandard takes them
' from a built-in table. Both write position by position, so the UMList must already hold at least
' as many UM objects as there are pairs.
Imports System.IO

Module GestioneUM
    Public Sub InitUMCustom(ByRef gbUM As UMList, ByRef gbUnità() As String)

    End Sub

    Public Sub RecuperaUMCustom(ByVal PercorsoFile As String, ByRef UMLista As UMList)
        Dim fs As Integer = 0
        Dim fileStream As StreamReader
        Try
            ' If opening fails for any reason, the Catch creates UM2.txt with 21 default lines and
            ' then reopens it. Because StreamWriter with a path replaces an existing file, any
            ' file that was present but unreadable is overwritten.
            fileStream = New StreamReader(PercorsoFile & "\UM2.txt")
        Catch
            Dim sw As New StreamWriter(PercorsoFile & "\UM2.txt")
            Dim arr() As String = {"0_3", "1_0", "2_0", "0_2", "1_3", "0_2", "1_1", "0_2", "0_0", "0_0", "0_2", "0_2", "1_3", "2_0", "0_2", "0_2", "0_0", "0_3", "0_3", "0_3", "0_0"}
            For fs = 0 To arr.Count - 1
                sw.WriteLine(arr(fs))
            Next
            sw.Close()
            fileStream = New StreamReader(PercorsoFile & "\UM2.txt")
        End Try
        fs = 0
        Try
        ' Each line "a_b" sets entry fs: for "1_3", Index becomes 1 and Precision becomes 3 by
        ' implicit string-to-Integer conversion. The Finally closes the reader even if a line
        ' fails to parse or fs runs past the list.
        Do Until fileStream.Peek < 0
            Dim UMRiga As String = fileStream.ReadLine
            Dim arrUMRiga() As String = UMRiga.Split("_")
            UMLista(fs).Index = arrUMRiga(0)
            UMLista(fs).Precision = arrUMRiga(1)
            fs = fs + 1
        Loop
        Finally
        fileStream.Close()
        End Try

    End Sub
    Public Sub impostaUMStandard(ByRef UMLista As UMList)
        Dim fs As Integer = 0
        ' These are the same pairs as the default file except at positions 1 and 14. Entries 0 to
        ' 20 of UMLista are overwritten.
        Dim arr() As String = {"0_3", "0_3", "2_0", "0_2", "1_3", "0_2", "1_1", "0_2", "0_0", "0_0", "0_2", "0_2", "1_3", "2_0", "0_0", "0_2", "0_0", "0_3", "0_3", "0_3", "0_0"}
        For fs = 0 To arr.Count - 1
            Dim UMRiga As String = arr(fs)
            Dim arrUMRiga() As String = UMRiga.Split("_")
            UMLista(fs).Index = arrUMRiga(0)
            UMLista(fs).Precision = arrUMRiga(1)
        Next

    End Sub
End Module
