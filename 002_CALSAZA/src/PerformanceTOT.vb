''' <summary>
''' The compressor rows of one system (up to six, 1-based: Item(1) is the first row added) and
''' their total, PTotalComp, built by DefineTotal.
''' </summary>
Public Class PerformanceTOT

    Private xColl As New List(Of Performance)
    Private xTotal As New Performance

    Default Public ReadOnly Property Item(i As Integer) As Performance
        Get
            Return xColl(i - 1)
        End Get
    End Property

    Public ReadOnly Property Coll(i As Integer) As Performance
        Get
            Return xColl(i - 1)
        End Get
    End Property

    Public ReadOnly Property PTotalComp As Performance
        Get
            Return xTotal
        End Get
    End Property

    Public ReadOnly Property CountSingleComp As Integer
        Get
            Return xColl.Count
        End Get
    End Property

    ''' <summary>Rows running with the economiser on.</summary>
    Public ReadOnly Property CountEcoPerformance As Integer
        Get
            Return xColl.Where(Function(p) p.isEco <> 0).Count
        End Get
    End Property

    Public Sub Clear()
        xColl.Clear()
        xTotal = New Performance
    End Sub

    Public Sub AddSingleComp()
        xColl.Add(New Performance)
    End Sub

    Public Sub DefineTotal()
        xTotal = New Performance
        xTotal.SumOf(xColl)
    End Sub

    ''' <summary>
    ''' Shares the target capacity (W) among the rows in proportion to their Ratio (equal shares when
    ''' no row has a positive Ratio); each row's CompressorSelection then sizes for its share.
    ''' </summary>
    Public Sub CalcSingleTarget(targetCapacity_W As Double)
        Dim sumRatio As Double = xColl.Sum(Function(p) Math.Max(0, p.Ratio))
        For Each p As Performance In xColl
            If sumRatio > 0 Then p.Target = targetCapacity_W * Math.Max(0, p.Ratio) / sumRatio Else p.Target = targetCapacity_W / xColl.Count
        Next
    End Sub

End Class
