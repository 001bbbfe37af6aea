''' <summary>
''' Keeps on-screen controls in step with values read through procLec, using two timers. The 500 ms
''' timer walks layoutValInstantanos, shows one value per control at that control's address, and
''' turns any pending edit in an input control into a one-value write packet added to
''' paquetesDatosEscritura. The second timer runs at tiempoRefrescoGraficas and feeds each chart in
''' layoutGraficas one value per series. The setters must run before Iniciar, because both handlers
''' use those fields unchecked.
''' </summary>
Public Class ActualizaDatosLayout
    Private WithEvents procActualizaRapido As New System.Timers.Timer
    Private WithEvents procActualizaGraficas As New System.Timers.Timer
    Public layoutValInstantanos As TableLayoutPanel
    Public layoutGraficas As TableLayoutPanel
    Public paquetesDatos As List(Of PaqueteDatos)
    ''' <summary>
    ''' Packets are added to the same list object the caller passed in, so anything else holding
    ''' that list sees them.
    ''' </summary>
    Public paquetesDatosEscritura As List(Of PaqueteDatos)
    Public procLec As LeeDatos
    ''' <summary>
    ''' This value is read only inside Iniciar, so a change takes effect at the next Iniciar call.
    ''' </summary>
    Public tiempoRefrescoGraficas As Integer = 2000
    Sub setLayoutValoresInstantaneos(ByRef val As TableLayoutPanel)
        Me.layoutValInstantanos = val
    End Sub

    Sub setLayoutGraficas(ByRef val As TableLayoutPanel)
        Me.layoutGraficas = val
    End Sub

    Sub setPaquetesDatosEscritura(ByRef val As List(Of PaqueteDatos))
        Me.paquetesDatosEscritura = val
    End Sub
    Sub setPaquetesDatos(ByRef val As List(Of PaqueteDatos))
        Me.paquetesDatos = val
    End Sub
    Sub setProlec(ByRef val As LeeDatos)
        Me.procLec = val
    End Sub
    Sub Iniciar()
        ' With AutoReset True, Elapsed fires every 500 ms on a thread pool thread whether or not
        ' the last pass has finished, so a long pass can overlap the next one.
        Me.procActualizaRapido.Interval = 500
        Me.procActualizaRapido.AutoReset = True
        Me.procActualizaRapido.Start()
        Me.procActualizaGraficas.Interval = Me.tiempoRefrescoGraficas
        Me.procActualizaGraficas.AutoReset = True
        Me.procActualizaGraficas.Start()
    End Sub
    Sub Frenar()
        ' AutoReset is cleared before Stop because proc_leo's catch restarts the timer only while
        ' AutoReset is True. Stop alone would leave it True.
        Me.procActualizaRapido.AutoReset = False
        Me.procActualizaRapido.Stop()
        Me.procActualizaGraficas.AutoReset = False
        Me.procActualizaGraficas.Stop()
    End Sub
    ''' <summary>
    ''' Each chart asks for as many consecutive values as it has series, starting at its own
    ''' address, and value i goes to series i with the packet's status. For a chart with 3 series,
    ''' this reads 3 values and sends them with indexes 0, 1 and 2.
    ''' </summary>
    Sub proc_actGrafica() Handles procActualizaGraficas.Elapsed
        ' The typed loop variable converts each control to CurvaValor, so any other kind of
        ' control in this panel raises an exception that ends the pass.
        For Each grafico As CurvaValor In Me.layoutGraficas.Controls
            Dim paq As PaqueteDatos = procLec.buscaDireccion(grafico.direccionMemoria, grafico.Chart1.Series.Count)
            Dim cont As Integer = 0
            For Each val As Integer In paq.valores
                grafico.setValorPLCAsync(cont, val, paq.estado)
                cont += 1
            Next

        Next
    End Sub
    ''' <summary>
    ''' Any exception in a pass, such as an empty valores list read at Item(0), ends that pass and
    ''' shows a message. The fast loop waits while the message is open, so one shows at a time,
    ''' and then goes on unless Frenar ran meanwhile. The next tick starts again from the first
    ''' control.
    ''' </summary>
    Sub proc_leo() Handles procActualizaRapido.Elapsed
        Try
            actualizaLayout(layoutValInstantanos)
        Catch ex As Exception
            Me.procActualizaRapido.Stop()
            MsgBox("Error Actualizando datos: " & ex.Message)
            If Me.procActualizaRapido.AutoReset Then Me.procActualizaRapido.Start()
        End Try
    End Sub
    ''' <summary>
    ''' Matching is on exact type, so a subclass of one of these controls is skipped. Each matched
    ''' control reads one value at its address and shows Item(0). Because ctrl is Object, these
    ''' member calls are resolved at run time.
    ''' </summary>
    Private Sub actualizaLayout(ByVal lay As TableLayoutPanel)
        For Each ctrl As Object In lay.Controls
            'logica para visualizaciones numericas
            If ctrl.GetType() Is GetType(visualizacionNumerica) Then
                Dim paquete As PaqueteDatos = procLec.buscaDireccion(ctrl.direccionMemoria, 1)
                ctrl.setValorPLCAsync(paquete.valores.Item(0))
            End If
            'Logica para los cuadros de texto(entradas numericas)
            If ctrl.GetType() Is GetType(entradaNumerica) Then
                Dim paquete As PaqueteDatos = procLec.buscaDireccion(ctrl.direccionMemoria, 1)
                ctrl.setValorPLCAsync(paquete.valores.Item(0))
                Dim entrada As entradaNumerica = ctrl
                'Logica Para editar salidas paraEDITAR SALIDAS
                If entrada.edita = True Then
                    ' The write packet uses the read address, length 1 and the single value
                    ' nuevoValor. For example, an input at address 40 holding nuevoValor 7 queues
                    ' address 40, length 1, values [7].
                    Dim paqEscritura As New PaqueteDatos
                    paqEscritura.longitud = 1
                    paqEscritura.direccionMemoria = entrada.direccionMemoria
                    paqEscritura.valores = New List(Of Integer)
                    paqEscritura.valores.Add(entrada.nuevoValor)
                    Me.paquetesDatosEscritura.Add(paqEscritura)
                    ' Clearing edita makes each edit queue once; left True, the same packet would
                    ' be queued again on every 500 ms pass.
                    entrada.edita = False
                End If
            End If
            'Logica para los combos de texto(entradas numericas)
            If ctrl.GetType() Is GetType(entradaCombo) Then
                Dim paquete As PaqueteDatos = procLec.buscaDireccion(ctrl.direccionMemoria, 1)
                ctrl.setValorPLCAsync(paquete.valores.Item(0))
                Dim entrada As entradaCombo = ctrl
                'Logica Para editar salidas paraEDITAR SALIDAS
                If entrada.edita = True Then
                    Dim paqEscritura As New PaqueteDatos
                    paqEscritura.longitud = 1
                    paqEscritura.direccionMemoria = entrada.direccionMemoria
                    paqEscritura.valores = New List(Of Integer)
                    paqEscritura.valores.Add(entrada.nuevoValor)
                    Me.paquetesDatosEscritura.Add(paqEscritura)
                    entrada.edita = False
                End If
            End If
            'Logica para entradaComboBooleana

            If ctrl.GetType() Is GetType(entradaComboBooleana) Then
                Dim paquete As PaqueteDatos = procLec.buscaDireccion(ctrl.direccionMemoria, 1)
                ctrl.setValorPLCAsync(paquete.valores.Item(0))
                Dim entrada As entradaComboBooleana = ctrl
                'Logica Para editar salidas paraEDITAR SALIDAS
                If entrada.edita = True Then
                    Dim paqEscritura As New PaqueteDatos
                    paqEscritura.longitud = 1
                    paqEscritura.direccionMemoria = entrada.direccionMemoria
                    paqEscritura.valores = New List(Of Integer)
                    paqEscritura.valores.Add(entrada.nuevoValor)
                    Me.paquetesDatosEscritura.Add(paqEscritura)
                    entrada.edita = False
                End If
            End If

            'Logica para los combos de texto(entradas numericas)
            If ctrl.GetType() Is GetType(entradaComboCondicional) Then
                ' After the same read and write steps, this control's LayoutSubParametros panel is
                ' walked by this same method, so nested controls refresh in the same pass at any
                ' depth.
                Dim paquete As PaqueteDatos = procLec.buscaDireccion(ctrl.direccionMemoria, 1)
                ctrl.setValorPLCAsync(paquete.valores.Item(0))
                Dim entrada As entradaComboCondicional = ctrl
                'Logica Para editar salidas paraEDITAR SALIDAS
                If entrada.edita = True Then
                    Dim paqEscritura As New PaqueteDatos
                    paqEscritura.longitud = 1
                    paqEscritura.direccionMemoria = entrada.direccionMemoria
                    paqEscritura.valores = New List(Of Integer)
                    paqEscritura.valores.Add(entrada.nuevoValor)
                    Me.paquetesDatosEscritura.Add(paqEscritura)
                    entrada.edita = False
                End If
                'la llamada recursiva :3
                actualizaLayout(entrada.LayoutSubParametros)
            End If
        Next

    End Sub
End Class
