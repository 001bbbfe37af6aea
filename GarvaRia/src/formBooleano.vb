''' <summary>
''' Presents a boolean setting as a combo box of labels whose positions line up with a parallel list
''' of True/False values, and converts the selection to and from PLC values. Callers fill elementos
''' with agregarElemento and valores with agregarValores in the same order, then call iniciar to
''' load the combo and its tooltip. Device reads arrive through setValorPLCAsync or
''' setValorPLCEnteroAsync, which move onto the UI thread and select the entry whose value matches.
''' getValorParaPlaca and getValorParaPlacaEntero turn the current selection back into 0/1 or into a
''' word with only the configured bit set.
''' </summary>
Public Class formBooleano
    Private ID As Integer
    Public elementos As New List(Of String)
    Public valores As New List(Of Boolean)
    Public direccionMemoria As New Integer()
    Public bit As New Integer()

    Public Sub agregarElemento(ByVal element As String)
        elementos.Add(element)
    End Sub

    Public Sub agregarValores(ByVal valor As String)
        ' Only the exact, case-sensitive text "ON" becomes True, so "on" or "OFF" are both stored
        ' as False.
        If (valor.Equals("ON")) Then
            valores.Add(True)
        Else
            valores.Add(False)
        End If
    End Sub
    Public Sub iniciar(ByVal etiqueta As String)
        Me.etiqueta.Text = etiqueta
        ' Combo indexes follow elementos order, and every valores lookup by SelectedIndex assumes
        ' the same order.
        For Each elemento As String In elementos
            comboComponent.Items.Add(elemento)
        Next
        Dim tooltip1 As New ToolTip()
        tooltip1.SetToolTip(comboComponent, "Dirección de memoria: " & direccionMemoria & ":" & bit)
    End Sub

    Private Sub comboComponent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboComponent.SelectedIndexChanged
        If comboComponent.SelectedIndex = 0 Then

        End If
    End Sub

    Public Function getEtiqueta() As String
        Return Me.etiqueta.Text
    End Function

    Public Function parseONOFF(ByVal txt As String) As Boolean
        If (txt.Equals("ON")) Then
            Return True
        Else
            Return False
        End If
    End Function


    Public Function getValorConfigurado() As Boolean
        ' An entry must be selected; index -1 or an index past the end of valores throws.
        Return valores.Item(Me.comboComponent.SelectedIndex)
    End Function

    Public Function setValorConfigurado(ByVal newVal As Boolean)
        ' The loop does not stop at the first match, so with duplicate values the last matching
        ' entry is selected; with no match the selection stays as it was.
        For i As Integer = 0 To (valores.Count - 1)
            If valores.Item(i) = newVal Then
                Me.comboComponent.SelectedIndex = i
            End If
        Next
        Return Nothing
    End Function

    Public Function setValorConfiguradoEntero(ByVal newVal As Integer)
        ' Takes bit number bit of the word: with bit = 2, the value 5 (binary 101) gives True.
        setValorConfigurado(Me.ToBits(newVal)(bit))
        Return Nothing
    End Function

    ''' <summary>
    ''' 1 for an entry that maps to True, 0 otherwise.
    ''' </summary>
    Public Function getValorParaPlaca() As Integer
        Return If(valores.Item(Me.comboComponent.SelectedIndex), 1, 0)
    End Function

    Public Function getValorParaPlacaEntero() As Integer
        Dim dd As Int16 = 0
        Dim ddbin As Boolean()
        ' Starts from an all-False array so only the configured bit can be set; with bit = 3 and a
        ' True selection the result is 8.
        ddbin = Me.ToBits(dd)
        ddbin(bit) = valores.Item(Me.comboComponent.SelectedIndex)
        Return Me.FromBits(ddbin)
    End Function

    Private Delegate Sub setValorPLCEnteroAsyncCallback(ByVal valorPLC As Integer)
    Private Delegate Sub setValorPLCAsyncCallback(ByVal valorPLC As Integer)
    Public Sub setValorPLCEnteroAsync(ByVal valorPLC As Integer)
        ' Calls from a non-UI thread are re-invoked synchronously on the form's thread before the
        ' combo is touched.
        If Me.InvokeRequired Then
            Dim d As New setValorPLCEnteroAsyncCallback(AddressOf setValorPLCEnteroAsync)
            Me.Invoke(d, New Object() {valorPLC})
        Else
            Me.setValorConfiguradoEntero(valorPLC)
        End If
    End Sub

    Public Sub setValorPLCAsync(ByVal valorPLC As Integer)
        If Me.InvokeRequired Then
            Dim d As New setValorPLCAsyncCallback(AddressOf setValorPLCAsync)
            Me.Invoke(d, New Object() {valorPLC})
        Else
            Me.setValorConfigurado(valorPLC <> 0)
        End If
    End Sub


    ' convert 32 bit integer to array of 32 booleans
    Private Function ToBits(ByVal myInt As UInt32) As Boolean()
        Dim ToBitsRet(31) As Boolean
        For I As Integer = 31 To 0 Step -1
            If (myInt And 2147483648L) Then ToBitsRet(I) = True Else ToBitsRet(I) = False
            myInt = myInt << 1
        Next
        Return ToBitsRet
    End Function

    ' convert array of 32 bools to integer
    Private Function FromBits(ByVal myBits() As Boolean) As UInt32
        Dim FromBitsRet As UInt32 = 0
        Dim Factor As UInt32 = 2147483648L
        For I As Integer = 31 To 0 Step -1
            If myBits(I) Then FromBitsRet = FromBitsRet Or Factor
            Factor = Factor >> 1
        Next
        Return FromBitsRet
    End Function

End Class
