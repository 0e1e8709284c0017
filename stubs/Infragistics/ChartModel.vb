' Stand-in for the Infragistics.UltraChart parts that src names: the enums of
' Infragistics.UltraChart.Shared.Styles and Core.Layers, and the appearance classes of
' Infragistics.UltraChart.Resources.Appearance (chart areas, axes, layers, XY series, legend,
' paint elements). They hold the settings; UltraChart.vb draws from them.
Namespace Infragistics.UltraChart.Shared.Styles

    Public Enum ChartType
        ColumnChart = 0
        ScatterChart
        CompositeChart
    End Enum

    Public Enum AxisNumber
        X_Axis = 0
        Y_Axis
        X2_Axis
    End Enum

    Public Enum AxisDataType
        [String] = 0
        Numeric
    End Enum

    Public Enum AxisRangeType
        Automatic = 0
        Custom
    End Enum

    Public Enum TextOrientation
        Horizontal = 0
        VerticalLeftFacing
        VerticalRightFacing
    End Enum

    Public Enum MeasureType
        Percentage = 0
        Pixels
    End Enum

    Public Enum PaintElementType
        None = 0
        SolidFill
        Gradient
    End Enum

    Public Enum GradientStyle
        None = 0
        Horizontal
        Vertical
        ForwardDiagonal
    End Enum

    Public Enum SymbolIcon
        Random = 0
        Circle
        Square
        Diamond
        Triangle
        Cross
        None
    End Enum

    Public Enum LineDrawStyle
        Solid = 0
        Dash
        Dot
        DashDot
        DashDotDot
    End Enum

    Public Enum AxisLabelLayoutBehaviors
        None = 0
        Auto
    End Enum

    Public Enum AxisTickStyle
        Smart = 0
    End Enum

    Public Enum ColorModels
        LinearRange = 0
    End Enum

End Namespace

Namespace Infragistics.UltraChart.Core.Layers

    Public Enum SetLabelAxisType
        [Default] = 0
        GroupBySeries
    End Enum

End Namespace

