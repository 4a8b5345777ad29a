''' <summary>
''' Holds the configuration that Booster and Eco inherit. Per-slot values are kept in parallel
''' two-element arrays indexed 0 and 1, alongside scalar values such as t0, OH and Q. Each indexed
''' property reads or writes element i of its own array, so one i selects the same slot across CN,
''' FS, VS, Capa, F, StepParz and MaxFreq. No property checks or derives a value: what is set is
''' returned unchanged, and an i outside 0 to 1 throws IndexOutOfRangeException.
''' </summary>
Public Class MT

    ''' <summary>
    ''' Each array declared with (1) has two elements, 0 and 1.
    ''' </summary>
    Private xCN(1) As Integer
    Private xFS(1) As Integer
    Private xVS(1) As Integer
    Private xFSinput(1) As Integer
    Private xVSinput(1) As Integer
    Private xCapa(1) As Integer
    Private xF(1) As Double
    Private xMaxFreq(1) As Double
    Private xStepParz(1) As Integer
    Private xisCapaFlex As Boolean
    Private xckC2 As Boolean
    Private xt0 As Double
    Private xOH As Double
    Private xPOH As Double
    Private xEvOH As Double
    Private xQtarget As Double
    Private xQ As Double
    Private xIHEOH As Double
    ''' <summary>
    ''' The constructor gives both slots CN, FS, VS and Capa 0, F 50.0 and StepParz 100. FSinput,
    ''' VSinput and MaxFreq are not touched, so they keep the default 0. Q and Qtarget also stay 0,
    ''' and isCapaFlex stays False.
    ''' </summary>
    Public Sub New()
        For i = 0 To 1
            xCN(i) = 0
            xFS(i) = 0
            xVS(i) = 0
            xCapa(i) = 0
            xF(i) = 50.0#
            xStepParz(i) = 100
        Next
        xckC2 = False
        xt0 = -10
        xOH = 10
        xPOH = 0
        xEvOH = 10
        xIHEOH = 0
    End Sub

    ''' <summary>
    ''' Being the default property, CN lets an MT instance m be indexed directly, so m(0) is CN(0).
    ''' </summary>
    Default Public Property CN(ByVal i As Integer) As Integer
        Get
            CN = xCN(i)
        End Get
        Set(ByVal value As Integer)
            xCN(i) = value
        End Set
    End Property
    ' Other names the callers use for the compressor index CN(i).
    Public ReadOnly Property IDComp(ByVal i As Integer) As Integer
        Get
            ' This alias reads the same element as CN(i). It and the next three aliases have no
            ' setter, so a change must go through CN or the default index.
            Return xCN(i)
        End Get
    End Property
    Public ReadOnly Property Comp(ByVal i As Integer) As Integer
        Get
            Return xCN(i)
        End Get
    End Property
    Public ReadOnly Property Compressor(ByVal i As Integer) As Integer
        Get
            Return xCN(i)
        End Get
    End Property
    Public ReadOnly Property Compressori(ByVal i As Integer) As Integer
        Get
            Return xCN(i)
        End Get
    End Property
    ''' <summary>
    ''' FS and FSinput are separate arrays, as are VS and VSinput, so setting one of a pair leaves
    ''' the other unchanged.
    ''' </summary>
    Public Property FS(ByVal i As Integer) As Integer
        Get
            FS = xFS(i)
        End Get
        Set(ByVal value As Integer)
            xFS(i) = value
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
    Public Property FSinput(ByVal i As Integer) As Integer
        Get
            FSinput = xFSinput(i)
        End Get
        Set(ByVal value As Integer)
            xFSinput(i) = value
        End Set
    End Property
    Public Property VSinput(ByVal i As Integer) As Integer
        Get
            VSinput = xVSinput(i)
        End Get
        Set(ByVal value As Integer)
            xVSinput(i) = value
        End Set
    End Property
    Public Property Capa(ByVal i As Integer) As Integer
        Get
            Capa = xCapa(i)
        End Get
        Set(ByVal value As Integer)
            xCapa(i) = value
        End Set
    End Property
    ''' <summary>
    ''' F starts at 50.0 for both slots, while MaxFreq has no constructor default and reads 0 until
    ''' set. Nothing here keeps F at or below MaxFreq.
    ''' </summary>
    Public Property F(ByVal i As Integer) As Double
        Get
            F = xF(i)
        End Get
        Set(ByVal value As Double)
            xF(i) = value
        End Set
    End Property
    Public Property StepParz(ByVal i As Integer) As Integer
        Get
            StepParz = xStepParz(i)
        End Get
        Set(ByVal value As Integer)
            xStepParz(i) = value
        End Set
    End Property
    Public Property isCapaFlex() As Boolean
        Get
            Return xisCapaFlex
        End Get
        Set(ByVal value As Boolean)
            xisCapaFlex = value
        End Set
    End Property
    ''' <summary>
    ''' C2 is a plain flag stored in xckC2. It does not read or change slot 1 of any array.
    ''' </summary>
    Public Property C2() As Boolean
        Get
            C2 = xckC2
        End Get
        Set(ByVal value As Boolean)
            xckC2 = value
        End Set
    End Property
    ''' <summary>
    ''' The constructor sets t0 to -10, OH and EvOH to 10, and POH and IHEOH to 0.
    ''' </summary>
    Public Property t0() As Double
        Get
            t0 = xt0
        End Get
        Set(ByVal value As Double)
            xt0 = value
        End Set
    End Property
    Public Property OH() As Double
        Get
            OH = xOH
        End Get
        Set(ByVal value As Double)
            xOH = value
        End Set
    End Property
    Public Property EvOH() As Double
        Get
            EvOH = xEvOH
        End Get
        Set(ByVal value As Double)
            xEvOH = value
        End Set
    End Property
    Public Property POH() As Double
        Get
            POH = xPOH
        End Get
        Set(ByVal value As Double)
            xPOH = value
        End Set
    End Property
    ''' <summary>
    ''' Q and Qtarget are independent fields, and nothing here compares or links them.
    ''' </summary>
    Public Property Q() As Double
        Get
            Q = xQ
        End Get
        Set(ByVal value As Double)
            xQ = value
        End Set
    End Property
    Public Property Qtarget() As Double
        Get
            Qtarget = xQtarget
        End Get
        Set(ByVal value As Double)
            xQtarget = value
        End Set
    End Property
    Public Property IHEOH() As Double
        Get
            IHEOH = xIHEOH
        End Get
        Set(ByVal value As Double)
            xIHEOH = value
        End Set
    End Property
    Public Property MaxFreq(ByVal i As Integer) As Double
        Get
            MaxFreq = xMaxFreq(i)
        End Get
        Set(ByVal value As Double)
            xMaxFreq(i) = value
        End Set
    End Property
End Class
