' Numeric edit dialog; after ShowDialog, callers read edita and nuevoValor, the entered value
' scaled to an integer.
Imports System.Windows.Forms

Public Class editarEntradaNumerica
    Public nuevoValor As Integer
    Public edita As Boolean = False

    ''' <summary>
    ''' Both arguments are only read, so despite ByRef the caller's variables are never changed.
    ''' </summary>
    Public Sub setParametros(ByRef nv As Integer, ByRef e As Boolean)
        nuevoValor = nv
        edita = e
    End Sub

    Private Sub btnEditar_click(sender As Object, e As System.EventArgs) Handles btnEditar.Click
        ' Shifts the decimal point away, e.g. 1.25 with 2 decimal places becomes 125.
        nuevoValor = bxNuevoValor.Value * 10.0 ^ bxNuevoValor.DecimalPlaces
        edita = True
        Me.Close()
    End Sub
End Class
