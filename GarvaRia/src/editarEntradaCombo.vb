' Confirmation dialog whose btnEditar sets edita and closes the form, so a caller checks edita
' after ShowDialog returns.
Imports System.Windows.Forms

Public Class editarEntradaCombo
    Public edita As Boolean = False

    Private Sub editarEntradaCombo_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnEditar_click(sender As Object, e As System.EventArgs) Handles btnEditar.Click
        edita = True
        Me.Close()
    End Sub
End Class
