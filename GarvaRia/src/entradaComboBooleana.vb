''' <summary>
''' On/off setting. elementos holds the shown texts and valores the matching True/False, both kept
''' in the same order.
''' </summary>
Public Class entradaComboBooleana

    Private Delegate Sub setValorPLCAsyncCallback( _
    ByVal valorPLC As Integer)

    Public direccionMemoria As Integer = Nothing
    Public elementos As New List(Of String)
    Public valores As New List(Of Boolean)
    Public nuevoValor As Integer
    Public edita As Boolean = False
    Public bit As Integer = Nothing

    Public Sub agregarElemento(ByVal element As String)
        elementos.Add(element)
    End Sub
    Public Sub agregarValores(ByVal valor As String)
        ' Only the exact, case-sensitive text "ON" gives True; any other text gives False.
        If valor.Equals("ON") Then
            valores.Add(True)
        Else
            valores.Add(False)
        End If
    End Sub

    Public Sub iniciar(ByVal etiqueta As String)
        lblTitulo.Text = etiqueta
        'creacion de un tooltip para mostrar la dirección de memoria
        Dim toolTip1 As New ToolTip()
        toolTip1.SetToolTip(txtValor, "Dirección de memoria: " & direccionMemoria)
    End Sub

    'devuelve el valor convertido a True ó False dependiendo de la palabra clave encontrada
    Public Function parseONOFF(ByVal txt As String) As Boolean
        If txt.Equals("ON") Then
            Return True
        Else
            Return False
        End If
    End Function

    'muestra el texto en la caja de texto dependiendo del valor configurado
    Public Function setValorConfigurado(ByVal newVal As Boolean)
        'comprueba en cual bit cayó un 1 lógico para escribirlo en la caja de texto
        ' Shows the element whose value matches; with several, the last one. With no match the
        ' old text stays.
        For i = 0 To valores.Count - 1
            If valores.Item(i) = newVal Then
                txtValor.Text = elementos.Item(i)
            End If
        Next
        Return Nothing
    End Function


    'devuelve el valor que se usa para armar el comando escritura
    Public Function getValorParaPlaca() As Integer
        Return Nothing
    End Function


    'Actualiza el valor del control en el formulario de manera asincrona
    Public Sub setValorPLCAsync(ByVal valorPLC As Integer)
        If Me.InvokeRequired Then
            'si este proceso es invocado desde otro thread de manera invocar entonces se inicia nuevamente 
            'la funcion pero esta vez aqui mismo desde el proceso principal
            Dim d As New setValorPLCAsyncCallback(AddressOf setValorPLCAsync)
            Me.Invoke(d, New Object() {valorPLC})
        Else
            ' The Integer read is converted to Boolean: zero gives False, any other value True.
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
            ' SelectedIndex indexes valores, so valores needs an entry for every element.
            ' True is written as 1 and False as 0.
            nuevoValor = If(valores.Item(editor.ComboBox1.SelectedIndex), 1, 0)
        End If
    End Sub

End Class
