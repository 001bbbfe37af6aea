Public Class entradaNumerica

    ' Expecifica la función callback asinctrona
    Private Delegate Sub setValorPLCAsyncCallback(ByVal valorPLC As Integer)

    Public direccionMemoria As Integer = Nothing
    Public decimales As Integer
    Public unidades As String
    Public minimo As String
    Public maximo As String
    Public nuevoValor As Integer
    Public edita As Boolean = False
    Public Sub iniciar(ByVal etiqueta As String)
        lblTitulo.Text = etiqueta
        lblUnidades.Text = unidades
        'creacion de un tooltip para mostrar la dirección de memoria
        Dim toolTip1 As New ToolTip()
        toolTip1.SetToolTip(Me, "Dirección de memoria: " & direccionMemoria)
    End Sub

    'Actualiza el valor del control en el formulario de manera asincrona
    Public Sub setValorPLCAsync(ByVal valorPLC As Integer)
        ' The raw integer is divided by 10^decimales for display: 1234 with decimales 2 shows
        ' 12.34.
        If Me.InvokeRequired Then
            'si este proceso es invocado desde otro thread de manera invocar entonces se inicia nuevamente 
            'la funcion pero esta vez aqui mismo desde el proceso principal
            Dim d As New setValorPLCAsyncCallback(AddressOf setValorPLCAsync)
            Me.Invoke(d, New Object() {valorPLC})
        Else
            ' Establece las unidades
            txtValor.Text = valorPLC / (10 ^ decimales)
            lblUnidades.Text = unidades
        End If
    End Sub

    Private Sub txtValor_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.DoubleClick
        Dim editor As New editarEntradaNumerica()
        editor.bxNuevoValor.DecimalPlaces = decimales
        ' minimo and maximo are strings and must parse as decimals in the current culture.
        editor.bxNuevoValor.Minimum = CDec(minimo)
        editor.bxNuevoValor.Maximum = CDec(maximo)
        editor.Label1.Text = lblTitulo.Text
        ' The shown value must already parse and lie within the limits, or this throws; an empty
        ' box fails here.
        editor.bxNuevoValor.Value = CDec(txtValor.Text)
        editor.ShowDialog()

        If editor.edita Then
            edita = True
            nuevoValor = editor.nuevoValor
            txtValor.Text = editor.bxNuevoValor.Value
        End If
    End Sub

End Class
