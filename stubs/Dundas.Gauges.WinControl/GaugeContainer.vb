' Stand-in for the Dundas Gauge for WinForms library (Dundas.Gauges.WinControl), which can't be had
' here: the GaugeContainer control. It keeps the gauges ZenneLio sets up and draws each circular
' gauge as a dial with its needle, and the pointer and indicator values and labels as text.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Dundas.Gauges.WinControl

    Public Class GaugeContainer
        Inherits Control
        Implements ISupportInitialize

        Public Sub New()
            CircularGauges = New GaugeCollection(Of CircularGauge)(Me)
            NumericIndicators = New GaugeCollection(Of NumericIndicator)(Me)
            Labels = New GaugeCollection(Of GaugeLabel)(Me)
            Images = New GaugeCollection(Of GaugeImage)(Me)
            NamedImages = New GaugeCollection(Of NamedImage)(Me)
            Values = New GaugeCollection(Of InputValue)(Me)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public ReadOnly Property CircularGauges As GaugeCollection(Of CircularGauge)
        Public ReadOnly Property NumericIndicators As GaugeCollection(Of NumericIndicator)
        Public ReadOnly Property Labels As GaugeCollection(Of GaugeLabel)
        Public ReadOnly Property Images As GaugeCollection(Of GaugeImage)
        Public ReadOnly Property NamedImages As GaugeCollection(Of NamedImage)
        Public ReadOnly Property Values As GaugeCollection(Of InputValue)
        Public ReadOnly Property BackFrame As New BackFrame
        Public Property InternalBackgroundPaint As Boolean
        Public Property TopImageHueColor As Color
        Public Property TopImageTransColor As Color

        ' Nothing is held back while the designer sets the gauges up.
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using centred As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center},
                  text As New SolidBrush(ForeColor)
                For Each gauge As CircularGauge In CircularGauges
                    DrawDial(g, gauge, centred, text)
                Next
                For Each label As GaugeLabel In Labels
                    g.DrawString(label.Text, Font, text, Place(label.Parent, label.Location, label.Size), centred)
                Next
                For Each ind As NumericIndicator In NumericIndicators
                    Dim r As RectangleF = Place(ind.Parent, ind.Location, ind.Size)
                    Dim shown As Double = ind.Value * ind.Multiplier
                    Using back As New SolidBrush(ind.BackColor), digits As New SolidBrush(ind.DigitColor)
                        g.FillRectangle(back, r)
                        g.DrawString(If(ind.FormatString <> "", shown.ToString(ind.FormatString), shown.ToString("F" & ind.Decimals)),
                                     If(ind.Font, Font), digits, r, centred)
                    End Using
                Next
            End Using
        End Sub

        ' The dial of a circular gauge: its first scale as an arc, the needle of its first pointer and
        ' that pointer's value under the pivot.
        Private Sub DrawDial(g As Graphics, gauge As CircularGauge, centred As StringFormat, text As Brush)
            Dim r As RectangleF = Place("", gauge.Location, gauge.Size)
            Dim scale As CircularScale = gauge.Scales(0)
            Dim pivot As New PointF(r.X + r.Width * gauge.PivotPoint.X / 100, r.Y + r.Height * gauge.PivotPoint.Y / 100)
            Dim radius As Single = Math.Min(r.Width, r.Height) * scale.Radius / 100
            ' Scale angles count clockwise from the bottom, the drawing's from the right.
            Using arc As New Pen(Color.DimGray, 2)
                g.DrawArc(arc, pivot.X - radius, pivot.Y - radius, 2 * radius, 2 * radius, scale.StartAngle + 90, scale.SweepAngle)
            End Using
            Dim pointer As CircularPointer = gauge.Pointers(0)
            Dim part As Double = If(scale.Maximum > 0, Math.Max(0, Math.Min(1, pointer.Value / scale.Maximum)), 0)
            Dim angle As Double = (scale.StartAngle + 90 + scale.SweepAngle * part) * Math.PI / 180
            Using needle As New Pen(pointer.FillColor, 3)
                g.DrawLine(needle, pivot, New PointF(pivot.X + CSng(Math.Cos(angle)) * radius * 0.9F, pivot.Y + CSng(Math.Sin(angle)) * radius * 0.9F))
            End Using
            g.DrawString(pointer.Value.ToString("0.##"), Font, text, New PointF(pivot.X, pivot.Y + radius * 0.45F), centred)
        End Sub

        ' Where an element sits: its location and size are in percent of its parent gauge
        ' ("CircularGauges.Name") or, without one, of the container.
        Private Function Place(parent As String, location As GaugeLocation, size As GaugeSize) As RectangleF
            Dim outer As RectangleF = ClientRectangle
            For Each gauge As CircularGauge In CircularGauges
                If parent = "CircularGauges." & gauge.Name Then outer = Place("", gauge.Location, gauge.Size)
            Next
            Return New RectangleF(outer.X + outer.Width * location.X / 100, outer.Y + outer.Height * location.Y / 100,
                                  outer.Width * size.Width / 100, outer.Height * size.Height / 100)
        End Function
    End Class

End Namespace
