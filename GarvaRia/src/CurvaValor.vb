Imports System.IO
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting

Public Class CurvaValor

    Structure Values
        Dim etiqueta As String 'Nombre de la serie
        Dim decimales As Integer
    End Structure

    Public unidades As String   'Unidades de los valores
    Public direccionMemoria As Integer = Nothing 'Direccion en PLC
    Public valores As New List(Of Values)
    Private anchoGrafica As Integer


    'Renderiza la gráfica en base a los datos existentes
    Public Sub render()

        'Limpia las etiquetas de la región seleccionada
        lblMainCursorPosition.Text = ""
        lblSecondCursorPosition.Text = ""
        lblDeltaRegla.Text = ""
        lblTiempoDiferencial.Text = ""
        'Agrega las series de datos
        For Each val As CurvaValor.Values In valores
            Dim mySeries As New DataVisualization.Charting.Series()
            mySeries.ChartType = DataVisualization.Charting.SeriesChartType.Line
            mySeries.BorderWidth = 1
            mySeries.YAxisType = DataVisualization.Charting.AxisType.Primary
            mySeries.IsXValueIndexed = False
            mySeries.XValueType = DataVisualization.Charting.ChartValueType.DateTime
            mySeries.Name = val.etiqueta
            Chart1.Series.Add(mySeries)
        Next

        'Define en que formato de fecha o tiempo...
        Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "HH:mm:ss"
        Chart1.ChartAreas(0).CursorX.IsUserEnabled = True
        Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True
        Chart1.ChartAreas(0).CursorX.LineWidth = 2
        ' X is in days, so the interval is set to 1 millisecond to keep the cursor from snapping
        ' to whole days.
        Chart1.ChartAreas(0).CursorX.Interval = 1
        Chart1.ChartAreas(0).CursorX.IntervalType = DateTimeIntervalType.Milliseconds
        ' With zoom off, dragging on the axis makes a selection instead of zooming.
        Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = False
        Chart1.Legends.Clear()

        ' Palette colors are assigned only at paint time unless forced here. Without this call,
        ' mySerie.Color would still be empty when read for the grid below.
        Chart1.ApplyPaletteColors()

        'Agrega una fila para cada serie con su color('Color')
        dataGridReferencias.ClearSelection()
        For Each mySerie As DataVisualization.Charting.Series In Chart1.Series
            ' Rows are added in series order, so row index equals series index. addPoint and the
            ' cursor handler rely on this. Cell order is Nombre, Color, FechaUltimoValor,
            ' UltimoValor, ReglaPromedio, deltaTemp, Graf.
            Dim rowid As Integer = dataGridReferencias.Rows.Add
            Dim row As DataGridViewRow = dataGridReferencias.Rows(rowid)
            row.Cells(0).Value = mySerie.Name
            row.Cells(6).Value = True
            row.Cells(1).Style.BackColor = mySerie.Color
        Next

    End Sub

    'Carga los datos en el Chart
    'serieID: Indice de la serie en la cual se va a escribir (el indice comienza en cero)
    'value: valor a agregar en la serie
    Public Sub addPoint(serieID As Integer, value As Double, estad As Boolean)

        If estad Then
            ' Column 6 is the Graf checkbox. While it is unchecked, readings for that series are
            ' dropped, but points already plotted stay.
            If dataGridReferencias.Rows(serieID).Cells(6).Value = True Then
                ' X is stored as an OLE Automation date in days, which is why later code turns X
                ' values back with Date.FromOADate.
                Chart1.Series(serieID).Points.AddXY(DateTime.Now, New Object() {value})
                dataGridReferencias.Rows(serieID).Cells(2).Value = DateTime.Now
                dataGridReferencias.Rows(serieID).Cells(3).Value = value & unidades
            End If
        Else
            Try

            Catch ex As Exception
            End Try
        End If

    End Sub
    Private Delegate Sub setValorPLCAsyncCallback(ByVal idSerie As Integer, ByVal valorPLC As Integer, ByVal estad As Boolean)

    'Procesa el valor leido por el ingreso analogico. Lo normaliza y carga al gráfico
    Public Sub setValorPLCAsync(ByVal idSerie As Integer, ByVal valorPLC As Integer, ByVal estad As Boolean)

        ' Readings arrive from another thread, and controls may only be touched on the UI thread.
        ' Invoke is synchronous, so the caller waits until the point has been added.
        If Me.InvokeRequired Then
            Dim d As New setValorPLCAsyncCallback(AddressOf setValorPLCAsync)
            Me.Invoke(d, New Object() {idSerie, valorPLC, estad})
        Else
            ' The PLC sends a scaled integer, so it is divided by 10 to the power of decimales:
            ' 2345 with decimales = 1 plots as 234.5. idSerie indexes valores, the chart series
            ' and the grid rows alike, so all three must keep the same order.
            addPoint(idSerie, (valorPLC) / (10 ^ valores(idSerie).decimales), estad)

        End If
    End Sub


    'Borra los datos del Chart
    Private Sub btnLimpiarGrafica_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLimpiarGrafica.Click
        ' Only the points are cleared; the last value and date shown in the grid stay as they
        ' were.
        For Each mySerie As DataVisualization.Charting.Series In Chart1.Series
            mySerie.Points.Clear()
        Next
    End Sub

    'Exporta los datos de la gráfica a un archivo separado por ';'
    Private Sub btnGuardarCSV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGuardarCSV.Click

        Dim saveFileDialog1 As New SaveFileDialog()
        saveFileDialog1.Filter = "Archivo separado por comas (*.csv)|*.csv"

        If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then guardaCSV(saveFileDialog1.FileName)

    End Sub

    Public Sub guardaCSV(ByVal archivo As String)

        Dim archivoSalida As Stream = System.IO.File.Create(archivo)
        ' Encoding.Default is the system ANSI code page, and fields are separated by ';'.
        Dim escritor As New System.IO.StreamWriter(archivoSalida, System.Text.Encoding.Default)
        Try
            Dim tempStr = "Tiempo"
            For Each mySerie As DataVisualization.Charting.Series In Chart1.Series
                tempStr &= ";" & mySerie.Name
            Next
            escritor.WriteLine(tempStr)

            Dim indice As Integer = 0
            ' Rows follow the series with the most points. Every other series is read at the same
            ' index, so points are paired by position, not by time; a series with fewer points
            ' leaves its field empty in the last rows.
            For Each punto As DataVisualization.Charting.DataPoint In Chart1.Series.OrderByDescending(Function(s) s.Points.Count).First().Points

                Dim temp As String = Date.FromOADate(punto.XValue).ToString
                For Each mySerie As DataVisualization.Charting.Series In Chart1.Series
                    Dim str1 As String = ""
                    If indice < mySerie.Points.Count Then str1 = mySerie.Points(indice).YValues(0).ToString
                    temp &= ";" & str1
                Next
                indice += 1
                escritor.WriteLine(temp)
            Next
        Finally
            escritor.Close()
        End Try

    End Sub

    Private Sub chartCursorPositionChanging(sender As Object, e As CursorEventArgs) Handles Chart1.CursorPositionChanged
        Dim selStart As Double
        Dim selEnd As Double

        Try
            selStart = e.ChartArea.CursorX.SelectionStart
            selEnd = e.ChartArea.CursorX.SelectionEnd

            ' Puts selStart before selEnd whichever way the user dragged.
            If selStart > selEnd Then
                Dim t As Double = selEnd
                selEnd = selStart
                selStart = t
            End If

            'Cálculo del delta
            Dim valorExtremoIzq As Boolean = False

            Dim min As Double
            Dim Prom As Double
            For series As Integer = 0 To Chart1.Series.Count - 1
                Prom = 0
                'Procesa el valor de la izquierda del delta
                For puntoIndex = 0 To Chart1.Series(series).Points.Count - 1
                    If Chart1.Series(series).Points(puntoIndex).XValue > selStart Then
                        If valorExtremoIzq = False Then
                            ' Interpolates between the last point at or before selStart and the
                            ' first point after it; valorExtremoIzq keeps only that first
                            ' crossing. If the first point already lies past selStart, or no
                            ' point lies past it, there is nothing to interpolate and Prom stays 0.
                            If puntoIndex > 0 Then Prom = InterpolacionLineal(Chart1.Series(series).Points(puntoIndex - 1), Chart1.Series(series).Points(puntoIndex + 1 - 1), selStart)
                            valorExtremoIzq = True
                        End If
                    End If
                Next
                valorExtremoIzq = False

                'Encuentra los valores extremos
                min = Double.MaxValue
                Dim max As Double = Double.MinValue
                For puntoIndex = 0 To Chart1.Series(series).Points.Count - 1
                    If (Chart1.Series(series).Points(puntoIndex).XValue >= selStart And (Chart1.Series(series).Points(puntoIndex).XValue <= selEnd)) Then
                        If Chart1.Series(series).Points(puntoIndex).YValues(0) <= min Then
                            min = Chart1.Series(series).Points(puntoIndex).YValues(0)
                        End If
                        If Chart1.Series(series).Points(puntoIndex).YValues(0) >= max Then
                            max = Chart1.Series(series).Points(puntoIndex).YValues(0)
                        End If
                    End If
                Next

                ' Both starting values unchanged means no point fell inside the selection, so 0 is
                ' shown.
                If (max = Double.MinValue) And (min = Double.MaxValue) Then
                    max = 0
                    min = 0
                End If

                dataGridReferencias.Rows(series).Cells(4).Value = FormatNumber(Prom)
                dataGridReferencias.Rows(series).Cells(5).Value = FormatNumber(max - min)
            Next

            'Obtiene las formas legibles de fecha
            Dim dateStart = Date.FromOADate(selStart)
            lblMainCursorPosition.Text = dateStart.ToString
            Dim dateEnd = Date.FromOADate(selEnd)
            lblSecondCursorPosition.Text = dateEnd.ToString

            'Cálculo
            lblDeltaRegla.Text = DateDiff(DateInterval.Second, dateStart, dateEnd) & " segundos"
            ' DateDiff counts whole seconds; dividing by 4 can give a fraction, for example 90 s
            ' gives 22.5.
            lblTiempoDiferencial.Text = (DateDiff(DateInterval.Second, dateStart, dateEnd) / 4) & " segundos"

        Catch ex As Exception
            lblMainCursorPosition.Text = ""
            lblSecondCursorPosition.Text = ""
            lblDeltaRegla.Text = ""
            lblTiempoDiferencial.Text = ""
        End Try
    End Sub


    'Realiza una interpolación Lineal simple (TeX notation)
    'f(x) = \frac{  (y_p - y_a) }{ (x_p - x_a)} ( t_x - x_p ) + y_p
    Private Function InterpolacionLineal(ByRef inicio As DataVisualization.Charting.DataPoint, ByRef fin As DataVisualization.Charting.DataPoint, ByRef t As Double) As Double
        ' Example: points (10, 20) and (12, 24) with t = 11 give a slope of 2 and a result of 22.
        ' Equal X values make the Double division give Infinity or NaN rather than throw.
        Dim diferencialTiempo As Double = fin.XValue - inicio.XValue
        Dim diferencialY As Double = fin.YValues(0) - inicio.YValues(0)
        Dim pendiente = diferencialY / diferencialTiempo
        Return ((t - inicio.XValue) * pendiente) + inicio.YValues(0)
    End Function


    Private Sub Chart1_CursorPositionChanging(sender As Object, e As CursorEventArgs)

        Try
            Dim start As Double = e.ChartArea.CursorX.SelectionStart
            Dim final As Double = e.ChartArea.CursorX.SelectionEnd
            Dim selectionLength As Double = start - final

            If selectionLength < 0 Then selectionLength *= -1
            If selectionLength = 0 Then MsgBox("Punto")


            If start > final Then
                Dim temp As Double = final
                final = start
                start = temp
            End If

            'Obtiene las formas legibles de fecha
            Dim dateStart = Date.FromOADate(start)
            lblMainCursorPosition.Text = dateStart.ToString
            Dim dateEnd = Date.FromOADate(final)
            lblSecondCursorPosition.Text = dateEnd.ToString

            'Cálculo
            lblDeltaRegla.Text = DateDiff(DateInterval.Second, dateStart, dateEnd) & " segundos"

            Dim accumulator As Double
            Dim index As Integer
            Dim num As Double

            'Encontrar valor minimo
            For series As Integer = 0 To Chart1.Series.Count - 1

                accumulator = 0
                index = 0
                num = Double.MaxValue
                Dim num2 As Double = Double.MinValue

                ' Calcula los valores promedio
                For Each p As DataVisualization.Charting.DataPoint In Chart1.Series(series).Points
                    If p.XValue > start And p.XValue < final Then
                        accumulator += p.YValues(0)
                        index += 1
                        If p.YValues(0) < num Then
                            num = p.YValues(0)
                        End If
                        If p.YValues(0) > num2 Then
                            num2 = p.YValues(0)
                        End If
                    End If
                Next

                'Inserta los resultados de las gráficas
                dataGridReferencias.Rows(series).Cells(4).Value = FormatNumber(accumulator / index, 3)
                dataGridReferencias.Rows(series).Cells(5).Value = FormatNumber(num, 3)
                dataGridReferencias.Rows(series).Cells(6).Value = FormatNumber(num2, 3)

            Next

        Catch ex As Exception
        End Try

    End Sub


    'Da instrucciones de uso de la gráfica.

    Private Sub btnAyuda_Click(sender As Object, e As EventArgs)
        MsgBox("Para inspeccionar valores de la curva, haga click sobre la misma," & Chr(13) & _
               "y manteniendo el boton del mouse pulsado deslize el cursor sobre " & Chr(13) & _
               "esta para seleccionar el área a inspeccionar.", MsgBoxStyle.Information)
    End Sub

    Private Sub dataGridReferencias_SelectionChanged(sender As Object, e As EventArgs) Handles dataGridReferencias.SelectionChanged
        ' Keeping cells unselected stops the selection color from covering the series color in
        ' column 1.
        dataGridReferencias.ClearSelection()
    End Sub


    'Amplía la vista del eje X
    Private Sub btnZoomMore_Click(sender As Object, e As EventArgs)

        Dim viewMin As Integer = Chart1.ChartAreas(0).AxisX.ScaleView.ViewMinimum
        Dim viewMax As Integer = Chart1.ChartAreas(0).AxisX.ScaleView.ViewMaximum
        Dim ancho As Integer = viewMax - viewMin

        Dim anchoNuevoZoom As Integer = ancho + ancho * 0.001
        Chart1.ChartAreas(0).AxisX.ScaleView.Zoom(-10, 10)
    End Sub

End Class
