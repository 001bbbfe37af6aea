' Stand-in for System.Windows.Forms.DataVisualization.Charting (a renderer; Mono ships an empty
' shell): only the members CurvaValor uses. Each series is drawn as a line over the time span of
' its points; with CursorX.IsUserSelectionEnabled a mouse drag across the plot sets
' SelectionStart and SelectionEnd (X values) and raises CursorPositionChanged.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Each enum keeps only a few of the real library's members, and the drawing below reads no
    ''' setting of these enum types, so chart type, axis type, value type, palette and interval
    ''' type, which the real chart honours, have no effect here.
    ''' </summary>
    Public Enum SeriesChartType
        Line
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    Public Enum ChartValueType
        [Auto]
        [Double]
        DateTime
    End Enum

    Public Enum DateTimeIntervalType
        [Auto]
        Milliseconds
        Seconds
    End Enum

    Public Enum ChartColorPalette
        None
        Bright
    End Enum

    Public Enum TextAntiAliasingQuality
        Normal
        High
        SystemDefault
    End Enum

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits List(Of DataPoint)

        ''' <summary>A Date X is stored as an OLE date, in days.</summary>
        Public Sub AddXY(ByVal xValue As Object, ByVal ParamArray yValue As Object())
            Dim x As Double = If(TypeOf xValue Is Date, CDate(xValue).ToOADate(), Convert.ToDouble(xValue))
            Add(New DataPoint With {.XValue = x, .YValues = Array.ConvertAll(yValue, Function(y) Convert.ToDouble(y))})
        End Sub
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartType As SeriesChartType
        Public Property BorderWidth As Integer = 1
        Public Property YAxisType As AxisType
        Public Property IsXValueIndexed As Boolean
        Public Property XValueType As ChartValueType
        Public Property Color As Color = Color.Empty
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class SeriesCollection
        Inherits List(Of Series)
    End Class

    Public Class LabelStyle
        Public Property Format As String
    End Class

    Public Class AxisScaleView
        Public Property Zoomable As Boolean = True
        Public Property ViewMinimum As Double
        Public Property ViewMaximum As Double

        ''' <summary>
        ''' Only stores the two bounds: OnPaint never reads them and always spans all points,
        ''' whereas the real chart draws just the zoomed view.
        ''' </summary>
        Public Sub Zoom(ByVal viewStart As Double, ByVal viewEnd As Double)
            ViewMinimum = viewStart
            ViewMaximum = viewEnd
        End Sub
    End Class

    Public Class Axis
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property ScaleView As New AxisScaleView
    End Class

    Public Class Cursor
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
        Public Property LineWidth As Integer = 1
        Public Property Interval As Double
        Public Property IntervalType As DateTimeIntervalType
        Public Property SelectionStart As Double = Double.NaN
        Public Property SelectionEnd As Double = Double.NaN
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public Property BorderColor As Color
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property CursorX As New Cursor
    End Class

    Public Class CursorEventArgs
        Inherits EventArgs
        Public Sub New(ByVal area As ChartArea)
            ChartArea = area
        End Sub
        Public ReadOnly Property ChartArea As ChartArea
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New List(Of ChartArea)
        Public ReadOnly Property Series As New SeriesCollection
        Public ReadOnly Property Legends As New List(Of Object)
        Public Property Palette As ChartColorPalette
        Public Property BackSecondaryColor As Color
        Public Property IsSoftShadows As Boolean
        Public Property TextAntiAliasingQuality As TextAntiAliasingQuality

        Public Event CursorPositionChanged As EventHandler(Of CursorEventArgs)

        Private Shared ReadOnly colores As Color() = {Color.Teal, Color.Gold, Color.Red, Color.RoyalBlue, Color.Green, Color.DarkOrange, Color.Purple, Color.Brown}
        Private arrastre As Integer = -1

        Private WithEvents repinta As New Timer With {.Interval = 500, .Enabled = True}

        Public Sub New()
            DoubleBuffered = True
            BackColor = Color.White
        End Sub

        ''' <summary>Points are added without telling the chart, so it repaints itself.</summary>
        Private Sub repinta_Tick(sender As Object, e As EventArgs) Handles repinta.Tick
            Invalidate()
        End Sub

        ''' <summary>Gives each series without a colour its own colour of the palette.</summary>
        Public Sub ApplyPaletteColors()
            ' Palette is ignored here: eight fixed colours are cycled by series index, so a ninth
            ' series repeats the first, whereas the real chart takes its colours from the chosen
            ' palette.
            For i As Integer = 0 To Series.Count - 1
                If Series(i).Color.IsEmpty Then Series(i).Color = colores(i Mod colores.Length)
            Next
        End Sub

        ''' <summary>The X range of all points, min to max.</summary>
        Private Function rangoX(ByRef minX As Double, ByRef maxX As Double) As Boolean
            Dim xs = Series.SelectMany(Function(s) s.Points).Select(Function(p) p.XValue).ToList()
            If xs.Count = 0 Then Return False
            minX = xs.Min()
            maxX = xs.Max()
            If maxX = minX Then maxX = minX + 1.0 / 86400
            Return True
        End Function

        Private Function areaDibujo() As Rectangle
            Return New Rectangle(40, 10, Math.Max(1, Width - 50), Math.Max(1, Height - 30))
        End Function

        Private Function xDePixel(ByVal px As Integer) As Double
            Dim minX, maxX As Double
            If Not rangoX(minX, maxX) Then Return Double.NaN
            Dim r = areaDibujo()
            Dim f As Double = Math.Min(1, Math.Max(0, (px - r.Left) / r.Width))
            Return minX + f * (maxX - minX)
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If ChartAreas.Count > 0 AndAlso ChartAreas(0).CursorX.IsUserSelectionEnabled Then arrastre = e.X
        End Sub

        Private Sub selecciona(ByVal px As Integer)
            ChartAreas(0).CursorX.SelectionStart = xDePixel(arrastre)
            ChartAreas(0).CursorX.SelectionEnd = xDePixel(px)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If arrastre >= 0 Then selecciona(e.X)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If arrastre >= 0 Then
                selecciona(e.X)
                arrastre = -1
                RaiseEvent CursorPositionChanged(Me, New CursorEventArgs(ChartAreas(0)))
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            Dim r = areaDibujo()
            g.DrawRectangle(Pens.Gray, r)
            Dim minX, maxX As Double
            If Not rangoX(minX, maxX) Then Return
            ' All series share one Y scale built from YValues(0) of every point, while the real
            ' chart gives secondary-axis series their own scale.
            Dim ys = Series.SelectMany(Function(s) s.Points).Select(Function(p) p.YValues(0)).ToList()
            Dim minY As Double = ys.Min(), maxY As Double = ys.Max()
            If maxY = minY Then
                minY -= 1
                maxY += 1
            End If
            Dim punto = Function(p As DataPoint) New PointF(CSng(r.Left + (p.XValue - minX) / (maxX - minX) * r.Width), CSng(r.Bottom - (p.YValues(0) - minY) / (maxY - minY) * r.Height))

            Dim cursor = ChartAreas(0).CursorX
            If Not Double.IsNaN(cursor.SelectionStart) AndAlso Not Double.IsNaN(cursor.SelectionEnd) Then
                Dim x1 = punto(New DataPoint With {.XValue = Math.Min(cursor.SelectionStart, cursor.SelectionEnd), .YValues = {minY}}).X
                Dim x2 = punto(New DataPoint With {.XValue = Math.Max(cursor.SelectionStart, cursor.SelectionEnd), .YValues = {minY}}).X
                Using b As New SolidBrush(Color.FromArgb(60, Color.SteelBlue))
                    g.FillRectangle(b, x1, r.Top, Math.Max(1, x2 - x1), r.Height)
                End Using
            End If

            g.DrawString(maxY.ToString("G5"), Font, Brushes.Black, 0, r.Top)
            g.DrawString(minY.ToString("G5"), Font, Brushes.Black, 0, r.Bottom - Font.Height)
            g.DrawString(Date.FromOADate(minX).ToString(ChartAreas(0).AxisX.LabelStyle.Format), Font, Brushes.Black, r.Left, r.Bottom + 2)
            g.DrawString(Date.FromOADate(maxX).ToString(ChartAreas(0).AxisX.LabelStyle.Format), Font, Brushes.Black, r.Right - 60, r.Bottom + 2)

            For Each s In Series
                If s.Points.Count > 1 Then
                    Using p As New Pen(If(s.Color.IsEmpty, Color.Black, s.Color), s.BorderWidth)
                        g.DrawLines(p, s.Points.Select(punto).ToArray())
                    End Using
                End If
            Next
        End Sub

        ''' <summary>
        ''' Empty here, while the real chart uses this pair to hold back its work during
        ''' initialization.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
