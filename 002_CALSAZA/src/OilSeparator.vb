''' <summary>
''' One separator model: scalar limits plus a list of (Mdef, Max_DispComp) pairs, one per database
''' row read for it.
''' </summary>
Public Class OilSeparator

#Region "Private Variable"
    Private xName As String
    Private xMax_OilFlow As Double
    Private xMax_NComp As Integer               'Numero massimo di elementi filtranti

    ''' <summary>
    ''' xMdef and xMax_DispComp are parallel lists: entry i of one belongs with entry i of the
    ''' other. Only AddMdef and ClearMdef change them, and both touch both lists, keeping their
    ''' lengths equal.
    ''' </summary>
    Private xMdef As New List(Of Integer)       'identificativo della versione del separatore
    Private xMax_DispComp As New List(Of Double)        'spostamento volumetrico massimo - questo insieme di due liste spiega la dipendenza
                                                'di FluidDispMax dall'applicazione
#End Region

#Region " Public "

    ''' <summary>Restituisce il nome identificativo del separatore</summary>
    ''' <value>Conservazione nel database</value>
    ''' <returns>Nome identificativo del separatore</returns>
    Public Property Name() As String
        Get
            Name = Me.xName
        End Get
        Set(ByVal value As String)
            Me.xName = value
        End Set
    End Property

    ''' <summary>Portata di olio massima ammissibile (m3/min)</summary>
    ''' <value>Conservazione nel database</value>
    ''' <returns>Portata di olio massima ammissibile (m3/min)</returns>
    Public Property Max_OilFlow() As Double
        Get
            Max_OilFlow = Me.xMax_OilFlow
        End Get
        Set(ByVal value As Double)
            Me.xMax_OilFlow = value
        End Set
    End Property

    ''' <summary>Numero massimo di elementi filtranti</summary>
    ''' <value>Conservazione nel database</value>
    ''' <returns>Numero massimo di elementi filtranti</returns>
    Public Property Max_NComp() As Integer
        Get
            Max_NComp = Me.xMax_NComp
        End Get
        Set(ByVal value As Integer)
            Me.xMax_NComp = value
        End Set
    End Property

    ''' <summary>Identificativo del separatore relativo ad una versione</summary>
    ''' <value>Conservazione nel database</value>
    ''' <returns>Identificativo del separatore relativo ad una versione</returns>
    Default Public ReadOnly Property Mdef(i As Integer) As Integer
        Get
            Mdef = Me.xMdef(i)
        End Get
    End Property

    ''' <summary>Spostamento volumetrico massimo (l/min)</summary>
    Public ReadOnly Property Max_DispComp(i As Integer) As Double        'questo insieme di due liste spiega la dipendenza
        Get
            Return Me.xMax_DispComp(i)
        End Get
    End Property

    Public ReadOnly Property FindMdef(ByVal S As String) As Integer
        Get
            ' S is converted to a number for the comparison, so non-numeric text raises
            ' InvalidCastException. A result of -1 means no match and is not a valid index for
            ' Mdef or Max_DispComp.
            FindMdef = xMdef.FindIndex(Function(value) value = S)
        End Get
    End Property

    ''' <summary>
    ''' Disp is Integer, so every stored displacement is a whole number.
    ''' </summary>
    Public Sub AddMdef(ByVal Model As Integer, ByVal Disp As Integer)
        Me.xMdef.Add(Model)
        Me.xMax_DispComp.Add(Disp)
    End Sub

    Public Sub ClearMdef()
        xMdef.Clear()
        xMax_DispComp.Clear()
    End Sub

    Public ReadOnly Property CountMdef As Integer
        Get
            Return xMdef.Count
        End Get
    End Property

#End Region

End Class
