''' <summary>
''' Displays a titled integer reading scaled by decimales with unidades appended, and accepts
''' updates from any thread.
''' </summary>
Public Class visualizacionNumerica
    Public direccionMemoria As Integer = Nothing
    Public decimales As Integer
    Public unidades As String

    Sub iniciar(ByVal etiqueta As String)
        Me.lblTitulo.Text = etiqueta

        'Añadimos un Tooltip informativo

        Dim Info As New ToolTip
        ' The tooltip text is fixed here, so set direccionMemoria before calling iniciar.
        Info.SetToolTip(Me, "Dirección de memoria: " & direccionMemoria)
    End Sub

    'actualizar valor de la conSignla VisualizacionNumerica

    Private Delegate Sub setValorPLCAsyncCallback(ByVal valorPLC As Integer)

    Public Sub setValorPLCAsync(ByVal valorPLC As Integer)

        ' Calls from other threads re-enter this method on the UI thread and wait for it.
        If Me.InvokeRequired Then
            Dim d As New setValorPLCAsyncCallback(AddressOf setValorPLCAsync)
            Me.Invoke(d, New Object() {valorPLC})

        Else
            ' Scales the raw value: 1234 with decimales 2 gives 12.34.
            Me.lblValor.Text = valorPLC / (10 ^ decimales)
            Me.lblValor.Text = Me.lblValor.Text & " " & unidades
        End If
    End Sub
End Class
