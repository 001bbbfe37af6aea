''' <summary>
''' Shows an integer value as the text of a matching label, using the parallel lists elementos and
''' valores that callers fill one pair at a time. iniciar sets the title and a tooltip with
''' direccionMemoria. setValorPLCAsync can be called from any thread and hands the value to
''' setValorConfigurado on the UI thread. Double-clicking the text opens editarEntradaCombo, and a
''' confirmed choice is stored in nuevoValor with edita set.
''' </summary>
Public Class entradaCombo
    Public direccionMemoria As Integer = New Integer
    ''' <summary>
    ''' elementos(i) is the label for valores(i), so both lists must be added to in the same order.
    ''' </summary>
    Public elementos As List(Of String) = New List(Of String)
    Public valores As List(Of Integer) = New List(Of Integer)
    Public nuevoValor As Integer
    Public edita As Boolean = False

    Public Sub agregarElemento(element As String)
        elementos.add(element)
    End Sub
    Public Sub agregarValores(valor As Integer)
        valores.Add(valor)
    End Sub

    Public Sub iniciar(etiqueta As String)
        lblTitulo.Text = etiqueta
        Dim toolTipData As ToolTip = New ToolTip
        toolTipData.SetToolTip(txtValor, "Dirección de memoria: " & direccionMemoria)
    End Sub

    Public Function setValorConfigurado(newVal As Integer)
        Dim i As Integer
        ' Every match overwrites the text, so the last matching entry wins; if nothing matches,
        ' the text is left unchanged.
        For i = 0 To valores.Count - 1
            If valores(i) = newVal Then
                txtValor.Text = elementos(i)
            End If
        Next
        Return Nothing
    End Function

    Private Delegate Sub setValorPLCAsyncCallback(ByVal valorPLC As Integer)
    Public Sub setValorPLCAsync(valorPLC As Integer)
        ' On a non-UI thread, the method calls itself again through Invoke, which blocks until the
        ' UI thread has run it.
        If Me.InvokeRequired Then
            Dim d As New setValorPLCAsyncCallback(AddressOf setValorPLCAsync)
            Me.Invoke(d, New Object() {valorPLC})
        Else
            setValorConfigurado(valorPLC)
        End If
    End Sub

    Private Sub txtValor_DoubleClick(sender As System.Object, e As System.EventArgs) Handles txtValor.DoubleClick
        Dim nuevaEntrada = New editarEntradaCombo()
        nuevaEntrada.Label1.Text = lblTitulo.Text
        nuevaEntrada.ComboBox1.DataSource = elementos.ToArray

        nuevaEntrada.ShowDialog()

        If (nuevaEntrada.edita) Then
            edita = True
            ' The combo's index is valid for valores only because it was filled from elementos in
            ' the same order.
            nuevoValor = valores.Item(nuevaEntrada.ComboBox1.SelectedIndex)

        End If
    End Sub


End Class
