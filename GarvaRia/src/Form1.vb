Imports CommunicacionModbusRTU

Namespace ExpanSetupBuscaPlacas

    ''' <summary>
    ''' Finds the boards on a serial line in RUN mode by scanning Modbus ids 1 to 247 at the chosen
    ''' speed, one attempt per id, and lists each one that answers.
    ''' </summary>
    Public Class Form1

        ''' <summary>
        ''' MDB is configured on the UI thread and then used only by the worker thread until
        ''' finBusqueda runs.
        ''' </summary>
        Private MDB As New MdbsRTU
        Private proc As New procesosArchivos
        Private trd As Threading.Thread

        Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            bxPuerto.Items.AddRange(System.IO.Ports.SerialPort.GetPortNames)
            If bxPuerto.Items.Count > 0 Then bxPuerto.SelectedIndex = 0
            ' Index 3 selects "9600", as in the Monitor.
            bxVelocidad.SelectedIndex = 3
        End Sub

        Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
            If bxPuerto.SelectedItem Is Nothing Then Return
            lstPlacas.Items.Clear()
            ' The button stays disabled until finBusqueda runs, so a second scan cannot start on
            ' the same MDB and port.
            btnBuscar.Enabled = False
            MDB.configurar(bxPuerto.SelectedItem.ToString, Integer.Parse(bxVelocidad.SelectedItem.ToString), 1, "None")
            MDB.setReintentos(0)
            trd = New Threading.Thread(AddressOf ThreadTask)
            ' Background, so closing the form does not wait for the scan to finish.
            trd.IsBackground = True
            trd.Start()
        End Sub

        Private Sub ThreadTask()
            Try
                MDB.conectar()
                For id As Integer = 1 To 247
                    MDB.setPLCID(id)
                    Dim DataOut(0) As Short
                    Try
                        ' A failed read of 405 is taken to mean no board at this id, and the scan
                        ' moves on to the next id.
                        MDB.comando04(405, DataOut, 1)
                    Catch ex As Exception
                        Continue For
                    End Try
                    ' Worked out as DetectarPlaca does.
                    Dim codigo As Short = DataOut(0) \ 100
                    Dim version_impreso As Short = DataOut(0) - (codigo * 100)
                    ' These reads are outside the inner Try, so a failure here ends the whole scan
                    ' through the outer Catch.
                    MDB.comando04(406, DataOut, 1)
                    ' Floating division, so 215 becomes firmware 2.15.
                    Dim firmwareF As Double = DataOut(0) / 100
                    MDB.comando04(407, DataOut, 1)
                    ' Any value other than PROGRAMACION is shown as RUN.
                    Dim modo As String = If(DataOut(0) = enumModos.PROGRAMACION, "PROGRAMACION", "RUN")

                    Dim nombre As String = "PLACA DESCONOCIDA"
                    For Each placa In proc.ListaDePlacas
                        If placa.codigoPlaca = codigo Then
                            nombre = placa.etiquetaTitulo
                            Exit For
                        End If
                    Next

                    Dim linea As String = "Id " & id & ": " & nombre & " - Código: " & codigo & " - Versión Impreso: " & version_impreso &
                        " - Versión Firmware: " & firmwareF.ToString("G7", Globalization.CultureInfo.InvariantCulture) & " - Modo: " & modo
                    ' Invoke blocks the worker until the line is added on the UI thread.
                    Me.Invoke(New MethodInvoker(Sub() lstPlacas.Items.Add(linea)))
                Next
            Catch ex As Exception
                Me.Invoke(New MethodInvoker(Sub() MsgBox("Error de comunicación" & vbCr & ex.Message, MsgBoxStyle.Critical)))
            Finally
                ' Finally runs after success or error, so the port is closed and the button is
                ' enabled again in both cases.
                MDB.desconectar()
                Me.Invoke(New MethodInvoker(AddressOf finBusqueda))
            End Try
        End Sub

        Private Sub finBusqueda()
            btnBuscar.Enabled = True
            If lstPlacas.Items.Count = 0 Then
                ' Reads the combos' current selections, which the user may have changed during the
                ' scan.
                MsgBox("Ninguna placa respondió en " & bxPuerto.SelectedItem.ToString & " a " & bxVelocidad.SelectedItem.ToString & " baudios.", MsgBoxStyle.Exclamation, "Buscar Expansión")
            End If
        End Sub

    End Class

End Namespace
