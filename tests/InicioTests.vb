''' <summary>
''' Checks that MainForm lists both boards and rebuilds layoutParametros on each selection,
''' comparing the type names of the layout's controls in order; the relay board also changes
''' lblPlaca and disables btnMonitor.
''' </summary>
Public Class InicioTests

    Private Shared Function tipos(ByVal layout As TableLayoutPanel) As String()
        Return layout.Controls.Cast(Of Control).Select(Function(c) c.GetType().Name).ToArray()
    End Function

    <Fact>
    Public Sub MainFormListaLasPlacasYMuestraLosEditoresDeLaPrimera()
        Using New Ventanas
            Dim f As New MainForm
            f.Show()
            Assert.Equal({"Expansión Analógica", "Expansión Relés"}, f.bxPlacaSeleccionada.Items.Cast(Of String))
            Assert.Equal({"bxEstado", "formNumerico", "formNumerico", "formNumerico", "formSelect", "formBooleano", "formBooleano", "formSelectCondicional"}, tipos(f.layoutParametros))
            Assert.True(f.btnMonitor.Enabled)

            ' Switching boards replaces the eight editors with two.
            f.bxPlacaSeleccionada.SelectedIndex = 1
            Assert.Equal({"formNumerico", "formBooleano"}, tipos(f.layoutParametros))
            Assert.Equal("Expansión Relés", f.lblPlaca.Text)
            Assert.False(f.btnMonitor.Enabled)
            f.Close()
        End Using
    End Sub

End Class
