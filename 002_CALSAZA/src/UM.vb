' Holds one physical quantity with several alternative units, each stored as a name, a factor Fx
' and an offset Fp at the same list position. Index picks the current unit and Precision the
' digits after the point. The conversion methods map a base value with the linear rule value * Fx
' + Fp and back again. Add must be called before a slot can be set.
Imports System.Data.OleDb
Public Class UM
    Public Const MECHANICAL_POWER As Integer = 1, TEMPERATURE As Integer = 5, TEMPERATURE_DIFF As Integer = 6 ' indices into gbUM
    Private xkey As Integer                 ' Etichetta di identificazione
    Private xUnitàBase As String
    Private xlblDescription As String
    Private xIndex As Integer               ' Unita corrente
    Private xPrecision As Integer           ' Number of digits after the period

    ''' <summary>
    ''' These three lists are parallel and indexed by unit position. Add appends to all three at
    ''' once, so they stay the same length. The indexed setters can only replace an existing slot; a
    ''' position at or beyond Count throws.
    ''' </summary>
    Private xUnità As New List(Of String)
    Private x_Fx As New List(Of Double)
    Private x_Fp As New List(Of Double)

    Public Property Index() As Integer
        Get
            Return xIndex
        End Get
        Set(ByVal value As Integer)
            xIndex = value
        End Set
    End Property

    Public Property Precision() As Integer
        Get
            Return xPrecision
        End Get
        Set(ByVal value As Integer)
            xPrecision = value
        End Set
    End Property

    Public Property key() As Integer
        Get
            Return xkey
        End Get
        Set(ByVal value As Integer)
            xkey = value
        End Set
    End Property

    Public Property Unità(ByVal i As Integer) As String
        Get
            Return xUnità(i)
        End Get
        Set(ByVal value As String)
            xUnità(i) = value
        End Set
    End Property

    ''' <summary>
    ''' Name of the current unit. Reading it with an Index outside 0 to Count - 1 throws.
    ''' </summary>
    Public ReadOnly Property Unità() As String
        Get
            Return xUnità(Index)
        End Get
    End Property

    ''' <summary>Name of the k-th unit of this quantity (list(k)).</summary>
    Default Public ReadOnly Property Item(ByVal k As Integer) As String
        Get
            Return xUnità(k)
        End Get
    End Property

    Public Property UnitàBase() As String
        Get
            Return xUnitàBase
        End Get
        Set(value As String)
            xUnitàBase = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return xlblDescription
        End Get
        Set(value As String)
            xlblDescription = value
        End Set
    End Property

    Public Property Fx(ByVal i As Integer) As Double
        Get
            Return x_Fx(i)
        End Get
        Set(ByVal value As Double)
            x_Fx(i) = value
        End Set
    End Property

    Public Property Fp(ByVal i As Integer) As Double
        Get
            Return x_Fp(i)
        End Get
        Set(ByVal value As Double)
            x_Fp(i) = value
        End Set
    End Property

    ''' <summary>
    ''' A new slot starts with factor 0, offset 0 and an empty name. Fx must be set before
    ''' ReverseCustomUM is used, since dividing a Double by 0 gives Infinity or NaN.
    ''' </summary>
    Public Sub Add()
        x_Fp.Add(0)
        x_Fx.Add(0)
        xUnità.Add("")
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return xUnità.Count
        End Get
    End Property

    ''' <summary>
    ''' Example: Fx 1.8, Fp 32, Precision 1 and value 21.37 give 38.466 + 32 = 70.466, which rounds
    ''' to 70.5. Math.Round rounds midpoints to even.
    ''' </summary>
    Public Function CustomUM(ByVal value As Double) As Double
        Return Math.Round(value * x_Fx(xIndex) + x_Fp(xIndex), xPrecision)
    End Function

    ''' <summary>
    ''' This is the same linear map as CustomUM without rounding, so results keep full precision.
    ''' </summary>
    Public Function CustomUMPoly(ByVal value As Double) As Double
        Return value * x_Fx(xIndex) + x_Fp(xIndex)
    End Function

    ''' <summary>
    ''' Inverse of CustomUMPoly. With Fx 1.8 and Fp 32, a value of 70.466 gives 38.466 / 1.8 =
    ''' 21.37.
    ''' </summary>
    Public Function ReverseCustomUM(ByVal value As Double) As Double
        Return (value - x_Fp(xIndex)) / x_Fx(xIndex)
    End Function

    ''' <summary>
    ''' The rounded number is formatted with the current culture, followed by a space and the unit
    ''' name, for example "70.5 °F".
    ''' </summary>
    Public Function CustomUMs(ByVal value As Double) As String
        Return (Math.Round(value * x_Fx(xIndex) + x_Fp(xIndex), xPrecision)).ToString & " " & xUnità(xIndex)
    End Function


End Class
