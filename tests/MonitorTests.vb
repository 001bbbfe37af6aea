Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>The Monitor window against the board stand-in, and its chart's own figures.</summary>
Public Class MonitorTests

    Private Shared Function monitorAbierto(Optional ByVal id As Integer = 1) As Monitor
        Dim m As New Monitor
        m.setconfActual("expansion_analogica.xml")
        m.Show()
        Ventanas.Esperar(Function() m.layoutGraficasHistoricas.Controls.Count > 0 AndAlso m.btnIniciar.Enabled)
        m.bxPuerto.SelectedItem = "/dev/ttyUSB0"
        m.bxIdModbus.Value = id
        Return m
    End Function

    Private Shared Function curva(ByVal m As Monitor) As CurvaValor
        Return m.layoutGraficasHistoricas.Controls(0)
    End Function

    Private Shared Function textoBuffers() As String
        ' Last picks the most recently opened bufferStatus window, the one btnEstadoBuffers
        ' opened.
        Return Application.OpenForms.OfType(Of bufferStatus)().Last().TextBox1.Text
    End Function

    Private Shared Sub pausa(ByVal segundos As Double)
        Dim hasta As Date = Date.Now.AddSeconds(segundos)
        Ventanas.Esperar(Function() Date.Now > hasta)
    End Sub

    <Fact>
    Public Sub MonitorearLlevaLosRegistrosALasGraficasHastaParar()
        Using New Ventanas
            ' Registers 30 and 31 get 215 and -40, which the chart shows with one decimal as 21.5
            ' and -4.0, while the buffer text lists them raw.
            Ventanas.EscribeRegistros(30, 215, -40)
            Dim m = monitorAbierto()
            m.bxParidad.SelectedItem = "Even"
            m.bxBitParada.SelectedItem = "2"
            m.btnIniciar.PerformClick()
            m.btnEstadoBuffers.PerformClick()
            Dim c = curva(m)
            ' Two points on the second series show that reading has run more than once.
            Ventanas.Esperar(Function() c.Chart1.Series(1).Points.Count >= 2, 20)
            ' The chosen stop bits reach the line; a pseudo-terminal keeps no parity to look at.
            Dim stty As Process = Process.Start(New ProcessStartInfo("stty", "-F /dev/ttyUSB0 -a") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' The pattern needs cstopb at the start or after a space, so the -cstopb stty prints
            ' for one stop bit does not match.
            Assert.Matches("(^|\s)cstopb", stty.StandardOutput.ReadToEnd())
            Assert.Equal(21.5, c.Chart1.Series(0).Points(0).YValues(0))
            Assert.Equal(-4.0, c.Chart1.Series(1).Points(0).YValues(0))
            Assert.Equal("21.5", c.dataGridReferencias.Rows(0).Cells(3).Value)
            Ventanas.Esperar(Function() textoBuffers().Contains("-----"), 10)
            ' A read block shows as OK with its address and count, then each raw value followed by
            ' " # "; the line of dashes is waited for first.
            Assert.Contains("OK    [DIR=30 ] [cantidad = 2 ]215 # -40 # ", textoBuffers())

            m.btnFrenar.PerformClick()
            Dim puntos As Integer = c.Chart1.Series(0).Points.Count
            pausa(3)
            ' No point is added in the 3 s after Frenar.
            Assert.Equal(puntos, c.Chart1.Series(0).Points.Count)
            Assert.True(m.btnIniciar.Enabled)
            m.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LeerYEscribirDelMonitorVanYVuelvenDeLaPlaca()
        Using New Ventanas
            ' 20 Setpoint 123.4, 21 Modo 1, 22 bit 2 on, 23 Control Encendido, 24 Histéresis 2.5.
            Ventanas.EscribeRegistros(20, 1234, 1, 4, 1, 25)
            Dim m = monitorAbierto()
            m.btnIniciar.PerformClick()
            m.btnRefrescar.PerformClick()
            ' Refresh is over once labelAguarde is gone from the parameters layout.
            Ventanas.Esperar(Function() Not m.layoutParametros.Controls.ContainsKey("labelAguarde"))
            Dim e = Ventanas.Editores(m.layoutParametros.layoutValoresInstantaneos)
            ' Stored raw, 1234 comes back with one decimal as 123.4, and the sub-parameter's 25 as
            ' 2.5.
            Assert.Equal(123.4, e(0).getValorConfigurado())
            Assert.Equal(1, e(1).getValorConfigurado())
            Assert.True(e(2).getValorConfigurado())
            Assert.Equal(1, e(3).getValorConfigurado())
            Assert.Equal(2.5, Ventanas.SubParametro(e(3)).getValorConfigurado())

            e(0).setValorConfigurado(50.5)
            e(1).setValorConfigurado(0)
            e(2).setValorConfigurado(False)
            Ventanas.SubParametro(e(3)).setValorConfigurado(1.5)
            m.btnEscribir.PerformClick()
            Ventanas.Esperar(Function() Not m.layoutParametros.Controls.ContainsKey("labelAguarde"))
            m.btnFrenar.PerformClick()
            ' 50.5 is written as 505, mode 0, register 22 with bit 2 cleared gives 0, Control
            ' stays 1 and 1.5 becomes 15.
            Assert.Equal(New Short() {505, 0, 0, 1, 15}, Ventanas.LeeRegistros(20, 5))
            m.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UnBloqueSinRespuestaQuedaEnErrorYSinPuntos()
        Using New Ventanas
            Dim m = monitorAbierto(5)
            m.btnIniciar.PerformClick()
            m.btnEstadoBuffers.PerformClick()
            ' With slave 5 silent, the block at 30 is listed as ERROR with nothing after its
            ' count, and no point reaches the chart.
            Ventanas.Esperar(Function() textoBuffers().Contains("ERROR [DIR=30 ] [cantidad = 2 ]" & Environment.NewLine), 15)
            pausa(2)
            Assert.Equal(0, curva(m).Chart1.Series(0).Points.Count)
            m.btnFrenar.PerformClick()
            m.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LasPeticionesSeAtiendenSinBloquesYUnaLecturaFallidaAvisa()
        Using v As New Ventanas
            Dim lectura As New LeeDatos
            lectura.configurarModbusRTU("/dev/ttyUSB0", "9600")
            lectura.Iniciar()
            Dim paquete As New PaqueteDatos
            paquete.direccionMemoria = 50
            paquete.longitud = 1
            paquete.valores = New List(Of Integer) From {9}
            Dim paquetes As New List(Of PaqueteDatos) From {paquete}
            Try
                ' Each call runs on a task whose completion Esperar polls with a limit.
                Dim tarea = Task.Run(Sub() lectura.EscribePaqueteDatos(paquetes))
                Ventanas.Esperar(Function() tarea.IsCompleted, 10)
                ' Zeroing first shows that the read, not the earlier write, put the 9 back.
                paquete.valores(0) = 0
                tarea = Task.Run(Sub() lectura.LeePaqueteDatos(paquetes))
                Ventanas.Esperar(Function() tarea.IsCompleted, 10)
                Assert.Equal(9, paquete.valores(0))

                lectura.setPLCID(5)
                tarea = Task.Run(Sub() lectura.LeePaqueteDatos(paquetes))
                Ventanas.Esperar(Function() tarea.IsCompleted, 20)
                Assert.StartsWith("Ocurrio un error al intentar leer:", v.Mensajes.Last())
            Finally
                lectura.Frenar()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CincuentaDireccionesSeguidasLlenanUnBloqueYElUltimoNoSePierde()
        Dim forma = Function(bloques As List(Of PaqueteDatos)) bloques.Select(Function(b) b.direccionMemoria & ":" & b.longitud)
        Dim instantaneos As New List(Of PaqueteDatos)
        ' Addresses 100 to 199 are consecutive, so they split into blocks of at most 50, 100:50
        ' and 150:50, the last holding 199.
        Call New layoutParametros().generaListaPaquetes(Enumerable.Range(100, 100).ToList(), instantaneos)
        Assert.Equal({"100:50", "150:50"}, forma(instantaneos))

        Dim lectura As New LeeDatos
        ' LeeDatos' own grouping must split the same addresses the same way.
        lectura.temp_generaPaquetes = Enumerable.Range(100, 100).ToList()
        lectura.generaListaPaquetes()
        Assert.Equal({"100:50", "150:50"}, forma(lectura.paquetesDatos))
    End Sub

    <Fact>
    Public Sub CargarLaVistaOtraVezNoDuplicaLasGraficas()
        Using New Ventanas
            Dim proc As New procesoArchivosMonitor
            proc.pathConfActual = "expansion_analogica.xml"
            Dim valores As New TableLayoutPanel
            Dim graficas As New TableLayoutPanel
            proc.cargaComponentes(valores, graficas)
            Dim cantidad As Integer = graficas.Controls.Count
            ' A second load into the same tables must leave as many graph controls as the first.
            proc.cargaComponentes(valores, graficas)
            Assert.Equal(cantidad, graficas.Controls.Count)
        End Using
    End Sub

    <Fact>
    Public Sub UnErrorQueSeRepiteMuestraUnSoloMensajeALaVez()
        Dim valores As New TableLayoutPanel
        Dim entrada As New entradaNumerica
        entrada.direccionMemoria = 20
        valores.Controls.Add(entrada)
        Dim actualiza As New ActualizaDatosLayout
        actualiza.setLayoutValoresInstantaneos(valores)
        ' A reader with no blocks, so the address is never found.
        actualiza.setProlec(New LeeDatos)
        ' The lookup for address 20 fails on every cycle, yet after 3 s only one window named
        ' MessageBoxForm may be open.
        actualiza.Iniciar()
        pausa(3)
        Dim abiertos As Integer = Application.OpenForms.Cast(Of Form).Count(Function(f) f.GetType().Name = "MessageBoxForm")
        actualiza.Frenar()
        ' After Frenar, Ventanas waits until those windows are gone; the count is asserted only
        ' afterwards.
        Using New Ventanas
            Ventanas.Esperar(Function() Not Application.OpenForms.Cast(Of Form).Any(Function(f) f.GetType().Name = "MessageBoxForm"), 10)
        End Using
        Assert.Equal(1, abiertos)
    End Sub

    ''' <summary>A chart built as the Monitor builds it, with points 10 s apart from t0.</summary>
    Private Shared Function curvaConPuntos(ByVal t0 As Date) As CurvaValor
        Dim c As New CurvaValor
        For Each etiqueta In {"Temperatura 1", "Temperatura 2"}
            Dim v As New CurvaValor.Values
            v.etiqueta = etiqueta
            v.decimales = 1
            c.valores.Add(v)
        Next
        ' One Values entry per curve is added before render, and series 0 and 1 are used
        ' afterwards in that order.
        c.render()
        Dim y0 As Double() = {10, 20, 30, 25}
        Dim y1 As Double() = {1, 2, 3, 4}
        For i As Integer = 0 To 3
            c.Chart1.Series(0).Points.AddXY(t0.AddSeconds(10 * i), New Object() {y0(i)})
            c.Chart1.Series(1).Points.AddXY(t0.AddSeconds(10 * i), New Object() {y1(i)})
        Next
        Return c
    End Function

    <Fact>
    Public Sub ElCsvTieneLaCabeceraYUnaLineaPorPunto()
        Dim t0 As New Date(2026, 3, 1, 10, 0, 0)
        Dim archivo As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv")
        curvaConPuntos(t0).guardaCSV(archivo)
        ' Whole numbers are written without decimals, so 10 and 1 stay as they are.
        Assert.Equal({"Tiempo;Temperatura 1;Temperatura 2",
                      t0.ToString() & ";10;1", t0.AddSeconds(10).ToString() & ";20;2",
                      t0.AddSeconds(20).ToString() & ";30;3", t0.AddSeconds(30).ToString() & ";25;4"}, File.ReadAllLines(archivo))

        ' A series with fewer points, as after its Graf box was unchecked, leaves its field empty,
        ' whichever series it is.
        Dim c = curvaConPuntos(t0)
        c.Chart1.Series(1).Points.RemoveAt(3)
        c.guardaCSV(archivo)
        Assert.Equal(t0.AddSeconds(30).ToString() & ";25;", File.ReadAllLines(archivo).Last())
        ' Series 0 now has two points and series 1 three, so the last row is the 20 s one with
        ' series 0's field empty.
        c.Chart1.Series(0).Points.RemoveAt(3)
        c.Chart1.Series(0).Points.RemoveAt(2)
        c.guardaCSV(archivo)
        Assert.Equal(t0.AddSeconds(20).ToString() & ";;3", File.ReadAllLines(archivo).Last())
    End Sub

    <Fact>
    Public Sub LaRegionSeleccionadaDaInicioFinDuracionValorYDelta()
        Dim t0 As New Date(2026, 3, 1, 10, 0, 0)
        Dim c = curvaConPuntos(t0)
        Dim area = c.Chart1.ChartAreas(0)
        area.CursorX.SelectionStart = t0.AddSeconds(25).ToOADate()
        area.CursorX.SelectionEnd = t0.AddSeconds(5).ToOADate()
        ' What the chart raises when a drag across it ends.
        GetType(CurvaValor).GetMethod("chartCursorPositionChanging", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {c.Chart1, New CursorEventArgs(area)})

        ' Although SelectionStart held the later time, the labels come out ordered, 5 s before 25
        ' s.
        Assert.Equal(t0.AddSeconds(5).ToString(), c.lblMainCursorPosition.Text)
        Assert.Equal(t0.AddSeconds(25).ToString(), c.lblSecondCursorPosition.Text)
        ' The span is 25 - 5 = 20 s.
        Assert.Equal("20 segundos", c.lblDeltaRegla.Text)
        Assert.Equal("5 segundos", c.lblTiempoDiferencial.Text)
        ' Cell 4 is the value interpolated at the selection start: 5 s lies halfway between 10 and
        ' 20, giving 15, and between 1 and 2, giving 1.5.
        Assert.Equal(FormatNumber(15), c.dataGridReferencias.Rows(0).Cells(4).Value)
        Assert.Equal(FormatNumber(10), c.dataGridReferencias.Rows(0).Cells(5).Value)
        Assert.Equal(FormatNumber(1.5), c.dataGridReferencias.Rows(1).Cells(4).Value)
        Assert.Equal(FormatNumber(1), c.dataGridReferencias.Rows(1).Cells(5).Value)

        ' A selection that starts before the first point has no value to interpolate there.
        area.CursorX.SelectionStart = t0.AddSeconds(-5).ToOADate()
        area.CursorX.SelectionEnd = t0.AddSeconds(25).ToOADate()
        GetType(CurvaValor).GetMethod("chartCursorPositionChanging", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {c.Chart1, New CursorEventArgs(area)})
        Assert.Equal(t0.AddSeconds(-5).ToString(), c.lblMainCursorPosition.Text)
        Assert.Equal(FormatNumber(0), c.dataGridReferencias.Rows(0).Cells(4).Value)
        Assert.Equal(FormatNumber(20), c.dataGridReferencias.Rows(0).Cells(5).Value)
    End Sub

End Class
