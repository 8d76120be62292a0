' Stand-in for the MSChart ActiveX chart control (AxMSChart20Lib, MSChart20Lib), a Windows-only
' renderer that can't be had here. It keeps the chart's data grid, labels and settings that the
' program gives it and paints them plainly: the title, each series as a line across the rows in
' its fill colour (one bar per series when there is a single row), and the legend.
Namespace MSChart20Lib
    Public Enum VtChChartType
        VtChChartType2dArea
        VtChChartType2dPie
        VtChChartType2dCombination
    End Enum
    Public Enum VtChSeriesType
        VtChSeriesType2dBar
        VtChSeriesType2dPie
        VtChSeriesType2dLine
    End Enum
    Public Enum VtChLocationType
        VtChLocationTypeBottomLeft
    End Enum
    Public Enum VtChAxisId
        VtChAxisIdX
        VtChAxisIdY
        VtChAxisIdY2
    End Enum
    Public Enum VtOrientation
        VtOrientationVertical
    End Enum
    Public Enum VtHorizontalAlignment
        VtHorizontalAlignmentCenter
    End Enum

    Public Class VtFont
        Public Property Size As Single = 10
    End Class
    Public Class TextLayout
        Public Property HorzAlignment As VtHorizontalAlignment
        Public Property Orientation As VtOrientation
    End Class
    Public Class Title
        Public Property Text As String = ""
        Public ReadOnly Property TextLayout As New TextLayout
        Public ReadOnly Property VtFont As New VtFont
    End Class
    Public Class LegendLocation
        Public Property Visible As Boolean
        Public Property LocationType As VtChLocationType
    End Class
    Public Class Legend
        Public ReadOnly Property Location As New LegendLocation
    End Class
    Public Class ValueScale
        Public Property Auto As Boolean = True
        Public Property Maximum As Double
        Public Property MajorDivision As Integer
    End Class
    Public Class Axis
        Public ReadOnly Property AxisTitle As New Title
        Public ReadOnly Property ValueScale As New ValueScale
    End Class
    Public Class FillColor
        Public Property Automatic As Boolean = True
        Public Property Color As System.Drawing.Color = System.Drawing.Color.Gray
        Public Sub [Set](ByVal r As Integer, ByVal g As Integer, ByVal b As Integer)
            Color = System.Drawing.Color.FromArgb(r, g, b)
        End Sub
    End Class
    Public Class Brush
        Public ReadOnly Property FillColor As New FillColor
    End Class
    Public Class DataPoint
        Public ReadOnly Property Brush As New Brush
    End Class
    Public Class DataPoints
        Private ReadOnly point As New DataPoint
        ''' <summary>Index -1 stands for every point of the series, the only index the program uses.</summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As DataPoint
            Get
                ' Every index returns the one shared DataPoint, so a colour set through any index
                ' colours the whole series, while MSChart gives each positive index a point of its
                ' own.
                Return point
            End Get
        End Property
    End Class
    Public Class Series
        Public Property SecondaryAxis As Boolean
        Public ReadOnly Property DataPoints As New DataPoints
    End Class
    Public Class SeriesCollection
        Friend ReadOnly List As New System.Collections.Generic.List(Of Series)
        Default Public ReadOnly Property Item(ByVal index As Integer) As Series
            Get
                Return List(index - 1)
            End Get
        End Property
    End Class
    Public Class Plot
        Private ReadOnly axes As New System.Collections.Generic.Dictionary(Of VtChAxisId, Axis)
        Public ReadOnly Property SeriesCollection As New SeriesCollection
        Public ReadOnly Property Axis(ByVal id As VtChAxisId) As Axis
            Get
                If Not axes.ContainsKey(id) Then axes(id) = New Axis
                Return axes(id)
            End Get
        End Property
    End Class
    Public Class DataGrid
        Friend ColumnLabels(0) As String
        Friend RowLabels(0) As String
        ''' <summary>
        ''' The level argument is ignored and all labels share one array, while MSChart keeps a
        ''' separate label for each label level.
        ''' </summary>
        Public WriteOnly Property ColumnLabel(ByVal column As Integer, ByVal level As Integer) As String
            Set(ByVal value As String)
                ColumnLabels(column - 1) = value
            End Set
        End Property
        Public WriteOnly Property RowLabel(ByVal row As Integer, ByVal level As Integer) As String
            Set(ByVal value As String)
                RowLabels(row - 1) = value
            End Set
        End Property
    End Class
End Namespace

Namespace AxMSChart20Lib
    Public Class AxMSChart
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Private values(-1, -1) As Double
        Public Property ContainingControl As System.Windows.Forms.Control
        Public Property DataSource As Object
        Public Property OcxState As System.Windows.Forms.AxHost.State
        ''' <summary>
        ''' chartType and SeriesType are only stored: OnPaint picks lines or bars by RowCount alone,
        ''' while MSChart draws the area, pie or combination chart they name.
        ''' </summary>
        Public Property chartType As MSChart20Lib.VtChChartType
        Public Property SeriesType As MSChart20Lib.VtChSeriesType
        Public ReadOnly Property Title As New MSChart20Lib.Title
        Public ReadOnly Property Legend As New MSChart20Lib.Legend
        Public ReadOnly Property Plot As New MSChart20Lib.Plot
        Public ReadOnly Property DataGrid As New MSChart20Lib.DataGrid
        ''' <summary>The current cell, 1-based, that Data reads and writes.</summary>
        Public Property Row As Integer = 1
        Public Property Column As Integer = 1

        Public Property ColumnCount As Integer
            Get
                Return values.GetLength(1)
            End Get
            Set(ByVal value As Integer)
                ResizeGrid(RowCount, value)
                ReDim Preserve DataGrid.ColumnLabels(value - 1)
                Dim list = Plot.SeriesCollection.List
                While list.Count < value
                    list.Add(New MSChart20Lib.Series)
                End While
                list.RemoveRange(value, list.Count - value)
            End Set
        End Property

        Public Property RowCount As Integer
            Get
                Return values.GetLength(0)
            End Get
            Set(ByVal value As Integer)
                ResizeGrid(value, ColumnCount)
                ReDim Preserve DataGrid.RowLabels(value - 1)
            End Set
        End Property

        Public Property Data As Double
            Get
                Return values(Row - 1, Column - 1)
            End Get
            Set(ByVal value As Double)
                values(Row - 1, Column - 1) = value
                Invalidate()
            End Set
        End Property

        Private Sub ResizeGrid(ByVal rows As Integer, ByVal columns As Integer)
            Dim kept(rows - 1, columns - 1) As Double
            For r = 0 To Math.Min(rows, RowCount) - 1
                For c = 0 To Math.Min(columns, ColumnCount) - 1
                    kept(r, c) = values(r, c)
                Next
            Next
            values = kept
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Sub New()
            BackColor = System.Drawing.Color.White
            SetStyle(System.Windows.Forms.ControlStyles.ResizeRedraw Or System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        ''' <summary>The scale top of one value axis: its Maximum when Auto is off, else the largest value on it.</summary>
        Private Function AxisTop(ByVal secondary As Boolean) As Double
            Dim id = If(secondary, MSChart20Lib.VtChAxisId.VtChAxisIdY2, MSChart20Lib.VtChAxisId.VtChAxisIdY)
            Dim scale = Plot.Axis(id).ValueScale
            If Not scale.Auto Then Return scale.Maximum
            Dim top As Double = 0
            For c = 0 To ColumnCount - 1
                If Plot.SeriesCollection(c + 1).SecondaryAxis = secondary Then
                    For r = 0 To RowCount - 1
                        top = Math.Max(top, values(r, c))
                    Next
                End If
            Next
            Return If(top > 0, top, 1)
        End Function

        ''' <summary>
        ''' The legend is always drawn under the plot, whatever Legend.Location.Visible says, and
        ''' axis titles and MajorDivision are never drawn, while MSChart shows the legend only when
        ''' it is made visible and draws axis titles.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            Dim font = New System.Drawing.Font(Me.Font.FontFamily, 10)
            g.DrawString(Title.Text, New System.Drawing.Font(Me.Font.FontFamily, 14), System.Drawing.Brushes.Black, 10, 5)
            Dim area = New System.Drawing.Rectangle(50, 40, Width - 100, Height - 80 - 20 * ColumnCount)
            If area.Width <= 0 OrElse area.Height <= 0 Then Return
            g.DrawRectangle(System.Drawing.Pens.Black, area)
            For c = 0 To ColumnCount - 1
                Dim series = Plot.SeriesCollection(c + 1)
                Dim colour = series.DataPoints(-1).Brush.FillColor.Color
                Dim top = AxisTop(series.SecondaryAxis)
                If RowCount = 1 Then
                    Dim w = area.Width / ColumnCount
                    Dim h = CSng(area.Height * Math.Min(values(0, c) / top, 1))
                    g.FillRectangle(New System.Drawing.SolidBrush(colour), CSng(area.Left + c * w + w / 4), area.Bottom - h, CSng(w / 2), h)
                ElseIf RowCount > 1 Then
                    Dim points(RowCount - 1) As System.Drawing.PointF
                    For r = 0 To RowCount - 1
                        points(r) = New System.Drawing.PointF(CSng(area.Left + area.Width * r / (RowCount - 1)),
                                                              CSng(area.Bottom - area.Height * Math.Min(values(r, c) / top, 1)))
                    Next
                    g.DrawLines(New System.Drawing.Pen(colour, 2), points)
                End If
                Dim y = area.Bottom + 25 + 20 * c
                g.FillRectangle(New System.Drawing.SolidBrush(colour), 50, y, 14, 14)
                g.DrawString(DataGrid.ColumnLabels(c), font, System.Drawing.Brushes.Black, 70, y)
            Next
        End Sub
    End Class
End Namespace
