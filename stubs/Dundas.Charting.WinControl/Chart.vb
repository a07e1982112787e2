' Stand-in for the Dundas Chart for WinForms library (Dundas.Charting.WinControl), which can't be had
' here: the Chart control with the members ZenneLio uses (areas, series, legends, titles, printing,
' saving as an image). The drawing, printing and image saving are handed on to a ZedGraph control
' (NuGet package ZedGraph) that fills the chart; the framework's own chart control can't be used,
' as Mono's System.Windows.Forms.DataVisualization leaves adding areas and points, saving and
' printing unimplemented.
Imports System.ComponentModel
Imports System.IO
Imports System.Linq
Imports ZedGraph

Namespace Dundas.Charting.WinControl

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        ' Line colours given to the series in turn, as the chart palette does.
        Private Shared ReadOnly SeriesColors As Color() = {Color.SteelBlue, Color.LimeGreen, Color.MediumOrchid,
            Color.LightCoral, Color.DarkOrange, Color.Turquoise, Color.HotPink, Color.DarkSeaGreen}

        Private ReadOnly plot As New PlotControl With {.Dock = DockStyle.Fill, .IsShowContextMenu = False,
            .IsEnableZoom = False, .IsEnableWheelZoom = False}

        Public Sub New()
            ChartAreas.Owner = Me
            Series.Owner = Me
            Legends.Owner = Me
            Titles.Owner = Me
            Printing = New PrintingManager(Me, plot)
            plot.Chart = Me
            Dim pane As GraphPane = plot.GraphPane
            pane.IsFontsScaled = False
            pane.Title.FontSpec.Size = 10
            pane.Legend.FontSpec.Size = 8
            For Each ax As ZedGraph.Axis In {pane.XAxis, pane.YAxis}
                ax.Title.IsVisible = False
                ax.Scale.FontSpec.Size = 8
                ax.MajorGrid.IsVisible = True
            Next
            Controls.Add(plot)
        End Sub

        Public ReadOnly Property ChartAreas As New ChartAreaCollection
        Public ReadOnly Property Series As New SeriesCollection
        Public ReadOnly Property Legends As New LegendCollection
        Public ReadOnly Property Titles As New TitleCollection
        Public ReadOnly Property Printing As PrintingManager
        Public ReadOnly Property BorderSkin As New BorderSkin
        Public Property Palette As ChartColorPalette
        Public Property BackGradientEndColor As Color
        Public Property BackGradientType As GradientType
        Public Property BorderLineColor As Color
        Public Property BorderLineStyle As ChartDashStyle
        Public Property AlwaysRecreateHotregions As Boolean

        ''' <summary>Writes the chart as it stands into the stream (PNG, the one format the program asks for).</summary>
        Public Sub SaveAsImage(imageStream As Stream, format As ChartImageFormat)
            Sync()
            Using img As Image = plot.GetImage()
                img.Save(imageStream, Imaging.ImageFormat.Png)
            End Using
        End Sub

        ' Nothing is held back while the designer sets the chart up.
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Hands the titles, legend, first area's axes and the series on to the ZedGraph pane.</summary>
        Friend Sub Sync()
            Dim pane As GraphPane = plot.GraphPane
            pane.Fill = New Fill(BackColor, If(BackGradientEndColor.IsEmpty, BackColor, BackGradientEndColor), 45)
            pane.Title.Text = String.Join(" ", Titles.Select(Function(t) t.Text)).Trim
            pane.Title.IsVisible = pane.Title.Text <> ""
            pane.Legend.IsVisible = Legends.Count > 0 AndAlso Legends(0).Enabled
            pane.CurveList.Clear()
            For i As Integer = 0 To Series.Count - 1
                Dim line As LineItem = pane.AddCurve(Series(i).Name, Series(i).Points.List, SeriesColors(i Mod SeriesColors.Length), SymbolType.None)
                line.Line.Width = Series(i).BorderWidth
            Next
            ' The X axis shows dates unless the first series says its X values are plain numbers.
            pane.XAxis.Type = If(Series.Count = 0 OrElse Series(0).XValueType >= ChartValueTypes.DateTime, AxisType.Date, AxisType.Linear)
            If ChartAreas.Count > 0 Then
                pane.Chart.Fill = New Fill(ChartAreas(0).BackColor)
                pane.Chart.Border.Color = ChartAreas(0).BorderColor
                SyncAxis(pane.XAxis, ChartAreas(0).AxisX)
                SyncAxis(pane.YAxis, ChartAreas(0).AxisY)
            End If
            pane.AxisChange()
        End Sub

        Private Shared Sub SyncAxis(target As ZedGraph.Axis, source As Axis)
            target.Scale.MinAuto = Double.IsNaN(source.Minimum)
            If Not target.Scale.MinAuto Then target.Scale.Min = source.Minimum
            target.Scale.MaxAuto = Double.IsNaN(source.Maximum)
            If Not target.Scale.MaxAuto Then target.Scale.Max = source.Maximum
            ' A time format (the areas' "T") fits a date axis only; a number axis shows plain numbers.
            If target.Type <> AxisType.Date Then
                target.Scale.Format = "g"
            ElseIf source.LabelStyle.Format <> "" Then
                target.Scale.Format = source.LabelStyle.Format
            End If
            target.MajorGrid.Color = source.MajorGrid.LineColor
        End Sub

        ' The ZedGraph control that draws the chart; it takes the chart's state before each paint and
        ' passes mouse-ups on to the chart, where the program handles them (right click opens its
        ' chart menu).
        Private Class PlotControl
            Inherits ZedGraphControl

            Friend Chart As Chart

            Protected Overrides Sub OnPaint(e As PaintEventArgs)
                Chart.Sync()
                MyBase.OnPaint(e)
            End Sub

            Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
                MyBase.OnMouseUp(e)
                Chart.OnMouseUp(e)
            End Sub
        End Class

    End Class

    ''' <summary>Page setup, preview and printing of a chart, through ZedGraph's print document.</summary>
    Public Class PrintingManager
        Private ReadOnly chart As Chart
        Private ReadOnly plot As ZedGraphControl

        Friend Sub New(chart As Chart, plot As ZedGraphControl)
            Me.chart = chart
            Me.plot = plot
        End Sub

        Public Sub PageSetup()
            plot.DoPageSetup()
        End Sub

        ' Mono's preview leaves its own print controller on the document, where it would take the next
        ' print and preview: each starts again from the standard one.
        Public Sub PrintPreview()
            chart.Sync()
            plot.PrintDocument.PrintController = New Printing.StandardPrintController
            plot.DoPrintPreview()
        End Sub

        Public Sub Print(showPrintDialog As Boolean)
            chart.Sync()
            plot.PrintDocument.PrintController = New Printing.StandardPrintController
            If showPrintDialog Then plot.DoPrint() Else plot.PrintDocument.Print()
        End Sub
    End Class

    Public Class BorderSkin
        Public Property SkinStyle As BorderSkinStyle
        Public Property FrameBackColor As Color
        Public Property FrameBackGradientEndColor As Color
        Public Property PageColor As Color
    End Class

End Namespace
