' A PictureBox that turns data values into pixel positions: X spans MinX to MaxX plus a left
' border, and Y spans MaxY down to MinY plus a bottom border, flipped so that larger values sit
' higher. Every limit or border setter, and each resize, calls ReScale to recompute both scale
' factors, which X and Y then use. CalcXhp and CalcYhp map values through the scales and
' intercepts shared in LibreriaGrafico, and CalcH and CalcP invert them with rounding.
Imports System.Windows.Forms

Public Class MyPictureBox

    Inherits PictureBox

    Sub New()
        MyBase.New()

    End Sub

    Dim xMinX As Double = 100
    Dim xMaxX As Double = 600
    Dim xMinY As Double = 10
    Dim xMaxY As Double = 120

    Dim BordoX As Double = 30
    Dim BordoY As Double = 10

    ''' <summary>
    ''' These are worked out from the starting size, with the borders. After that, ReScale changes
    ''' them, and it is called again whenever the control is resized.
    ''' </summary>
    Dim xScalarX As Double = Width / (xMaxX - xMinX + BordoX)
    ''' <summary>
    ''' The divisor is negative with the defaults (10 - 120 - 10 = -120), so with a Height of 240
    ''' the factor is -2, and pixel Y falls as the value rises.
    ''' </summary>
    Dim xScalarY As Double = Height / (xMinY - xMaxY - BordoY)

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        Call ReScale()
    End Sub

    Private Sub ReScale()
        ' The defaults give 600 - 100 + 30 = 530 units, so a width of 530 pixels gives a factor of
        ' 1.
        xScalarX = Width / (xMaxX - xMinX + BordoX)
        xScalarY = Height / (xMinY - xMaxY - BordoY)
    End Sub

    ''' <summary>
    ''' Any of the limit or border setters, or a resize, overwrites a value set here.
    ''' </summary>
    Public Property ScalarX() As Double
        Get
            Return xScalarX
        End Get
        Set(ByVal value As Double)
            xScalarX = value
        End Set
    End Property

    Public Property ScalarY() As Double
        Get
            Return xScalarY
        End Get
        Set(ByVal value As Double)
            xScalarY = value
        End Set
    End Property

    Public Property MinX() As Double
        Get
            Return xMinX
        End Get
        Set(ByVal value As Double)
            xMinX = value
            Call ReScale()
        End Set
    End Property

    Public Property MinY() As Double
        Get
            Return xMinY
        End Get
        Set(ByVal value As Double)
            xMinY = value
            Call ReScale()
        End Set
    End Property

    Public Property MaxX() As Double
        Get
            Return xMaxX
        End Get
        Set(ByVal value As Double)
            xMaxX = value
            Call ReScale()
        End Set
    End Property

    Public Property MaxY() As Double
        Get
            Return xMaxY
        End Get
        Set(ByVal value As Double)
            xMaxY = value
            Call ReScale()
        End Set
    End Property
    Public Property BordoXX() As Double
        Get
            Return BordoX
        End Get
        Set(ByVal value As Double)
            BordoX = value
            Call ReScale()
        End Set
    End Property

    Public Property BordoYY() As Double
        Get
            Return BordoY
        End Get
        Set(ByVal value As Double)
            BordoY = value
            Call ReScale()
        End Set
    End Property

    Public Function X(valueX As Double) As Double
        ' Subtracting MinX and adding BordoX places MinX BordoX units in from the left edge. With
        ' a factor of 1, valueX = 100 gives 30.
        X = xScalarX * (valueX - MinX + BordoX)
    End Function

    Public Function Y(valueY As Double) As Double
        ' MaxY maps to 0, the top edge. With a factor of -2, valueY = 10 gives -2 * (10 - 120) =
        ' 220. That leaves 20 pixels of bottom border in a height of 240.
        Y = xScalarY * (valueY - MaxY)
    End Function

    Function CalcXhp(ByVal value As Double) As Double
        CalcXhp = value * LibreriaGrafico.gbHPScalaX + LibreriaGrafico.gbHPIntercettaX
    End Function

    Function CalcYhp(ByVal value As Double) As Double
        ' The value is negated so that larger values go upward on screen.
        CalcYhp = -value * LibreriaGrafico.gbHPScalaY + LibreriaGrafico.gbHPIntercettaY
    End Function

    Function CalcH(ByVal value As Double) As Double
        ' This inverts CalcXhp. Math.Round sends midpoints to the even whole number.
        CalcH = Math.Round((value - LibreriaGrafico.gbHPIntercettaX) / LibreriaGrafico.gbHPScalaX)
    End Function

    Function CalcP(ByVal value As Double) As Double
        ' This inverts CalcYhp, so the sign is flipped to match its negation.
        CalcP = Math.Round((LibreriaGrafico.gbHPIntercettaY - value) / LibreriaGrafico.gbHPScalaY)
    End Function

End Class
