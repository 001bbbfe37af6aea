''' <summary>
''' Choice setting whose selected item shows its own group of sub-settings. elementos, valores and
''' subgrupos share one index.
''' </summary>
Public Class entradaComboCondicional

    ' Expecifica la función callback asinctrona
    Private Delegate Sub setValorPLCAsyncCallback( _
     ByVal valorPLC As Integer)

    Dim ID As Integer
    Public subgrupos As New List(Of Object)
    Public elementos As New List(Of String)
    Public direccionMemoria As Integer = Nothing
    Public valores As New List(Of Integer)
    Private valorActual As Integer = Nothing
    Public nuevoValor As Integer
    Public edita As Boolean = False

    Public Sub agregarElemento(ByVal element As String)
        elementos.Add(element)
    End Sub
    Public Sub agregarValores(ByVal valor As Integer)
        valores.Add(valor)
    End Sub

    Public Sub iniciar(ByVal etiqueta As String)
        lblTitulo.Text = etiqueta

        'crea las listas en cada indice 
        For Each elem In elementos
            ' One sub-setting list per element, so all elements must be added before iniciar, and
            ' parameters only after it.
            subgrupos.Add(New List(Of Object))
        Next
        'creacion de un tooltip para mostrar la dirección de memoria
        Dim toolTip1 As New ToolTip()
        toolTip1.SetToolTip(txtValor, "Dirección de memoria: " & direccionMemoria)
    End Sub

    ' Muestra el valor como coincidencia del valor escaneado con el valor configurado en la detección de cambios
    Public Function setValorConfigurado(ByVal newVal As Integer)
        For i = 0 To valores.Count - 1
            ' With no match the previous text stays; if a value repeats, the last matching element
            ' wins.
            If valores.Item(i) = newVal Then
                txtValor.Text = elementos.Item(i)
            End If
        Next
        Return Nothing
    End Function

    ' Actualiza el valor del control en el formulario de manera asincrona
    Public Sub setValorPLCAsync(ByVal valorPLC As Integer)
        If Me.InvokeRequired Then
            'si este proceso es invocado desde otro thread de manera invocar entonces se inicia nuevamente 
            'la funcion pero esta vez aqui mismo desde el proceso principal
            Dim d As New setValorPLCAsyncCallback(AddressOf setValorPLCAsync)
            Me.Invoke(d, New Object() {valorPLC})
        Else
            setValorConfigurado(valorPLC)
        End If
    End Sub

    Private Sub txtValor_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.DoubleClick
        Dim editor As New editarEntradaCombo()
        editor.Label1.Text = lblTitulo.Text
        editor.ComboBox1.DataSource = elementos.ToArray()
        editor.ShowDialog()

        If editor.edita Then
            edita = True
            ' Only nuevoValor changes here; the text and the shown sub-settings change only when
            ' setValorConfigurado gets a value.
            nuevoValor = valores.Item(editor.ComboBox1.SelectedIndex)
        End If
    End Sub

    Public Sub agregarParametro(ByVal subgrupoID As Integer, ByVal parametro As Object)
        ' subgrupoID is the element's position in elementos; an index past the lists made in
        ' iniciar throws.
        subgrupos.Item(subgrupoID).add(parametro)
    End Sub

    Public Sub setDefaultItem(ByVal j As Integer)
    End Sub

    ''' <summary>
    ''' Runs on every text change of txtValor and rebuilds the sub-setting panel.
    ''' </summary>
    Private Sub txtValor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.TextChanged
        ' Clear detaches the controls without disposing them, so the same ones can be added again
        ' later.
        LayoutSubParametros.Controls.Clear()
        Dim subIndex As Integer = Nothing
        For Each elem In elementos
            ' Matched by text, so elements sharing a text all show their sub-settings.
            If elem.Equals(txtValor.Text) Then
                For Each parametro In subgrupos.Item(subIndex)
                    LayoutSubParametros.Controls.Add(parametro)
                Next
            End If
            subIndex = subIndex + 1
        Next
    End Sub

End Class
