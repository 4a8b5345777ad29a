' Holds the main screen's form-level state (catalogue lists, unit-of-measure lists, the language
' dictionary, unlock and display flags, and cold-room defaults) and builds the result grids from
' Performance objects. The grid helpers share gbIntestazioniR as their row layout. It has thirty
' labels, and indices 18 to 22 are left out when the economiser table is not requested, so non-eco
' grids use a compacted row counter. CreaMatrice turns a Performance into value and unit string
' arrays indexed like those labels. AddNewColumn appends columns, AddTotalColumn and
' AddUnitsColumn insert at index 0, and RemoveBlankColumn drops index 0, so the order of calls
' decides which column ends up where.
Imports System.Security.Cryptography.X509Certificates
Imports CALSAZA.My.Resources
Imports CALSAZA.clsWaterCalc
Imports CALSAZA.clsDatiProgetto
Imports CALSAZA.clsCRDatiProgetto

Partial Public Class frmMainScreen
    Inherits Form

    ''' <summary>
    ''' Shared fields belong to the class rather than to an instance, so every frmMainScreen sees
    ''' the same Ciclo, RaffreddatoriOlio, gbUM and gbDizionario, while the other catalogue lists
    ''' are per instance.
    ''' </summary>
    Public Shared Ciclo As PerformanceTOT = New PerformanceTOT
    Public Famiglie As ListWelrevioModels = New ListWelrevioModels
    Dim Refrigeranti As ListWelrevioRefrigerants = New ListWelrevioRefrigerants
    Public Compressori As ListWelrevioCompressors = New ListWelrevioCompressors
    Public SeparatoriOlio As OilSeparatorList = New OilSeparatorList
    Public Shared RaffreddatoriOlio As OilCoolerList = New OilCoolerList
    Public ProdottiColdRoom As ColdRoomList = New ColdRoomList
    ''' <summary>
    ''' CreateSelectionTable reads the first entry of this shared list for both the unit label and
    ''' the capacity conversion, whereas gbUM_SI and gbUM_IP are separate per-instance lists.
    ''' </summary>
    Public Shared gbUM As UMList = New UMList
    Public gbUM_SI As UMList = New UMList
    Public gbUM_IP As UMList = New UMList
    Public gbText As LinguaList = New LinguaList
    ''' <summary>
    ''' New Double(5) creates six elements, indices 0 to 5, and the same holds for the two memory
    ''' arrays below.
    ''' </summary>
    Public gbFSMemory() As Double = New Double(5) {}
    Public gbVSMemory() As Double = New Double(5) {}
    Public gbEcoMemory() As Double = New Double(5) {}
    Public Shared gbDizionario As GestioneLingua = New GestioneLingua
    Friend WithEvents mListaLingue As List(Of ToolStripMenuItem) = New List(Of ToolStripMenuItem)
    Public gbSbloccaCampo As Boolean = False
    Public gbSbloccaMRA As Boolean = False
    Public gbSbloccaEco As Boolean = False
    Public gbSbloccaAD As Boolean = False
    Public Show_compJC As Boolean = False
    Public Show_compMAGWK As Boolean = False
    Public Show_compFVR_ALU_ As Boolean = False
    Public Show_compCXHI_HT_ND As Boolean = False
    Public Show_compTeko As Boolean = False
    Public Show_catalogButton As Boolean = False
    Public Show_polyCatalogButton As Boolean = False
    Public Show_dischTemp As Boolean = False
    Public CTRLTentDataPrint As Boolean = False
    Public TentDataPrint As Boolean = False
    Public flag_unlock1 As Boolean = False
    Public flag_unlock2 As Boolean = False
    Public SbloccaEcoDesignDoc As Boolean = False
    Public SbloccaRSH_AX As Boolean = False
    Public EcoDesignCert As Integer = 0
    Public gbmotStandard_ON As Boolean = True
    Public gbIsAirCondUnit As Boolean = False
    ''' <summary>
    ''' Row labels in fixed positions that other code addresses by index: 17 is liquid temperature
    ''' (overwritten in mixed mode), 18 to 22 are the economiser rows skipped outside the eco table,
    ''' and 25 is a blank spacer, giving thirty rows in total.
    ''' </summary>
    Dim gbIntestazioniR() As String = {"Refrigerating capacity", "Refrigerating capacity [ref]", "Evaporator capacity", "Power input", "Condenser capacity, theor.", "Current", "COP", "Suction Mass flow", "Operating Frequency", "Power supply", "Selection mode", "Operating mode", "Evaporating pressure", "Suction gas superheating", "Suction gas temperature", "Discharge temperature", "Condensing pressure", "Liquid temperature", "Sat. intermediate temp.", "Intermediate pressure", "Injection Mass flow", "Discharge Mass flow", "Economiser heat exch. capacity", "Ratio", "Note", "", "Oil flow", "Oil cooler capacity", "Oil cooler outlet temp.", "Certified by"}
    ''' <summary>
    ''' VB array bounds are inclusive, so gbTempUM has eight elements and U_Precision (below) has
    ''' fourteen.
    ''' </summary>
    Dim gbTempUM(7) As Double
    Dim gbConsensoPopola As Boolean = True
    Dim gbOKCalcUnit As Boolean = True
    Dim gbStart As Boolean = True
    Dim gbInternal As Boolean = False
    ''' <summary>
    ''' Three customer lines, each starting empty.
    ''' </summary>
    Public gbCustomerLines() As String = {"", "", ""}
    Dim stampaPI As Boolean = False
    Dim U_Precision(13) As Integer
    Public contaCompName As Integer = 1
    Public isRSH As Boolean = False
    Public gbIsCertASERCOM As Boolean = False
    Public isCina As Boolean = False
    Public isTecData As Boolean = False
    Public stampaTecData As Boolean = False
    Public automaticConn As Boolean = True
    Public Tmax_lim As Double = 160.0
    Public TOil_lim As Double = 70.0
    Public numDoc As Integer = 150
    Public warning_A2L As Boolean = False

#Region "Cold Room Var."
    Public CRlength As Double = 5.0
    Public CRwidth As Double = 5.0
    Public CRheight As Double = 3.0
    Public CRroomtemp As Double = 5.0
    Public CRroomrelhum As Double = 90.0
    Public CRoperhours As Double = 17.0
    Public CRsurrtemp As Double = 25.0
    Public CRbelowtemp As Double = 15.0
    Public boxCRventilation As Integer = 0
    Public boxCRmaterial As Integer = 0
    Public ckCRfloorins As Boolean = True
    Public CRthick As Double = 0.1
    Public CRprodtypeindex As Integer = 0
    Public CRprodnameindex As Integer = 0
    Public CRprodstock As Double = 10000.0
    Public CRprodreplace As Double = 2000.0
    Public CRprodtemp As Double = 10.0
    Public CRcooltime As Double = 8.0
    Public tblprodCRcount As Integer = 0
    Public CRairtemp As Double = 25.0
    Public CRairrelhum As Double = 50.0
    Public CRnopenings As Double = 5.0
    Public boxCRopenings As Integer = 1
    Public CRPcoolfans As Double = 0.3
    Public boxCRtypedef As Integer = 0
    Public CRPdefrost As Double = 0.3
    Public CRndefrost As Double = 5.0
    Public CRdefduration As Double = 0.5
    Public ckCRlighting As Boolean = True
    Public CRPlight As Double = 0.3
    Public CRhlight As Double = 4.0
    Public ckCRpeople As Boolean = True
    Public CRnpeople As Integer = 2
    Public CRhpeople As Double = 4.0
    Public boxCRintensity As Integer = 1
    Public ckCRother As Boolean = False
    Public CRPother As Double = 0.0
    Public CRhother As Double = 0.0
    ''' <summary>
    ''' The standard and custom options start as opposites, with standard selected.
    ''' </summary>
    Public optCRstandard As Boolean = True
    Public optCRcustom As Boolean = False
    Public CRthickwall As Double = 0.1
    Public CRthickceil As Double = 0.1
    Public CRthickfloor As Double = 0.1
    Public boxCRunit As Integer = 0
    Public CRcondwall As Double = 0.025
    Public CRcondceil As Double = 0.025
    Public CRcondfloor As Double = 0.025
    Public boxCRmaterial2 As Integer = 0
    Public boxCRmaterial3 As Integer = 0
    Public CRusageperc As Integer = 60
    Public gbFamiglieUnità As New ListaModelDef_AirUnit
    Public gbUnitàCondensantiAria As New ListaUnitàCondensantiAria

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    ' Aggiungo una funzione che crea al suo interno la tabella con dimensioni assolute
    Private Sub CreateSelectionTable(ByRef Table As DataGridView, index As Integer) 'selection_tab
        Dim i As Integer
        With Table
            .Columns.Clear()
            .Rows.Clear()
            .Columns.Add("", "")
            .Columns(.ColumnCount - 1).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(.ColumnCount - 1).Width = 40
            .Columns(.ColumnCount - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add("", gbDizionario.Desc2(74))
            .Columns(.ColumnCount - 1).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(.ColumnCount - 1).Width = 160
            ' With an empty selection list no rows are added, and the RowCount check below then
            ' skips the row selection.
            For i = 0 To gbUnitàCondensantiAria.ListaSelezione.Count - 1
                .Rows.Add()
                .Rows(i).HeaderCell.Value = gbUnitàCondensantiAria.ListaSelezione.NomeUnità(i)
                AddItem(Table, gbUM(0).Unità, 0, i)
                .Item(0, i).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' ResaUnità is divided by 1000 before CustomUM converts it, so a capacity of 12500
                ' is passed as 12.5.
                AddItem(Table, gbUM(0).CustomUM(gbUnitàCondensantiAria.ListaSelezione.ResaUnità(i) / 1000), 1, i)
            Next
            ' The highlight is applied to tblSelection, not to the Table argument, and index must
            ' lie within tblSelection's rows or setting CurrentCell throws.
            If .RowCount > 0 Then
                tblSelection.ClearSelection()
                tblSelection.CurrentCell = tblSelection(0, index)
                tblSelection.CurrentRow.Selected = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Resets the grid to one 160-pixel column and all thirty labelled rows, which is the full eco
    ''' layout no matter which table will follow.
    ''' </summary>
    Private Sub InitTable(ByRef Table As DataGridView)
        With Table
            .Columns.Clear()
            .Rows.Clear()
            .Columns.Add("", "")
            .Columns(.ColumnCount - 1).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(.ColumnCount - 1).Width = 160
            .Rows.Add(gbIntestazioniR.Count)
            For i = 0 To gbIntestazioniR.Count - 1
                .Rows(i).HeaderCell.Value = gbIntestazioniR(i)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Puts a 55-pixel unit column in front of the existing columns, filled from gbUnità with the
    ''' same skipping rule as the value columns so that units stay aligned with their rows.
    ''' </summary>
    Private Sub AddUnitsColumn(ByRef Table As DataGridView, EcoTab As Boolean)
        Dim x As Integer
        Dim Col As New DataGridViewTextBoxColumn
        With Table
            Col.Width = 55
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Inserting at 0 shifts every existing column one place to the right, so x = 0 always
            ' addresses the new column.
            .Columns.Insert(0, Col)

            x = 0
            If EcoTab Then
                For i = 0 To gbIntestazioniR.Count - 1
                    AddItem(Table, gbUnità(i), x, i)
                    .Item(x, i).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                Next
            Else
                ' y counts only the rows actually written, so outside eco mode label 23 ("Ratio")
                ' lands in row 18 right after liquid temperature, and twenty-five rows are filled.
                Dim y As Integer = 0
                For i = 0 To gbIntestazioniR.Count - 1
                    If (i > 17) And (i < 23) Then
                        Continue For
                    End If
                    AddItem(Table, gbUnità(i), x, y)
                    .Item(x, y).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    y += 1
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Inserts a single total column at the far left, headed by the compressor name or by the
    ''' selected air unit, and fills it from Result_value.
    ''' </summary>
    Private Sub AddTotalColumn(ByRef Table As DataGridView, ByRef Result As Performance, EcoTab As Boolean, Mixed As Boolean)
        Dim testoUM(13) As Integer
        Dim Result_value(gbIntestazioniR.Count - 1) As String
        Dim Result_unit(gbIntestazioniR.Count - 1) As String
        Dim x As Integer

        ' CreaMatrice fills both arrays at the same indices as gbIntestazioniR; only the value
        ' array is used in this method.
        CreaMatrice(Result_value, Result_unit, Result)

        ' In mixed mode the liquid temperature cell is replaced by dictionary text 2116 instead of
        ' the computed value.
        If Mixed Then
            Result_value(17) = gbDizionario.Desc2(2116)
        End If

        Dim Col As New DataGridViewTextBoxColumn
        With Col
            .Width = 160
            .SortMode = DataGridViewColumnSortMode.NotSortable

            If Not gbIsAirCondUnit Then
                .HeaderText = Result.CName
            Else
                ' box_Unit must have a selection here, because a SelectedIndex of -1 would be
                ' passed straight to the list indexer.
                .HeaderText = gbUnitàCondensantiAria(box_Unit.SelectedIndex).Name
            End If

            With Table
                .Columns.Insert(0, Col)
                x = 0
            End With

        End With

        With Table
            ' Rows are only added to an empty grid, and then all thirty are added; in non-eco mode
            ' only the first twenty-five get headers and values.
            If .RowCount = 0 Then
                .Rows.Add(gbIntestazioniR.Count)
            End If
            If EcoTab Then
                For i = 0 To gbIntestazioniR.Count - 1
                    .Rows(i).HeaderCell.Value = gbIntestazioniR(i)
                Next
            Else
                Dim y As Integer = 0
                For i = 0 To gbIntestazioniR.Count - 1
                    If (i > 17) And (i < 23) Then
                        Continue For
                    End If
                    .Rows(y).HeaderCell.Value = gbIntestazioniR(i)
                    y = y + 1
                Next
            End If
        End With
        ' x still holds 0 from the insertion above, so the values go into the new leftmost column.
        With Table
            If EcoTab Then
                For i = 0 To gbIntestazioniR.Count - 1
                    AddItem(Table, Result_value(i), x, i)
                Next
            Else
                Dim y As Integer = 0
                For i = 0 To gbIntestazioniR.Count - 1
                    If (i > 17) And (i < 23) Then
                        Continue For
                    End If
                    AddItem(Table, Result_value(i), x, y)
                    y = y + 1
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Appends result columns at the right end: one for FS when FS &gt; 0, one for VS when VS &gt;
    ''' 0, so both can appear with FS first, or a single empty column when both are zero.
    ''' </summary>
    Private Sub AddNewColumn(ByRef Table As DataGridView, ByRef Result As Performance, EcoTab As Boolean)
        Dim Result_value(gbIntestazioniR.Count - 1) As String
        Dim Result_unit(gbIntestazioniR.Count - 1) As String
        Dim x As Integer
        CreaMatrice(Result_value, Result_unit, Result)
        With Table
            If .RowCount = 0 Then
                .Rows.Add(gbIntestazioniR.Count)
            End If
            If EcoTab Then
                For i = 0 To gbIntestazioniR.Count - 1
                    .Rows(i).HeaderCell.Value = gbIntestazioniR(i)
                Next
            Else
                Dim y As Integer = 0
                For i = 0 To gbIntestazioniR.Count - 1
                    If (i > 17) And (i < 23) Then
                        Continue For
                    End If
                    .Rows(y).HeaderCell.Value = gbIntestazioniR(i)
                    y = y + 1
                Next
            End If
        End With
        ' ---- Valori FS > 0 --------------------------------------------------
        If Result.FS > 0 Then
            ' The FS column shows Result_value, and its header adds the multiplier, so a result
            ' with FS = 2 is headed "<name> (FS x2)".
            With Table
                .Columns.Add("", "")
                x = .ColumnCount - 1
                .Columns(x).Width = 160
                .Columns(x).SortMode = DataGridViewColumnSortMode.NotSortable
                If Not gbIsAirCondUnit Then
                    .Columns(x).HeaderText = Result.CName & " (FS x" & Result.FS & ")"
                Else
                    .Columns(x).HeaderText = gbUnitàCondensantiAria(box_Unit.SelectedIndex).Name & " (FS x" & Result.FS & ")"
                End If
                ' AllCells auto-sizing takes over from the 160-pixel width once the cells are
                ' filled.
                .Columns(x).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            End With
            With Table
                If EcoTab Then
                    For i = 0 To gbIntestazioniR.Count - 1
                        AddItem(Table, Result_value(i), x, i)
                    Next
                Else
                    Dim y As Integer = 0
                    For i = 0 To gbIntestazioniR.Count - 1
                        If (i > 17) And (i < 23) Then
                            Continue For
                        End If
                        AddItem(Table, Result_value(i), x, y)
                        y = y + 1
                    Next
                End If
            End With
        End If
        ' ---- Valori FS > 0 --------------------------------------------------

        ' ---- Valori VS > 0 --------------------------------------------------
        If Result.VS > 0 Then
            With Table
                .Columns.Add("", "")
                x = .ColumnCount - 1
                .Columns(x).Width = 160
                .Columns(x).SortMode = DataGridViewColumnSortMode.NotSortable
                If Not gbIsAirCondUnit Then
                    .Columns(x).HeaderText = Result.CName & " (VS x" & Result.VS & ")"
                Else
                    .Columns(x).HeaderText = gbUnitàCondensantiAria(box_Unit.SelectedIndex).Name & " (VS x" & Result.VS & ")"
                End If
                .Columns(x).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            End With
            With Table
                If EcoTab Then
                    For i = 0 To gbIntestazioniR.Count - 1
                        ' The VS column is filled from Result_unit, the second array built by
                        ' CreaMatrice, while the FS column above uses Result_value.
                        AddItem(Table, Result_unit(i), x, i)
                    Next
                Else
                    Dim y As Integer = 0
                    For i = 0 To gbIntestazioniR.Count - 1
                        If (i > 17) And (i < 23) Then
                            Continue For
                        End If
                        AddItem(Table, Result_unit(i), x, y)
                        y = y + 1
                    Next
                End If
            End With
        End If
        ' ---- Valori VS > 0 --------------------------------------------------
        If (Result.FS = 0) And (Result.VS = 0) Then
            ' When FS and VS are both zero, an empty column is still appended and no cells are
            ' written to it; it sizes itself by its cells and ignores its header.
            With Table
                .Columns.Add("", "")
                x = .ColumnCount - 1
                .Columns(x).Width = 160
                .Columns(x).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(x).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
            End With
        End If
    End Sub

    ''' <summary>
    ''' Sets the grid height to the row count plus two rows' worth, measured on row 1, so the grid
    ''' needs at least two rows; with 25 rows of 22 pixels the height becomes 27 × 22 = 594.
    ''' </summary>
    Private Sub RemoveBlankColumn(ByRef Table As DataGridView)
        ' --- resize table height
        Table.Height = (Table.Rows.Count + 2) * Table.Rows(1).Height
        ' This removes whatever column sits at index 0, so a blank placeholder is only removed if
        ' nothing has yet been inserted in front of it.
        Table.Columns.RemoveAt(0)
    End Sub

    ''' <summary>
    ''' Every cell write goes through here, and the value is always dato, a space, then info; the
    ''' space is appended even when info is omitted.
    ''' </summary>
    Private Sub AddItem(ByRef table As DataGridView, ByVal dato As String, ByVal c As Integer, ByVal r As Integer, Optional info As String = "")
        With table
            .Item(c, r).Value = dato & " " & info
        End With
    End Sub
End Class
