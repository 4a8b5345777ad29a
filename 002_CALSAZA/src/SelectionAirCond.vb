''' <summary>
''' Keeps an ordered list of candidate units, each a name with a yield (Resa) and a Tc value, filled
''' through addNew and searched by FindBest. SelectionAirCond is the bare record, and
''' ListaSelectionAirCond exposes its fields by position.
''' </summary>
Public Class SelectionAirCond
    '
    Public xNomeUnità As String
    Public xResaUnità As Double
    Public xTcUnità As Double
    '

End Class
''' <summary>
''' lista degli unità selezionati [modello dell'unità,resa,tc] in genere è un dato per pressurelevel
''' </summary>
''' <remarks></remarks>
Public Class ListaSelectionAirCond
    '
    Private xLista As List(Of SelectionAirCond)
    '
    Public Sub New()
        xLista = New List(Of SelectionAirCond)
    End Sub
    Default Public ReadOnly Property NomeUnità(ByVal i As Integer) As String
        Get
            Return xLista(i).xNomeUnità
        End Get
    End Property
    Public ReadOnly Property ResaUnità(ByVal i As Integer) As Double
        Get
            Return xLista(i).xResaUnità
        End Get
    End Property
    Public ReadOnly Property TcUnità(ByVal i As Integer) As Double
        Get
            Return xLista(i).xTcUnità
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Return xLista.Count
        End Get
    End Property
    '
    Public Sub addNew(Name As String, Resa As Double, Tc As Double)
        '
        xLista.Add(New SelectionAirCond)
        Dim QQ As SelectionAirCond = xLista.Last
        With QQ
            .xNomeUnità = Name
            .xResaUnità = Resa
            .xTcUnità = Tc
        End With
        QQ = Nothing
        '
    End Sub
    ''' <summary>
    ''' Scans in insertion order and returns the first entry whose yield is strictly greater than
    ''' QTarget, or -1 when there is none, so an exact match is skipped. With yields 5, 8 and 12 and
    ''' target 8, the result is 2. After Exit For, i equals index, so returning i gives the same
    ''' value.
    ''' </summary>
    Public Function FindBest(ByVal QTarget As Double) As Integer
        'trova l'elemento la cui resa è la più vicina alla resa richiesta
        Dim i As Integer
        Dim index As Integer
        '
        index = -1
        For i = 0 To xLista.Count - 1
            If xLista(i).xResaUnità > QTarget Then
                index = i
                Exit For
            End If
        Next
        If index = -1 Then Return -1
        '
        Return i
        '
    End Function
    '
    Public Sub Clear()
        xLista.Clear()
    End Sub
    '
End Class