Namespace Infragistics.UltraChart.Resources.Appearance
    ' Imports inside a namespace block are not allowed; the style names are written in full below.

    Public Class PaintElement
        Public Sub New()
        End Sub

        Public Sub New(fill As Color)
            Me.Fill = fill
            ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.SolidFill
        End Sub

        Public Property ElementType As Infragistics.UltraChart.Shared.Styles.PaintElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.SolidFill
        Public Property Fill As Color = Color.Empty
        Public Property FillStopColor As Color = Color.Empty
        Public Property FillGradientStyle As Infragistics.UltraChart.Shared.Styles.GradientStyle
    End Class

    Public Class GradientEffect
        Public Property Enabled As Boolean = True
        Public Property Style As Infragistics.UltraChart.Shared.Styles.GradientStyle
    End Class

    Public Class EffectsCollection
        Inherits List(Of Object)
    End Class

    Public Class EffectsAppearance
        Public ReadOnly Property Effects As New EffectsCollection()
        Public Property Enabled As Boolean = True
    End Class

    Public Class LabelLayout
        Public Property Behavior As Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors
    End Class

    Public Class AxisLabelAppearanceBase
        Public Property Font As Font = New Font("Verdana", 7.0!)
        Public Property FontColor As Color = Color.DimGray
        Public Property HorizontalAlign As StringAlignment = StringAlignment.Near
        Public Property VerticalAlign As StringAlignment = StringAlignment.Center
        Public Property ItemFormatString As String = "<DATA_VALUE:0.##>"
        Public Property Orientation As Infragistics.UltraChart.Shared.Styles.TextOrientation
        Public Property Visible As Boolean = True
        Public ReadOnly Property Layout As New LabelLayout()

        ''' <summary>The .NET number format inside "&lt;DATA_VALUE:fmt&gt;" (empty when there is none).</summary>
        Friend Function NumberFormat() As String
            Dim s = If(ItemFormatString, "")
            ' UltraChart fills in other tokens in a label format string, such as ITEM_LABEL. This
            ' stub keeps only the format after "<DATA_VALUE:" (12 characters, hence i + 12) up to
            ' the next ">", and drops all other text and tokens. For example, "<DATA_VALUE:0.##>"
            ' gives "0.##", and a string with no DATA_VALUE token or no closing bracket gives
            ' "G4".
            Dim i = s.IndexOf("<DATA_VALUE:", StringComparison.OrdinalIgnoreCase)
            If i < 0 Then Return "G4"
            Dim j = s.IndexOf(">"c, i)
            If j < 0 Then Return "G4"
            Return s.Substring(i + 12, j - i - 12)
        End Function
    End Class

    Public Class AxisSeriesLabelAppearance
        Inherits AxisLabelAppearanceBase
    End Class

    Public Class AxisLabelAppearance
        Inherits AxisLabelAppearanceBase
        Public ReadOnly Property SeriesLabels As New AxisSeriesLabelAppearance()
    End Class

    Public Class GridlinesAppearance
        Public Property AlphaLevel As Byte = 255
        Public Property Color As Color = Color.Gainsboro
        Public Property DrawStyle As Infragistics.UltraChart.Shared.Styles.LineDrawStyle
        Public Property Visible As Boolean
        Public Property Thickness As Integer = 1
    End Class

    Public Class AxisMarginValue
        Public Property Value As Double
    End Class

    Public Class AxisMargin
        Public ReadOnly Property Near As New AxisMarginValue()
        Public ReadOnly Property Far As New AxisMarginValue()
    End Class

    ''' <summary>One axis of the chart's own axis settings (Axis.X, Axis.Y, …) or of a chart area (AxisItem).</summary>
    Public Class AxisAppearance
        Public ReadOnly Property Labels As New AxisLabelAppearance()
        Public ReadOnly Property MajorGridLines As New GridlinesAppearance() With {.Visible = True}
        Public ReadOnly Property MinorGridLines As New GridlinesAppearance()
        Public ReadOnly Property Margin As New AxisMargin()
        Public Property LineThickness As Integer = 1
        Public Property TickmarkStyle As Infragistics.UltraChart.Shared.Styles.AxisTickStyle
        Public Property TickmarkInterval As Double
        Public Property Visible As Boolean = True
        Public Property Extent As Integer = 40
        Public Property RangeType As Infragistics.UltraChart.Shared.Styles.AxisRangeType
        Public Property RangeMin As Double
        Public Property RangeMax As Double
    End Class

    Public Class AxisItem
        Inherits AxisAppearance
        Public Property OrientationType As Infragistics.UltraChart.Shared.Styles.AxisNumber
        Public Property DataType As Infragistics.UltraChart.Shared.Styles.AxisDataType
        Public Property SetLabelAxisType As Infragistics.UltraChart.Core.Layers.SetLabelAxisType
        Public Property Key As String
    End Class

    Public Class AxisItemCollection
        Inherits List(Of AxisItem)
    End Class

    Public Class ChartArea
        Public ReadOnly Property Axes As New AxisItemCollection()
        Public Property Key As String
        Public Property Bounds As Rectangle
        Public Property BoundsMeasureType As Infragistics.UltraChart.Shared.Styles.MeasureType
    End Class

    Public Class ChartAreaCollection
        Inherits List(Of ChartArea)
    End Class

    Public Class LineAppearance
        Public Property SplineTension As Single = 0.5F
        Public Property Thickness As Integer = 1
        Public Property DrawStyle As Infragistics.UltraChart.Shared.Styles.LineDrawStyle
    End Class

    Public Class ScatterChartAppearance
        Public Property ConnectWithLines As Boolean
        Public ReadOnly Property LineAppearance As New LineAppearance()
        Public Property Icon As Infragistics.UltraChart.Shared.Styles.SymbolIcon = Infragistics.UltraChart.Shared.Styles.SymbolIcon.Circle
        Public Property IconSize As Integer = 7
    End Class

    Public Class SeriesCollection
        Inherits List(Of XYSeries)
    End Class

    Public Class ChartLayerAppearance
        Private ReadOnly mScatter As New ScatterChartAppearance()

        Public Property ChartType As Infragistics.UltraChart.Shared.Styles.ChartType
        Public Property ChartArea As ChartArea
        Public Property AxisX As AxisItem
        Public Property AxisY As AxisItem
        Public Property Key As String
        Public ReadOnly Property Series As New SeriesCollection()

        ''' <summary>The settings of this layer's chart type (a ScatterChartAppearance for scatter layers).</summary>
        Public ReadOnly Property ChartTypeAppearance As Object
            Get
                ' The library returns an appearance that matches the layer's chart type, for
                ' example a column appearance for column layers. This stub returns the same
                ' ScatterChartAppearance whatever ChartType is set to.
                Return mScatter
            End Get
        End Property

        Friend ReadOnly Property Scatter As ScatterChartAppearance
            Get
                Return mScatter
            End Get
        End Property
    End Class

    Public Class ChartLayerCollection
        Inherits List(Of ChartLayerAppearance)
    End Class

    Public Class XYDataBinding
        Public Property DataSource As Object
        Public Property ValueXColumn As String
        Public Property ValueYColumn As String

        ''' <summary>The numeric (x, y) pairs of the bound table; rows whose x or y is empty or not a number are left out.</summary>
        Friend Function Points() As List(Of PointF)
            Dim list As New List(Of PointF)
            Dim table As DataTable = TryCast(DataSource, DataTable)
            If table Is Nothing AndAlso TypeOf DataSource Is DataView Then table = DirectCast(DataSource, DataView).ToTable()
            If table Is Nothing OrElse ValueXColumn Is Nothing OrElse ValueYColumn Is Nothing Then Return list
            If Not table.Columns.Contains(ValueXColumn) OrElse Not table.Columns.Contains(ValueYColumn) Then Return list
            For Each row As DataRow In table.Rows
                If row.RowState = DataRowState.Deleted Then Continue For
                Dim x, y As Double
                If TryNumber(row(ValueXColumn), x) AndAlso TryNumber(row(ValueYColumn), y) Then list.Add(New PointF(CSng(x), CSng(y)))
            Next
            Return list
        End Function

        Private Shared Function TryNumber(v As Object, ByRef d As Double) As Boolean
            If v Is Nothing OrElse IsDBNull(v) Then Return False
            If TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Integer OrElse TypeOf v Is Decimal OrElse TypeOf v Is Long Then
                d = Convert.ToDouble(v)
                Return Not Double.IsNaN(d) AndAlso Not Double.IsInfinity(d)
            End If
            Return Double.TryParse(v.ToString(), Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, d)
        End Function
    End Class

    Public Class PaintElementCollection
        Inherits List(Of PaintElement)
    End Class

    Public Class XYSeries
        Public Property Label As String
        Public Property Key As String
        Public Property Visible As Boolean = True
        Public ReadOnly Property Data As New XYDataBinding()
        Public ReadOnly Property PEs As New PaintElementCollection()
    End Class

    Public Class BorderAppearance
        Public Property CornerRadius As Integer
        Public Property Thickness As Integer = 1
        Public Property Color As Color = Color.Gray
    End Class

    Public Class CompositeLegend
        Public ReadOnly Property ChartLayers As New ChartLayerCollection()
        Public Property Bounds As Rectangle
        Public Property BoundsMeasureType As Infragistics.UltraChart.Shared.Styles.MeasureType
        Public ReadOnly Property PE As New PaintElement() With {.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.None}
        Public ReadOnly Property Border As New BorderAppearance()
        Public Property Visible As Boolean = True
    End Class

    Public Class CompositeLegendCollection
        Inherits List(Of CompositeLegend)
    End Class

End Namespace
