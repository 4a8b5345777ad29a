' Holds the settings of one model as a plain data object. Its scalar values are stored and
' returned unchanged by get/set properties, with no validation and no checks between them. Four
' string lists and one integer list can only grow through the Add methods and are read back by
' zero-based position. Nothing here loads or saves data; whoever fills an instance chooses the
' values and the order of the list entries.
Imports System.Data.OleDb

Public Class WelrevioModel
    ''' <summary>
    ''' Backing fields: until a setter runs, numeric fields hold 0, Boolean fields False and String
    ''' fields Nothing.
    ''' </summary>
    Private xKey As Integer
    Private xName As String
    Private xDescription As String
    Private xButtonTitle As String
    Private xFigure As String
    Private xTable As String
    Private xStartRef As String
    Private xTdis_max As Integer
    Private xOH_max As Integer
    Private xTe_Start As Single
    Private xTc_Start As Single
    Private xIsSub As Boolean
    Private xWithMotor As Boolean
    ''' <summary>
    ''' These lists are created with the instance and never cleared or replaced, so repeated Add
    ''' calls accumulate entries, duplicates included.
    ''' </summary>
    Private xAllowedRef As New List(Of String)
    Private xExternalApp As String
    Private xAllowedMotor As New List(Of String)
    Private xMotorFrequency As New List(Of Integer)
    Private xAllowedAlim As New List(Of String)
    Private xAllowedConn As New List(Of String)
    Private xDoc_list As String

    Public Property key() As Integer
        Get
            Return xKey
        End Get
        Set(ByVal value As Integer)
            xKey = value
        End Set
    End Property
    Public Property name() As String
        Get
            Return xName
        End Get
        Set(ByVal value As String)
            xName = value
        End Set
    End Property
    Public Property description() As String
        Get
            Return xDescription
        End Get
        Set(ByVal value As String)
            xDescription = value
        End Set
    End Property
    Public Property buttonTitle() As String
        Get
            Return xButtonTitle
        End Get
        Set(ByVal value As String)
            xButtonTitle = value
        End Set
    End Property
    Public Property figure() As String
        Get
            Return xFigure
        End Get
        Set(ByVal value As String)
            xFigure = value
        End Set
    End Property
    Public Property table() As String
        Get
            Return xTable
        End Get
        Set(ByVal value As String)
            xTable = value
        End Set
    End Property
    Public Property startRef() As String
        Get
            Return xStartRef
        End Get
        Set(ByVal value As String)
            xStartRef = value
        End Set
    End Property

    '11/06/2010
    Public Property OH_max() As Integer
        Get
            Return xOH_max
        End Get
        Set(ByVal value As Integer)
            xOH_max = value
        End Set
    End Property

    Public Property Tdis_max() As Integer
        Get
            Return xTdis_max
        End Get
        Set(ByVal value As Integer)
            xTdis_max = value
        End Set
    End Property


    Public Property Tc_Start() As Single
        Get
            Return xTc_Start
        End Get
        Set(ByVal value As Single)
            xTc_Start = value
        End Set
    End Property

    Public Property Te_Start() As Single
        Get
            Return xTe_Start
        End Get
        Set(ByVal value As Single)
            xTe_Start = value
        End Set
    End Property
    Public Property Doc_list() As String

        Get
            Return xDoc_list
        End Get
        Set(ByVal value As String)
            xDoc_list = value
        End Set
    End Property
    Public Property IsSub() As Boolean
        Get
            Return xIsSub
        End Get
        Set(ByVal value As Boolean)
            xIsSub = value
        End Set
    End Property

    Public Property WithMotor() As Boolean
        Get
            Return xWithMotor
        End Get
        Set(ByVal value As Boolean)
            xWithMotor = value
        End Set
    End Property

 Public Property ExternalApp() As String
        Get
            Return xExternalApp
        End Get
        Set(ByVal value As String)
            xExternalApp = value
        End Set
    End Property


    ''' <summary>
    ''' Appends to the end; the new entry's position, counted from 0, is the index ValueRef later
    ''' takes.
    ''' </summary>
    Public Sub AddRef(ByVal Item As String)
        xAllowedRef.Add(Item)
    End Sub
    Public ReadOnly Property CountRef() As Integer
        Get
            Return xAllowedRef.Count
        End Get
    End Property
    ''' <summary>
    ''' Default property, so an instance m can be read as m(i). i must lie between 0 and CountRef -
    ''' 1, or the list throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property ValueRef(ByVal i As Integer) As String
        Get
            Return xAllowedRef.Item(i)
        End Get
    End Property

    ''' <summary>
    ''' Motor, supply and frequency entries live in separate lists, so a given index refers to
    ''' matching entries across them only if callers add to each list in step.
    ''' </summary>
    Public Sub AddMotor(ByVal Item As String)
        xAllowedMotor.Add(Item)
    End Sub

    Public Sub AddAlim(ByVal Item As String)
        xAllowedAlim.Add(Item)
    End Sub

    Public Sub AddConn(ByVal Item As String)
        xAllowedConn.Add(Item)
    End Sub

    Public Sub AddFrequency(ByVal Item As Integer)
        xMotorFrequency.Add(Item)
    End Sub

    ''' <summary>
    ''' Counts only the motor list, which sets the valid range for ValueMotor.
    ''' </summary>
    Public ReadOnly Property CountMotor() As Integer
        Get
            Return xAllowedMotor.Count
        End Get
    End Property
    Public ReadOnly Property ValueMotor(ByVal i As Integer) As String
        Get
            Return xAllowedMotor.Item(i)
        End Get
    End Property
    ''' <summary>
    ''' Zero-based read with the same range rule as ValueRef; the bound is the number of AddAlim
    ''' calls made so far.
    ''' </summary>
    Public ReadOnly Property ValueAlim(ByVal i As Integer) As String
        Get
            Return xAllowedAlim.Item(i)
        End Get
    End Property

    ''' <summary>
    ''' Returns the frequency added by the (i+1)th AddFrequency call; out-of-range positions throw,
    ''' as in the other readers.
    ''' </summary>
    Public ReadOnly Property ValueFrequency(ByVal i As Integer) As Integer
        Get
            Return xMotorFrequency.Item(i)
        End Get
    End Property


End Class
