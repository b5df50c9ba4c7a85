' Stand-in for System.Windows.Forms.DataVisualization.Charting, whose Mono copy throws
' NotImplementedException in Chart.BeginInit: the members that the form uses, drawn through ZedGraph.
' What ZedGraph does not show (scroll bar buttons, cursor selection, positions) is kept as a value.
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Linq

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum AreaAlignmentOrientations
        None
        All
    End Enum

    Public Enum Docking
        Top
        Right
        Bottom
        Left
    End Enum

    Public Enum SeriesChartType
        FastLine
    End Enum

    Public Enum ScrollBarButtonStyles
        None
        All
    End Enum

    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single
    End Class

    Public MustInherit Class ChartNamedElement
        Public Property Name As String
    End Class

    Public Class NamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                Return Me.First(Function(element) element.Name = name)
            End Get
        End Property
    End Class

    Public Class Grid
        Private _enabled As Boolean = True

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
                Chart.Redraw()
            End Set
        End Property
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean = True
    End Class

    Public Class AxisScrollBar
        Public Property ButtonStyle As ScrollBarButtonStyles
    End Class

    Public Class Cursor
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
    End Class

    Public Class Axis
        ' NaN and 0 leave the range and the step to the chart.
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Interval As Double
        Public Property IntervalAutoMode As Boolean
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MinorGrid As New Grid With {.Enabled = False}
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property ScrollBar As New AxisScrollBar
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Private _visible As Boolean = True

        Public Property AlignmentOrientation As AreaAlignmentOrientations
        Public Property BackColor As Color
        Public Property BackSecondaryColor As Color
        Public ReadOnly Property InnerPlotPosition As New ElementPosition
        Public ReadOnly Property Position As New ElementPosition
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property CursorX As New Cursor

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                Chart.Redraw()
            End Set
        End Property
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Property Alignment As StringAlignment
        Public Property BackColor As Color
        Public Property Docking As Docking
        Public ReadOnly Property Position As New ElementPosition
    End Class

    Public Class DataPoint
        Public Property AxisLabel As String
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        ''' <summary>
        ''' The points stand in order along X; the X value is kept as the point's axis label.
        ''' </summary>
        Public Sub AddXY(ByVal xValue As Object, ByVal yValue As Object)
            ' Unlike the library, which keeps a numeric X as the point's X value, this stub keeps
            ' every X only as label text, and OnPaint places the points at 1, 2, 3 and on, in list
            ' order.
            Add(New DataPoint With {.AxisLabel = CStr(xValue), .YValues = {CDbl(yValue)}})
        End Sub

        ''' <summary>
        ''' Replaces the points with the view's rows.
        ''' </summary>
        Public Sub DataBind(ByVal dataSource As DataView, ByVal xField As String, ByVal yFields As String, ByVal otherFields As String)
            ' This stub ignores otherFields and reads yFields as a single column name, where the
            ' library takes a comma-separated list of Y fields.
            Clear()
            For Each row As DataRowView In dataSource
                AddXY(row(xField), row(yFields))
            Next
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Chart.Redraw()
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DataPoint)
            MyBase.InsertItem(index, item)
            Chart.Redraw()
        End Sub
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Public Property ChartArea As String
        Public Property ChartType As SeriesChartType
        Public Property BorderWidth As Integer = 1
        Public Property Legend As String
        Public Property ToolTip As String = ""
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class Chart
        Inherits ZedGraph.ZedGraphControl
        Implements ISupportInitialize

        Private Shared ReadOnly Made As New List(Of Chart)

        Public ReadOnly Property ChartAreas As New NamedElementCollection(Of ChartArea)
        Public ReadOnly Property Legends As New NamedElementCollection(Of Legend)
        Public ReadOnly Property Series As New NamedElementCollection(Of Series)

        Public Sub New()
            Made.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ''' <summary>
        ''' Each setter that calls this repaints every Chart still alive, not only the chart that
        ''' owns the changed element, as the library would.
        ''' </summary>
        Friend Shared Sub Redraw()
            For Each item In Made
                item.Invalidate()
            Next
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Made.Remove(Me)
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' Lays the first chart area and its series out on ZedGraph's pane, then draws it.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim pane = GraphPane
            ' Only the first chart area is drawn, where the library lays out every area; with no
            ' area added, this index throws.
            Dim area = ChartAreas(0)
            pane.Title.IsVisible = False
            pane.XAxis.Title.IsVisible = False
            pane.YAxis.Title.IsVisible = False
            pane.XAxis.Type = ZedGraph.AxisType.Text
            pane.Legend.Position = ZedGraph.LegendPos.Bottom
            pane.CurveList.Clear()
            pane.XAxis.IsVisible = area.Visible
            pane.YAxis.IsVisible = area.Visible
            pane.Legend.IsVisible = area.Visible
            pane.Chart.Border.IsVisible = area.Visible
            IsShowPointValues = False
            If area.Visible Then
                For Each item In Series.Where(Function(s) s.ChartArea = area.Name)
                    Dim values As New ZedGraph.PointPairList
                    For index = 0 To item.Points.Count - 1
                        values.Add(index + 1, item.Points(index).YValues(0))
                    Next
                    ' Each series is drawn as a blue line without symbols; its ChartType and
                    ' Legend are not read here, and every X axis setting other than the grids goes
                    ' unused.
                    pane.AddCurve(item.Name, values, Color.RoyalBlue, ZedGraph.SymbolType.None).Line.Width = item.BorderWidth
                    pane.XAxis.Scale.TextLabels = item.Points.Select(Function(p) p.AxisLabel).ToArray()
                    ' A non-empty ToolTip only turns on ZedGraph's display of point values; the
                    ' library would show the ToolTip text itself.
                    IsShowPointValues = IsShowPointValues Or item.ToolTip <> ""
                Next
            End If
            Dim scale = pane.YAxis.Scale
            scale.MinAuto = Double.IsNaN(area.AxisY.Minimum)
            If Not scale.MinAuto Then scale.Min = area.AxisY.Minimum
            scale.MaxAuto = Double.IsNaN(area.AxisY.Maximum)
            If Not scale.MaxAuto Then scale.Max = area.AxisY.Maximum
            scale.MajorStepAuto = area.AxisY.Interval <= 0
            If Not scale.MajorStepAuto Then scale.MajorStep = area.AxisY.Interval
            scale.IsVisible = area.AxisY.LabelStyle.Enabled
            pane.XAxis.MajorGrid.IsVisible = area.AxisX.MajorGrid.Enabled
            pane.XAxis.MinorGrid.IsVisible = area.AxisX.MinorGrid.Enabled
            pane.YAxis.MajorGrid.IsVisible = area.AxisY.MajorGrid.Enabled
            pane.YAxis.MinorGrid.IsVisible = area.AxisY.MinorGrid.Enabled
            AxisChange()
            MyBase.OnPaint(e)
        End Sub
    End Class

End Namespace
