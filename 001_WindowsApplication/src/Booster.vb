Public Class Booster
    Inherits MT
    ''' <summary>
    ''' The level is exposed through MTBooster and starts at 1.
    ''' </summary>
    Private xB_level As Integer = 1
    Private xDOT As Double = 0
    Private xIsDOT As Boolean
    ''' <summary>
    ''' This empty constructor still calls MT.New, so the MT defaults apply. DesuperheaterOT starts
    ''' at 0 and isDOT starts False.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Property MTBooster() As Integer
        Get
            MTBooster = xB_level
        End Get
        Set(ByVal value As Integer)
            xB_level = value
        End Set
    End Property
    ''' <summary>
    ''' Valore target dell Desuperheating
    ''' </summary>
    Public Property DesuperheaterOT() As Double
        Get
            DesuperheaterOT = xDOT
        End Get
        Set(ByVal value As Double)
            xDOT = value
        End Set
    End Property
    ''' <summary>
    ''' Aggiungi l'iniezione di DOT o meno per la riduzione della temperatura di mandata del compressore
    ''' </summary>
    Public Property isDOT() As Boolean
        Get
            Return xIsDOT
        End Get
        Set(ByVal value As Boolean)
            xIsDOT = value
        End Set
    End Property
End Class
