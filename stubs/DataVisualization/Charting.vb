' Stand-in for the Windows Forms chart control (System.Windows.Forms.DataVisualization.Charting), because
' Mono's assembly of that name is not implemented (Chart.BeginInit and Series.IndexOf throw, ChartArea.AxisX
' is Nothing). Chart is a Control that paints itself with GDI+: the chart areas with their axes (range, interval,
' grid, tick marks, labels, custom labels, titles), the series as lines, splines, points, columns and stacked
' areas with markers and point labels, the legends (series and custom items) and the titles. Print code draws
' the same picture through Printing.PrintPaint. Named collections find elements by name or index; Add of a
' name already present throws ArgumentException, as the real control does. Only the members part 001 calls.
Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point
        Line
        Spline
        Column
        StackedArea
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dash
        Dot
        Solid
    End Enum

    Public Enum MarkerStyle
        None
        Circle
    End Enum

    Public Enum LegendImageStyle
        Rectangle
        Line
        Marker
    End Enum

    Public Enum Docking
        Top
        Right
        Bottom
        Left
    End Enum

    Public Enum LegendStyle
        Column
        Row
        Table
    End Enum

    Public Enum LegendTableStyle
        Auto
        Tall
    End Enum

    Public Enum AxisEnabled
        Auto
        [True]
        [False]
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    Public Enum GridTickTypes
        None
        TickMark
    End Enum

    Public Enum LabelMarkStyle
        None
        LineSideMark
    End Enum

    Public Enum DateTimeIntervalType
        Auto
        Number
        Months
    End Enum

    Public Enum TextOrientation
        Auto
        Rotated270
    End Enum

    Public Enum LabelOutsidePlotAreaStyle
        [Partial]
        Yes
        No
    End Enum

    Public Enum ChartElementType
        [Nothing]
        PlottingArea
        LegendItem
    End Enum

    Public Enum ChartColorPalette
        BrightPastel
        SemiTransparent
    End Enum

    ' Base of every element kept in a named collection; Chart is the chart the element belongs to.
    <Serializable()>
    Public MustInherit Class ChartNamedElement
        Public Property Name As String = ""
        <NonSerialized()> Friend Chart As Chart
    End Class

    ' Collection of named elements: by index or by name, Add(name) creates the element. A name can be there only once.
    Public Class ChartNamedElementCollection(Of T As {ChartNamedElement, New})
        Inherits ObjectModel.Collection(Of T)
        Friend Owner As Chart

        Friend Sub New(ByVal owner As Chart)
            Me.Owner = owner
        End Sub

        Default Public Overloads Property Item(ByVal name As String) As T
            Get
                Dim e As T = FindByName(name)
                If e Is Nothing Then Throw New ArgumentException("A chart element with the name '" & name & "' could not be found in the '" & GetType(T).Name & "Collection'.")
                Return e
            End Get
            Set(ByVal value As T)
                Me(IndexOf(name)) = value
            End Set
        End Property

        Public Overloads Function Add(ByVal name As String) As T
            Dim e As New T
            e.Name = name
            Add(e)
            Return e
        End Function

        Public Function FindByName(ByVal name As String) As T
            For Each e As T In Me
                If e.Name = name Then Return e
            Next
            Return Nothing
        End Function

        Public Overloads Function IndexOf(ByVal name As String) As Integer
            For i As Integer = 0 To Count - 1
                If Me(i).Name = name Then Return i
            Next
            Return -1
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            If item.Name = "" Then item.Name = GetType(T).Name & (Count + 1)
            If FindByName(item.Name) IsNot Nothing Then Throw New ArgumentException("A chart element with the name '" & item.Name & "' already exists in the '" & GetType(T).Name & "Collection'.")
            item.Chart = Owner
            MyBase.InsertItem(index, item)
            Chart.Changed()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As T)
            item.Chart = Owner
            MyBase.SetItem(index, item)
            Chart.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            Chart.Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Chart.Changed()
        End Sub
    End Class

    ' Looks shared by series and data points. A point leaves a property at its "not set" value (Empty colour,
    ' MarkerStyle.None, size 0, Nothing) to take the series' one.
    <Serializable()>
    Public Class DataPointCustomProperties
        Inherits ChartNamedElement
        Public Property Color As Color = Color.Empty
        Public Property BorderWidth As Integer
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.NotSet
        Public Property MarkerStyle As MarkerStyle = MarkerStyle.None
        Public Property MarkerSize As Integer
        Public Property MarkerColor As Color = Color.Empty
        Public Property Label As String = ""
        Public Property LabelForeColor As Color = Color.Empty
        Public Property LabelBackColor As Color = Color.Empty
        Public Property LabelBorderColor As Color = Color.Empty
        Public Property Font As Font
        Public Property CustomProperties As String = ""
        Public Property IsVisibleInLegend As Boolean = True
        Public Property LegendText As String = ""
    End Class

    <Serializable()>
    Public Class DataPoint
        Inherits DataPointCustomProperties
        Public Property XValue As Double
        Public Property YValues As Double() = {0.0}

        Public Sub New()
        End Sub

        Public Sub New(ByVal xValue As Double, ByVal yValue As Double)
            Me.XValue = xValue
            YValues = {yValue}
        End Sub

        Friend Sub SetValueXY(ByVal xValue As Object, ByVal ParamArray yValue As Object())
            Me.XValue = ToDouble(xValue)
            YValues = Array.ConvertAll(yValue, AddressOf ToDouble)
        End Sub

        ' Dates are stored as OLE automation dates, as the real control does; text that is no number gives 0.
        Friend Shared Function ToDouble(ByVal v As Object) As Double
            If TypeOf v Is Date Then Return CDate(v).ToOADate()
            If v Is Nothing OrElse TypeOf v Is DBNull OrElse (TypeOf v Is String AndAlso Not IsNumeric(v)) Then Return 0
            Return CDbl(v)
        End Function
    End Class

    <Serializable()>
    Public Class DataPointCollection
        Inherits ObjectModel.Collection(Of DataPoint)

        Public Function AddXY(ByVal xValue As Object, ByVal ParamArray yValue As Object()) As Integer
            Dim p As New DataPoint
            p.SetValueXY(xValue, yValue)
            Add(p)
            Return Count - 1
        End Function

        ' First point whose value ("X", "Y", "Y2"...) equals value, or Nothing.
        Public Function FindByValue(ByVal valueToFind As Double, Optional ByVal useValue As String = "Y") As DataPoint
            For Each p As DataPoint In Me
                If ValueOf(p, useValue) = valueToFind Then Return p
            Next
            Return Nothing
        End Function

        ' Point with the largest (smallest) value "X", "Y", "Y2"... from startIndex on, or Nothing when there is none.
        Public Function FindMaxByValue(Optional ByVal useValue As String = "Y", Optional ByVal startIndex As Integer = 0) As DataPoint
            Return FindExtreme(useValue, startIndex, 1)
        End Function

        Public Function FindMinByValue(Optional ByVal useValue As String = "Y", Optional ByVal startIndex As Integer = 0) As DataPoint
            Return FindExtreme(useValue, startIndex, -1)
        End Function

        Private Function FindExtreme(ByVal useValue As String, ByVal startIndex As Integer, ByVal sign As Integer) As DataPoint
            Dim best As DataPoint = Nothing
            For i As Integer = startIndex To Count - 1
                If best Is Nothing OrElse sign * (ValueOf(Me(i), useValue) - ValueOf(best, useValue)) > 0 Then best = Me(i)
            Next
            Return best
        End Function

        Private Shared Function ValueOf(ByVal p As DataPoint, ByVal useValue As String) As Double
            If useValue.ToUpperInvariant() = "X" Then Return p.XValue
            Return p.YValues(If(useValue.Length > 1, CInt(useValue.Substring(1)) - 1, 0))
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DataPoint)
            MyBase.InsertItem(index, item)
            Chart.Changed()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As DataPoint)
            MyBase.SetItem(index, item)
            Chart.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            Chart.Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Chart.Changed()
        End Sub
    End Class

    <Serializable()>
    Public Class SmartLabelStyle
        Public Property Enabled As Boolean = True
        Public Property AllowOutsidePlotArea As LabelOutsidePlotAreaStyle = LabelOutsidePlotAreaStyle.Partial
    End Class

    <Serializable()>
    Public Class Series
        Inherits DataPointCustomProperties
        Public ReadOnly Property Points As New DataPointCollection
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property Enabled As Boolean = True
        Public Property YAxisType As AxisType = AxisType.Primary
        Public Property SmartLabelStyle As New SmartLabelStyle

        Public Sub New()
            BorderWidth = 1
            MarkerSize = 5
            BorderDashStyle = ChartDashStyle.Solid
            Font = Chart.DefaultFont8
        End Sub
    End Class

    ' Position in percent of the enclosing rectangle; setting any of X, Y, Width, Height turns Auto off.
    <Serializable()>
    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Private xRect(3) As Single

        Public Property X As Single
            Get
                Return xRect(0)
            End Get
            Set(ByVal value As Single)
                xRect(0) = value : Auto = False
            End Set
        End Property

        Public Property Y As Single
            Get
                Return xRect(1)
            End Get
            Set(ByVal value As Single)
                xRect(1) = value : Auto = False
            End Set
        End Property

        Public Property Width As Single
            Get
                Return xRect(2)
            End Get
            Set(ByVal value As Single)
                xRect(2) = value : Auto = False
            End Set
        End Property

        Public Property Height As Single
            Get
                Return xRect(3)
            End Get
            Set(ByVal value As Single)
                xRect(3) = value : Auto = False
            End Set
        End Property

        ' The rectangle in r that the percentages give.
        Friend Function ToRect(ByVal r As RectangleF) As RectangleF
            Return New RectangleF(r.X + r.Width * X / 100, r.Y + r.Height * Y / 100, r.Width * Width / 100, r.Height * Height / 100)
        End Function
    End Class

    <Serializable()>
    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property Interval As Double
        Public Property IntervalType As DateTimeIntervalType = DateTimeIntervalType.Auto
        Public Property LineColor As Color = Color.Black
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
    End Class

    <Serializable()>
    Public Class TickMark
        Inherits Grid
    End Class

    <Serializable()>
    Public Class LabelStyle
        Public Property Font As Font = Chart.DefaultFont8
        Public Property Interval As Double
        Public Property IntervalOffset As Double
        Public Property IntervalType As DateTimeIntervalType = DateTimeIntervalType.Auto
        Public Property IntervalOffsetType As DateTimeIntervalType = DateTimeIntervalType.Auto
    End Class

    <Serializable()>
    Public Class CustomLabel
        Public Property FromPosition As Double
        Public Property Text As String = ""
        Public Property ForeColor As Color = Color.Black
        Public Property GridTicks As GridTickTypes = GridTickTypes.None
        Public Property LabelMark As LabelMarkStyle = LabelMarkStyle.None
    End Class

    <Serializable()>
    Public Class CustomLabelsCollection
        Inherits ObjectModel.Collection(Of CustomLabel)
    End Class

    <Serializable()>
    Public Class Axis
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Interval As Double
        Public Property IntervalOffsetType As DateTimeIntervalType = DateTimeIntervalType.Auto
        Public Property Crossing As Double = Double.NaN
        Public Property IsStartedFromZero As Boolean = True
        Public Property Enabled As AxisEnabled = AxisEnabled.Auto
        Public Property Title As String = ""
        Public Property TitleFont As Font = Chart.DefaultFont8
        Public Property TitleAlignment As StringAlignment = StringAlignment.Center
        Public Property LineColor As Color = Color.Black
        Public Property TextOrientation As TextOrientation = TextOrientation.Auto
        Public Property LabelStyle As New LabelStyle
        Public Property MajorGrid As New Grid
        Public Property MajorTickMark As New TickMark
        Public ReadOnly Property CustomLabels As New CustomLabelsCollection
        Friend Vertical, Secondary As Boolean
        ' Range and pixel span of the last drawing on screen, for PixelPositionToValue.
        Friend Lo, Hi, Step0 As Double
        Friend P0, P1 As Single

        Friend Sub New(ByVal vertical As Boolean, ByVal secondary As Boolean)
            Me.Vertical = vertical
            Me.Secondary = secondary
        End Sub

        Public Function PixelPositionToValue(ByVal position As Double) As Double
            Return Lo + (position - P0) * (Hi - Lo) / (P1 - P0)
        End Function

        Friend Function ToPixel(ByVal v As Double) As Single
            Return CSng(P0 + (v - Lo) * (P1 - P0) / (Hi - Lo))
        End Function

        ' Sets Lo/Hi/Step0 from Minimum/Maximum/Interval, the missing ones from the data range dMin..dMax.
        Friend Sub Scale(ByVal dMin As Double, ByVal dMax As Double)
            If Double.IsInfinity(dMin) OrElse Double.IsNaN(dMin) Then dMin = 0 : dMax = 100
            If IsStartedFromZero Then
                If dMin > 0 Then dMin = 0
                If dMax < 0 Then dMax = 0
            End If
            If Not Double.IsNaN(Minimum) Then dMin = Minimum
            If Not Double.IsNaN(Maximum) Then dMax = Maximum
            If dMax <= dMin Then dMax = dMin + 1
            Step0 = If(Interval > 0, Interval, NiceStep((dMax - dMin) / 6))
            Lo = If(Double.IsNaN(Minimum), Math.Floor(dMin / Step0 + 0.000000001) * Step0, Minimum)
            Hi = If(Double.IsNaN(Maximum), Math.Ceiling(dMax / Step0 - 0.000000001) * Step0, Maximum)
            If Hi <= Lo Then Hi = Lo + Step0
        End Sub

        Private Shared Function NiceStep(ByVal raw As Double) As Double
            Dim m As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            For Each f As Double In {1, 2, 5}
                If f * m >= raw * 0.999 Then Return f * m
            Next
            Return 10 * m
        End Function

        ' The values where labels, ticks and grid lines go.
        Friend Function Marks(ByVal stepValue As Double, ByVal offset As Double) As List(Of Double)
            Dim l As New List(Of Double)
            If stepValue <= 0 Then stepValue = Step0
            If (Hi - Lo) / stepValue > 500 Then Return l
            Dim v As Double = Lo + offset
            While v <= Hi + stepValue * 0.000001
                l.Add(Math.Round(v, 10))
                v += stepValue
            End While
            Return l
        End Function

        Friend Shared Function LabelText(ByVal v As Double) As String
            Return Math.Round(v, 10).ToString()
        End Function
    End Class

    <Serializable()>
    Public Class ChartArea
        Inherits ChartNamedElement
        Public ReadOnly Property AxisX As New Axis(False, False)
        Public ReadOnly Property AxisY As New Axis(True, False)
        Public ReadOnly Property AxisX2 As New Axis(False, True)
        Public ReadOnly Property AxisY2 As New Axis(True, True)
        Public Property Position As New ElementPosition
        Public Property InnerPlotPosition As New ElementPosition
        Friend PlotRect As RectangleF

        Friend ReadOnly Property Axes As Axis()
            Get
                Return {AxisX, AxisY, AxisX2, AxisY2}
            End Get
        End Property
    End Class

    <Serializable()>
    Public Class LegendItem
        Inherits ChartNamedElement
        Public Property Color As Color = Color.Empty
        Public Property BorderColor As Color = Color.Black
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property ImageStyle As LegendImageStyle = LegendImageStyle.Rectangle
        Public Property Enabled As Boolean = True
        Friend Series As Series

        Public Sub New()
        End Sub

        Friend Sub New(ByVal name As String, ByVal color As Color)
            Me.Name = name
            Me.Color = color
        End Sub
    End Class

    <Serializable()>
    Public Class LegendItemsCollection
        Inherits ObjectModel.Collection(Of LegendItem)
    End Class

    <Serializable()>
    Public Class Legend
        Inherits ChartNamedElement
        Public Property Enabled As Boolean = True
        Public Property Docking As Docking = Docking.Right
        Public Property DockedToChartArea As String = ""
        Public Property IsDockedInsideChartArea As Boolean = True
        Public Property Alignment As StringAlignment = StringAlignment.Near
        Public Property Font As Font = Chart.DefaultFont8
        Public Property BackColor As Color = Color.Transparent
        Public Property BorderColor As Color = Color.Empty
        Public Property IsTextAutoFit As Boolean = True
        Public Property LegendStyle As LegendStyle = LegendStyle.Table
        Public Property TableStyle As LegendTableStyle = LegendTableStyle.Auto
        Public Property Position As New ElementPosition
        Public Property MaximumAutoSize As Single = 50
        Public ReadOnly Property CustomItems As New LegendItemsCollection
    End Class

    <Serializable()>
    Public Class Title
        Inherits ChartNamedElement
        ''' <summary>
        ''' Text, Docking, Font and ForeColor are Friend fields in this stub, so code outside the
        ''' assembly can set them only through the four-argument constructor. In the real Title they
        ''' are public read-write properties.
        ''' </summary>
        Friend Text As String = ""
        Friend Docking As Docking = Docking.Top
        Friend Font As Font = Chart.DefaultFont8
        Friend ForeColor As Color = Color.Black

        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String, ByVal docking As Docking, ByVal font As Font, ByVal color As Color)
            Me.Text = text
            Me.Docking = docking
            Me.Font = font
            ForeColor = color
        End Sub
    End Class

    Public Class HitTestResult
        Public Property ChartElementType As ChartElementType = ChartElementType.Nothing
        Public Property Series As Series
    End Class

    ' Chart.Serializer: Save writes the chart areas, series, legends and titles to a stream, Load puts them back
    ' (from the start of the stream), so a chart changed for printing returns to how it was.
    Public Class ChartSerializer
        Private ReadOnly xChart As Chart

        Friend Sub New(ByVal chart As Chart)
            xChart = chart
        End Sub

        ''' <summary>
        ''' This stub writes one binary-formatted array holding the chart areas, series, legends,
        ''' titles and palette. The real ChartSerializer writes XML by default, so a stream saved
        ''' here can be read back only by this Load.
        ''' </summary>
        Public Sub Save(ByVal stream As Global.System.IO.Stream)
            Dim f As New Global.System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            f.Serialize(stream, New Object() {xChart.ChartAreas.ToArray(), xChart.Series.ToArray(), xChart.Legends.ToArray(), xChart.Titles.ToArray(), xChart.Palette})
        End Sub

        Public Sub Load(ByVal stream As Global.System.IO.Stream)
            stream.Seek(0, Global.System.IO.SeekOrigin.Begin)
            Dim f As New Global.System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Dim o As Object() = f.Deserialize(stream)
            Refill(xChart.ChartAreas, DirectCast(o(0), ChartArea()))
            Refill(xChart.Series, DirectCast(o(1), Series()))
            Refill(xChart.Legends, DirectCast(o(2), Legend()))
            Refill(xChart.Titles, DirectCast(o(3), Title()))
            xChart.Palette = o(4)
        End Sub

        Private Shared Sub Refill(Of T As {ChartNamedElement, New})(ByVal c As ChartNamedElementCollection(Of T), ByVal items As T())
            c.Clear()
            For Each e As T In items
                c.Add(e)
            Next
        End Sub
    End Class

    Public Class PrintingManager
        Private ReadOnly xChart As Chart

        Friend Sub New(ByVal chart As Chart)
            xChart = chart
        End Sub

        ' Draws the chart into the rectangle of a print page (or of any Graphics).
        Public Sub PrintPaint(ByVal graphics As Graphics, ByVal position As Rectangle)
            xChart.Render(graphics, position, False)
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Implements Global.System.ComponentModel.ISupportInitialize

        Public ReadOnly Property ChartAreas As ChartNamedElementCollection(Of ChartArea)
        Public ReadOnly Property Series As ChartNamedElementCollection(Of Series)
        Public ReadOnly Property Legends As ChartNamedElementCollection(Of Legend)
        Public ReadOnly Property Titles As ChartNamedElementCollection(Of Title)
        Public ReadOnly Property Printing As PrintingManager
        Public ReadOnly Property Serializer As ChartSerializer
        Public Property Palette As ChartColorPalette = ChartColorPalette.BrightPastel
        Private ReadOnly xHits As New List(Of KeyValuePair(Of RectangleF, LegendItem))
        Private xShownVersion As Integer = -1
        Private xShownLook As Long
        Private xInitializing As Boolean
        ''' <summary>
        ''' In this stub, changes reach the screen through polling: at each 200 ms tick the chart
        ''' repaints if the shared version or the Look hash differs from what was last drawn. The
        ''' real Chart invalidates itself when an element property is set.
        ''' </summary>
        Private WithEvents xTimer As New Timer With {.Interval = 200}
        ' One font object for all the 8 pt defaults (fewer GDI+ objects to create and finalize).
        Friend Shared ReadOnly DefaultFont8 As New Font("Microsoft Sans Serif", 8)
        ' Bumped by every change of a collection; the timer repaints a chart that has not shown the latest one.
        Private Shared xVersion As Integer

        Private Shared ReadOnly xPastel As Integer() = {&HFF418CF0, &HFFFCB441, &HFFE0400A, &HFF056492, &HFFBFBFBF, &HFF1A3B69, &HFFFFE382, &HFF129CDD, &HFFCA6B4B, &HFF005CDB, &HFFF3D288, &HFF506381, &HFFF1B9A8, &HFFE0830A, &HFF7893BE}
        Private Shared ReadOnly xSemi As Integer() = {&H96FF0000, &H96008000, &H960000FF, &H96FFFF00, &H96FF00FF, &H9600FFFF, &H96FF8000, &H96800080, &H96008080, &H96808000}

        Public Sub New()
            ChartAreas = New ChartNamedElementCollection(Of ChartArea)(Me)
            Series = New ChartNamedElementCollection(Of Series)(Me)
            Legends = New ChartNamedElementCollection(Of Legend)(Me)
            Titles = New ChartNamedElementCollection(Of Title)(Me)
            Printing = New PrintingManager(Me)
            Serializer = New ChartSerializer(Me)
            BackColor = Color.White
            Size = New Size(300, 300)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            xTimer.Start()
        End Sub

        ' Between BeginInit and EndInit (the designer setting the chart up) the chart is not drawn.
        Public Sub BeginInit() Implements Global.System.ComponentModel.ISupportInitialize.BeginInit
            xInitializing = True
        End Sub

        Public Sub EndInit() Implements Global.System.ComponentModel.ISupportInitialize.EndInit
            xInitializing = False
            Invalidate()
        End Sub

        Friend Shared Sub Changed()
            Threading.Interlocked.Increment(xVersion)
        End Sub

        ' Property changes that do not go through a collection (colours, axis ranges...) are caught by this repaint too.
        Private Sub xTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles xTimer.Tick
            If Visible AndAlso Not xInitializing AndAlso (xShownVersion <> xVersion OrElse xShownLook <> Look()) Then Invalidate()
        End Sub

        ' A number that changes with the settings a program changes after filling a chart: series looks, axis ranges
        ' and titles, legend items, titles.
        Private Function Look() As Long
            Dim h As Long = Palette
            Dim mix = Sub(v As Object) h = (h * 31 + If(v Is Nothing, 0, v.GetHashCode())) Mod 1000000007
            For Each s As Series In Series
                mix(s.Color) : mix(s.ChartType) : mix(s.BorderWidth) : mix(s.BorderDashStyle) : mix(s.Enabled) : mix(s.IsVisibleInLegend) : mix(s.LegendText) : mix(s.MarkerStyle) : mix(s.ChartArea) : mix(s.YAxisType)
            Next
            For Each a As ChartArea In ChartAreas
                For Each ax As Axis In a.Axes
                    mix(ax.Minimum) : mix(ax.Maximum) : mix(ax.Interval) : mix(ax.Title) : mix(ax.Enabled)
                Next
            Next
            For Each l As Legend In Legends
                mix(l.Enabled) : mix(l.Docking)
                For Each i As LegendItem In l.CustomItems
                    mix(i.Name) : mix(i.Enabled) : mix(i.Color)
                Next
            Next
            For Each t As Title In Titles
                mix(t.Text)
            Next
            Return h
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then xTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If xInitializing Then Return
            xShownVersion = xVersion
            xShownLook = Look()
            Render(e.Graphics, ClientRectangle, True)
            MyBase.OnPaint(e)
        End Sub

        ' The legend item (series or custom) under the point, from the last drawing on screen.
        Public Function HitTest(ByVal x As Integer, ByVal y As Integer) As HitTestResult
            ' This stub reports only legend items and the plotting area; any other point gives
            ' ChartElementType.Nothing. The real HitTest also reports data points, axes, titles
            ' and other elements.
            Dim r As New HitTestResult
            For Each h In xHits
                If h.Key.Contains(x, y) Then
                    r.ChartElementType = ChartElementType.LegendItem
                    r.Series = h.Value.Series
                    Return r
                End If
            Next
            If ChartAreas.Any(Function(a) a.PlotRect.Contains(x, y)) Then r.ChartElementType = ChartElementType.PlottingArea
            Return r
        End Function

        Friend Function SeriesColor(ByVal s As Series) As Color
            If Not s.Color.IsEmpty Then Return s.Color
            Dim p As Integer() = If(Palette = ChartColorPalette.SemiTransparent, xSemi, xPastel)
            Return Color.FromArgb(p(Math.Max(0, Series.IndexOf(s)) Mod p.Length))
        End Function

        Private Function AreaOf(ByVal s As Series) As ChartArea
            Dim a As ChartArea = ChartAreas.FindByName(s.ChartArea)
            If a Is Nothing AndAlso ChartAreas.Count > 0 Then a = ChartAreas(0)
            Return a
        End Function

        ' Series drawn by point number (1, 2...) rather than by X: all X values 0, as with the real control.
        Private Shared Function Indexed(ByVal s As Series) As Boolean
            Return s.Points.Count > 0 AndAlso s.Points.All(Function(p) p.XValue = 0)
        End Function

        Private Shared Function XOf(ByVal s As Series, ByVal i As Integer, ByVal idx As Boolean) As Double
            Return If(idx, i + 1, s.Points(i).XValue)
        End Function

        Friend Shared Function MakePen(ByVal c As Color, ByVal width As Integer, ByVal dash As ChartDashStyle) As Pen
            Dim p As New Pen(c, Math.Max(1, width))
            Select Case dash
                Case ChartDashStyle.Dash : p.DashStyle = Drawing2D.DashStyle.Dash
                Case ChartDashStyle.Dot : p.DashStyle = Drawing2D.DashStyle.Dot
            End Select
            Return p
        End Function

        ' A circle marker of the given size centred on (x, y).
        Friend Shared Sub DrawMarker(ByVal g As Graphics, ByVal c As Color, ByVal size As Integer, ByVal x As Single, ByVal y As Single)
            Using b As New SolidBrush(c)
                g.FillEllipse(b, x - size / 2.0F, y - size / 2.0F, size, size)
            End Using
        End Sub

        ' Draws the whole chart into bounds: titles, outside legends, chart areas with axes and series, inside legends.
        ' onScreen keeps the layout for HitTest and PixelPositionToValue.
        Friend Sub Render(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal onScreen As Boolean)
            Dim state = g.Save()
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, bounds)
            End Using
            If onScreen Then xHits.Clear()
            Dim free As RectangleF = bounds
            free.Inflate(-4, -4)
            For Each t As Title In Titles
                If t.Text = "" Then Continue For
                Dim sz As SizeF = g.MeasureString(t.Text, t.Font)
                Dim y As Single = If(t.Docking = Docking.Bottom, free.Bottom - sz.Height, free.Top)
                Using b As New SolidBrush(t.ForeColor)
                    g.DrawString(t.Text, t.Font, b, free.X + (free.Width - sz.Width) / 2, y)
                End Using
                If t.Docking = Docking.Bottom Then free.Height -= sz.Height Else free.Y += sz.Height : free.Height -= sz.Height
            Next
            Dim insideLegends As New List(Of Legend)
            For Each l As Legend In Legends
                If Not l.Enabled Then Continue For
                If Not l.Position.Auto Then
                    ' Placed by percentages of the chart, kept inside it; the chart areas keep their room.
                    Dim pr As RectangleF = l.Position.ToRect(bounds)
                    pr.Y = Math.Min(pr.Y, bounds.Bottom - pr.Height) : pr.X = Math.Min(pr.X, bounds.Right - pr.Width)
                    DrawLegend(g, l, pr, True, onScreen)
                ElseIf l.DockedToChartArea <> "" AndAlso l.IsDockedInsideChartArea AndAlso ChartAreas.FindByName(l.DockedToChartArea) IsNot Nothing Then
                    insideLegends.Add(l)
                Else
                    free = DrawLegend(g, l, free, False, onScreen)
                End If
            Next
            Dim areas As List(Of ChartArea) = ChartAreas.ToList()
            For i As Integer = 0 To areas.Count - 1
                Dim ar As RectangleF = If(areas(i).Position.Auto, New RectangleF(free.X, free.Y + free.Height * i / areas.Count, free.Width, free.Height / areas.Count), areas(i).Position.ToRect(free))
                DrawArea(g, areas(i), ar, bounds, onScreen)
                For Each l As Legend In insideLegends
                    If l.DockedToChartArea = areas(i).Name Then
                        Dim pr As RectangleF = areas(i).PlotRect
                        pr.Inflate(-3, -3)
                        DrawLegend(g, l, pr, True, onScreen)
                    End If
                Next
            Next
            g.Restore(state)
        End Sub

        ' Items of a legend: its enabled series that are shown in legends, then its enabled custom items.
        Private Function LegendItemsOf(ByVal l As Legend) As List(Of LegendItem)
            Dim items As New List(Of LegendItem)
            For Each s As Series In Series
                If Not s.Enabled OrElse Not s.IsVisibleInLegend Then Continue For
                If Not (s.Legend = l.Name OrElse (Legends.FindByName(s.Legend) Is Nothing AndAlso Legends.IndexOf(l) = 0)) Then Continue For
                Dim li As New LegendItem(If(s.LegendText <> "", s.LegendText, s.Name), SeriesColor(s))
                li.Series = s
                li.BorderWidth = s.BorderWidth
                li.BorderDashStyle = s.BorderDashStyle
                li.BorderColor = li.Color
                Select Case s.ChartType
                    Case SeriesChartType.Line, SeriesChartType.Spline : li.ImageStyle = LegendImageStyle.Line
                    Case SeriesChartType.Point : li.ImageStyle = LegendImageStyle.Marker
                End Select
                items.Add(li)
            Next
            items.AddRange(l.CustomItems.Where(Function(c) c.Enabled))
            Return items
        End Function

        ' Draws legend l docked to a side of r and returns what is left of r (inside: r is the plot, nothing is taken).
        Private Function DrawLegend(ByVal g As Graphics, ByVal l As Legend, ByVal r As RectangleF, ByVal inside As Boolean, ByVal onScreen As Boolean) As RectangleF
            Dim items As List(Of LegendItem) = LegendItemsOf(l)
            If items.Count = 0 Then Return r
            Dim lineH As Single = g.MeasureString("Ag", l.Font).Height + 2
            Dim sym As Single = lineH * 1.6F
            Dim column As Boolean = l.LegendStyle = LegendStyle.Column OrElse (l.LegendStyle = LegendStyle.Table AndAlso (l.Docking = Docking.Left OrElse l.Docking = Docking.Right))
            Dim widths As List(Of Single) = items.Select(Function(i) sym + 6 + g.MeasureString(i.Name, l.Font).Width).ToList()
            Dim boxW, boxH As Single
            Dim perRow As Integer = items.Count
            If column Then
                boxW = widths.Max() + 6
                boxH = items.Count * lineH + 6
            Else
                Dim cellW As Single = widths.Max()
                perRow = Math.Max(1, CInt(Math.Floor((r.Width - 6) / cellW)))
                boxW = Math.Min(items.Count, perRow) * cellW + 6
                boxH = CSng(Math.Ceiling(items.Count / perRow)) * lineH + 6
            End If
            Dim x, y As Single
            Dim along As Single = If(l.Alignment = StringAlignment.Near, 0, If(l.Alignment = StringAlignment.Center, 0.5F, 1))
            Select Case l.Docking
                Case Docking.Left : x = r.X : y = r.Y + (r.Height - boxH) * along
                Case Docking.Right : x = r.Right - boxW : y = r.Y + (r.Height - boxH) * along
                Case Docking.Top : y = r.Y : x = r.X + (r.Width - boxW) * along
                Case Else : y = r.Bottom - boxH : x = r.X + (r.Width - boxW) * along
            End Select
            Dim box As New RectangleF(x, y, boxW, boxH)
            Using b As New SolidBrush(l.BackColor)
                g.FillRectangle(b, box)
            End Using
            If Not l.BorderColor.IsEmpty Then
                Using p As New Pen(l.BorderColor)
                    g.DrawRectangle(p, box.X, box.Y, box.Width, box.Height)
                End Using
            End If
            Dim cw As Single = If(column, boxW - 6, widths.Max())
            For k As Integer = 0 To items.Count - 1
                Dim it As LegendItem = items(k)
                Dim cell As New RectangleF(x + 3 + If(column, 0, (k Mod perRow) * cw), y + 3 + If(column, k, k \ perRow) * lineH, cw, lineH)
                Dim cy As Single = cell.Y + lineH / 2
                Select Case it.ImageStyle
                    Case LegendImageStyle.Line
                        Using p As Pen = MakePen(If(it.Color.IsEmpty, it.BorderColor, it.Color), Math.Min(it.BorderWidth, CInt(lineH / 2)), it.BorderDashStyle)
                            g.DrawLine(p, cell.X + 2, cy, cell.X + sym - 2, cy)
                        End Using
                    Case LegendImageStyle.Marker
                        DrawMarker(g, it.Color, CInt(lineH * 0.6), cell.X + sym / 2, cy)
                    Case Else
                        Using b As New SolidBrush(it.Color)
                            g.FillRectangle(b, cell.X + 2, cell.Y + 3, sym - 4, lineH - 6)
                        End Using
                End Select
                Using b As New SolidBrush(Color.Black)
                    g.DrawString(it.Name, l.Font, b, cell.X + sym + 2, cell.Y + 1)
                End Using
                If onScreen Then xHits.Add(New KeyValuePair(Of RectangleF, LegendItem)(cell, it))
            Next
            If inside Then Return r
            Select Case l.Docking
                Case Docking.Left : r.X += boxW + 4 : r.Width -= boxW + 4
                Case Docking.Right : r.Width -= boxW + 4
                Case Docking.Top : r.Y += boxH + 4 : r.Height -= boxH + 4
                Case Else : r.Height -= boxH + 4
            End Select
            Return r
        End Function

        ' An axis is drawn when enabled, or (Auto) when it is a primary one or a series of the area uses it (Y2).
        Private Function AxisShown(ByVal ax As Axis, ByVal list As List(Of Series)) As Boolean
            If ax.Enabled <> AxisEnabled.Auto Then Return ax.Enabled = AxisEnabled.True
            Return Not ax.Secondary OrElse (ax.Vertical AndAlso list.Any(Function(s) s.YAxisType = AxisType.Secondary))
        End Function

        Private Sub DrawArea(ByVal g As Graphics, ByVal a As ChartArea, ByVal ar As RectangleF, ByVal bounds As RectangleF, ByVal onScreen As Boolean)
            Dim list As List(Of Series) = Series.Cast(Of Series).Where(Function(s) s.Enabled AndAlso AreaOf(s) Is a).ToList()
            ' Data ranges of each axis (stacked areas add up by point).
            Dim stackSum As New Dictionary(Of Integer, Double)
            For Each ax As Axis In a.Axes
                Dim mn As Double = Double.PositiveInfinity, mx As Double = Double.NegativeInfinity
                For Each s As Series In list
                    If ax.Vertical AndAlso ax.Secondary <> (s.YAxisType = AxisType.Secondary) Then Continue For
                    Dim idx As Boolean = Indexed(s)
                    For i As Integer = 0 To s.Points.Count - 1
                        Dim p As DataPoint = s.Points(i)
                        Dim v As Double = If(ax.Vertical, p.YValues(0), XOf(s, i, idx))
                        If ax.Vertical AndAlso s.ChartType = SeriesChartType.StackedArea Then
                            Dim prev As Double = 0
                            stackSum.TryGetValue(i, prev)
                            v += prev
                            stackSum(i) = v
                        End If
                        mn = Math.Min(mn, v) : mx = Math.Max(mx, v)
                    Next
                Next
                stackSum.Clear()
                ax.Scale(mn, mx)
            Next
            ' Plot rectangle: given in percent, or the area less room for labels and titles.
            Dim pr As RectangleF
            If Not a.InnerPlotPosition.Auto Then
                pr = a.InnerPlotPosition.ToRect(ar)
            Else
                Dim m(3) As Single ' left, top, right, bottom
                For Each ax As Axis In a.Axes
                    If Not AxisShown(ax, list) Then Continue For
                    Dim room As Single = 6
                    Dim texts As IEnumerable(Of String) = If(ax.CustomLabels.Count > 0, ax.CustomLabels.Select(Function(c) c.Text), ax.Marks(ax.LabelStyle.Interval, ax.LabelStyle.IntervalOffset).Select(Function(v) Axis.LabelText(v)))
                    Dim sz As SizeF = g.MeasureString(String.Join("", texts.OrderByDescending(Function(t) t.Length).Take(1)) & " ", ax.LabelStyle.Font)
                    room += If(ax.Vertical, sz.Width, sz.Height)
                    If ax.Title <> "" Then room += g.MeasureString(ax.Title, ax.TitleFont).Height + 2
                    m(If(ax.Vertical, If(ax.Secondary, 2, 0), If(ax.Secondary, 1, 3))) = room
                Next
                pr = New RectangleF(ar.X + Math.Max(m(0), 8), ar.Y + Math.Max(m(1), 8), ar.Width - Math.Max(m(0), 8) - Math.Max(m(2), 12), ar.Height - Math.Max(m(1), 8) - Math.Max(m(3), 8))
            End If
            If pr.Width < 2 OrElse pr.Height < 2 Then Return
            a.PlotRect = pr
            Dim saved As New Dictionary(Of Axis, Single())
            For Each ax As Axis In a.Axes
                If Not onScreen Then saved(ax) = {ax.P0, ax.P1}
                ax.P0 = If(ax.Vertical, pr.Bottom, pr.Left)
                ax.P1 = If(ax.Vertical, pr.Top, pr.Right)
            Next
            For Each ax As Axis In a.Axes
                If AxisShown(ax, list) Then DrawGrid(g, ax, pr)
            Next
            Dim clip As Region = g.Clip
            g.SetClip(RectangleF.Inflate(pr, 1, 1))
            DrawSeries(g, a, list)
            g.Clip = clip
            For Each ax As Axis In a.Axes
                If AxisShown(ax, list) Then DrawAxis(g, ax, pr, ar)
            Next
            DrawLabels(g, a, list, bounds)
            For Each kv In saved
                kv.Key.P0 = kv.Value(0) : kv.Key.P1 = kv.Value(1)
            Next
        End Sub

        Private Sub DrawGrid(ByVal g As Graphics, ByVal ax As Axis, ByVal pr As RectangleF)
            g.SmoothingMode = Drawing2D.SmoothingMode.None ' keeps dotted grid lines dotted
            Dim gr As Grid = ax.MajorGrid
            If gr.Enabled Then
                Using p As Pen = MakePen(gr.LineColor, 1, gr.LineDashStyle)
                    For Each v As Double In ax.Marks(If(gr.Interval > 0, gr.Interval, ax.Step0), 0)
                        Dim c As Single = ax.ToPixel(v)
                        If ax.Vertical Then g.DrawLine(p, pr.Left, c, pr.Right, c) Else g.DrawLine(p, c, pr.Top, c, pr.Bottom)
                    Next
                End Using
            End If
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        End Sub

        ' Axis line, tick marks, labels (custom ones if any) and title, on the side the axis belongs to.
        Private Sub DrawAxis(ByVal g As Graphics, ByVal ax As Axis, ByVal pr As RectangleF, ByVal ar As RectangleF)
            Dim dirOut As Single = If(ax.Secondary, 1, -1) * If(ax.Vertical, 1, -1) ' pixels grow outwards
            Dim edge As Single = If(ax.Vertical, If(ax.Secondary, pr.Right, pr.Left), If(ax.Secondary, pr.Top, pr.Bottom))
            Using p As Pen = MakePen(ax.LineColor, 1, ChartDashStyle.Solid)
                If ax.Vertical Then g.DrawLine(p, edge, pr.Top, edge, pr.Bottom) Else g.DrawLine(p, pr.Left, edge, pr.Right, edge)
            End Using
            Dim tm As TickMark = ax.MajorTickMark
            If tm.Enabled Then
                Using p As Pen = MakePen(tm.LineColor, 1, ChartDashStyle.Solid)
                    For Each v As Double In ax.Marks(If(tm.Interval > 0, tm.Interval, ax.Step0), 0)
                        Dim c As Single = ax.ToPixel(v)
                        If ax.Vertical Then g.DrawLine(p, edge, c, edge + dirOut * 4, c) Else g.DrawLine(p, c, edge, c, edge - dirOut * 4)
                    Next
                End Using
            End If
            Dim room As Single = 5
            Dim labels As New List(Of Tuple(Of Double, String, Color))
            If ax.CustomLabels.Count > 0 Then
                For Each cl As CustomLabel In ax.CustomLabels
                    labels.Add(Tuple.Create(cl.FromPosition, cl.Text, cl.ForeColor))
                Next
            Else
                For Each v As Double In ax.Marks(If(ax.LabelStyle.Interval > 0, ax.LabelStyle.Interval, ax.Step0), ax.LabelStyle.IntervalOffset)
                    labels.Add(Tuple.Create(v, Axis.LabelText(v), Color.Black))
                Next
            End If
            Dim most As Single = 0
            Dim shown As RectangleF = RectangleF.Empty
            For Each lb In labels
                If lb.Item1 < ax.Lo - 0.0000001 OrElse lb.Item1 > ax.Hi + 0.0000001 Then Continue For
                Dim sz As SizeF = g.MeasureString(lb.Item2, ax.LabelStyle.Font)
                Dim c As Single = ax.ToPixel(lb.Item1)
                Dim pt As PointF
                If ax.Vertical Then
                    pt = New PointF(If(ax.Secondary, edge + room, edge - room - sz.Width), c - sz.Height / 2)
                    most = Math.Max(most, sz.Width)
                Else
                    pt = New PointF(Math.Max(ar.Left, Math.Min(ar.Right - sz.Width, c - sz.Width / 2)), If(ax.Secondary, edge - room - sz.Height, edge + room))
                    most = Math.Max(most, sz.Height)
                End If
                ' A label that would overlap the previous one is left out.
                Dim r As New RectangleF(pt, sz)
                If Not shown.IsEmpty AndAlso RectangleF.Inflate(shown, 1, 0).IntersectsWith(r) Then Continue For
                shown = r
                Using b As New SolidBrush(lb.Item3)
                    g.DrawString(lb.Item2, ax.LabelStyle.Font, b, pt)
                End Using
            Next
            room += most
            If ax.Title = "" Then Return
            Dim tz As SizeF = g.MeasureString(ax.Title, ax.TitleFont)
            Dim st = g.Save()
            Using b As New SolidBrush(Color.Black)
                If ax.Vertical Then ' turned to read upwards (Auto and Rotated270 alike)
                    Dim cx As Single = If(ax.Secondary, edge + room + tz.Height / 2, edge - room - tz.Height / 2)
                    g.TranslateTransform(cx, pr.Top + pr.Height / 2)
                    g.RotateTransform(270)
                    g.DrawString(ax.Title, ax.TitleFont, b, -tz.Width / 2, -tz.Height / 2)
                Else
                    Dim along As Single = If(ax.TitleAlignment = StringAlignment.Near, 0, If(ax.TitleAlignment = StringAlignment.Far, 1, 0.5F))
                    g.DrawString(ax.Title, ax.TitleFont, b, pr.Left + (pr.Width - tz.Width) * along, If(ax.Secondary, edge - room - tz.Height, edge + room))
                End If
            End Using
            g.Restore(st)
        End Sub

        Private Sub DrawSeries(ByVal g As Graphics, ByVal a As ChartArea, ByVal list As List(Of Series))
            Dim stack As New Dictionary(Of Integer, Double)
            For Each s As Series In list
                Dim ax As Axis = a.AxisX
                Dim ay As Axis = If(s.YAxisType = AxisType.Secondary, a.AxisY2, a.AxisY)
                Dim idx As Boolean = Indexed(s)
                Dim col As Color = SeriesColor(s)
                Dim pts As New List(Of PointF)
                Dim n As Integer = s.Points.Count
                For i As Integer = 0 To n - 1
                    pts.Add(New PointF(ax.ToPixel(XOf(s, i, idx)), ay.ToPixel(s.Points(i).YValues(0))))
                Next
                Select Case s.ChartType
                    Case SeriesChartType.Line, SeriesChartType.Spline
                        ' Runs of points with the same colour (a point's colour paints the segment that ends on it) go in one stroke.
                        Dim run As New List(Of PointF)
                        Dim runColor As Color = col
                        For i As Integer = 0 To n
                            Dim pc As Color = If(i < n AndAlso Not s.Points(i).Color.IsEmpty, s.Points(i).Color, col)
                            If i = n OrElse pc <> runColor Then
                                If run.Count > 1 Then
                                    Using p As Pen = MakePen(runColor, s.BorderWidth, s.BorderDashStyle)
                                        g.DrawLines(p, run.ToArray())
                                    End Using
                                End If
                                Dim last As PointF = If(run.Count > 0, run.Last(), Nothing)
                                Dim joined As Boolean = run.Count > 0
                                run.Clear()
                                If i = n Then Continue For
                                If joined Then run.Add(last)
                                runColor = pc
                            End If
                            run.Add(pts(i))
                        Next
                    Case SeriesChartType.StackedArea
                        ' Each series fills from the top of the ones before it (by point number) to that plus its values.
                        If n > 1 Then
                            Dim top As New List(Of PointF), bottom As New List(Of PointF)
                            For i As Integer = 0 To n - 1
                                Dim prev As Double = 0
                                stack.TryGetValue(i, prev)
                                Dim v As Double = prev + s.Points(i).YValues(0)
                                stack(i) = v
                                top.Add(New PointF(pts(i).X, ay.ToPixel(v)))
                                bottom.Insert(0, New PointF(pts(i).X, ay.ToPixel(Math.Max(prev, ay.Lo))))
                            Next
                            Using b As New SolidBrush(col)
                                g.FillPolygon(b, top.Concat(bottom).ToArray())
                            End Using
                        End If
                    Case SeriesChartType.Column
                        Dim w As Single = Math.Max(2, CSng(0.8 * Math.Abs(ax.ToPixel(1) - ax.ToPixel(0))))
                        If Not idx AndAlso n > 1 Then w = Math.Max(2, 0.8F * Math.Abs(pts(1).X - pts(0).X))
                        Dim zero As Single = ay.ToPixel(Math.Max(0, ay.Lo))
                        For i As Integer = 0 To n - 1
                            Using b As New SolidBrush(If(s.Points(i).Color.IsEmpty, col, s.Points(i).Color))
                                g.FillRectangle(b, pts(i).X - w / 2, Math.Min(zero, pts(i).Y), w, Math.Abs(zero - pts(i).Y))
                            End Using
                        Next
                End Select
                ' Markers: every point of a point series, and points or series of other kinds that set a marker style.
                For i As Integer = 0 To n - 1
                    Dim p As DataPoint = s.Points(i)
                    Dim ms As MarkerStyle = If(p.MarkerStyle <> MarkerStyle.None, p.MarkerStyle, s.MarkerStyle)
                    If ms = MarkerStyle.None AndAlso s.ChartType = SeriesChartType.Point Then ms = MarkerStyle.Circle
                    If ms = MarkerStyle.None Then Continue For
                    Dim mc As Color = If(Not p.MarkerColor.IsEmpty, p.MarkerColor, If(Not s.MarkerColor.IsEmpty, s.MarkerColor, If(p.Color.IsEmpty, col, p.Color)))
                    DrawMarker(g, mc, If(p.MarkerSize > 0, p.MarkerSize, s.MarkerSize), pts(i).X, pts(i).Y)
                Next
            Next
        End Sub

        ' Point labels are not clipped to the plot, so those of points on its edge show in full.
        Private Sub DrawLabels(ByVal g As Graphics, ByVal a As ChartArea, ByVal list As List(Of Series), ByVal bounds As RectangleF)
            For Each s As Series In list
                Dim ax As Axis = a.AxisX
                Dim ay As Axis = If(s.YAxisType = AxisType.Secondary, a.AxisY2, a.AxisY)
                Dim idx As Boolean = Indexed(s)
                For i As Integer = 0 To s.Points.Count - 1
                    Dim at As New PointF(ax.ToPixel(XOf(s, i, idx)), ay.ToPixel(s.Points(i).YValues(0)))
                    If a.PlotRect.Contains(at) OrElse RectangleF.Inflate(a.PlotRect, 1, 1).Contains(at) Then DrawPointLabel(g, s, s.Points(i), at, a, bounds)
                Next
            Next
        End Sub

        ' Point label (its own, else the series' one), placed by "LabelStyle=..." of CustomProperties: Top (default),
        ' Bottom, Left, Right, TopLeft, TopRight, BottomLeft, BottomRight, Center.
        Private Sub DrawPointLabel(ByVal g As Graphics, ByVal s As Series, ByVal p As DataPoint, ByVal at As PointF, ByVal area As ChartArea, ByVal bounds As RectangleF)
            Dim text As String = If(p.Label <> "", p.Label, s.Label)
            If text = "" Then Return
            Dim f As Font = If(p.Font, s.Font)
            Dim sz As SizeF = g.MeasureString(text, f)
            Dim pos As String = "top"
            For Each cp As String In (p.CustomProperties & "," & s.CustomProperties).Split(","c)
                Dim kv As String() = cp.Split("="c)
                If kv.Length = 2 AndAlso kv(0).Trim().ToLowerInvariant() = "labelstyle" Then pos = kv(1).Trim().ToLowerInvariant() : Exit For
            Next
            Dim gap As Single = Math.Max(p.MarkerSize, s.MarkerSize) / 2.0F + 2
            Dim x As Single = at.X - sz.Width / 2, y As Single = at.Y - gap - sz.Height
            If pos.StartsWith("bottom") Then y = at.Y + gap
            If pos = "left" OrElse pos = "right" OrElse pos = "center" Then y = at.Y - sz.Height / 2
            If pos.EndsWith("left") Then x = at.X - gap - sz.Width
            If pos.EndsWith("right") Then x = at.X + gap
            ' Kept inside the plot when the series does not allow labels outside it, else inside the chart.
            Dim room As RectangleF = If(s.SmartLabelStyle.Enabled AndAlso s.SmartLabelStyle.AllowOutsidePlotArea = LabelOutsidePlotAreaStyle.No, area.PlotRect, bounds)
            x = Math.Max(room.Left, Math.Min(room.Right - sz.Width, x))
            y = Math.Max(room.Top, Math.Min(room.Bottom - sz.Height, y))
            Dim box As New RectangleF(x, y, sz.Width, sz.Height)
            Dim back As Color = If(p.LabelBackColor.IsEmpty, s.LabelBackColor, p.LabelBackColor)
            If Not back.IsEmpty Then
                Using b As New SolidBrush(back)
                    g.FillRectangle(b, box)
                End Using
            End If
            Dim border As Color = If(p.LabelBorderColor.IsEmpty, s.LabelBorderColor, p.LabelBorderColor)
            If Not border.IsEmpty Then
                Using pen As New Pen(border)
                    g.DrawRectangle(pen, box.X, box.Y, box.Width, box.Height)
                End Using
            End If
            Dim fore As Color = If(p.LabelForeColor.IsEmpty, If(s.LabelForeColor.IsEmpty, Color.Black, s.LabelForeColor), p.LabelForeColor)
            Using b As New SolidBrush(fore)
                g.DrawString(text, f, b, x, y)
            End Using
        End Sub
    End Class
End Namespace
