''' <summary>
''' A form that appends to TextBox1, every 2 seconds, one line per packet in paquetesDatos, then a
''' dashed separator. The timer handler runs off the UI thread, so text goes through
''' agregatextoAsync, and closing the form calls Frenar.
''' </summary>
Public Class bufferStatus

    Private WithEvents proc As New System.Timers.Timer
    Public paquetesDatos As List(Of PaqueteDatos)
    Sub setPaquetesDatos(ByRef val As List(Of PaqueteDatos))
        Me.paquetesDatos = val
    End Sub
    Sub Iniciar()
        proc.Interval = 2000
        proc.AutoReset = True
        proc.Start()
    End Sub
    Sub Frenar()
        proc.AutoReset = False
        proc.Stop()
    End Sub
    ''' <summary>
    ''' For example, an OK packet at address 100, length 2, values [5, 9] gives the line: OK
    ''' [DIR=100 ] [cantidad = 2 ]5 # 9 #
    ''' </summary>
    Sub proc_leo() Handles proc.Elapsed
        Dim direcc As String
        Dim valores As String
        Dim estado As String
        For Each paquete As PaqueteDatos In paquetesDatos
            estado = estadoEtiqueta(paquete.estado)
            valores = valoresEtiqueta(paquete.estado, paquete.valores)
            direcc = "[DIR=" & paquete.direccionMemoria & " ] [cantidad = " & paquete.longitud & " ]"
            agregatextoAsync(estado & direcc & valores & Environment.NewLine)
        Next
        agregatextoAsync("----------------------------------" & Environment.NewLine)
    End Sub
    ''' <summary>
    ''' Padding to 6 characters gives "OK    " and "ERROR ", so the address column starts at the
    ''' same place on every line.
    ''' </summary>
    Private Function estadoEtiqueta(ByVal val As Boolean) As String
        If val = True Then
            Return "OK".PadRight(6)
        Else
            Return "ERROR".PadRight(6)
        End If

    End Function
    ''' <summary>
    ''' Every value, the last one included, is followed by " # ". An empty list or an ERROR status
    ''' gives an empty string.
    ''' </summary>
    Private Function valoresEtiqueta(ByVal est As Boolean, ByVal val As List(Of Integer)) As String
        Dim valor As String
        If est = True Then
            valor = ""
            For Each v As Integer In val
                valor = valor & v.ToString & " # "
            Next
            Return valor
        Else : Return ""
        End If

    End Function
    ''' <summary>
    ''' The text only grows between calls to limpia.
    ''' </summary>
    Sub agregatexto(ByVal val As String)
        Me.TextBox1.Text &= val

    End Sub
    Sub limpia()
        Me.TextBox1.Text = ""
    End Sub
    Private Delegate Sub limpiaAsyncCallback()
    Sub limpiaAsync()
        If Me.InvokeRequired Then
            Dim d As New limpiaAsyncCallback(AddressOf limpiaAsync)
            Me.Invoke(d, New Object() {})
        Else
            Me.limpia()
        End If
    End Sub
    Private Delegate Sub agregatextoAsyncCallback(ByVal val As String)
    Sub agregatextoAsync(ByVal val As String)
        ' Invoke blocks the timer thread until the UI thread has run this same method, where
        ' InvokeRequired is False and the text is appended.
        If Me.InvokeRequired Then
            Dim d As New agregatextoAsyncCallback(AddressOf agregatextoAsync)
            Me.Invoke(d, New Object() {val})
        Else
            Me.agregatexto(val)
        End If
    End Sub
    Private Sub bufferStatus_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub bufferStatus_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Frenar()
    End Sub
End Class
