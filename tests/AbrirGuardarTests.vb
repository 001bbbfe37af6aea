Imports System.IO

''' <summary>
''' Editor values are changed, saved to a fresh temp file under a chosen board code and extension,
''' and read back into a form altered in between. A cexp file opened with mainForm set must reselect
''' the file's board, or change nothing for an unknown code. A pexp file moves values from one
''' Monitor's instant-value table to another's.
''' </summary>
Public Class AbrirGuardarTests

    ''' <summary>Changes one editor of each kind of the first board, conditional included.</summary>
    Private Shared Sub cambiaValores(ByVal f As MainForm)
        ' Index 2 is left as loaded, so the later read of 50.0 from it checks a value not set
        ' here.
        Dim e = Ventanas.Editores(f.layoutParametros)
        e(1).setValorConfigurado(-12.5)
        e(3).setValorConfigurado(70000)
        e(4).setValorConfigurado(5)
        e(5).setValorConfigurado(True)
        e(7).setValorConfigurado(1)
        ' The conditional editor takes option 1 before its sub-parameter, reached through
        ' Ventanas.SubParametro, gets 2.
        Ventanas.SubParametro(e(7)).setValorConfigurado(2)
    End Sub

    Private Shared Function guardar(ByVal codigo As Integer, ByVal table As TableLayoutPanel, ByVal extension As String) As String
        ' A new GUID per call gives each saved file its own name in the temp folder.
        Dim archivo As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & "." & extension)
        Dim guarda As New AbrirGuardar
        guarda.extencionArchivo = extension
        ' The caller supplies the board code; the unknown-board case passes 99 instead of the
        ' selected board's code.
        guarda.codigoPlaca = codigo
        guarda.descripcionPlaca = "Expansión Analógica"
        guarda.table = table
        guarda.GuardarArchivo(archivo)
        Return archivo
    End Function

    <Fact>
    Public Sub CexpVuelveConSuPlacaAunqueHayaOtraSeleccionada()
        Using New Ventanas
            Dim f As New MainForm
            f.Show()
            cambiaValores(f)
            Dim archivo = guardar(f.PlacaSeleccionada.codigoPlaca, f.layoutParametros, "cexp")

            ' Selecting the second board first is what lets the check for index 0 show that the
            ' file chose the board.
            f.bxPlacaSeleccionada.SelectedIndex = 1
            Dim abre As New AbrirGuardar
            abre.mainForm = f
            abre.table = f.layoutParametros
            abre.AbrirArchivo(archivo)

            Assert.Equal(0, f.bxPlacaSeleccionada.SelectedIndex)
            Dim e = Ventanas.Editores(f.layoutParametros)
            Assert.Equal(-12.5, e(1).getValorConfigurado())
            Assert.Equal(50.0, e(2).getValorConfigurado())
            Assert.Equal(70000.0, e(3).getValorConfigurado())
            Assert.Equal(5, e(4).getValorConfigurado())
            Assert.True(e(5).getValorConfigurado())
            Assert.Equal(1, e(7).getValorConfigurado())
            Assert.Equal(2, Ventanas.SubParametro(e(7)).getValorConfigurado())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CexpDeUnaPlacaDesconocidaNoCambiaNada()
        Using v As New Ventanas
            Dim f As New MainForm
            f.Show()
            cambiaValores(f)
            Dim archivo = guardar(99, f.layoutParametros, "cexp")
            f.bxPlacaSeleccionada.SelectedIndex = 1

            Dim abre As New AbrirGuardar
            abre.mainForm = f
            abre.table = f.layoutParametros
            abre.AbrirArchivo(archivo)

            ' Mensajes is polled until something is recorded before its first entry is checked.
            Ventanas.Esperar(Function() v.Mensajes.Count > 0)
            Assert.Contains("desconocida", v.Mensajes(0))
            Assert.Equal(1, f.bxPlacaSeleccionada.SelectedIndex)
            ' Nothing from the file is applied: the second board stays selected and its first
            ' editor still reads 1.0.
            Assert.Equal(1.0, Ventanas.Editores(f.layoutParametros)(0).getValorConfigurado())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PexpVuelveALaTablaDelMonitor()
        Using New Ventanas
            Dim m As New Monitor
            m.setconfActual("expansion_analogica.xml")
            m.Show()
            ' Editors are fetched only once the instant-value table has controls.
            Ventanas.Esperar(Function() m.layoutParametros.layoutValoresInstantaneos.Controls.Count > 0)
            Dim e = Ventanas.Editores(m.layoutParametros.layoutValoresInstantaneos)
            e(0).setValorConfigurado(123.4)
            e(1).setValorConfigurado(1)
            e(2).setValorConfigurado(True)
            e(3).setValorConfigurado(1)
            Ventanas.SubParametro(e(3)).setValorConfigurado(2.5)
            ' Code 12 is the code the board search lists for the analog expansion board.
            Dim archivo = guardar(12, m.layoutParametros.layoutValoresInstantaneos, "pexp")
            m.Close()

            Dim otro As New Monitor
            otro.setconfActual("expansion_analogica.xml")
            otro.Show()
            Ventanas.Esperar(Function() otro.layoutParametros.layoutValoresInstantaneos.Controls.Count > 0)
            Dim abre As New AbrirGuardar
            ' No mainForm is given here; procesaConfiguracion is turned off and only the new
            ' Monitor's table is filled.
            abre.procesaConfiguracion = False
            abre.table = otro.layoutParametros.layoutValoresInstantaneos
            abre.AbrirArchivo(archivo)

            e = Ventanas.Editores(otro.layoutParametros.layoutValoresInstantaneos)
            Assert.Equal(123.4, e(0).getValorConfigurado())
            Assert.Equal(1, e(1).getValorConfigurado())
            Assert.True(e(2).getValorConfigurado())
            Assert.Equal(1, e(3).getValorConfigurado())
            Assert.Equal(2.5, Ventanas.SubParametro(e(3)).getValorConfigurado())
            otro.Close()
        End Using
    End Sub

End Class
