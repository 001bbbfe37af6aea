''' <summary>
''' Detectar, Leer and Escribir of the main window against the board stand-in, started by their
''' buttons as a user starts them.
''' </summary>
Public Class PlacaTests

    ''' <summary>
    ''' Opens the main window and selects the serial port by item text; by default this is
    ''' /dev/ttyUSB0, the port the Ventanas helpers read and write.
    ''' </summary>
    Private Shared Function ventanaPrincipal(Optional ByVal puerto As String = "/dev/ttyUSB0") As MainForm
        Dim f As New MainForm
        f.Show()
        f.bxPuerto.SelectedItem = puerto
        Return f
    End Function

    <Fact>
    Public Sub DetectarSeleccionaLaPlacaYUnCodigoDesconocidoNo()
        ' The Ventanas watcher closes each message box the clicks open and keeps its text in
        ' Mensajes, so Last() is the most recent box; disposing it stops the watcher before the
        ' next test.
        Using v As New Ventanas
            Dim f = ventanaPrincipal()
            ' Starting from index 1 shows that detection itself moves the selection to index 0.
            f.bxPlacaSeleccionada.SelectedIndex = 1
            f.btnDetectaExpancion.PerformClick()
            Assert.Equal(0, f.bxPlacaSeleccionada.SelectedIndex)
            Assert.Contains("Nombre: Expansión Analógica", v.Mensajes.Last())
            Assert.Contains("Versión Impreso: 3" & vbCr & "Versión Firmware: 1.53", v.Mensajes.Last())
            Assert.Contains("Modo: PROGRAMACION", v.Mensajes.Last())

            f.bxPlacaSeleccionada.SelectedIndex = 1
            ' Per the assertions below, 9907 in register 405 is reported as board code 99, for
            ' which no entry is selected.
            Ventanas.EscribeRegistros(405, 9907)
            Try
                f.btnDetectaExpancion.PerformClick()
            Finally
                ' Restored in Finally so later tests find 1203 again even if the click throws.
                Ventanas.EscribeRegistros(405, 1203)
            End Try
            Assert.Equal(1, f.bxPlacaSeleccionada.SelectedIndex)
            Assert.Contains("PLACA DESCONOCIDA", v.Mensajes.Last())
            Assert.Contains("Código de placa: 99", v.Mensajes.Last())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UnaVersionDeImpresoDe50OMasNoCambiaElCodigoDePlaca()
        Using v As New Ventanas
            ' Per the assertion below, 1260 reads as print version 60, yet the board is still
            ' matched to index 0 as with 1203.
            Ventanas.EscribeRegistros(405, 1260)
            Try
                Dim f = ventanaPrincipal()
                f.bxPlacaSeleccionada.SelectedIndex = 1
                f.btnDetectaExpancion.PerformClick()
                Assert.Equal(0, f.bxPlacaSeleccionada.SelectedIndex)
                Assert.Contains("Versión Impreso: 60" & vbCr, v.Mensajes.Last())
                f.btnLeerConfiguracion.PerformClick()
                f.btnConfigurarPlaca.PerformClick()
                ' Only the detection box was counted, so Leer and Escribir on the detected board
                ' open no message box.
                Assert.Equal(1, v.Mensajes.Count)
                f.Close()
            Finally
                Ventanas.EscribeRegistros(405, 1203)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LosEditoresMuestranElValorDeLaPlacaEscaladoYConSuTexto()
        Dim contador As New formNumerico
        contador.decimales = 2
        contador.setMinMax(0, 1000000)
        contador.iniciar("Contador", False, True)
        ' The low word comes first: 4464 + 1 × 65536 = 70000, which with two decimals shows as
        ' 700.00.
        contador.setValorPLCAsync(New Short() {4464, 1})
        Assert.Equal(700.0, contador.getValorConfigurado())

        Dim alarma As New entradaComboBooleana
        For Each texto In {"Encendida", "Apagada"}
            alarma.agregarElemento(texto)
        Next
        alarma.agregarValores("ON")
        alarma.agregarValores("OFF")
        ' The assertions pair PLC value 1 with the first text and 0 with the second.
        alarma.setValorPLCAsync(1)
        Assert.Equal("Encendida", alarma.txtValor.Text)
        alarma.setValorPLCAsync(0)
        Assert.Equal("Apagada", alarma.txtValor.Text)
    End Sub

    <Fact>
    Public Sub LeerPoneLosValoresDeLaPlacaEnCadaEditor()
        Using New Ventanas
            ' 10 signed -12.5, 11 unsigned 60000, 12-13 70000 low word first, 14 combo valor 5,
            ' 15 bit 0 on and bit 3 off, 16 conditional Automático, 18 its sub-parameter valor 2.
            Ventanas.EscribeRegistros(10, -125, -5536, 4464, 1, 5, 1, 1, 0, 2)
            Dim f = ventanaPrincipal()
            f.btnLeerConfiguracion.PerformClick()

            ' The editors come back in table order; e(1) to e(6) match registers 10 to 15, and
            ' e(7) is the conditional at 16.
            Dim e = Ventanas.Editores(f.layoutParametros)
            ' -125 with one decimal gives -12.5; register 11 holds -5536, read unsigned as 65536 −
            ' 5536 = 60000.
            Assert.Equal(-12.5, e(1).getValorConfigurado())
            Assert.Equal(60000.0, e(2).getValorConfigurado())
            ' 4464 + 1 × 65536 = 70000.
            Assert.Equal(70000.0, e(3).getValorConfigurado())
            Assert.Equal(5, e(4).getValorConfigurado())
            Assert.True(e(5).getValorConfigurado())
            Assert.False(e(6).getValorConfigurado())
            Assert.Equal(1, e(7).getValorConfigurado())
            Assert.Equal(2, Ventanas.SubParametro(e(7)).getValorConfigurado())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EscribirDejaLosValoresDeLosEditoresEnLaPlaca()
        Using New Ventanas
            ' Bits 1 and 8 are set in advance so the write can be checked to keep them.
            Ventanas.EscribeRegistros(15, &H102)
            Dim f = ventanaPrincipal()
            Dim e = Ventanas.Editores(f.layoutParametros)
            ' The expected words trace these values: -3.5 becomes -35, 40000 becomes 40000 − 65536
            ' = -25536, and 131073 = 2 × 65536 + 1 splits into low word 1 and high word 2.
            e(1).setValorConfigurado(-3.5)
            e(2).setValorConfigurado(40000)
            e(3).setValorConfigurado(131073)
            e(4).setValorConfigurado(1)
            e(5).setValorConfigurado(True)
            e(6).setValorConfigurado(True)
            e(7).setValorConfigurado(1)
            Ventanas.SubParametro(e(7)).setValorConfigurado(2)
            f.btnConfigurarPlaca.PerformClick()

            ' 15 keeps bits 1 and 8 and gets bits 0 and 3.
            Assert.Equal(New Short() {-35, -25536, 1, 2, 1, &H10B, 1}, Ventanas.LeeRegistros(10, 7))
            ' The sub-parameter of the conditional goes to register 18.
            Assert.Equal(2, Ventanas.LeeRegistros(18, 1)(0))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LeerYEscribirRechazanOtraPlacaYElModoRun()
        Using v As New Ventanas
            ' Register 10 is given 77 so that the final check shows no write reached the board.
            Ventanas.EscribeRegistros(10, 77)
            Dim f = ventanaPrincipal()
            ' Index 1 differs from the detected board, so both buttons must refuse.
            f.bxPlacaSeleccionada.SelectedIndex = 1
            f.btnLeerConfiguracion.PerformClick()
            Assert.Equal("Placa errónea. Vuelva a detectarla", v.Mensajes.Last())
            f.btnConfigurarPlaca.PerformClick()
            Assert.Equal("Placa errónea. Vuelva a detectarla", v.Mensajes.Last())
            Assert.Equal(1.0, Ventanas.Editores(f.layoutParametros)(0).getValorConfigurado())

            f.bxPlacaSeleccionada.SelectedIndex = 0
            ' 0 in register 407 makes the board report a mode other than PROGRAMACION.
            Ventanas.EscribeRegistros(407, 0)
            Try
                f.btnLeerConfiguracion.PerformClick()
                Assert.Equal("La placa no esta en modo programación.", v.Mensajes.Last())
                f.btnConfigurarPlaca.PerformClick()
                Assert.Equal("La placa no esta en modo programación.", v.Mensajes.Last())
            Finally
                Ventanas.EscribeRegistros(407, enumModos.PROGRAMACION)
            End Try
            ' Editor 1 stays at 0.0 even though register 10 holds 77, so the refused read loaded
            ' nothing.
            Assert.Equal(0.0, Ventanas.Editores(f.layoutParametros)(1).getValorConfigurado())
            Assert.Equal(77, Ventanas.LeeRegistros(10, 1)(0))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SinPlacaEnLaLineaAvisaElErrorDeComunicacion()
        ' Opens a serial line on /dev/ttyUSB9 that nothing answers.
        Dim linea As Process = Ventanas.LineaMuda()
        Try
            Using v As New Ventanas
                Dim f = ventanaPrincipal("/dev/ttyUSB9")
                f.btnDetectaExpancion.PerformClick()
                Assert.StartsWith("¿LA PLACA SE ENCUENTRA CONECTADA", v.Mensajes.Last())
                f.btnLeerConfiguracion.PerformClick()
                Assert.StartsWith("¿LA PLACA SE ENCUENTRA CONECTADA", v.Mensajes.Last())
                ' Exactly one box per click, so each failure is reported once.
                Assert.Equal(2, v.Mensajes.Count)
                f.Close()
            End Using
        Finally
            ' Killed in Finally so the line is closed even if an assertion fails.
            linea.Kill()
        End Try
    End Sub

End Class
