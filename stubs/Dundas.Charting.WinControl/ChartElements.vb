' Stand-in for the Dundas Chart for WinForms library (Dundas.Charting.WinControl), which can't be had
' here: the chart elements (areas, axes, cursors, legends, titles, series and their points) with the
' members ZenneLio sets and reads. Chart.vb hands them on to ZedGraph to draw.
Imports System.Collections.ObjectModel
Imports ZedGraph

Namespace Dundas.Charting.WinControl

    ' Numeric values the program compares with Integers: AnaSayfa.ChartsPrintRefresh.vb tests XValueType against
    ' 8, 9 and 10 where AnaSayfa.HardwareModuleMenus.vb names DateTime, Date and Time.
    Public Enum ChartValueTypes
        DateTime = 8
        [Date] = 9
        Time = 10
    End Enum

    ' AnaSayfa.ChartsPrintRefresh.vb sets CursorX.IntervalType = 9 where the other callers name Milliseconds.
    Public Enum DateTimeIntervalType
        Milliseconds = 9
    End Enum

    ' AnaSayfa.ChartsPrintRefresh.vb sets Type = 2 in the very step that AnaSayfa.ProjectLoad.vb writes with FastLine.
    Public Enum SeriesChartType
        FastLine = 2
        Line = 3
    End Enum

    Public Enum ChartImageFormat
        Png
    End Enum

    Public Enum GradientType
        DiagonalLeft
    End Enum

    Public Enum ChartDashStyle
        Solid
    End Enum

    Public Enum BorderSkinStyle
        Emboss
    End Enum

    Public Enum ChartColorPalette
        Pastel
        SemiTransparent
    End Enum

    ''' <summary>A collection that tells its chart when it changes.</summary>
    Public Class ChartElementCollection(Of T)
        Inherits Collection(Of T)

        Friend Owner As Chart

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed()
        End Sub

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.Invalidate(True)
        End Sub
    End Class

    Public Class ChartAreaCollection
        Inherits ChartElementCollection(Of ChartArea)
    End Class

    Public Class LegendCollection
        Inherits ChartElementCollection(Of Legend)
    End Class

    Public Class TitleCollection
        Inherits ChartElementCollection(Of Title)
    End Class

    Public Class SeriesCollection
        Inherits ChartElementCollection(Of Series)

        ''' <summary>Adds a new series with this name, as the program does for each watched value.</summary>
        Public Overloads Function Add(name As String) As Series
            Dim s As New Series With {.Name = name}
            Add(s)
            Return s
        End Function

        Default Public Overloads ReadOnly Property Item(name As String) As Series
            Get
                For Each s As Series In Me
                    If s.Name = name Then Return s
                Next
                Throw New ArgumentException("No series named '" & name & "'.")
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            item.Owner = Me
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public Property BackColor As Color = Color.White
        Public Property BorderColor As Color = Color.Black
        Public Property BorderStyle As ChartDashStyle
        Public Property ShadowOffset As Integer
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisX2 As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property AxisY2 As New Axis
        Public ReadOnly Property CursorX As New Cursor
        Public ReadOnly Property CursorY As New Cursor
    End Class

    Public Class Axis
        ''' <summary>NaN means the chart finds the bound from the points.</summary>
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MinorGrid As New Grid
    End Class

    Public Class LabelStyle
        Public Property Format As String = ""
    End Class

    Public Class Grid
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class Cursor
        Public Property UserEnabled As Boolean
        Public Property UserSelection As Boolean
        Public Property IntervalType As DateTimeIntervalType
    End Class

    Public Class Legend
        Public Property Name As String
        Public Property Enabled As Boolean = True
        Public Property BackColor As Color = Color.White
        Public Property BorderColor As Color = Color.Black
        Public Property ShadowOffset As Integer
    End Class

    Public Class Title
        Public Property Name As String
        Public Property Text As String = ""
    End Class

    Public Class Series
        Friend Owner As SeriesCollection

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        Public Property Name As String
        Public Property Type As SeriesChartType = SeriesChartType.Line
        Public Property XValueType As ChartValueTypes
        Public Property BorderColor As Color
        Public Property BorderWidth As Integer = 1
        Public Property ShadowOffset As Integer
        Public Property PaletteCustomColors As Color() = New Color() {}
        Public ReadOnly Property Points As DataPointCollection

        ''' <summary>The chart type by name; the designer writes "Line".</summary>
        Public Property ChartType As String
            Get
                Return Type.ToString
            End Get
            Set(value As String)
                Type = [Enum].Parse(GetType(SeriesChartType), value, True)
            End Set
        End Property
    End Class

    Public Class DataPointCollection
        Private ReadOnly series As Series
        ' The points as the ZedGraph curve of the series draws them.
        Friend ReadOnly List As New PointPairList

        Friend Sub New(series As Series)
            Me.series = series
        End Sub

        ''' <summary>Adds a point; a date X value is kept as an OLE Automation date, as the axes are.</summary>
        Public Function AddXY(xValue As Object, yValue As Object) As Integer
            List.Add(If(TypeOf xValue Is Date, CDate(xValue).ToOADate, CDbl(xValue)), CDbl(yValue))
            Changed()
            Return List.Count - 1
        End Function

        Public Sub Clear()
            List.Clear()
            Changed()
        End Sub

        Private Sub Changed()
            If series.Owner IsNot Nothing Then series.Owner.Changed()
        End Sub
    End Class

End Namespace
