' Stand-in for the Dundas Gauge for WinForms library (Dundas.Gauges.WinControl), which can't be had
' here: the gauge elements (circular gauges with their scales, ranges, pointers and knobs, numeric
' indicators, labels, images, input values) with the members ZenneLio sets and reads.
Imports System.Collections.ObjectModel

Namespace Dundas.Gauges.WinControl

    Public Enum GradientType
        None
        HorizontalCenter
    End Enum

    Public Enum BackFrameShape
        None
        Round
    End Enum

    Public Enum BackFrameStyle
        None
        Bevel
    End Enum

    Public Enum NeedleStyle
        NeedleStyle4
    End Enum

    Public Enum Placement
        Inside
        Cross
    End Enum

    Public Enum ResizeMode
        None
    End Enum

    Public Enum ShowSign
        Negative
    End Enum

    ''' <summary>A named part of a gauge; a change to what it shows repaints the container.</summary>
    Public Class GaugeItem
        Public Property Name As String
        ' The GaugeContainer, or the CircularGauge that holds this item.
        Friend Owner As Object

        Protected Sub Redraw()
            Dim o As Object = Owner
            Do While TypeOf o Is GaugeItem
                o = DirectCast(o, GaugeItem).Owner
            Loop
            If o IsNot Nothing Then DirectCast(o, Control).Invalidate()
        End Sub
    End Class

    Public Class GaugeCollection(Of T As GaugeItem)
        Inherits Collection(Of T)

        Private ReadOnly owner As Object

        Friend Sub New(owner As Object)
            Me.owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            item.Owner = owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    ''' <summary>A position in percent of the parent's size.</summary>
    Public Class GaugeLocation
        Public Property X As Single
        Public Property Y As Single
    End Class

    ''' <summary>A size in percent of the parent's size.</summary>
    Public Class GaugeSize
        Public Property Width As Single = 100
        Public Property Height As Single = 100
    End Class

    Public Class BackFrame
        Public Property BackColor As Color
        Public Property BackGradientEndColor As Color
        Public Property BackGradientType As GradientType
        Public Property BorderColor As Color
        Public Property BorderWidth As Integer
        Public Property FrameShape As BackFrameShape
        Public Property FrameStyle As BackFrameStyle
        Public Property FrameWidth As Single
        Public Property Image As String
    End Class

    Public Class CircularGauge
        Inherits GaugeItem

        Public Sub New()
            Scales = New GaugeCollection(Of CircularScale)(Me)
            Ranges = New GaugeCollection(Of CircularRange)(Me)
            Pointers = New GaugeCollection(Of CircularPointer)(Me)
            Knobs = New GaugeCollection(Of Knob)(Me)
        End Sub

        Public ReadOnly Property Scales As GaugeCollection(Of CircularScale)
        Public ReadOnly Property Ranges As GaugeCollection(Of CircularRange)
        Public ReadOnly Property Pointers As GaugeCollection(Of CircularPointer)
        Public ReadOnly Property Knobs As GaugeCollection(Of Knob)
        Public ReadOnly Property Location As New GaugeLocation
        Public ReadOnly Property Size As New GaugeSize
        Public ReadOnly Property PivotPoint As New GaugeLocation With {.X = 50, .Y = 50}
        Public ReadOnly Property BackFrame As New BackFrame
        Public Property ZOrder As Integer
    End Class

    Public Class CircularScale
        Inherits GaugeItem

        Private max As Double = 100

        Public Property Maximum As Double
            Get
                Return max
            End Get
            Set(value As Double)
                max = value
                Redraw()
            End Set
        End Property

        ''' <summary>Radius in percent of the gauge's smaller side.</summary>
        Public Property Radius As Single = 37
        ''' <summary>Angles in degrees, counted clockwise from the bottom of the dial.</summary>
        Public Property StartAngle As Single = 20
        Public Property SweepAngle As Single = 320
        Public Property FillColor As Color
        Public Property FillGradientEndColor As Color
        Public Property ShadowOffset As Single
        Public ReadOnly Property MajorTickMark As New TickMark
        Public ReadOnly Property MinorTickMark As New TickMark
    End Class

    Public Class TickMark
        Public Property BorderWidth As Integer
        Public Property FillColor As Color
        Public Property Length As Single
        Public Property Width As Single
    End Class

    Public Class CircularRange
        Inherits GaugeItem

        Public Property StartValue As Double
        Public Property EndValue As Double
        Public Property FillColor As Color
        Public Property FillGradientEndColor As Color
        Public Property BorderWidth As Integer
        Public Property DistanceFromScale As Single
        Public Property StartWidth As Single
        Public Property EndWidth As Single
        Public Property Placement As Placement
    End Class

    Public Class CircularPointer
        Inherits GaugeItem

        Private v As Double

        Public Property Value As Double
            Get
                Return v
            End Get
            Set(value As Double)
                v = value
                Redraw()
            End Set
        End Property

        Public Property FillColor As Color = Color.Maroon
        Public Property BorderColor As Color
        Public Property CapImage As String
        Public Property CapVisible As Boolean
        Public Property CapWidth As Single
        Public Property DistanceFromScale As Single
        Public Property NeedleStyle As NeedleStyle
        Public Property Placement As Placement
        Public Property ShadowOffset As Single
        Public Property Width As Single
    End Class

    Public Class Knob
        Inherits GaugeItem

        Public Property Width As Single
    End Class

    Public Class NumericIndicator
        Inherits GaugeItem

        Private v As Double

        Public Property Value As Double
            Get
                Return v
            End Get
            Set(value As Double)
                v = value
                Redraw()
            End Set
        End Property

        ''' <summary>Name of the gauge it sits on, as "CircularGauges.Name"; empty for the container.</summary>
        Public Property Parent As String = ""
        Public ReadOnly Property Location As New GaugeLocation
        Public ReadOnly Property Size As New GaugeSize
        Public Property Multiplier As Double = 1
        Public Property FormatString As String = ""
        Public Property Decimals As Integer
        Public Property Digits As Integer = 6
        Public Property DigitColor As Color = Color.SteelBlue
        Public Property Font As Font
        Public Property BackColor As Color
        Public Property BackGradientEndColor As Color
        Public Property BackGradientType As GradientType
        Public Property BorderWidth As Integer
        Public Property LedDimColor As Color
        Public Property OffString As String
        Public Property ResizeMode As ResizeMode
        Public Property SeparatorWidth As Single
        Public Property ShowLeadingZeros As Boolean
        Public Property ShowSign As ShowSign
    End Class

    Public Class GaugeLabel
        Inherits GaugeItem

        Public Property Text As String = ""
        Public Property Parent As String = ""
        Public ReadOnly Property Location As New GaugeLocation
        Public ReadOnly Property Size As New GaugeSize
        Public Property BackColor As Color
        Public Property BackGradientEndColor As Color
    End Class

    Public Class GaugeImage
        Inherits GaugeItem

        Public Property Image As String
        Public Property Parent As String = ""
        Public ReadOnly Property Location As New GaugeLocation
        Public ReadOnly Property Size As New GaugeSize
        Public Property ShadowOffset As Single
        Public Property ZOrder As Integer
    End Class

    Public Class NamedImage
        Inherits GaugeItem

        Public Property Image As Image
    End Class

    Public Class InputValue
        Inherits GaugeItem
    End Class

End Namespace
