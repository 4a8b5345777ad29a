''' <summary>
''' Carries one result: an error text, three Double values and an array read and written through the
''' default indexed property hHR. The class only stores values and computes nothing.
''' </summary>
Public Class InfoSeasonal
    Private xInfoErrore As String
    Private xTamb As Double
    Private xQHR1 As Double
    Private xQHR2 As Double
    Private xhHR() As Double

    Public Sub New()
        xTamb = 0
        xInfoErrore = ""
        xQHR1 = 0
        xQHR2 = 0
        ' ReDim xhHR(1) gives two elements, indices 0 and 1, both 0.0. Any other index throws
        ' IndexOutOfRangeException.
        ReDim xhHR(1)
    End Sub

    Public Sub New(ByVal InfoErrore As String, ByVal QHR1 As Double, ByVal QHR2 As Double, ByVal hHR() As Double, ByVal Tamb As Double)
        xInfoErrore = InfoErrore
        xTamb = Tamb
        xQHR1 = QHR1
        xQHR2 = QHR2
        ' Keeps the caller's array itself, not a copy. Writes through hHR are therefore seen in
        ' the caller's array and the other way round, and that array's length sets the valid
        ' indices.
        xhHR = hHR
    End Sub

    Public Property InfoErrore() As String
        Get
            InfoErrore = xInfoErrore
        End Get
        Set(ByVal value As String)
            xInfoErrore = value
        End Set
    End Property
    Public Property Tamb() As Double
        Get
            Tamb = xTamb
        End Get
        Set(ByVal value As Double)
            xTamb = value
        End Set
    End Property
    Public Property QHR1() As Double
        Get
            QHR1 = xQHR1
        End Get
        Set(ByVal value As Double)
            xQHR1 = value
        End Set
    End Property
    Public Property QHR2() As Double
        Get
            QHR2 = xQHR2
        End Get
        Set(ByVal value As Double)
            xQHR2 = value
        End Set
    End Property
    ''' <summary>
    ''' As the default property, info(i) reads or writes element i directly.
    ''' </summary>
    Default Public Property hHR(ByVal i As Integer) As Double
        Get
            hHR = xhHR(i)
        End Get
        Set(ByVal value As Double)
            xhHR(i) = value
        End Set
    End Property

End Class
