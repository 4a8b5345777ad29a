' Maps data values to pixel coordinates for drawing on a picture box. The range fields (MinX,
' MaxX, MinY, MaxY) and the two borders set two scale factors. ReScale recomputes those factors
' whenever a range, a border or the control size changes, and X and Y then apply them to single
' values. The Y scale is negative, so larger values land higher on screen, with MaxY at pixel row
' 0.
Option Explicit On
Option Strict On
Option Infer Off
Imports System.Drawing.Drawing2D

Public Class MyPictureBox
    Inherits PictureBox
    ''' <summary>
    ''' Default data range; X from 100 to 600 plus a 30-unit left border spans 530 units
    ''' horizontally.
    ''' </summary>
    Dim xMinX As Double = 100
    Dim xMaxX As Double = 600
    Dim xMinY As Double = 10
    Dim xMaxY As Double = 120

    Dim BordoX As Double = 30
    Dim BordoY As Double = 10

    ''' <summary>
    ''' Computed from the control's size at construction; OnResize and the range setters replace
    ''' these values, so they last only until the first rescale.
    ''' </summary>
    Dim xScalarX As Double = Width / (xMaxX - xMinX + BordoX)
    Dim xScalarY As Double = Height / (xMinY - xMaxY - BordoY)

    Sub New()

    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        ReScale()
    End Sub

    ''' <summary>
    ''' The range and border setters and a resize call this. A zero
    ''' denominator gives an infinite scale, not an exception.
    ''' </summary>
    Private Sub ReScale()
        xScalarX = Me.Width / (xMaxX - xMinX + BordoX)
        xScalarY = Me.Height / (xMinY - xMaxY - BordoY)
    End Sub

    ''' <summary>
    ''' A scale set directly is not kept: the next range, border or size change overwrites it
    ''' through ReScale.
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
            ReScale()
        End Set
    End Property

    Public Property MinY() As Double
        Get
            Return xMinY
        End Get
        Set(ByVal value As Double)
            xMinY = value
            ReScale()
        End Set
    End Property

    Public Property MaxX() As Double
        Get
            Return xMaxX
        End Get
        Set(ByVal value As Double)
            xMaxX = value
            ReScale()
        End Set
    End Property

    Public Property MaxY() As Double
        Get
            Return xMaxY
        End Get
        Set(ByVal value As Double)
            xMaxY = value
            ReScale()
        End Set
    End Property

    Public Property BordoXX() As Double
        Get
            Return BordoX
        End Get
        Set(ByVal value As Double)
            BordoX = value
            ReScale()
        End Set
    End Property

    Public Property BordoYY() As Double
        Get
            Return BordoY
        End Get
        Set(ByVal value As Double)
            BordoY = value
            ReScale()
        End Set
    End Property

    Function X(valueX As Double) As Double
        ' Shifts by the border so MinX lands BordoX units in; with Width 530 and the defaults the
        ' scale is 1, so X(100)=30 and X(600)=530.
        Return xScalarX * (valueX - Me.MinX + Me.BordoX)
    End Function

    Function Y(valueY As Double) As Double
        ' With Height 130 and the defaults the scale is 130/(-120), so Y(120)=0 and Y(10)≈119.2,
        ' leaving the bottom border below MinY.
        Return xScalarY * (valueY - Me.MaxY)
    End Function
End Class
