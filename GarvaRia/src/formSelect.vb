''' <summary>
''' A labelled combo box that maps each displayed entry to an integer value kept at the same index.
''' Callers fill elementos and valores through the add methods, then call iniciar, which copies the
''' entries into the combo box and attaches the tooltip text. Reads return the value at the selected
''' index. Writes select the entry whose value matches, and setValorPLCAsync lets another thread do
''' this by moving the call onto the control's thread.
''' </summary>
Public Class formSelect
    Private ID As Integer

    Public elementos As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Must line up index for index with elementos, because the selected combo index is used
    ''' directly as an index into this list.
    ''' </summary>
    Public valores As List(Of Integer) = New List(Of Integer)
    Public direccionMemoria As Integer = 0
    Public tooltip As String


    Public Sub agregarElemento(ByVal element As String)
        elementos.Add(element)
    End Sub

    Public Sub agregarValores(ByVal valor As Integer)
        valores.Add(valor)
    End Sub

    Public Sub iniciar(ByVal etiqueta As String)
        Me.etiqueta.Text = etiqueta
        For Each elemento As String In elementos
            comboComponent.Items.Add(elemento)
        Next
        Dim toolTip1 As New ToolTip()
        toolTip1.SetToolTip(Me.comboComponent, Me.tooltip)

    End Sub

    Private Sub comboComponent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboComponent.SelectedIndexChanged
        If comboComponent.SelectedIndex = 0 Then
        End If
    End Sub

    Public Function getEtiqueta() As String
        Return Me.etiqueta.Text
    End Function

    ''' <summary>
    ''' Requires a selection: with SelectedIndex at -1 the list indexing throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Function getValorConfigurado() As Integer
        Return valores(comboComponent.SelectedIndex)
    End Function
    ''' <summary>
    ''' Checks every value and keeps the last match, so values {0,5,5} with newVal 5 select index 2.
    ''' If nothing matches, the selection is unchanged. The function always returns Nothing.
    ''' </summary>
    Public Function setValorConfigurado(ByVal newVal As Integer)
        For i As Integer = 0 To valores.Count - 1
            If valores(i) = newVal Then
                comboComponent.SelectedIndex = i
            End If
        Next
        Return Nothing
    End Function

    Public Function getValorParaPlaca() As Integer
        Return valores(Me.comboComponent.SelectedIndex)
    End Function

    Private Delegate Sub setValorPLCAsyncCallback(ByVal valorPLC As Integer)

    ''' <summary>
    ''' Off the UI thread it calls itself again through Invoke, which waits until the selection
    ''' change has run on the control's thread.
    ''' </summary>
    Public Sub setValorPLCAsync(ByVal valorPLC As Integer)
        If Me.InvokeRequired Then
            Dim d As New setValorPLCAsyncCallback(AddressOf setValorPLCAsync)
            Me.Invoke(d, New Object() {(valorPLC)})
        Else

            Me.setValorConfigurado(valorPLC)

        End If
    End Sub

End Class
