''' <summary>
''' A labelled combo box where each entry owns a group of controls, shown in a layout panel while
''' that entry is selected. After elementos and valores are filled, iniciar adds the entries and
''' creates one empty group per entry. Only after that can agregarParametro put controls into a
''' group by entry index. Changing the selection replaces the panel contents with the chosen group.
''' Values are read and written by matching the selected index against valores.
''' </summary>
Public Class formSelectCondicional
    Private ID As Integer
    ''' <summary>
    ''' One inner list per combo entry, at the same index. These lists are created only by iniciar.
    ''' </summary>
    Public subgrupos As New List(Of Object)
    Public elementos As New List(Of String)
    Public direccionMemoria As Integer = 0
    Public valores As New List(Of Integer)
    Private valorActual As Integer = 0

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
            subgrupos.Add(New List(Of Object)) 'Creamos un nuevo item en la lista para este subgrupo
        Next
        Dim toolTip1 As New ToolTip()
        toolTip1.SetToolTip(Me.comboComponent, "Dirección de memoria: " & direccionMemoria)
    End Sub


    ''' <summary>
    ''' subgrupoID is the combo entry index. An index beyond the groups created by iniciar throws.
    ''' The Add call is late-bound because the group is typed Object.
    ''' </summary>
    Public Sub agregarParametro(ByVal subgrupoID As Integer, ByVal parametro As Object)
        subgrupos(subgrupoID).add(parametro)
    End Sub

    ''' <summary>
    ''' Calls the handler directly so the panel shows group j even when j was already selected and
    ''' no change event fires.
    ''' </summary>
    Public Sub setDefaultItem(ByVal j As Integer)
        comboComponent.SelectedIndex = j
        comboComponent_SelectedIndexChanged(Nothing, Nothing)
        valorActual = comboComponent.SelectedIndex
    End Sub

    Private Sub comboComponent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboComponent.SelectedIndexChanged

        LayoutSubParametros.Controls.Clear() 'Quitar todos los controles
        ' Each stored item is passed to Controls.Add, so only controls may be given to
        ' agregarParametro. A cleared selection (-1) makes this indexing throw.
        For Each subParams As Object In subgrupos(comboComponent.SelectedIndex)
            LayoutSubParametros.Controls.Add(subParams)
        Next

        valorActual = comboComponent.SelectedIndex
    End Sub

    Public Function getEtiqueta() As String
        Return Me.etiqueta.Text
    End Function

    ''' <summary>
    ''' Selecting a matching index raises SelectedIndexChanged, which also swaps the displayed
    ''' group. The last match wins, and no match leaves everything unchanged.
    ''' </summary>
    Public Function setValorConfigurado(ByVal newVal As Integer)
        For i As Integer = 0 To valores.Count - 1
            If valores(i) = newVal Then
                comboComponent.SelectedIndex = i
            End If
        Next
        Return Nothing
    End Function


    Private Delegate Sub setValorPLCAsyncCallback(ByVal valorPLC As Integer)

    Public Sub setValorPLCAsync(ByVal valorPLC As Integer)
        ' Marshals the call onto the control's thread so the selection and panel changes happen
        ' there.
        If Me.InvokeRequired Then
            Dim d As New setValorPLCAsyncCallback(AddressOf setValorPLCAsync)
            Me.Invoke(d, New Object() {(valorPLC)})
        Else
            setValorConfigurado(valorPLC)
        End If
    End Sub

    ''' <summary>
    ''' Returns the value paired with the current entry. A selection is required.
    ''' </summary>
    Public Function getValorConfigurado() As Integer
        Return valores(comboComponent.SelectedIndex)
    End Function

    Public Function getValorParaPlaca() As Integer
        Return valores(Me.comboComponent.SelectedIndex)
    End Function
End Class
