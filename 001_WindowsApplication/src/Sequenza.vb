''' <summary>
''' Describes one two-slot combination: per-slot values in two-element arrays indexed 0 and 1, plus
''' one total MassFlow. Each constructor fills a different subset and leaves the rest at the Integer
''' or Double default 0, so which values are meaningful depends on which constructor built the
''' object. The properties only read or write element i, and an i outside 0 to 1 throws.
''' </summary>
Public Class Sequenza

    Private xC(1) As Integer
    Private xFreq(1) As Integer
    Private xStep(1) As Integer
    Private xFS(1) As Integer
    Private xVS(1) As Integer
    Private xCAPA(1) As Integer
    Private xMassFlow As Double

    Public Sub New()
        ' The parameterless form marks both slots with -1, while FS, VS and CAPA stay 0.
        xC(0) = -1
        xC(1) = -1
        xFreq(0) = 0
        xFreq(1) = 0
        xStep(0) = 0
        xStep(1) = 0
        xMassFlow = 0
    End Sub
    ''' <summary>
    ''' This form sets slots, frequencies and total mass flow and fixes both steps at 100. FS, VS
    ''' and CAPA are left at 0.
    ''' </summary>
    Public Sub New(ByVal C1 As Integer, ByVal C2 As Integer, ByVal Freq1 As Integer, ByVal Freq2 As Integer, ByVal MTot As Double)
        xC(0) = C1
        xC(1) = C2
        xFreq(0) = Freq1
        xFreq(1) = Freq2
        xStep(0) = 100
        xStep(1) = 100
        xMassFlow = MTot
    End Sub
    ''' <summary>
    ''' This form sets FS, VS and Freq, zeroes CAPA and sets both steps to 100. MassFlow is left at
    ''' 0, so a sequence built here carries no mass flow until one is assigned.
    ''' </summary>
    Public Sub New(ByVal C1 As Integer, ByVal C2 As Integer, ByVal FS1 As Integer, ByVal FS2 As Integer, ByVal VS1 As Integer, ByVal VS2 As Integer, ByVal Freq1 As Integer, ByVal Freq2 As Integer)
        xC(0) = C1
        xC(1) = C2
        xFS(0) = FS1
        xFS(1) = FS2
        xVS(0) = VS1
        xVS(1) = VS2
        xFreq(0) = Freq1
        xFreq(1) = Freq2
        xCAPA(0) = 0
        xCAPA(1) = 0
        xStep(0) = 100
        xStep(1) = 100
    End Sub

    ''' <summary>
    ''' This form takes FS, CAPA and the steps from the caller, fixes Freq at 50 for both slots and
    ''' zeroes VS. MassFlow stays 0.
    ''' </summary>
    Public Sub New(ByVal C1 As Integer, ByVal C2 As Integer, ByVal FS1 As Integer, ByVal FS2 As Integer, ByVal CAPA1 As Integer, ByVal CAPA2 As Integer, ByVal isCapaFlex As Boolean, ByVal Step1 As Integer, ByVal Step2 As Integer)
        xC(0) = C1
        xC(1) = C2
        xFS(0) = FS1
        xFS(1) = FS2
        xVS(0) = 0
        xVS(1) = 0
        xFreq(0) = 50
        xFreq(1) = 50
        xCAPA(0) = CAPA1
        xCAPA(1) = CAPA2
        xStep(0) = Step1
        xStep(1) = Step2

    End Sub
    Default Public Property CN(ByVal i As Integer) As Integer
        Get
            CN = xC(i)
        End Get
        Set(ByVal value As Integer)
            xC(i) = value
        End Set
    End Property
    ''' <summary>
    ''' Freq stores Integer values, so a fractional frequency assigned here is rounded to a whole
    ''' number by implicit conversion.
    ''' </summary>
    Public Property Freq(ByVal i As Integer) As Integer
        Get
            Freq = xFreq(i)
        End Get
        Set(ByVal value As Integer)
            xFreq(i) = value
        End Set
    End Property
    ''' <summary>
    ''' capStep is the accessor for the xStep array, which the constructors set to 100 or to the
    ''' given Step values.
    ''' </summary>
    Public Property capStep(ByVal i As Integer) As Integer
        Get
            capStep = xStep(i)
        End Get
        Set(ByVal value As Integer)
            xStep(i) = value
        End Set
    End Property

    Public Property FS(ByVal i As Integer) As Integer
        Get
            FS = xFS(i)
        End Get
        Set(ByVal value As Integer)
            xFS(i) = value
        End Set
    End Property

    Public Property CAPA(ByVal i As Integer) As Integer
        Get
            CAPA = xCAPA(i)
        End Get
        Set(ByVal value As Integer)
            xCAPA(i) = value
        End Set
    End Property

    Public Property VS(ByVal i As Integer) As Integer
        Get
            VS = xVS(i)
        End Get
        Set(ByVal value As Integer)
            xVS(i) = value
        End Set
    End Property
    Public Property MassFlow() As Double
        Get
            Return xMassFlow
        End Get
        Set(ByVal value As Double)
            xMassFlow = value
        End Set
    End Property
End Class
