Public Class BuscaPlacasTests

    Private Shared Function buscar(ByVal puerto As String) As ExpanSetupBuscaPlacas.Form1
        Dim f As New ExpanSetupBuscaPlacas.Form1
        f.Show()
        f.bxPuerto.SelectedItem = puerto
        f.btnBuscar.PerformClick()
        Ventanas.Esperar(Function() f.btnBuscar.Enabled, 120)
        Return f
    End Function

    <Fact>
    Public Sub ListaLaPlacaEnModoRun()
        Using New Ventanas
            ' A printed-board version of 50 or more does not change the code.
            Ventanas.EscribeRegistros(405, 1260)
            ' Register 405 at 1260 is listed as code 12 with printed version 60, and register 407
            ' at 0 as Modo: RUN.
            Ventanas.EscribeRegistros(407, 0)
            Try
                Dim f = buscar("/dev/ttyUSB0")
                Assert.Equal({"Id 1: Expansión Analógica - Código: 12 - Versión Impreso: 60 - Versión Firmware: 1.53 - Modo: RUN"}, f.lstPlacas.Items.Cast(Of String))
                f.Close()
            Finally
                Ventanas.EscribeRegistros(405, 1203)
                Ventanas.EscribeRegistros(407, enumModos.PROGRAMACION)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SinPlacasLaListaQuedaVaciaYLoAvisa()
        ' The mute line starts before the Ventanas scope and is killed after it; the search runs
        ' on /dev/ttyUSB9, where no board answers.
        Dim linea As Process = Ventanas.LineaMuda()
        Try
            Using v As New Ventanas
                Dim f = buscar("/dev/ttyUSB9")
                Ventanas.Esperar(Function() v.Mensajes.Count > 0)
                Assert.Empty(f.lstPlacas.Items)
                Assert.Contains("Ninguna placa respondió", v.Mensajes.Last())
                f.Close()
            End Using
        Finally
            linea.Kill()
        End Try
    End Sub

End Class
