''' <summary>
''' Plain data holder for an air-cooled condensing unit, filled by the caller. There is no loading
''' or validation here. Every setter stores its value as given.
''' </summary>
Public Class AirCondensingUnit

    ''' <summary>
    ''' Integer keys default to 0 until set. Nothing here tells an unset key from a stored 0.
    ''' </summary>
    Private xKey As Integer
    ''' <summary>
    ''' Like xKey, these keep whatever integer the caller assigns, negatives included. No range or
    ''' uniqueness is enforced on them.
    ''' </summary>
    Private xKeySeries As Integer
    Private xkeyComp As Integer

    ''' <summary>
    ''' Four numbered KeyCond and KeyVent pairs. nVent is stored separately and is never checked
    ''' against how many pairs are set.
    ''' </summary>
    Private xKeyCond_1 As Integer
    Private xKeyVent_1 As Integer
    Private xKeyCond_2 As Integer
    Private xKeyVent_2 As Integer
    Private xKeyCond_3 As Integer
    Private xKeyVent_3 As Integer
    Private xKeyCond_4 As Integer
    Private xKeyVent_4 As Integer
    ''' <summary>
    ''' Kept apart from the numbered KeyVent fields. Nothing here ties its value to any of the four
    ''' pairs.
    ''' </summary>
    Private xvelRatedKey As Integer
    ''' <summary>
    ''' Reference-typed, so it starts as Nothing. Name hands back exactly the string the caller
    ''' assigned.
    ''' </summary>
    Private xName As String
    ''' <summary>
    ''' Exposed through the property nVent. VB resolves member names without regard to case, so
    ''' nVent and NVent reach the same property.
    ''' </summary>
    Private xNVent As Integer

    ''' <summary>
    ''' Main body dimensions. The code fixes no unit, and negative, zero or NaN values are stored as
    ''' given.
    ''' </summary>
    Private xLunghezza As Double
    Private xLarghezza As Double
    Private xAltezza As Double
    ''' <summary>
    ''' These two are declared here, but their properties LunghezzaBase and AltezzaCond appear much
    ''' later in the class. Each has its own field, separate from Lunghezza and Altezza.
    ''' </summary>
    Private xLunghezzaBase As Double
    Private xAltezzaCond As Double
    ''' <summary>
    ''' The F and G spacings are independent doubles. No relation to the overall dimensions is
    ''' computed or checked.
    ''' </summary>
    Private xInterasse_F As Double
    Private xInterasse_G As Double

    '-- Specifica del ricevitore
    Private xRicName As String
    ''' <summary>
    ''' Paired with xRicName only by position. A volume can be set while the name stays Nothing, and
    ''' the reverse.
    ''' </summary>
    Private xRicVolume As Double
    ''' <summary>
    ''' Every property in this class has the same shape: Get returns the backing field and Set
    ''' overwrites it, with no events, checks or conversions. Reading any property before it is set
    ''' gives the type's default: 0 for Integer, 0.0 for Double, False for Boolean, Nothing for
    ''' String and arrays.
    ''' </summary>
    Public Property Key() As Integer
        Get
            Return xKey
        End Get
        Set(value As Integer)
            xKey = value
        End Set
    End Property

    Public Property KeySeries() As Integer
        Get
            Return xKeySeries
        End Get
        Set(value As Integer)
            xKeySeries = value
        End Set
    End Property

    ''' <summary>
    ''' Declared with a lowercase k. Because VB ignores case in member names, callers writing
    ''' KeyComp resolve to this same property.
    ''' </summary>
    Public Property keyComp() As Integer
        Get
            Return xkeyComp
        End Get
        Set(value As Integer)
            xkeyComp = value
        End Set
    End Property

    Public Property velRatedKey() As Integer
        Get
            Return xvelRatedKey
        End Get
        Set(value As Integer)
            xvelRatedKey = value
        End Set
    End Property


    ''' <summary>
    ''' The pair index is part of each property name, with no indexed accessor. Code that walks all
    ''' four pairs must name KeyCond_1 through KeyCond_4 and KeyVent_1 through KeyVent_4 one by one.
    ''' </summary>
    Public Property KeyCond_1() As Integer
        Get
            Return xKeyCond_1
        End Get
        Set(value As Integer)
            xKeyCond_1 = value
        End Set
    End Property

    Public Property KeyVent_1() As Integer
        Get
            Return xKeyVent_1
        End Get
        Set(value As Integer)
            xKeyVent_1 = value
        End Set
    End Property
    Public Property KeyCond_2() As Integer
        Get
            Return xKeyCond_2
        End Get
        Set(value As Integer)
            xKeyCond_2 = value
        End Set
    End Property

    Public Property KeyVent_2() As Integer
        Get
            Return xKeyVent_2
        End Get
        Set(value As Integer)
            xKeyVent_2 = value
        End Set
    End Property
    Public Property KeyCond_3() As Integer
        Get
            Return xKeyCond_3
        End Get
        Set(value As Integer)
            xKeyCond_3 = value
        End Set
    End Property

    Public Property KeyVent_3() As Integer
        Get
            Return xKeyVent_3
        End Get
        Set(value As Integer)
            xKeyVent_3 = value
        End Set
    End Property
    Public Property KeyCond_4() As Integer
        Get
            Return xKeyCond_4
        End Get
        Set(value As Integer)
            xKeyCond_4 = value
        End Set
    End Property

    Public Property KeyVent_4() As Integer
        Get
            Return xKeyVent_4
        End Get
        Set(value As Integer)
            xKeyVent_4 = value
        End Set
    End Property

    ''' <summary>
    ''' Name is not trimmed or validated. An empty string and Nothing are stored and returned as
    ''' distinct values.
    ''' </summary>
    Public Property Name() As String
        Get
            Return xName
        End Get
        Set(value As String)
            xName = value
        End Set
    End Property

    ''' <summary>
    ''' Lunghezza, Larghezza and Altezza are independent. No volume, footprint or ordering between
    ''' them is derived here.
    ''' </summary>
    Public Property Lunghezza() As Double
        Get
            Return xLunghezza
        End Get
        Set(value As Double)
            xLunghezza = value
        End Set
    End Property
    Public Property Larghezza() As Double
        Get
            Return xLarghezza
        End Get
        Set(value As Double)
            xLarghezza = value
        End Set
    End Property

    Public Property Altezza() As Double
        Get
            Return xAltezza
        End Get
        Set(value As Double)
            xAltezza = value
        End Set
    End Property
    Public Property Interasse_F() As Double
        Get
            Return xInterasse_F
        End Get
        Set(value As Double)
            xInterasse_F = value
        End Set
    End Property

    Public Property Interasse_G() As Double
        Get
            Return xInterasse_G
        End Get
        Set(value As Double)
            xInterasse_G = value
        End Set
    End Property
    ''' <summary>
    ''' RicName and RicVolume describe the receiver but are set separately, so either can be filled
    ''' without the other.
    ''' </summary>
    Public Property RicName() As String
        Get
            Return xRicName
        End Get
        Set(value As String)
            xRicName = value
        End Set
    End Property
    Public Property RicVolume() As Double
        Get
            Return xRicVolume
        End Get
        Set(value As Double)
            xRicVolume = value
        End Set
    End Property
    ''' <summary>
    ''' String fields stay Nothing, not "", until they are set.
    ''' </summary>
    Private xRubAsp As String
    ''' <summary>
    ''' Each Inch string sits next to its metric counterpart. No conversion runs between the two, so
    ''' they can disagree if only one is updated.
    ''' </summary>
    Private xRubAspInch As String
    Private xRubLiq As String
    Private xRubLiqInch As String
    Private xRubLiqSep As String
    Private xRubLiqSepInch As String
    ''' <summary>
    ''' Each page number is stored apart from the file name with the same suffix. No link between
    ''' them is checked here.
    ''' </summary>
    Private xPDF_50 As String
    ''' <summary>
    ''' Both PDF_50 and PDF_60 may be set at once. The class does not choose between them.
    ''' </summary>
    Private xPDF_60 As String
    Private xPage_50 As Integer
    Private xPage_60 As Integer
    ''' <summary>
    ''' Img1 and Img2 are plain strings. Nothing here checks that they name existing files.
    ''' </summary>
    Private xImg1 As String
    Private xImg2 As String

    Private xDrawing2D As String
    ''' <summary>
    ''' Housing measurements and weight are kept apart from the unit's own Lunghezza, Larghezza,
    ''' Altezza and Peso fields. Setting one group never changes the other.
    ''' </summary>
    Private xHousingName As String
    Private xHousingLunghezza As Double
    Private xHousingLarghezza As Double
    Private xHousingAltezza As Double
    Private xHousingPeso As Double

    Public Property RubAsp() As String
        Get
            Return xRubAsp
        End Get
        Set(value As String)
            xRubAsp = value
        End Set
    End Property
    ''' <summary>
    ''' Changing RubAsp does not update RubAspInch, and the reverse is also true.
    ''' </summary>
    Public Property RubAspInch() As String
        Get
            Return xRubAspInch
        End Get
        Set(value As String)
            xRubAspInch = value
        End Set
    End Property

    Public Property RubLiq() As String
        Get
            Return xRubLiq
        End Get
        Set(value As String)
            xRubLiq = value
        End Set
    End Property
    Public Property RubLiqInch() As String
        Get
            Return xRubLiqInch
        End Get
        Set(value As String)
            xRubLiqInch = value
        End Set
    End Property


    Public Property RubLiqSep() As String
        Get
            Return xRubLiqSep
        End Get
        Set(value As String)
            xRubLiqSep = value
        End Set
    End Property
    Public Property RubLiqSepInch() As String
        Get
            Return xRubLiqSepInch
        End Get
        Set(value As String)
            xRubLiqSepInch = value
        End Set
    End Property
    Public Property PDF_50() As String
        Get
            Return xPDF_50
        End Get
        Set(value As String)
            xPDF_50 = value
        End Set
    End Property
    Public Property PDF_60() As String
        Get
            Return xPDF_60
        End Get
        Set(value As String)
            xPDF_60 = value
        End Set
    End Property
    ''' <summary>
    ''' Page_50 stays 0 until assigned, even when PDF_50 already holds a file name. A reader cannot
    ''' tell "page 0" from "not set".
    ''' </summary>
    Public Property Page_50() As Integer
        Get
            Return xPage_50
        End Get
        Set(value As Integer)
            xPage_50 = value
        End Set
    End Property
    Public Property Page_60() As Integer
        Get
            Return xPage_60
        End Get
        Set(value As Integer)
            xPage_60 = value
        End Set
    End Property
    Public Property Img1() As String
        Get
            Return xImg1
        End Get
        Set(value As String)
            xImg1 = value
        End Set
    End Property
    Public Property Img2() As String
        Get
            Return xImg2
        End Get
        Set(value As String)
            xImg2 = value
        End Set
    End Property

    Public Property Drawing2D() As String
        Get
            Return xDrawing2D
        End Get
        Set(value As String)
            xDrawing2D = value
        End Set
    End Property

    Public Property HousingName() As String
        Get
            Return xHousingName
        End Get
        Set(value As String)
            xHousingName = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by xLunghezzaBase, declared near the top with the other body dimensions, not by
    ''' xLunghezza.
    ''' </summary>
    Public Property LunghezzaBase() As Double
        Get
            Return xLunghezzaBase
        End Get
        Set(value As Double)
            xLunghezzaBase = value
        End Set
    End Property
    Public Property AltezzaCond() As Double
        Get
            Return xAltezzaCond
        End Get
        Set(value As Double)
            xAltezzaCond = value
        End Set
    End Property
    Public Property HousingLunghezza() As Double
        Get
            Return xHousingLunghezza
        End Get
        Set(value As Double)
            xHousingLunghezza = value
        End Set
    End Property
    Public Property HousingLarghezza() As Double
        Get
            Return xHousingLarghezza
        End Get
        Set(value As Double)
            xHousingLarghezza = value
        End Set
    End Property
    Public Property HousingAltezza() As Double
        Get
            Return xHousingAltezza
        End Get
        Set(value As Double)
            xHousingAltezza = value
        End Set
    End Property
    ''' <summary>
    ''' HousingPeso and Peso are separate doubles. No total weight is summed from them.
    ''' </summary>
    Public Property HousingPeso() As Double
        Get
            Return xHousingPeso
        End Get
        Set(value As Double)
            xHousingPeso = value
        End Set
    End Property
    ''' <summary>
    ''' Reads xPeso, which is declared near the end of the class. VB allows a property to use a
    ''' field declared after it.
    ''' </summary>
    Public Property Peso() As Double
        Get
            Return xPeso
        End Get
        Set(value As Double)
            xPeso = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by xNoisePowerLevel, declared after this property. The value is stored as given, with
    ''' no unit or range applied.
    ''' </summary>
    Public Property NoisePowerLevel() As Double
        Get
            Return xNoisePowerLevel
        End Get
        Set(value As Double)
            xNoisePowerLevel = value
        End Set
    End Property

    ''' <summary>
    ''' Returns only the stored count. It does not count how many KeyCond or KeyVent fields are
    ''' non-zero; for example, setting nVent to 3 with all four pairs filled is accepted as is.
    ''' </summary>
    Public Property nVent() As Integer
        Get
            Return xNVent
        End Get
        Set(value As Integer)
            xNVent = value
        End Set
    End Property
    ''' <summary>
    ''' The flag and the reference list are set independently. Nothing stops the flag being True
    ''' with no references, or the reverse.
    ''' </summary>
    Private xCert_Asercom As Boolean
    Public Property Cert_Asercom() As Boolean
        Get
            Return xCert_Asercom
        End Get
        Set(value As Boolean)
            xCert_Asercom = value
        End Set
    End Property
    ''' <summary>
    ''' The parentheses after the field name make it a String array, the same type as String() in
    ''' the property below. It starts as Nothing, not as an empty array.
    ''' </summary>
    Private xRef_Cert_Asercom() As String
    ''' <summary>
    ''' Get and Set pass the array reference itself, so element changes made through either side are
    ''' seen by the other. The value is Nothing until set.
    ''' </summary>
    Public Property Ref_Cert_Asercom() As String()
        Get
            Return xRef_Cert_Asercom
        End Get
        Set(value As String())
            xRef_Cert_Asercom = value
        End Set
    End Property
    ''' <summary>
    ''' These fields sit after the properties that use them. Declaration order of members does not
    ''' matter in VB.
    ''' </summary>
    Private xPeso As Double

    ''' <summary>
    ''' Starts at 0.0 until NoisePowerLevel is set. A stored 0.0 looks the same as an unset level.
    ''' </summary>
    Private xNoisePowerLevel As Double

    ''' <summary>
    ''' Reference-typed field of type Performance, so it holds Nothing until something assigns it.
    ''' </summary>
    Private xPerformance As Performance
End Class
