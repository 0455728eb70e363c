' Stand-in for the framework's WinForms Chart control (System.Windows.Forms.DataVisualization.Charting):
' the chart's areas, axes, series, points, legends and titles, their collections and enums.
Imports System.Collections.ObjectModel
Imports System.Globalization

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartDashStyle
        Dash
        Solid
    End Enum

    Public Enum ChartImageFormat
        Png
    End Enum

    Public Enum DateTimeIntervalType
        ''' <summary>
        ''' Number is this enum's only member, so an unset IntervalType reads as Number here. In the
        ''' library, DateTimeIntervalType starts with Auto, which is an axis's default.
        ''' </summary>
        Number
    End Enum

    Public Enum Docking
        ''' <summary>
        ''' Bottom is the only member, so a new Legend docks at Bottom here. The library's Legend
        ''' docks at Right unless told otherwise.
        ''' </summary>
        Bottom
    End Enum

    Public Enum IntervalAutoMode
        ''' <summary>
        ''' VariableCount is the only member, so a new Axis gets it as its IntervalAutoMode here.
        ''' The library's default for this property is FixedCount.
        ''' </summary>
        VariableCount
    End Enum

    Public Enum LegendItemOrder
        Auto
        ReversedSeriesOrder
    End Enum

    Public Enum LegendStyle
        Row
        Table
    End Enum

    Public Enum LegendTableStyle
        ''' <summary>
        ''' Wide is the only member, so it is a new Legend's TableStyle here. The library's default
        ''' is Auto.
        ''' </summary>
        Wide
    End Enum

    Public Enum SeriesChartType
        ''' <summary>
        ''' Line is the only member, so a new Series is a line series here. The library's Series
        ''' defaults to Column.
        ''' </summary>
        Line
    End Enum

    Public Enum TextOrientation
        Auto
        Horizontal
    End Enum

    ' Position and size in percent of the chart.
    Public Class ElementPosition
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single

        Public Sub New(x As Single, y As Single, width As Single, height As Single)
            Me.X = x : Me.Y = y : Me.Width = width : Me.Height = height
        End Sub

        Friend Function Rett(r As RectangleF) As RectangleF
            Return New RectangleF(r.X + X * r.Width / 100, r.Y + Y * r.Height / 100, Width * r.Width / 100, Height * r.Height / 100)
        End Function
    End Class

    ' Every change to a collection asks its chart to repaint.
    Public Class ChartElementCollection(Of T)
        Inherits Collection(Of T)
        Friend ReadOnly Proprietario As Func(Of Chart)

        Friend Sub New(proprietario As Func(Of Chart))
            Me.Proprietario = proprietario
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item) : Aggiorna()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As T)
            MyBase.SetItem(index, item) : Aggiorna()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index) : Aggiorna()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems() : Aggiorna()
        End Sub

        Private Sub Aggiorna()
            Proprietario.Invoke()?.Aggiorna()
        End Sub
    End Class

    Public Class ChartAreaCollection
        Inherits ChartElementCollection(Of ChartArea)

        Friend Sub New(c As Func(Of Chart))
            MyBase.New(c)
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As ChartArea)
            item.Grafico = Proprietario.Invoke()
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ChartElementCollection(Of Series)

        Friend Sub New(c As Func(Of Chart))
            MyBase.New(c)
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As Series
            Get
                Dim s = Me.FirstOrDefault(Function(x) x.Name = name)
                If s Is Nothing Then Throw New ArgumentException($"Series '{name}' not found.")
                Return s
            End Get
        End Property

        Public Overloads Function Add(name As String) As Series
            Dim s As New Series With {.Name = name}
            Add(s)
            Return s
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            item.Grafico = Proprietario.Invoke()
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class LegendCollection
        Inherits ChartElementCollection(Of Legend)

        Friend Sub New(c As Func(Of Chart))
            MyBase.New(c)
        End Sub
    End Class

    Public Class TitleCollection
        Inherits ChartElementCollection(Of Title)

        Friend Sub New(c As Func(Of Chart))
            MyBase.New(c)
        End Sub

        Public Overloads Function Add(text As String) As Title
            Dim t As New Title(text)
            Add(t)
            Return t
        End Function
    End Class

    Public Class DataPointCollection
        Inherits ChartElementCollection(Of DataPoint)

        Friend Sub New(c As Func(Of Chart))
            MyBase.New(c)
        End Sub

        ' Returns the index of the new point.
        Public Function AddXY(xValue As Object, yValue As Object) As Integer
            Dim p As New DataPoint
            p.SetValueXY(xValue, yValue)
            Add(p)
            Return Count - 1
        End Function
    End Class

    Public Class CustomLabelsCollection
        Inherits ChartElementCollection(Of CustomLabel)

        Friend Sub New(c As Func(Of Chart))
            MyBase.New(c)
        End Sub

        Public Overloads Function Add(fromPosition As Double, toPosition As Double, text As String) As CustomLabel
            Dim l As New CustomLabel With {.FromPosition = fromPosition, .ToPosition = toPosition, .Text = text}
            Add(l)
            Return l
        End Function
    End Class

    Public Class StripLinesCollection
        Inherits ChartElementCollection(Of StripLine)

        Friend Sub New(c As Func(Of Chart))
            MyBase.New(c)
        End Sub
    End Class

    Public Class ChartArea
        Friend Grafico As Chart
        Public Property Name As String = ""
        Public Property Position As ElementPosition
        Public ReadOnly Property AxisX As Axis
        Public ReadOnly Property AxisY As Axis

        Public Sub New()
            AxisX = New Axis(Me)
            AxisY = New Axis(Me)
        End Sub
    End Class

    ' Minimum, Maximum and Interval left unset (NaN, 0) are worked out from the points.
    Public Class Axis
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Interval As Double
        Public Property IntervalType As DateTimeIntervalType
        Public Property IntervalAutoMode As IntervalAutoMode
        Public Property IsLabelAutoFit As Boolean = True
        Public Property TextOrientation As TextOrientation
        Public Property Title As String = ""
        Public Property TitleAlignment As StringAlignment = StringAlignment.Center
        Public Property TitleFont As Font
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MajorTickMark As New TickMark
        Public ReadOnly Property CustomLabels As CustomLabelsCollection
        Public ReadOnly Property StripLines As StripLinesCollection

        Friend Sub New(area As ChartArea)
            CustomLabels = New CustomLabelsCollection(Function() area.Grafico)
            StripLines = New StripLinesCollection(Function() area.Grafico)
        End Sub
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property Interval As Double
        Public Property LineColor As Color = Color.Black
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
    End Class

    Public Class TickMark
        Inherits Grid
    End Class

    Public Class LabelStyle
        Public Property Angle As Integer
        Public Property Format As String = ""
        Public Property Interval As Double
        Public Property IntervalOffset As Double
        Public Property IntervalOffsetType As DateTimeIntervalType
        Public Property IntervalType As DateTimeIntervalType
    End Class

    Public Class CustomLabel
        Public Property FromPosition As Double
        Public Property ToPosition As Double
        Public Property Text As String = ""
    End Class

    Public Class StripLine
        Public Property BackColor As Color = Color.LightGray
        Public Property Interval As Double
        Public Property IntervalOffset As Double
        Public Property StripWidth As Double
    End Class

    Public Class Legend
        Public Property Name As String = ""
        Public Property Enabled As Boolean = True
        Public Property Docking As Docking
        Public Property Font As Font
        Public Property IsDockedInsideChartArea As Boolean = True
        Public Property LegendItemOrder As LegendItemOrder
        Public Property LegendStyle As LegendStyle = LegendStyle.Table
        Public Property TableStyle As LegendTableStyle
        Public Property Position As ElementPosition
    End Class

    Public Class Title
        Public Property Text As String

        ''' <summary>
        ''' This Title can be built only from a text. The library's Title also has a parameterless
        ''' constructor.
        ''' </summary>
        Public Sub New(text As String)
            Me.Text = text
        End Sub
    End Class

    Public Class Series
        Friend Grafico As Chart
        Public Property Name As String = ""
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property LegendText As String = ""
        Public Property ChartType As SeriesChartType
        Public Property Color As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property IsXValueIndexed As Boolean
        Public ReadOnly Property Points As DataPointCollection

        Public Sub New()
            Points = New DataPointCollection(Function() Grafico)
        End Sub
    End Class

    ' A text X value makes the point a category: it is placed by its index and labelled with the text.
    Public Class DataPoint
        Friend X As Double
        Friend Y As Double = Double.NaN
        Friend Etichetta As String
        Public Property ToolTip As String = ""

        Public Sub SetValueXY(xValue As Object, yValue As Object)
            If TypeOf xValue Is String Then
                X = 0 : Etichetta = CStr(xValue)
            Else
                X = Numero(xValue) : Etichetta = Nothing
            End If
            Y = Numero(yValue)
        End Sub

        Private Shared Function Numero(v As Object) As Double
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Double.NaN
            If TypeOf v Is String Then Return Double.Parse(CStr(v).Replace(",", "."), CultureInfo.InvariantCulture)
            Return Convert.ToDouble(v)
        End Function
    End Class

End Namespace
