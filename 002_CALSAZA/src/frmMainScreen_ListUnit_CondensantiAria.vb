' Builds the list of air-cooled condensing units for one model series and refrigerant, then
' computes their operating points. CreateList reads unit rows from an Access database and builds
' the compressor, condenser and fan lists that the units refer to by key. It then drops units
' whose compressor or first condenser is missing from those lists. CalcTc and CalcTa find the
' balance point between compressor heat rejection and condenser capacity by bisection.
' CalcSelection and CalcSepr run CalcTc over units or ambient temperatures. All calculations read
' and overwrite the single shared work point xPerformance(1), so each call replaces the results of
' the previous one.
Imports System.Data.OleDb
Imports System.Math

Public Class ListaUnitàCondensantiAria

    ''' <summary>
    ''' Lookup lists filled by CreateList. Units refer to their entries by key, so these must be
    ''' built before any calculation method runs.
    ''' </summary>
    Private xCondensatori As New ListaCondensatori
    Private xVentilatori As New ListaVentilatori
    Private xCompressori As New ListWelrevioCompressors
    ''' <summary>
    ''' Shared work point. Only entry 1 is used; every calculation writes its inputs and results
    ''' there.
    ''' </summary>
    Private xPerformance As New PerformanceTOT
    ''' <summary>
    ''' Units of the current series, in the order of tblUnit.key, after CreateList has removed
    ''' unmatched units.
    ''' </summary>
    Private xLista As New List(Of AirCondensingUnit)
    ''' <summary>
    ''' Folder prefix for the database file, which is also passed to the three lookup lists. It is
    ''' joined directly to the file name, so it must end with a path separator.
    ''' </summary>
    Private xPercorso As String
    ''' <summary>
    ''' Working count used as the loop bound while CreateList removes units; it equals xLista.Count
    ''' once CreateList returns.
    ''' </summary>
    Private xCount As Integer
    ''' <summary>
    ''' Candidates collected by CalcSelection; cleared at the start of each selection run.
    ''' </summary>
    Private xListaSelezione As New ListaSelectionAirCond

    ''' <summary>
    ''' One row per rating ambient in CalcSepr: Q and P are divided by 1000, Pr is the demand at
    ''' that ambient, Cr = Pr/Q, Cd is the degradation coefficient, and COPPL is the COP corrected
    ''' for part load.
    ''' </summary>
    Private Structure COP_PROFILE_TABLE
        Public Q As Double
        Public P As Double
        Public COP As Double
        Public Pr As Double
        Public Cd As Double
        Public Cr As Double
        Public COPPL As Double
    End Structure

    ''' <summary>
    ''' One row per 1-degree ambient bin in CalcSepr: j is 1-based, Tj = j - 20, hj is the bin
    ''' weight, demand = part_load × Q at 32 °C, and COPPL is interpolated from the four rating
    ''' rows.
    ''' </summary>
    Private Structure LOAD_PROFILE_TABLE
        Public j As Integer
        Public Tj As Double
        Public hj As Double
        Public part_load As Double
        Public demand As Double
        Public COPPL As Double
    End Structure

    Public ReadOnly Property Condensatori() As ListaCondensatori
        Get
            Return xCondensatori
        End Get
    End Property
    Public ReadOnly Property Ventilatori() As ListaVentilatori
        Get
            Return xVentilatori
        End Get
    End Property
    Public ReadOnly Property Compressori() As ListWelrevioCompressors
        Get
            Return xCompressori
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Return xLista.Count
        End Get
    End Property
    Public Property Percorso() As String
        Get
            Return xPercorso
        End Get
        Set(ByVal value As String)
            xPercorso = value
        End Set
    End Property
    ''' <summary>
    ''' Default indexer over the unit list; Coll below returns the same element.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal i As Integer) As AirCondensingUnit
        Get
            Return xLista(i)
        End Get
    End Property
    Public ReadOnly Property Coll(ByVal i As Integer) As AirCondensingUnit
        Get
            Return xLista(i)
        End Get
    End Property
    Public ReadOnly Property Prestazioni() As PerformanceTOT
        Get
            Return xPerformance
        End Get
    End Property
    Public ReadOnly Property ListaSelezione() As ListaSelectionAirCond
        Get
            Return xListaSelezione
        End Get
    End Property
    ''' <summary>
    ''' Rebuilds xLista from scratch, then rebuilds the three lookup lists for this refrigerant and
    ''' removes units that do not match them. Always returns 0; callers read Count to see how many
    ''' units survived.
    ''' </summary>
    Public Function CreateList(ByVal ModelDef_AirUnit1 As ModelDef_AirUnit, ByVal Refrigerant As String, ByVal ListWelrevioModels1 As ListWelrevioModels) As Integer
        Dim pw As String = "<DB_PASSWORD>"
        Dim percorso_CondAria As String = xPercorso & "frCond.mdb"
        Dim conn As OleDbConnection
        Dim oleDbCmd As OleDbCommand = Nothing
        Dim oleDbDtr As OleDbDataReader = Nothing

        xLista.Clear()
        ' The connection is opened before the Try, so a failed Open throws without reaching the
        ' Finally block.
        conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & percorso_CondAria & ";Jet OLEDB:Database Password=" & pw & ";Persist Security Info=False")
        conn.Open()
        Try

        ' Every join is a LEFT JOIN, so a unit missing its dimension, receiver, fitting, housing
        ' or file row is still returned, with nulls in those columns.
        Dim qry As String = "SELECT tblUnit.key, tblUnit.key_serie,tblUnit.nome,tblUnit.comp, tblUnit.velRated_key,tblUnit.cond_1,tblUnit.vent_1,tblUnit.cond_2,tblUnit.vent_2,tblUnit.cond_3,tblUnit.vent_3,tblUnit.cond_4,tblUnit.vent_4,tblUnit.nVent,tblUnit.peso,tblUnit.PowerLevelNoise,tblUnit.Cert_Asercom,tblUnit.Ref_Cert_Asercom,tblDim.lunghezza,tblDim.larghezza,tblDim.altezza,tblDim.LunghezzaBase_D,tblDim.AltezzaCond_E,tblDim.interasse_F,tblDim.interasse_G,tblRic.nome,tblRic.volume,tblRub.rAsp,tblRub.rAspInch,tblRub.rLiq,tblRub.rLiqInch,tblRub.rLiqSep,tblRub.rLiqSepInch,tblFiles.PDF_50,tblFiles.PDF_60,tblFiles.Page_50,tblFiles.Page_60,tblFiles.Img1,tblFiles.Img2,tblFiles.Drawing2D,tblCarena.nome,tblCarena.lunghezza,tblCarena.larghezza,tblCarena.altezza,tblCarena.peso" & _
                    " FROM ((((tblUnit LEFT JOIN tblDim ON tblUnit.dim = tblDim.key) LEFT JOIN tblRic ON tblUnit.ric = tblRic.key) LEFT JOIN tblRub ON tblUnit.rub = tblRub.key) LEFT JOIN tblCarena ON tblUnit.carena = tblCarena.key) LEFT JOIN tblFiles ON tblUnit.files = tblFiles.key" & _
                    " WHERE tblUnit.key_serie = ?"
        ' When the former-types box is unchecked, units whose name contains "(" are excluded.
        If frmMainScreen.ck_FormerTypes.Checked = False Then
            qry &= " AND tblUnit.nome NOT LIKE '%(%'"
        End If
        qry &= " ORDER BY tblUnit.key"
        oleDbCmd = New OleDbCommand(qry, conn)
        ' OLE DB parameters are bound by position to the "?" marker, so the name given here has no
        ' effect on the match.
        oleDbCmd.Parameters.AddWithValue("@key_serie", CStr(ModelDef_AirUnit1.Key))
        oleDbDtr = oleDbCmd.ExecuteReader()

        Do While oleDbDtr.Read
            xLista.Add(New AirCondensingUnit)
            With xLista.Last
                ' The key columns pass through DtN before CInt; the text columns use ToString,
                ' which turns a database null into an empty string.
                .Key = CInt(DtN(oleDbDtr.Item("key")))
                .KeySeries = CInt(DtN(oleDbDtr.Item("key_serie")))
                .keyComp = CInt(DtN(oleDbDtr.Item("comp")))
                .velRatedKey = CInt(DtN(oleDbDtr.Item("velRated_key")))
                .KeyCond_1 = CInt(DtN(oleDbDtr.Item("cond_1")))
                .KeyVent_1 = CInt(DtN(oleDbDtr.Item("vent_1")))
                .KeyCond_2 = CInt(DtN(oleDbDtr.Item("cond_2")))
                .KeyVent_2 = CInt(DtN(oleDbDtr.Item("vent_2")))
                .KeyCond_3 = CInt(DtN(oleDbDtr.Item("cond_3")))
                .KeyVent_3 = CInt(DtN(oleDbDtr.Item("vent_3")))
                .KeyCond_4 = CInt(DtN(oleDbDtr.Item("cond_4")))
                .KeyVent_4 = CInt(DtN(oleDbDtr.Item("vent_4")))
                ' The column is qualified because tblUnit, tblRic and tblCarena all have a "nome"
                ' column; the same applies to peso and the housing dimensions.
                .Name = oleDbDtr.Item("tblUnit.nome").ToString()
                .nVent = CInt(oleDbDtr.Item("nVent").ToString())
                .RicName = oleDbDtr.Item("tblRic.nome").ToString
                .RicVolume = DtN(oleDbDtr.Item("volume"))
                .Altezza = DtN(oleDbDtr.Item("tblDim.altezza"))
                .Lunghezza = DtN(oleDbDtr.Item("tblDim.lunghezza"))
                .Larghezza = DtN(oleDbDtr.Item("tblDim.larghezza"))
                .AltezzaCond = DtN(oleDbDtr.Item("AltezzaCond_E"))
                .LunghezzaBase = DtN(oleDbDtr.Item("LunghezzaBase_D"))
                .Interasse_F = DtN(oleDbDtr.Item("interasse_F"))
                .Interasse_G = DtN(oleDbDtr.Item("interasse_G"))
                .Peso = DtN(oleDbDtr.Item("tblUnit.peso"))
                .HousingAltezza = DtN(oleDbDtr.Item("tblCarena.altezza"))
                .HousingLunghezza = DtN(oleDbDtr.Item("tblCarena.lunghezza"))
                .HousingLarghezza = DtN(oleDbDtr.Item("tblCarena.larghezza"))
                .HousingPeso = DtN(oleDbDtr.Item("tblCarena.peso"))
                .RubAsp = oleDbDtr.Item("rAsp").ToString()
                .RubAspInch = oleDbDtr.Item("rAspInch").ToString()
                .RubLiq = oleDbDtr.Item("rLiq").ToString()
                .RubLiqInch = oleDbDtr.Item("rLiqInch").ToString()
                .RubLiqSep = oleDbDtr.Item("rLiqSep").ToString()
                .RubLiqSepInch = oleDbDtr.Item("rLiqSepInch").ToString()
                .NoisePowerLevel = DtN(oleDbDtr.Item("PowerLevelNoise"))
                .PDF_50 = oleDbDtr.Item("PDF_50").ToString()
                .PDF_60 = oleDbDtr.Item("PDF_60").ToString()
                .Page_50 = CInt(DtN(oleDbDtr.Item("Page_50")))
                .Page_60 = CInt(DtN(oleDbDtr.Item("Page_60")))
                .Img1 = oleDbDtr.Item("Img1").ToString()
                .Img2 = oleDbDtr.Item("Img2").ToString()
                .Drawing2D = oleDbDtr.Item("Drawing2D").ToString()
                .Cert_Asercom = CBool(oleDbDtr.Item("Cert_Asercom"))
                ' A comma-separated list becomes an array; an empty field gives a one-element
                ' array holding an empty string.
                .Ref_Cert_Asercom = oleDbDtr.Item("Ref_Cert_Asercom").ToString().Split(","c)
            End With
        Loop
        xCount = xLista.Count
        Finally
            ' Runs even if the query or a field conversion throws, so the reader, command and
            ' connection are released.
            If oleDbDtr IsNot Nothing Then oleDbDtr.Close()
            If oleDbCmd IsNot Nothing Then oleDbCmd.Dispose()
            conn.Close()
        End Try
        ' The lookup lists take the same folder before their own CreateList calls, which use it.
        xCompressori.percorso = xPercorso
        xCondensatori.percorso = xPercorso
        xVentilatori.percorso = xPercorso
        ' The compressors are filtered by the model type of this series (looked up by key) and by
        ' refrigerant; the condensers only by refrigerant.
        xCompressori.CreateList(ListWelrevioModels1(ModelDef_AirUnit1.Type_mdef, "key"), Refrigerant)
        xCondensatori.CreateList(Refrigerant)
        xVentilatori.CreateList()
        Dim i As Integer = 0
        ' The index advances only when no element is removed, because RemoveAt shifts the next
        ' unit into position i. Example: with units A, B, C and B's compressor missing, i stays at
        ' 1 after B is removed, and C is checked next at index 1.
        Do While i < xCount
            ' Index returns -1 when a key is absent. Only the compressor and the first condenser
            ' are checked here.
            If xCompressori.Index(xLista(i).keyComp) = -1 Or xCondensatori.Index(xLista(i).KeyCond_1) = -1 Then
                xLista.RemoveAt(i)
                xCount -= 1
            Else
                ' For R452A, three unit names are removed explicitly, even though their components
                ' were found.
                If Refrigerant = "R452A" Then
                    Select Case xLista(i).Name
                        Case "EB-D318-0Y-2M", "EB-V2084-3Y-2M", "EB-Z25106-3Y-4M"
                            xLista.RemoveAt(i)
                            xCount -= 1

                        Case Else
                            i += 1
                    End Select
                Else
                    i += 1
                End If
            End If
        Loop
        xCount = xLista.Count
        Return 0
    End Function
    ''' <summary>
    ''' Finds the condensing temperature at which the condenser, at ambient Ta, rejects the heat the
    ''' compressor produces, by bisection between Ta + 3 and an upper bound. It then adds fan power
    ''' and sets COP. The result is left in xPerformance(1), and Tc is returned. If the field check
    ''' fails, Tc is not assigned, and the value already stored is returned.
    ''' </summary>
    Public Function CalcTc(ByVal Unit_Index As Integer, ByVal Ta As Double, Optional ByVal velIndex As Integer = -1) As Double

        Dim iTc As Double, eTc As Double, mTc As Double, TcTest As Double
        Dim Q_Test As Double, W_Test As Double, dQ_Test As Double, FactorNotOK As Boolean
        Dim LimAbs_HT As Double, LimExt_HT As Double, LimAbs_LT As Double, LimExt_LT As Double
        Dim deltaTc As Double = 10.0
        Dim limCkOK As Boolean = False

        ' -1 means "use the fan speed selected on the main screen". CalcSelection and CalcSepr
        ' pass an explicit index instead.
        If velIndex = -1 Then velIndex = frmMainScreen.box_fanSpeed.SelectedIndex
        xPerformance(1).Compressor = xCompressori.Index(xLista(Unit_Index).keyComp)
        xPerformance(1).CName = xCompressori(xLista(Unit_Index).keyComp, "key").CName

        With xLista(Unit_Index)
            ' The four limit values are read from these locals below: LimAbs_HT sets the upper Tc
            ' bound, and the extended pair tests Te.
            xCompressori(.keyComp, "key").CalcLimEstremi(LimExt_LT, LimExt_HT, LimAbs_LT, LimAbs_HT)

            ' The lower bound is 3 K above ambient. Example: Ta = 32 gives iTc = 35; with an R134a
            ' compressor in unlocked mode, eTc = 85, so the first trial Tc is 60.
            iTc = Ta + 3.0
            'InizializazioneTc
            If xCompressori(.keyComp, "key").Refrigerant = "R134a" Then
                eTc = 85.0
            Else
                eTc = 70.0
            End If
            ' When the field is locked, the upper bound is always LimAbs_HT + 10, whatever Te is.
            ' Only a Te inside the extended limits allows the calculation to run.
            If frmMainScreen.gbSbloccaCampo = False Then
                If xPerformance(1).Te >= LimExt_LT AndAlso xPerformance(1).Te <= LimExt_HT Then
                    limCkOK = True
                    eTc = LimAbs_HT + deltaTc
                ElseIf xPerformance(1).Te < LimExt_LT Then
                    limCkOK = False
                    eTc = LimAbs_HT + deltaTc
                ElseIf xPerformance(1).Te > LimExt_HT Then
                    limCkOK = False
                    eTc = LimAbs_HT + deltaTc
                End If
            End If
            ' In unlocked mode the calculation runs with the refrigerant-based upper bound, and Te
            ' is not checked.
            If limCkOK OrElse frmMainScreen.gbSbloccaCampo Then
                xPerformance(1).SC = 3.0
                ' mTc records the first midpoint, so after the loop the code can tell whether the
                ' search ended in the upper half.
                mTc = (eTc + iTc) / 2.0
                Do
                    xPerformance(1).Tc = (iTc + eTc) / 2.0
                    xPerformance(1).DefineWorkingPoints(xCompressori, 0)
                    ' With ReferanceT = 0, Tc is used directly. Otherwise the saturation
                    ' temperature is derived from pCond, which is stored in bar and converted to
                    ' Pa for T_D.
                    If xPerformance(1).ReferanceT = 0 Then
                        TcTest = xPerformance(1).Tc
                    Else
                        TcTest = T_D(xPerformance(1).Refrigerant, xPerformance(1).pCond * 100000) - 273.15
                    End If
                    ' FS = 1 selects the fixed-speed results; any other value selects the
                    ' variable-speed ones.
                    If xPerformance(1).FS = 1 Then
                        Q_Test = xPerformance(1).CondenserCapacity_FS
                        dQ_Test = xPerformance(1).Tdis_FS - TcTest
                    Else
                        Q_Test = xPerformance(1).CondenserCapacity_VS
                        dQ_Test = xPerformance(1).Tdis_VS - TcTest
                    End If
                    ' A motor factor other than 1 sets a flag that is passed to the condenser
                    ' calculation and later selects 60 Hz fan power instead of 50 Hz.
                    If xCompressori(.keyComp, "key").MotorFactor() = 1.0 Then
                        FactorNotOK = False
                    Else
                        FactorNotOK = True
                    End If
                    ' The condenser and fan records for a speed are found at the unit's base key
                    ' plus velIndex. dQ_Test is the discharge superheat above the test Tc.
                    W_Test = xCondensatori(.KeyCond_1 + velIndex, "key").CondenserCapacity(Ta, TcTest, dQ_Test, FactorNotOK)
                    ' If the condenser can reject more than the compressor delivers, the balance
                    ' lies at a lower Tc, so the upper bound moves down; otherwise the lower bound
                    ' moves up.
                    If W_Test > Q_Test Then
                        eTc = xPerformance(1).Tc
                    Else
                        iTc = xPerformance(1).Tc
                    End If
                Loop While (eTc - iTc > 0.1 And Abs(1.0 - W_Test / Q_Test) > 0.005)
                ' Ending in the upper half with capacities still more than 0.5% apart means no
                ' balance was found inside the range. Tc is then set to -1 as a marker.
                If xPerformance(1).Tc >= mTc Then
                    If Abs(1.0 - W_Test / Q_Test) > 0.005 Then
                        xPerformance(1).Tc = -1.0
                    End If
                End If

                'Calcolo del COP COP
                xPerformance(1).DefineWorkingPoints(xCompressori, 0)
                ' The working point is recomputed at the final Tc. Fan power times the fan count
                ' is added to the compressor input, and the result is copied to the other speed
                ' mode, so FS and VS fields agree.
                If xPerformance(1).FS = 1 Then
                    If FactorNotOK = False Then
                        xPerformance(1).PowerInput_FS += xVentilatori(.KeyVent_1 + velIndex, "key").Power_50Hz * .nVent
                    Else
                        xPerformance(1).PowerInput_FS += xVentilatori(.KeyVent_1 + velIndex, "key").Power_60Hz * .nVent
                    End If
                    xPerformance(1).COP_FS = xPerformance(1).CoolingCapacity_FS / xPerformance(1).PowerInput_FS
                    xPerformance(1).COP_VS = xPerformance(1).COP_FS
                    xPerformance(1).PowerInput_VS = xPerformance(1).PowerInput_FS
                Else
                    If FactorNotOK = False Then
                        xPerformance(1).PowerInput_VS += xVentilatori(.KeyVent_1 + velIndex, "key").Power_50Hz * .nVent
                    Else
                        xPerformance(1).PowerInput_VS += xVentilatori(.KeyVent_1 + velIndex, "key").Power_60Hz * .nVent
                    End If
                    xPerformance(1).COP_VS = xPerformance(1).CoolingCapacity_VS / xPerformance(1).PowerInput_VS
                    xPerformance(1).COP_FS = xPerformance(1).COP_VS
                    xPerformance(1).PowerInput_FS = xPerformance(1).PowerInput_VS
                End If
            Else
                'Perfermance Non disponibile
            End If
        End With
        ' Returns -1 when no balance was found, and the unchanged earlier Tc when the locked-field
        ' check failed.
        Return xPerformance(1).Tc
    End Function
    ''' <summary>
    ''' Inverse of CalcTc: given Tc, it bisects ambient temperature between 0 and Tc until the
    ''' condenser capacity matches the heat to reject. Te is taken from the main screen here, not
    ''' from the existing work point. Returns the last midpoint, with fan power and COP applied as
    ''' in CalcTc.
    ''' </summary>
    Public Function CalcTa(ByVal Unit_Index As Integer, ByVal Tc As Double, Optional ByVal velIndex As Integer = -1) As Double

        Dim iTa As Double, eTa As Double, mTa As Double, Q_Test As Double, W_Test As Double, dQ_Test As Double
        Dim FactorNotOK As Boolean

        If velIndex = -1 Then velIndex = frmMainScreen.box_fanSpeed.SelectedIndex
        xPerformance(1).Compressor = xCompressori.Index(xLista(Unit_Index).keyComp)
        xPerformance(1).CName = xCompressori(xLista(Unit_Index).keyComp, "key").CName
        With xLista(Unit_Index)
            iTa = 0.0
            eTa = Tc
            ' The on-screen Te is converted back from the display unit before use. Saturation
            ' pressures are returned in Pa and divided by 100000 to store bar.
            xPerformance(1).Te = frmMainScreen.gbUM(5).ReverseCustomUM(Convert.ToDouble(frmMainScreen.ud_Te.Value))
            xPerformance(1).pEvap = p_D(xPerformance(1).Refrigerant, xPerformance(1).Te + 273.15) / 100000
            xPerformance(1).SC = 3
            xPerformance(1).Tc = Tc
            xPerformance(1).pCond = p_D(xPerformance(1).Refrigerant, xPerformance(1).Tc + 273.15) / 100000
            ' The compressor side depends only on Te and Tc, so it is computed once. Q_Test and
            ' dQ_Test stay fixed while only the ambient varies.
            xPerformance(1).DefineWorkingPoints(xCompressori, 0)
            If xPerformance(1).FS = 1 Then
                Q_Test = xPerformance(1).CondenserCapacity_FS
                dQ_Test = xPerformance(1).Tdis_FS - xPerformance(1).Tc
            Else
                Q_Test = xPerformance(1).CondenserCapacity_VS
                dQ_Test = xPerformance(1).Tdis_VS - xPerformance(1).Tc
            End If
            If xCompressori(.keyComp, "key").MotorFactor() = 1.0 Then
                FactorNotOK = False
            Else
                FactorNotOK = True
            End If
            Do
                mTa = (iTa + eTa) / 2.0
                W_Test = xCondensatori(.KeyCond_1 + velIndex, "key").CondenserCapacity(mTa, Tc, dQ_Test, FactorNotOK)
                ' More capacity than needed means the unit could work at a warmer ambient, so the
                ' lower bound rises. Example: Tc = 45, the first trial is 22.5; if the condenser
                ' is oversized there, the next trial is 33.75.
                If W_Test > Q_Test Then
                    iTa = mTa
                Else
                    eTa = mTa
                End If
            Loop While (eTa - iTa > 0.1 And Abs(1.0 - W_Test / Q_Test) > 0.005)
            ' Recomputes the working point, which the bisection did not change, so the fan power
            ' below is added to a fresh compressor input and not twice.
            xPerformance(1).DefineWorkingPoints(xCompressori, 0)

            'Calcolo del COP COP
            If xPerformance(1).FS = 1 Then
                If FactorNotOK = False Then
                    xPerformance(1).PowerInput_FS += xVentilatori(.KeyVent_1 + velIndex, "key").Power_50Hz * .nVent
                Else
                    xPerformance(1).PowerInput_FS += xVentilatori(.KeyVent_1 + velIndex, "key").Power_60Hz * .nVent
                End If
                xPerformance(1).COP_FS = xPerformance(1).CoolingCapacity_FS / xPerformance(1).PowerInput_FS
                xPerformance(1).COP_VS = xPerformance(1).COP_FS
                xPerformance(1).PowerInput_VS = xPerformance(1).PowerInput_FS
            Else
                If FactorNotOK = False Then
                    xPerformance(1).PowerInput_VS += xVentilatori(.KeyVent_1 + velIndex, "key").Power_50Hz * .nVent
                Else
                    xPerformance(1).PowerInput_VS += xVentilatori(.KeyVent_1 + velIndex, "key").Power_60Hz * .nVent
                End If
                xPerformance(1).COP_VS = xPerformance(1).CoolingCapacity_VS / xPerformance(1).PowerInput_VS
                xPerformance(1).COP_FS = xPerformance(1).COP_VS
                xPerformance(1).PowerInput_FS = xPerformance(1).PowerInput_VS
            End If

        End With
        Return mTa
    End Function
    ''' <summary>
    ''' Runs CalcTc for every unit at its rated fan speed and adds units without errors or limit
    ''' violations to xListaSelezione. Returns what FindBest gives for the target capacity.
    ''' </summary>
    Public Function CalcSelection(ByVal Ta As Double, ByVal QTarget As Double) As Integer
        Dim i As Integer

        xListaSelezione.Clear()

        For i = 0 To xLista.Count - 1
            ' Tc is set to NaN before the call. If CalcTc skips the calculation, Tc stays NaN; the
            ' previous value is then restored, and the unit is not offered.
            Dim TcPrec As Double = xPerformance(1).Tc
            xPerformance(1).Tc = Double.NaN
            ' velRatedKey is stored 1-based, while the speed offset used by CalcTc is 0-based.
            CalcTc(i, Ta, xLista(i).velRatedKey - 1)
            If Double.IsNaN(xPerformance(1).Tc) Then xPerformance(1).Tc = TcPrec : Continue For
            If xPerformance(1).FS = 1 Then
                If xPerformance(1).Error_I_FS = 0 And xPerformance(1).ErrorCode = "" Then
                    ' A unit is listed only if the calculation reports no error and the compressor
                    ' limit check returns 0.
                    If xPerformance(1).PerformanceLimitCk(xCompressori) = 0 Then
                        xListaSelezione.addNew(xLista(i).Name, xPerformance(1).EvaporatorCapacity_FS, xPerformance(1).Tc)
                    End If
                End If
            Else
                If xPerformance(1).Error_I_VS = 0 And xPerformance(1).ErrorCode = "" Then
                    If xPerformance(1).PerformanceLimitCk(xCompressori) = 0 Then
                        xListaSelezione.addNew(xLista(i).Name, xPerformance(1).EvaporatorCapacity_VS, xPerformance(1).Tc)
                    End If
                End If
            End If
        Next
        Return xListaSelezione.FindBest(QTarget)
    End Function
    ''' <summary>
    ''' Computes a seasonal ratio for one unit. Type "MT" uses Te = -10; any other value uses Te =
    ''' -35. Rating points are computed at five ambients, a part-load profile is built over 58
    ''' ambient bins, and the result is weighted demand divided by weighted input. Ratings go to the
    ''' ByRef arrays, the consumption to AnnualConsumption, and eligibility to the flags.
    ''' </summary>
    Public Function CalcSepr(ByVal Unit_Index As Integer, ByRef isSEPR As Boolean, ByRef AnnualConsumption As Double, ByRef isCalculable As Boolean, ByRef soglia_Luglio_2016 As Double, ByRef soglia_Luglio_2018 As Double, ByRef Tc() As Double, ByRef Q() As Double, ByRef P() As Double, ByRef COP() As Double, Optional ByVal Type As String = "MT", Optional ByVal velIndex As Integer = -1) As Double
        Dim i As Integer
        Dim TempTable(57) As LOAD_PROFILE_TABLE
        Dim ResTable(4) As COP_PROFILE_TABLE
        ' The rating ambients, in °C. Entries 0 to 3 (32, 25, 15, 5) match the bins at indexes 51,
        ' 44, 34 and 24; entry 4 (43) is used only for the reported ratings.
        Dim BoundCond() As Double = {32.0, 25.0, 15.0, 5.0, 43.0}
        Dim WorkCol() As Double
        Dim E As Double = 0.0
        Dim E1 As Double = 0.0
        Dim E2 As Double = 0.0
        Dim Aux_ModeI As Integer, Aux_ReferanceTI As Integer, Aux_Flag_OHI As Integer, Aux_EvOH_PercI As Double, Aux_TaspI As Double, Aux_SCI As Double, Aux_Flag_EvOHI As Integer
        Dim Aux_FSI As Integer, Aux_VSI As Integer, Aux_StepValueI As Double, Aux_RatioI As Double, Aux_TeI As Double
        Dim UnitFamilyKey As String
        soglia_Luglio_2016 = 0.0 : soglia_Luglio_2018 = 0.0

        ' Only entries 0 to 3 are cleared here, while the loops below write entries 0 to 4.
        For i = 0 To 3
            Tc(i) = 0.0 : Q(i) = 0.0 : P(i) = 0.0 : COP(i) = 0.0
        Next
        With xPerformance(1)
            ' The work-point settings are saved so they can be restored once the rating runs are
            ' finished.
            Aux_ModeI = .Mode : Aux_ReferanceTI = .ReferanceT : Aux_Flag_OHI = .Flag_OH : Aux_EvOH_PercI = .EvOH_Perc : Aux_TaspI = .Tasp : Aux_SCI = .SC : Aux_Flag_EvOHI = .Flag_EvOH
            Aux_FSI = .FS : Aux_VSI = .VS : Aux_StepValueI = .StepValue : Aux_RatioI = .Ratio : Aux_TeI = .Te
            .Mode = 0 : .ReferanceT = 0

            ' Units in the listed family keys are rated with a single-phase supply; all others
            ' with a three-phase supply.
            UnitFamilyKey = frmMainScreen.gbFamiglieUnità(frmMainScreen.box_FamilyUnits.SelectedIndex).Key.ToString

            Select Case UnitFamilyKey
                Case "3", "4", "120", "130", "121", "131"
                    .MotorAlimentazione = "230/1/50"
                Case Else
                    .MotorAlimentazione = "400/3/50"
            End Select

            ' Fixed rating conditions: suction at 20, subcooling 3, full evaporator overheat,
            ' fixed speed, full step and ratio, and limit checks off.
            .Flag_OH = 1 : .Tasp = 20 : .Flag_SC = 0 : .SC = 3.0 : .Flag_EvOH = 1 : .EvOH_Perc = 100.0 : .FS = 1 : .VS = 0 : .StepValue = 100.0 : .Ratio = 100.0
            .LimitCkOFF = True
        End With

        isSEPR = False : isCalculable = False : E2 = 0.0

        If Type = "MT" Then
            xPerformance(1).Te = -10.0
            WorkCol = {0.6, 0.4}
        Else
            xPerformance(1).Te = -35.0
            WorkCol = {0.8, 0.2}
        End If

        'Calcolo della potenza a tasp = 20°C in condizione di ottimizzazione del ciclo
        For i = 0 To 4
            CalcTc(Unit_Index, BoundCond(i), velIndex)
            ' Capacity and power are divided by 1000 for the table. Cd is fixed at 0.25 for every
            ' rating point.
            ResTable(i).Q = xPerformance(1).CoolingCapacity_FS / 1000
            ResTable(i).P = xPerformance(1).PowerInput_FS / 1000.0
            ResTable(i).COP = xPerformance(1).COP_FS
            ResTable(i).Cd = 0.25
            Tc(i) = xPerformance(1).Tc
        Next

        'Calcolo della potenza a tasp = 20°C in condizione di sistema fisso
        xPerformance(1).LimitCkOFF = False
        ' The 43 °C point is run again with limit checks on. If that run reports an error, P(4) is
        ' set to -1, while Q(4) and COP(4) keep the unchecked values.
        CalcTc(Unit_Index, BoundCond(4), velIndex)
        If xPerformance(1).ErrorCode <> "" Then
            ResTable(4).P = -1
        End If
        xPerformance(1).LimitCkOFF = True

        If Type = "MT" Then
            ' The profile calculation runs only when capacity at 32 °C exceeds 5 (MT) or 2 (LT).
            ' Otherwise the function returns the COP at 32 °C.
            If ResTable(0).Q > 5 Then
                isSEPR = True
            Else
                isSEPR = False
            End If
        Else
            If ResTable(0).Q > 2 Then
                isSEPR = True
            Else
                isSEPR = False
            End If
        End If

        E2 = ResTable(0).Q

        Select Case Type
            Case "MT"

                ' Picks the two threshold outputs from the capacity band at 32 °C. A capacity
                ' outside every band leaves both at 0.
                If E2 >= 0.2 And E2 <= 1.0 Then
                    soglia_Luglio_2016 = 1.2
                    soglia_Luglio_2018 = 1.4
                ElseIf E2 > 1.0 And E2 <= 5.0 Then
                    soglia_Luglio_2016 = 1.4
                    soglia_Luglio_2018 = 1.6
                ElseIf E2 > 5.0 And E2 <= 20.0 Then
                    soglia_Luglio_2016 = 2.25
                    soglia_Luglio_2018 = 2.55
                ElseIf E2 > 20 And E2 <= 50 Then
                    soglia_Luglio_2016 = 2.35
                    soglia_Luglio_2018 = 2.65
                End If

                Dim ExtLimLT, ExtLimHT, AbsLimLT, AbsLimHT As Double
                Dim Idx_Comp As Integer = xPerformance(1).Compressor

                ' The compressor index stored by CalcTc is used with the "index" lookup. The unit
                ' counts as calculable only if -10 lies inside the compressor's extended
                ' evaporating limits.
                xCompressori(Idx_Comp, "index").CalcLimEstremi(ExtLimLT, ExtLimHT, AbsLimLT, AbsLimHT)
                If ExtLimLT > -10 Or ExtLimHT < -10 Then
                    isCalculable = False
                Else
                    isCalculable = True
                End If

            Case "LT"

                If E2 >= 0.1 And E2 <= 0.4 Then
                    soglia_Luglio_2016 = 0.75
                    soglia_Luglio_2018 = 0.8
                ElseIf E2 > 0.4 And E2 <= 2.0 Then
                    soglia_Luglio_2016 = 0.85
                    soglia_Luglio_2018 = 0.95
                ElseIf E2 > 2.0 And E2 <= 8.0 Then
                    soglia_Luglio_2016 = 1.5
                    soglia_Luglio_2018 = 1.6
                ElseIf E2 > 8.0 And E2 <= 20.0 Then
                    soglia_Luglio_2016 = 1.6
                    soglia_Luglio_2018 = 1.7
                End If

                Dim ExtLimLT, ExtLimHT, AbsLimLT, AbsLimHT As Double
                Dim Idx_Comp As Integer = xPerformance(1).Compressor

                xCompressori(Idx_Comp, "index").CalcLimEstremi(ExtLimLT, ExtLimHT, AbsLimLT, AbsLimHT)
                ' The same check as for MT, but against -35.
                If ExtLimLT > -35 Or ExtLimHT < -35 Then
                    isCalculable = False
                Else
                    isCalculable = True
                End If

        End Select

        ' Restores the saved settings. MotorAlimentazione, Flag_SC and LimitCkOFF keep the values
        ' set above.
        With xPerformance(1)
            .Mode = Aux_ModeI : .ReferanceT = Aux_ReferanceTI : .Flag_OH = Aux_Flag_OHI : .EvOH_Perc = Aux_EvOH_PercI : .Tasp = Aux_TaspI : .SC = Aux_SCI : .Flag_EvOH = Aux_Flag_EvOHI
            .FS = Aux_FSI : .VS = Aux_VSI : .StepValue = Aux_StepValueI : .Ratio = Aux_RatioI : .Te = Aux_TeI
        End With

        If isSEPR Then
            'Inizializzazione dellatabelladel profilo di carico
            TempTable(0).hj = 0.0833514 : TempTable(1).hj = 0.40726992 : TempTable(2).hj = 0.64624272 : TempTable(3).hj = 1.0535214
            TempTable(4).hj = 1.74119016 : TempTable(5).hj = 2.97860148 : TempTable(6).hj = 3.79300116 : TempTable(7).hj = 5.68540644
            TempTable(8).hj = 8.93701332 : TempTable(9).hj = 11.81149344 : TempTable(10).hj = 17.286108 : TempTable(11).hj = 20.0184396
            TempTable(12).hj = 28.7313546 : TempTable(13).hj = 39.70615416 : TempTable(14).hj = 56.6130768 : TempTable(15).hj = 76.36247928
            TempTable(16).hj = 106.06553688 : TempTable(17).hj = 153.22201848 : TempTable(18).hj = 203.41358604 : TempTable(19).hj = 247.9751016
            TempTable(20).hj = 282.00658908 : TempTable(21).hj = 275.91311556 : TempTable(22).hj = 300.61126104 : TempTable(23).hj = 310.76731596
            TempTable(24).hj = 336.47734656 : TempTable(25).hj = 350.47721064 : TempTable(26).hj = 363.49446552 : TempTable(27).hj = 368.90629716
            TempTable(28).hj = 371.63433636 : TempTable(29).hj = 377.32216056 : TempTable(30).hj = 376.52806656 : TempTable(31).hj = 386.4211638
            TempTable(32).hj = 389.84300376 : TempTable(33).hj = 384.44798256 : TempTable(34).hj = 370.4541366 : TempTable(35).hj = 344.96386812
            TempTable(36).hj = 328.02474372 : TempTable(37).hj = 305.36266752 : TempTable(38).hj = 261.86878572 : TempTable(39).hj = 223.89860952
            TempTable(40).hj = 196.30562568 : TempTable(41).hj = 163.04456268 : TempTable(42).hj = 141.77634264 : TempTable(43).hj = 121.92957276
            TempTable(44).hj = 104.46010044 : TempTable(45).hj = 85.76880084 : TempTable(46).hj = 71.5381896 : TempTable(47).hj = 56.57438388
            TempTable(48).hj = 43.3481592 : TempTable(49).hj = 31.0240218 : TempTable(50).hj = 20.20615764 : TempTable(51).hj = 11.85032652
            TempTable(52).hj = 8.1678678 : TempTable(53).hj = 3.829653 : TempTable(54).hj = 2.0913624 : TempTable(55).hj = 1.20755724
            TempTable(56).hj = 0.52179816 : TempTable(57).hj = 0.4013832

            ' Bins run from j = 1 at Tj = -19 to j = 58 at Tj = 38, so index 24 is 5 °C, 34 is 15
            ' °C, 44 is 25 °C and 51 is 32 °C.
            For i = 0 To 57
                TempTable(i).j = i + 1 : TempTable(i).Tj = i - 19
            Next

            ' Part load is WorkCol(0) below 5 °C, 1.0 above 32 °C, and linear in between. Example
            ' for MT at 15 °C: 0.6 + 0.4 × 10/27 ≈ 0.748.
            For i = 0 To 57
                If TempTable(i).j < 25 Then
                    TempTable(i).part_load = WorkCol(0) + WorkCol(1) * (TempTable(24).Tj - TempTable(24).Tj) / (TempTable(51).Tj - TempTable(24).Tj)
                ElseIf TempTable(i).j > 52 Then
                    TempTable(i).part_load = WorkCol(0) + WorkCol(1) * (TempTable(51).Tj - TempTable(24).Tj) / (TempTable(51).Tj - TempTable(24).Tj)
                Else
                    TempTable(i).part_load = WorkCol(0) + WorkCol(1) * (TempTable(i).Tj - TempTable(24).Tj) / (TempTable(51).Tj - TempTable(24).Tj)
                End If
                TempTable(i).demand = TempTable(i).part_load * ResTable(0).Q
            Next

            ' The required capacity at each rating ambient is read from the matching bin. At 32 °C
            ' the part load is 1, so Pr equals Q there.
            ResTable(0).Pr = TempTable(51).demand
            ResTable(1).Pr = TempTable(44).demand
            ResTable(2).Pr = TempTable(34).demand
            ResTable(3).Pr = TempTable(24).demand

            ' A load ratio above 0.97 keeps the full-load COP. Otherwise the COP is reduced by Cd:
            ' with Cr = 0.8, COPPL = COP × (1 - 0.25 × 0.2) = 0.95 × COP.
            For i = 0 To 3
                ResTable(i).Cr = ResTable(i).Pr / ResTable(i).Q
                If ResTable(i).Cr > 0.97 Then
                    ResTable(i).COPPL = ResTable(i).COP
                Else
                    ResTable(i).COPPL = ResTable(i).COP * (1 - ResTable(i).Cd * (1 - ResTable(i).Cr))
                End If
            Next

            ' COPPL is held constant below 5 °C and from 32 °C upward. Between the rating ambients
            ' it is linearly interpolated; for example, the bin at 10 °C gets the midpoint of the
            ' 5 °C and 15 °C values.
            For i = 0 To 57
                If TempTable(i).j < 25 Then
                    TempTable(i).COPPL = ResTable(3).COPPL
                ElseIf TempTable(i).j >= 25 And TempTable(i).j < 35 Then
                    TempTable(i).COPPL = ResTable(3).COPPL - (TempTable(i).Tj - TempTable(24).Tj) * (ResTable(3).COPPL - ResTable(2).COPPL) / (TempTable(34).Tj - TempTable(24).Tj)
                ElseIf TempTable(i).j >= 35 And TempTable(i).j < 45 Then
                    TempTable(i).COPPL = ResTable(2).COPPL - (TempTable(i).Tj - TempTable(34).Tj) * (ResTable(2).COPPL - ResTable(1).COPPL) / (TempTable(44).Tj - TempTable(34).Tj)
                ElseIf TempTable(i).j >= 45 And TempTable(i).j < 52 Then
                    TempTable(i).COPPL = ResTable(1).COPPL - (TempTable(i).Tj - TempTable(44).Tj) * (ResTable(1).COPPL - ResTable(0).COPPL) / (TempTable(51).Tj - TempTable(44).Tj)
                Else
                    TempTable(i).COPPL = ResTable(0).COPPL
                End If
            Next

            ' E sums weighted demand; E1 sums the same demand divided by COPPL, giving the
            ' weighted input.
            For i = 0 To 57
                E = E + TempTable(i).demand * TempTable(i).hj
                E1 = E1 + TempTable(i).demand * TempTable(i).hj / TempTable(i).COPPL
            Next

            For i = 0 To 4
                Q(i) = ResTable(i).Q
                P(i) = ResTable(i).P
                COP(i) = ResTable(i).COP
            Next

            ' The ratio of total demand to total input is returned as the function value; E1 is
            ' reported as the annual consumption.
            AnnualConsumption = E1 : CalcSepr = E / E1
        Else
            ' Below the capacity threshold, only the rating points are reported; consumption is 0,
            ' and the return value is the COP at 32 °C.
            For i = 0 To 4
                Q(i) = ResTable(i).Q
                P(i) = ResTable(i).P
                COP(i) = ResTable(i).COP
            Next
            AnnualConsumption = 0.0 : CalcSepr = ResTable(0).COP
        End If

    End Function
End Class
