''' <summary>
''' Extends MT with flags and values that are only stored. Each property reads or writes one private
''' field with no checks, so a setting is read back exactly as given, and nothing in the class
''' computes from these fields.
''' </summary>
Public Class Eco
    Inherits MT
    Private xFgbOH As Double = 0
    Private xisAC As Boolean = False
    ''' <summary>
    ''' isActive starts True, while isAC and isECOIHE start False and the Double fields start at
    ''' zero. A new Eco therefore counts as active until a caller sets it otherwise.
    ''' </summary>
    Private xisActive As Boolean = True
    Private xisECOIHE As Boolean
    Private xECOOH As Double
    Private xQAC As Double
    Public Property isAC() As Boolean
        Get
            Return xisAC
        End Get
        Set(ByVal value As Boolean)
            xisAC = value
        End Set
    End Property
    Public Property isActive() As Boolean
        Get
            Return xisActive
        End Get
        Set(ByVal value As Boolean)
            xisActive = value
        End Set
    End Property
    Public Property isECOIHE() As Boolean
        Get
            Return xisECOIHE
        End Get
        Set(ByVal value As Boolean)
            xisECOIHE = value
        End Set
    End Property
    Public Property ECOOH() As Double
        Get
            Return xECOOH
        End Get
        Set(ByVal value As Double)
            xECOOH = value
        End Set
    End Property
    Public Property FgbOH() As Double
        Get
            FgbOH = xFgbOH
        End Get
        Set(ByVal value As Double)
            xFgbOH = value
        End Set
    End Property
    Public Property QAC() As Double
        Get
            Return xQAC
        End Get
        Set(ByVal value As Double)
            xQAC = value
        End Set
    End Property
End Class
