' Stand-in for DevExpress WinForms (DevExpress.XtraCharts), which no registry here serves. It is a
' plain stand-in for a chart renderer: it holds the settings that src/ makes and draws only its
' background.
Imports DevExpress.Utils

Namespace DevExpress.XtraCharts

    Public Enum ViewType
        Line
        Area
        RadarArea
        Pie
        Bar3D
        Area3D
    End Enum

    Public Enum ScaleType
        Qualitative
    End Enum

    Public Enum NumericFormat
        Currency
    End Enum

    Public Interface ISupportTransparency
        Property Transparency As Byte
    End Interface

    Public MustInherit Class SeriesViewBase
        Inherits InitializablePart
    End Class

    Public MustInherit Class TransparentSeriesViewBase
        Inherits SeriesViewBase
        Implements ISupportTransparency

        Public Property Transparency As Byte Implements ISupportTransparency.Transparency
    End Class

    Public MustInherit Class SimpleDiagramSeriesViewBase
        Inherits TransparentSeriesViewBase
    End Class

    Public Class LineSeriesView
        Inherits SeriesViewBase
    End Class

    Public Class AreaSeriesView
        Inherits TransparentSeriesViewBase
    End Class

    Public Class RadarAreaSeriesView
        Inherits TransparentSeriesViewBase
    End Class

    Public Class Bar3DSeriesView
        Inherits TransparentSeriesViewBase
    End Class

    Public Class Area3DSeriesView
        Inherits TransparentSeriesViewBase
    End Class

    Public Class PieSeriesView
        Inherits SimpleDiagramSeriesViewBase
    End Class

    Public MustInherit Class SeriesBase
        Public Property View As SeriesViewBase
    End Class

    Public Class Series
        Inherits SeriesBase
    End Class

    Public Class NumericOptions
        Public Property Format As NumericFormat
    End Class

    Public Class PointOptions
        Public ReadOnly Property ValueNumericOptions As New NumericOptions
    End Class

    Public Class PointSeriesLabel
        Inherits InitializablePart

        Public Property LineVisible As Boolean
        Public Property LineVisibility As DefaultBoolean
        Public Property PointOptions As PointOptions
        Public Property TextPattern As String
    End Class

    Public MustInherit Class Diagram
        Inherits InitializablePart
    End Class

    Public Class SimpleDiagram
        Inherits Diagram
    End Class

    Public Class Diagram3D
        Inherits Diagram

        Public Property RuntimeRotation As Boolean
        Public Property RuntimeZooming As Boolean
        Public Property RuntimeScrolling As Boolean
    End Class

    Public Class AxisLabel
        Public Property Staggered As Boolean
        Public Property TextPattern As String
    End Class

    Public Class ScrollingRange
        Public Property SideMarginsEnabled As Boolean
    End Class

    Public Class AxisRange
        Public Property SideMarginsEnabled As Boolean
        Public ReadOnly Property ScrollingRange As New ScrollingRange
    End Class

    Public Class AxisTitle
        Public Property Text As String
    End Class

    Public Class Axis
        Public ReadOnly Property Label As New AxisLabel
        Public ReadOnly Property Range As New AxisRange
        Public ReadOnly Property Title As New AxisTitle
        Public ReadOnly Property NumericOptions As New NumericOptions
        Public Property VisibleInPanesSerializable As String
    End Class

    Public Class XYDiagram
        Inherits Diagram

        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Legend
        Public Property MaxHorizontalPercentage As Double
        Public Property Name As String
        Public Property Visible As Boolean
    End Class

    ''' <summary>The settings from which the chart makes its series.</summary>
    Public Class SeriesTemplate
        Inherits SeriesBase

        Private ReadOnly mChart As ChartControl

        Friend Sub New(chart As ChartControl)
            mChart = chart
        End Sub

        Public Property ArgumentDataMember As String
        Public Property ArgumentScaleType As ScaleType
        Public Property CrosshairLabelPattern As String
        Public Property Label As PointSeriesLabel
        Public Property LabelsVisibility As DefaultBoolean
        Public Property LegendPointOptions As PointOptions
        Public Property LegendTextPattern As String
        Public Property SeriesDataMember As String
        Public Property SynchronizePointOptions As Boolean
        Public Property ValueDataMembersSerializable As String

        ''' <summary>Gives the template a new view of the type, and the chart the diagram that view is drawn on.</summary>
        Public Sub ChangeView(viewType As ViewType)
            Select Case viewType
                Case ViewType.Area
                    View = New AreaSeriesView()
                Case ViewType.RadarArea
                    View = New RadarAreaSeriesView()
                Case ViewType.Pie
                    View = New PieSeriesView()
                Case ViewType.Bar3D
                    View = New Bar3DSeriesView()
                Case ViewType.Area3D
                    View = New Area3DSeriesView()
                Case Else
                    View = New LineSeriesView()
            End Select
            ' Radar views get an XYDiagram here, while DevExpress draws them on a RadarDiagram; 3D
            ' bar and area views here get a plain Diagram3D, where DevExpress uses an XYDiagram3D.
            If viewType = ViewType.Bar3D OrElse viewType = ViewType.Area3D Then
                mChart.Diagram = New Diagram3D()
            ElseIf viewType = ViewType.Pie Then
                mChart.Diagram = New SimpleDiagram()
            ElseIf Not TypeOf mChart.Diagram Is XYDiagram Then
                mChart.Diagram = New XYDiagram()
            End If
        End Sub
    End Class

    Public Class ChartControl
        Inherits InitializableControl

        Public Property DataSource As Object
        Public Property Diagram As Diagram
        Public Property SeriesDataMember As String
        Public Property CrosshairEnabled As DefaultBoolean
        Public ReadOnly Property Legend As New Legend
        Public ReadOnly Property Series As New List(Of Series)
        Public ReadOnly Property SeriesTemplate As SeriesTemplate

        Public Sub New()
            SeriesTemplate = New SeriesTemplate(Me)
        End Sub

        Public Property SeriesSerializable As Series()
            Get
                Return Series.ToArray()
            End Get
            Set(value As Series())
                Series.Clear()
                Series.AddRange(value)
            End Set
        End Property

        ''' <summary>
        ''' This only repaints, and the stub paints nothing but its background, whereas the
        ''' DevExpress ChartControl reloads its series from DataSource and draws them.
        ''' </summary>
        Public Sub RefreshData()
            Invalidate()
        End Sub
    End Class

End Namespace
