' Stand-in for Excel's automation object "Excel.Application", which TecData's performance catalogue and
' performance export reach late-bound through CreateObject("Excel.Application"). There is no COM under Mono;
' its CreateObject makes the class of the program whose ProgId attribute (or full name) is the one asked for,
' which is this one. Only what the code calls: Workbooks.Add, Sheets(n).Delete, Worksheets.Add, Name,
' Cells(r, c).Value, Cells(r, c).Interior.ColorIndex and Visible. It keeps the cells; made visible, it writes
' each sheet that holds cells as a tab-separated text file into the user's documents and says where.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks
        Private xVisible As Boolean

        Public Property Visible As Boolean
            Get
                Return xVisible
            End Get
            Set(value As Boolean)
                If value And Not xVisible Then MsgBox(Salva(), MsgBoxStyle.Information, "Excel")
                xVisible = value
            End Set
        End Property

        ''' <summary>Writes Book_Sheet.txt files (cells by row, columns by TAB) and lists them.</summary>
        Private Function Salva() As String
            Dim cartella As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            If cartella = "" Then cartella = Path.GetTempPath()
            Dim testo As String = ""
            For Each wb As Workbook In Workbooks.Lista
                For Each ws As Worksheet In wb.Sheets.Lista
                    If ws.Celle.Count = 0 Then Continue For
                    Dim nome As String = Path.Combine(cartella, wb.Name & "_" & ws.Name & ".txt")
                    File.WriteAllText(nome, ws.Testo())
                    testo &= nome & vbCrLf
                Next
            Next
            Return If(testo = "", "Empty workbook: nothing saved.", "Workbook saved as tab-separated text:" & vbCrLf & testo)
        End Function
    End Class

    Public Class Workbooks
        Friend ReadOnly Lista As New List(Of Workbook)

        ''' <summary>A new workbook with three empty sheets, as Excel makes it.</summary>
        Public Function Add() As Workbook
            Dim wb As New Workbook("Book" & Now.ToString("yyyyMMdd_HHmmss") & "_" & (Lista.Count + 1))
            Lista.Add(wb)
            Return wb
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Name As String
        Public ReadOnly Property Sheets As New Sheets

        Friend Sub New(nome As String)
            Name = nome
            For n As Integer = 1 To 3
                Sheets.Lista.Add(New Worksheet(Sheets) With {.Name = "Sheet" & n})
            Next
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return Sheets
            End Get
        End Property
    End Class

    Public Class Sheets
        Friend ReadOnly Lista As New List(Of Worksheet)

        ''' <summary>1-based, as in Excel.</summary>
        Default Public ReadOnly Property Item(index As Integer) As Worksheet
            Get
                Return Lista(index - 1)
            End Get
        End Property

        ''' <summary>The new sheet goes before the active (first) one, as Excel's Add does.</summary>
        Public Function Add() As Worksheet
            Dim ws As New Worksheet(Me) With {.Name = "Sheet" & (Lista.Count + 1)}
            Lista.Insert(0, ws)
            Return ws
        End Function
    End Class

    Public Class Worksheet
        Public Property Name As String
        Friend ReadOnly Celle As New SortedDictionary(Of Tuple(Of Integer, Integer), Range)
        Private ReadOnly xFogli As Sheets

        Friend Sub New(fogli As Sheets)
            xFogli = fogli
        End Sub

        Public ReadOnly Property Cells(row As Integer, column As Integer) As Range
            Get
                Dim chiave = Tuple.Create(row, column)
                If Not Celle.ContainsKey(chiave) Then Celle(chiave) = New Range
                Return Celle(chiave)
            End Get
        End Property

        Public Sub Delete()
            xFogli.Lista.Remove(Me)
        End Sub

        Friend Function Testo() As String
            Dim righe As New System.Text.StringBuilder
            Dim r As Integer = 1, c As Integer = 1
            For Each cella In Celle
                If cella.Value.Value Is Nothing Then Continue For
                While r < cella.Key.Item1
                    righe.AppendLine() : r += 1 : c = 1
                End While
                While c < cella.Key.Item2
                    righe.Append(vbTab) : c += 1
                End While
                righe.Append(Convert.ToString(cella.Value.Value))
            Next
            Return righe.AppendLine().ToString()
        End Function
    End Class

    Public Class Range
        Public Property Value As Object
        Public ReadOnly Property Interior As New Interior
    End Class

    Public Class Interior
        Public Property ColorIndex As Integer
    End Class

End Namespace
