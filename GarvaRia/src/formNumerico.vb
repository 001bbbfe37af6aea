''' <summary>
''' Wraps a numeric up-down box for a PLC register, scaling between the shown decimal value and the
''' integer word or double word the device uses. decimales and tooltip must be set before iniciar,
''' which copies them into the box along with the signedness and width flags. getValorParaPlaca
''' multiplies by 10^DecimalPlaces for writing, and setValorPLCAsync divides raw words read back, on
''' the UI thread.
''' </summary>
Public Class formNumerico
    Private ID As Integer
    Public direccionMemoria As New Integer()
    Public decimales As Integer
    Public signado As Boolean = True
    Public is32bits As Boolean = False
    Public tooltip As String

    Public Sub iniciar(ByVal etiqueta As String, Optional sig As Boolean = False, Optional _is32bits As Boolean = False)
        is32bits = _is32bits
        signado = sig
        Me.Etiqueta.Text = etiqueta
        Me.bxNumero.DecimalPlaces = decimales
        Dim tooltip1 As New ToolTip()
        tooltip1.SetToolTip(Me.bxNumero, tooltip)
    End Sub

    Public Sub setMinMax(ByVal min As Double, ByVal max As Double)
        Me.bxNumero.Minimum = min
        Me.bxNumero.Maximum = max
    End Sub

    Public Function setValorConfigurado(ByVal newVal As Double)
        Me.bxNumero.Value = newVal
        Return Nothing
    End Function

    Public Function getValorConfigurado() As Double
        Return Me.bxNumero.Value
    End Function

    Public Function getValorParaPlaca() As Int32
        If Not is32bits Then
            ' 12.5 with one decimal becomes 125; the conversion to Int32 rounds any remaining
            ' fraction.
            Dim aux As Int32 = Me.bxNumero.Value * (10 ^ Me.bxNumero.DecimalPlaces)
            ' Keeps only the low 16 bits, so -3 goes out as 65533, its two's-complement word.
            Return aux And 65535
        Else
            Dim aux As Int32 = Me.bxNumero.Value * (10 ^ Me.bxNumero.DecimalPlaces)
            Return aux
        End If
    End Function

    Public Function getEtiqueta() As String
        Return Me.Etiqueta.Text
    End Function

    Private Delegate Sub setValorPLCAsyncCallback(ByVal valorPLC As Int16())
    Public Sub setValorPLCAsync(ByVal valorPLC As Int16())
        If Me.InvokeRequired Then
            Dim d As New setValorPLCAsyncCallback(AddressOf setValorPLCAsync)
            Me.Invoke(d, New Object() {valorPLC})
        Else
            If Not is32bits Then
                If signado Then
                    Me.bxNumero.Value = (valorPLC(0) / (10 ^ Me.bxNumero.DecimalPlaces))
                Else
                    ' Widening, then masking, reads the word as unsigned: raw -1 becomes 65535, or
                    ' 655.35 with two decimals.
                    Dim valueUnsigned As UInt16 = 65535 And valorPLC(0)
                    Me.bxNumero.Value = (valueUnsigned / (10 ^ Me.bxNumero.DecimalPlaces))
                End If
            Else
                ' valorPLC(1) is the high word and valorPLC(0) the low word; masking the low word
                ' stops its sign extension from overwriting the high half, so high 1 and low -1
                ' give 131071.
                Dim value32 As Int32 = valorPLC(1)
                value32 = value32 << 16
                Dim valueLow As Int32 = valorPLC(0)
                value32 = value32 Or (valueLow And 65535)
                Me.bxNumero.Value = (value32 / (10 ^ Me.bxNumero.DecimalPlaces))
            End If

        End If
    End Sub

End Class
