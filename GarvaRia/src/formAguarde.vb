''' <summary>
''' Wait dialog with a progress bar, whose update and close methods may be called from worker
''' threads.
''' </summary>
Public Class formAguarde

    Private Delegate Sub SetValorCallback(ByVal posicionIntervalo As Integer)
    Public Sub setValor(ByVal value As Integer)
        ' Off the UI thread, the call is re-issued through Invoke, which waits until the UI thread
        ' has run it. The value must lie within the bar's range.
        If (Me.ProgressBar1.InvokeRequired) Then
            Dim d As New SetValorCallback(AddressOf setValor)
            Me.Invoke(d, New Object() {value})
        Else
            Me.ProgressBar1.Value = value
        End If
    End Sub
    Private Delegate Sub cerrarAsyncCallback()
    Public Sub cerrarAsync()
        If (Me.InvokeRequired) Then
            Dim d As New cerrarAsyncCallback(AddressOf cerrarAsync)
            Me.Invoke(d, New Object() {})
        Else
            Me.Close()
        End If
    End Sub
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim param As CreateParams = MyBase.CreateParams

            'disable form close button; use with caution
            param.ClassStyle = param.ClassStyle Or &H200

            Return param
        End Get
    End Property
End Class
