''' <summary>
''' Loads the technical data of one compressor model from a Jet database and exposes it through
''' read-only properties, most of them indexed. CreateData must run first. It builds one SELECT from
''' a template whose placeholders depend on the compressor table passed in, then reads the first
''' matching row into the private fields and arrays. It then fills the document arrays from a second
''' query on the same connection. Each property only returns a field, so before CreateData they
''' yield default values. SoundPressureLevel and CalcSoundPressureLEvel turn a sound power level
''' into a pressure level at a distance, using the unit set in frmMainScreen.gbUM(13).
''' </summary>
Public Class TechnicalData

    'Proprieta' per Definire il Compressore
    Private xkey As Integer 'key
    Private xName As String ' name
    ''' <summary>
    ''' Three slots. CreateData fills slot 0 from disp, or slots 0 and 1 from disp_L and disp_H for
    ''' tblDoubleSRClist; slot 2 is never filled.
    ''' </summary>
    Private xDisp(2) As Double ' disp
    ''' <summary>
    ''' Filled like xDisp: slot 0 from pist_num, or slots 0 and 1 for tblDoubleSRClist. For
    ''' tblSCREWlist every slot stays empty.
    ''' </summary>
    Private xPiston(2) As String ' pist_num
    Private xWeight As Double ' netwght
    Private xHP As Double ' nom_HP
    Private xRPM As Double 'rev_speed

    ''' <summary>
    ''' Read from n_60Hz only when the table is tblORClist; for other tables it stays 0.
    ''' </summary>
    Private xRPM_60Hz As Integer
    Private xPSS(1) As Double ' PSS_LP, PSS_HP
    Private xPSS_UL(1) As Double 'PSS_LP_UL, PSS_HP_UL
    Private xIsUL As Boolean ' IsUL
    ''' <summary>
    ''' Indices 0 to 2 map to columns SPL0 to SPL2. The loading loop takes its bound from
    ''' xSoundPowerDesc, so the two arrays must keep the same size.
    ''' </summary>
    Private xSoundPowerLevel(2) As Double ' SPL0,SPL1,SPL2
    Private xSoundPowerDesc(2) As String ' SPL0_capt_key,SPL1_capt_key,SPL2_capt_key
    Private xOilName As String ' brand + name
    Private xOilCharge As String ' oilchg
    Private xDrawing2D As String ' layout_filename
    Private xPDF_File As String 'PDF_File
    Private xVal_suc_inch As String
    Private xVal_dis_inch As String
    Private xVal_liq_inch As String
    Private xVal_suc_mm As String
    Private xVal_dis_mm As String
    Private xVal_liq_mm As String
    ''' <summary>
    ''' 26 slots. Slots 0 to 13 come from letter-named columns (A_mm to N_mm), except slots 8, 9 and
    ''' 10, which CreateData never sets. Slots 14 to 25 come from the name list inside CreateData.
    ''' </summary>
    Private XDrawing_Dimension(25) As String ' A_mm,B_mm,C_mm, etc..
    ''' <summary>
    ''' 37 slots: eight fixed connection columns first, then Leg_1_val to Leg_29_val in slots 8 to
    ''' 36.
    ''' </summary>
    Private XDrawing_Attacchi(36) As String ' Val_Sup, Val_Din, etc..
    ''' <summary>
    ''' 29 entries each, filled from desc1..desc29 and lgdesc_ID1..lgdesc_ID29, so the same index
    ''' pairs a description with its code.
    ''' </summary>
    Private xLegendDesc(28) As String
    Private xLegendCode(28) As Integer


    ''' <summary>
    ''' The upper bound is frmMainScreen.numDoc. CreateData fills these arrays from index 1 upward
    ''' in key order, so index 0 stays unused.
    ''' </summary>
    Private xDocumentName(frmMainScreen.numDoc) As String
    Private xFileName(frmMainScreen.numDoc) As String
    Private xDocumentLanguage(frmMainScreen.numDoc) As String
    Private xDocumentDesc(frmMainScreen.numDoc) As String
    Private xDocumentType(frmMainScreen.numDoc) As Integer
    Private xDocumentData(frmMainScreen.numDoc) As String

    Public ReadOnly Property Drawing2D() As String
        Get
            Return xDrawing2D
        End Get
    End Property
    Public ReadOnly Property PDF_File() As String
        Get
            Return xPDF_File
        End Get
    End Property
    Public ReadOnly Property Val_suc_mm() As String
        Get
            Return xVal_suc_mm
        End Get
    End Property
    Public ReadOnly Property Weight() As Double
        Get
            Return xWeight
        End Get
    End Property
    Public ReadOnly Property HP() As Double
        Get
            Return xHP
        End Get
    End Property
    Public ReadOnly Property Val_dis_mm() As Double
        Get
            Return xVal_dis_mm
        End Get
    End Property
    Public ReadOnly Property Val_liq_mm() As Double
        Get
            Return xVal_liq_mm
        End Get
    End Property
    Public ReadOnly Property Val_suc_inch() As String
        Get
            Return xVal_suc_inch
        End Get
    End Property
    Public ReadOnly Property Val_dis_inch() As String
        Get
            Return xVal_dis_inch
        End Get
    End Property
    Public ReadOnly Property Val_liq_inch() As String
        Get
            Return xVal_liq_inch
        End Get
    End Property
    ''' <summary>
    ''' This is the class's Default property, so an instance can be indexed directly as obj(i). The
    ''' stored string is returned converted to Double.
    ''' </summary>
    Default Public ReadOnly Property Drawing_Dimensioning(ByVal i As Integer) As Double
        Get
            Return XDrawing_Dimension(i)
        End Get
    End Property
    Public ReadOnly Property Drawing_Attacchi(ByVal i As Integer) As String
        Get
            Return XDrawing_Attacchi(i)
        End Get
    End Property
    ''' <summary>
    ''' Returns 26, the whole array length, which includes the slots 8 to 10 that CreateData leaves
    ''' unset.
    ''' </summary>
    Public ReadOnly Property Drawing_Dimensioning_Count() As Integer
        Get
            Return XDrawing_Dimension.Count
        End Get
    End Property
    Public ReadOnly Property SPL(ByVal i As Integer) As Double
        Get
            Return xSoundPowerLevel(i)
        End Get
    End Property

    Public ReadOnly Property SPLDesc(ByVal i As Integer) As String
        Get
            Return xSoundPowerDesc(i)
        End Get
    End Property
    ''' <summary>
    ''' Returns 3, the length of the SPL array, which matches the SPL0 to SPL2 columns.
    ''' </summary>
    Public ReadOnly Property SPLCount() As Integer
        Get
            Return xSoundPowerLevel.Count
        End Get
    End Property
    Public ReadOnly Property Name() As String
        Get
            Return xName
        End Get
    End Property


    Public ReadOnly Property DocumentName(ByVal i As Integer) As String
        Get
            Return xDocumentName(i)
        End Get
    End Property

    Public ReadOnly Property FileName(ByVal i As Integer) As String
        Get
            Return xFileName(i)
        End Get
    End Property
    Public ReadOnly Property DocumentLanguage(ByVal i As Integer) As String
        Get
            Return xDocumentLanguage(i)
        End Get
    End Property
    Public ReadOnly Property DocumentType(ByVal i As Integer) As Integer
        Get
            Return xDocumentType(i)
        End Get
    End Property
    Public ReadOnly Property DocumentDesc(ByVal i As Integer) As String
        Get
            Return xDocumentDesc(i)
        End Get
    End Property
    Public ReadOnly Property DocumentData(ByVal i As Integer) As String
        Get
            Return xDocumentData(i)
        End Get
    End Property

    ''' <summary>
    ''' Gives the sound pressure as power level minus 20·log10(distance), plus 10·log10(2), minus
    ''' 11, rounded to one decimal. For example, SPL 80 at distance 1 gives 80 − 0 + 3.01 − 11 =
    ''' 72.0 dB(A), and at distance 10 it gives 52.0 dB(A).
    ''' </summary>
    Public Function SoundPressureLevel(ByVal i As Integer, ByVal Distanza As Double) As String
        If Distanza > 0 Then
            ' A distance in cm or mm is used unchanged. Any other unit of measure 13 is first
            ' passed through ReverseCustomUM.
            If (frmMainScreen.gbUM(13).Unità <> "cm") And (frmMainScreen.gbUM(13).Unità <> "mm") Then
                Distanza = frmMainScreen.gbUM(13).ReverseCustomUM(Distanza)
            End If
            Return Math.Round(xSoundPowerLevel(i) - (20 * (Math.Log10(Distanza / 1))) + (10 * (Math.Log10(2))) - 11, 1) & " dB(A)"
        Else
            Return 0 & " dB(A)"
        End If
    End Function
    ''' <summary>
    ''' Uses the same formula and unit handling as SoundPressureLevel, but takes the power level
    ''' from the caller instead of the loaded SPL array.
    ''' </summary>
    Public Function CalcSoundPressureLEvel(ByVal PowerLevel As Double, ByVal Distanza As Double) As String
        If Distanza > 0 Then
            If (frmMainScreen.gbUM(13).Unità <> "cm") And (frmMainScreen.gbUM(13).Unità <> "mm") Then
                Distanza = frmMainScreen.gbUM(13).ReverseCustomUM(Distanza)
            End If
            Return Math.Round(PowerLevel - (20 * (Math.Log10(Distanza / 1))) + (10 * (Math.Log10(2))) - 11, 1) & " dB(A)"
        Else
            Return 0 & " dB(A)"
        End If
    End Function
    Public ReadOnly Property Displacement(ByVal i As Integer) As Double
        Get
            Return xDisp(i)
        End Get
    End Property

    Public ReadOnly Property Piston(ByVal i As Integer) As Double
        Get
            Return xPiston(i)
        End Get
    End Property

    Public ReadOnly Property RPM() As Double
        Get
            Return xRPM
        End Get
    End Property

    Public ReadOnly Property RPM_60Hz() As Integer
        Get
            Return xRPM_60Hz
        End Get
    End Property

    Public ReadOnly Property OilName() As String
        Get
            Return xOilName
        End Get
    End Property
    Public ReadOnly Property OilCharge() As Double
        Get
            Return xOilCharge
        End Get
    End Property
    Public ReadOnly Property PSS(ByVal i As Integer) As Double
        Get
            Return xPSS(i)
        End Get
    End Property
    Public ReadOnly Property PSS_UL(ByVal i As Integer) As Double
        Get
            Return xPSS_UL(i)
        End Get
    End Property
    Public ReadOnly Property IsUL() As Double
        Get
            Return (xIsUL)
        End Get
    End Property


    ''' <summary>
    ''' Returns 29, the fixed size of the legend arrays, whether or not each entry was filled.
    ''' </summary>
    Public ReadOnly Property LegendCount() As Integer
        Get
            Return xLegendDesc.Count
        End Get
    End Property
    Public ReadOnly Property LegendDesc(ByVal i As Integer) As String
        Get
            Return xLegendDesc(i)
        End Get
    End Property
    Public ReadOnly Property LegendCode(ByVal i As Integer) As String
        Get
            Return xLegendCode(i)
        End Get
    End Property


    ''' <summary>
    ''' Linear search over the legend descriptions that returns the index of the first exact match.
    ''' </summary>
    Public Function FindLegendIndex(ByVal s As String) As Integer
        Dim i As Integer
        Dim Trovato As Boolean = False
        For i = 0 To xLegendDesc.Count - 1
            If xLegendDesc(i) = s Then
                Trovato = True
                Exit For
            End If
        Next
        ' Returns -1 when no description equals s.
        If Trovato = True Then
            Return i
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Opens frdata.fdb under PercorsoDB, loads the row whose key equals keyComp from table
    ''' tblComp, then loads every documentation row. Properties only return meaningful values after
    ''' this call.
    ''' </summary>
    Public Sub CreateData(ByVal PercorsoDB As String, ByVal keyComp As Integer, ByVal tblComp As String)
        Dim i As Integer
        Dim xpwd As String = "YOUR_DB_PASSWORD"
        Dim cFilePath As String = PercorsoDB & "frdata.fdb"
        Dim strSQL As String
        Using xconn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & cFilePath & ";Jet OLEDB:Database Password=" & xpwd & ";Persist Security Info=False")
        xconn.Open()


        ' Template with placeholders. @TAB becomes the table name, and each @SOLO... token becomes
        ' the table-specific column list built below, or nothing.
        strSQL = "SELECT @TAB.key, @TAB.name, @TAB.netwght, @TAB.PSS_LP, @TAB.PSS_HP, @TAB.PSS_LP_UL, @TAB.PSS_HP_UL, @TAB.n, @TAB.IsUL, @TAB.SPL0,@TAB.SPL1,@TAB.SPL2,@TAB.SPL0_capt_key,@TAB.SPL1_capt_key,SPL2_capt_key, @SOLOPISTONI @SOLOSEMIERMETICI @SOLODOUBLE @SOLOCO2 tblDimension.*, tblLegends.*, tblLubricants.*,  tblGeometry.* FROM ((( @TAB LEFT JOIN tblLubricants ON @TAB.lub_key = tblLubricants.key) LEFT JOIN tblLegends ON @TAB.leg_key = tblLegends.key) LEFT JOIN tblDimension ON @TAB.dim_key = tblDimension.key) LEFT JOIN tblGeometry ON @TAB.geo_key = tblGeometry.key WHERE @TAB.key = " & keyComp

        Dim strPiston As String

        'Costruzione Stringa Piston
        If tblComp = "tblSCREWlist" Then
            strPiston = ""
        Else
            If tblComp = "tblDoubleSRClist" Then
                strPiston = "@TAB.pist_num_L, @TAB.pist_num_H, "
            Else
                strPiston = "@TAB.pist_num, "
            End If
        End If

        Dim strHP As String

        'Costruzione Stringa HP
        If tblComp = "tblORClist" Then
            strHP = "@TAB.n_60Hz,"
        Else
            strHP = "@TAB.nom_HP,"
        End If
        Dim strDisp As String

        'Costruzione Stringa displacement
        If tblComp = "tblDoubleSRClist" Then
            strDisp = "@TAB.disp_L, @TAB.disp_H, "
        Else
            strDisp = "@TAB.disp, "
        End If
        Dim xAbeNTe As String

        'Costruzione Stringa CO2 Materials
        If tblComp = "tblSRClist" Then
            xAbeNTe = ""
        End If

        strSQL = strSQL.Replace("@SOLOCO2", xAbeNTe)
        strSQL = strSQL.Replace("@SOLOPISTONI", strPiston)
        strSQL = strSQL.Replace("@SOLOSEMIERMETICI", strHP)
        strSQL = strSQL.Replace("@SOLODOUBLE", strDisp)
        ' @TAB must be replaced last, because the fragments inserted above contain @TAB themselves
        ' and are resolved only by this step.
        strSQL = strSQL.Replace("@TAB", tblComp)

        Dim xparam As New OleDb.OleDbCommand(strSQL, xconn)
        Dim xDs As OleDb.OleDbDataReader = xparam.ExecuteReader
        ' Only the first row is read. If keyComp matches nothing, every compressor field keeps its
        ' default, but the documents below are still loaded.
        If xDs.Read Then
            ' key and name also exist in the joined tables, so they are read by their
            ' table-qualified names.
            xkey = xDs.Item(tblComp & ".key").ToString
            xName = xDs.Item(tblComp & ".name").ToString
            xWeight = DtN(xDs.Item("netwght"))
            ' These branches must match the columns chosen for the query, because reading a column
            ' that was not selected would fail.
            If tblComp = "tblSCREWlist" Then
            Else
                If tblComp = "tblDoubleSRClist" Then
                    xPiston(0) = xDs.Item("pist_num_L").ToString
                    xPiston(1) = xDs.Item("pist_num_H").ToString
                Else
                    xPiston(0) = xDs.Item("pist_num").ToString
                End If
            End If
            xPSS(0) = DtN(xDs.Item("PSS_LP"))
            xPSS(1) = DtN(xDs.Item("PSS_HP"))
            xPSS_UL(0) = DtN(xDs.Item("PSS_LP_UL"))
            xPSS_UL(1) = DtN(xDs.Item("PSS_HP_UL"))
            If tblComp <> "tblORClist" Then
                xHP = DtN(xDs.Item("nom_HP"))
            End If
            If tblComp <> "tblDoubleSRClist" Then
                xDisp(0) = DtN(xDs.Item("disp"))
            Else
                xDisp(0) = DtN(xDs.Item("disp_L"))
                xDisp(1) = DtN(xDs.Item("disp_H"))
            End If

            xRPM = DtN(xDs.Item("n"))
            xIsUL = xDs.Item("IsUL")
            If tblComp = "tblORClist" Then
                xRPM_60Hz = DtN(xDs.Item("n_60Hz"))
            End If


            ' For i = 0..2 this reads SPLi and SPLi_capt_key into matching slots.
            For i = 0 To xSoundPowerDesc.Count - 1
                xSoundPowerLevel(i) = DtN(xDs.Item("SPL" & i))
                xSoundPowerDesc(i) = xDs.Item("SPL" & i & "_capt_key").ToString
            Next i


            ' Built as brand, a space, then the lubricant name, qualified because name clashes
            ' with the compressor's own name column.
            xOilName = xDs.Item("brand").ToString & " " & xDs.Item("tblLubricants.name").ToString
            xOilCharge = DtN(xDs.Item("oilchg"))
            xDrawing2D = xDs.Item("layout_filename").ToString
            xVal_suc_inch = xDs.Item("val_suc_inch").ToString
            xVal_dis_inch = xDs.Item("val_dis_inch").ToString
            xVal_liq_inch = xDs.Item("val_liq_inch").ToString
            xVal_suc_mm = xDs.Item("val_suc_mm").ToString
            xVal_dis_mm = DtN(xDs.Item("val_dis_mm"))
            xVal_liq_mm = DtN(xDs.Item("val_liq_mm"))
            ' Column names for dimension slots 14 to 25, where slot i uses entry i − 14.
            Dim XMisuraDrawing() As String = {"M(OGV)_mm", "M(SLD)_mm", "N(OGV)_mm", "N(SLD)_mm", "A2_mm", "B2_mm", "C2_mm", "A3_mm", "B3_mm", "C3_mm", "F*_mm", "G*_mm"}

            For i = 0 To XDrawing_Dimension.Count - 1
                ' Chr(65 + i) gives letters: i = 0 reads A_mm and i = 13 reads N_mm. Slots 8 to 10
                ' (I, J, K) are skipped, and slots from 14 on use the name list, e.g. slot 14
                ' reads M(OGV)_mm and slot 25 reads G*_mm.
                If i < 14 And i <> 8 And i <> 9 And i <> 10 Then
                    XDrawing_Dimension(i) = DtN(xDs.Item(Chr(65 + i) & "_mm"))
                ElseIf i > 13 Then
                    XDrawing_Dimension(i) = DtN(xDs.Item(XMisuraDrawing(i - 14)))
                End If

            Next i

            Dim XAttacchiDrawing() As String = {"SL", "DL", "ASV", "ASL", "V1", "V2", "V3", "V4"}

            For i = 0 To XDrawing_Attacchi.Count - 1
                If i < 8 Then
                    XDrawing_Attacchi(i) = xDs.Item(XAttacchiDrawing(i)).ToString
                Else
                    ' Slot 8 reads Leg_1_val and slot 36 reads Leg_29_val, so the column number is
                    ' i − 7.
                    XDrawing_Attacchi(i) = xDs.Item("Leg_" & i - 7 & "_val").ToString
                End If
            Next i

            ' Entry i comes from columns numbered i + 1, so entry 0 is desc1/lgdesc_ID1 and entry
            ' 28 is desc29/lgdesc_ID29.
            For i = 0 To xLegendDesc.Count - 1
                xLegendDesc(i) = xDs.Item("desc" & i + 1).ToString
                xLegendCode(i) = DtN(xDs.Item("lgdesc_ID" & i + 1))

            Next i

        End If
        ' This query ignores keyComp and returns every documentation row in ascending key order.
        strSQL = "SELECT tblDocumentazione.key, tblDocumentazione.Nome, tblDocumentazione.NomeFile, tblDocumentazione.Lingue, tblDocumentazione.DocType, tblDocumentazione.Descrizione, tblDocumentazione.Data FROM tblDocumentazione ORDER BY key ASC;"
        Dim xparam_2 As New OleDb.OleDbCommand(strSQL, xconn)
        Dim xDs_2 As OleDb.OleDbDataReader = xparam_2.ExecuteReader
        ' Starts at 1, matching the document arrays' use of indices 1 to numDoc; each row takes
        ' the next index.
        i = 1
        Do While xDs_2.Read
            xDocumentName(i) = xDs_2.Item("Nome").ToString
            xFileName(i) = xDs_2.Item("NomeFile").ToString
            xDocumentType(i) = DtN(xDs_2.Item("DocType"))
            xDocumentLanguage(i) = xDs_2.Item("Lingue").ToString
            xDocumentDesc(i) = xDs_2.Item("Descrizione").ToString
            xDocumentData(i) = xDs_2.Item("Data").ToString
            i += 1
        Loop
        ' Both readers and commands are closed here, after the document loop, because the first
        ' reader stays open while the second query runs.
        xDs.Close()
        xparam.Dispose()
        xDs_2.Close()
        xparam_2.Dispose()
        xconn.Close()
        End Using
    End Sub


End Class
