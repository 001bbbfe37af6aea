''' <summary>
''' Writes parameter values entered in the main form's layout to a board over Modbus RTU. Configurar
''' clears and refills two lists by walking the layout with obtieneDatos, sizes the progress bar to
''' their combined count, starts ThreadTask in the background and blocks in the wait dialog.
''' ThreadTask checks the board's code and programming mode, writes every collected register and
''' then every bit in list order, and disconnects and closes the dialog on both the normal and the
''' exception path.
''' </summary>
Public Class ConfigurarPlaca

    Private MDB As New CommunicacionModbusRTU.MdbsRTU
    Private formAguarde As New formAguarde
    Public mainForm As MainForm

    Private datosEnteros As New List(Of DatosEnteros)
    Private datosBooleanos As New List(Of DatosBooleanos)

    Private trd As Threading.Thread

    Public Sub setMDB(ByRef MDB As CommunicacionModbusRTU.MdbsRTU)
        ' The connection being replaced is disconnected before the passed-in one is adopted.
        Me.MDB.desconectar()
        Me.MDB = MDB
    End Sub

    Public Sub setMainForm(ByRef mf As MainForm)
        Me.mainForm = mf
    End Sub

    Public Sub Configurar()
        ' The lists are cleared here and not in obtieneDatos, because obtieneDatos calls itself
        ' and must keep appending across nested layouts.
        datosEnteros.Clear()
        datosBooleanos.Clear()
        obtieneDatos(mainForm.layoutParametros)
        Me.formAguarde.ProgressBar1.Maximum = datosEnteros.Count + datosBooleanos.Count
        Me.formAguarde.setValor(0)

        trd = New Threading.Thread(AddressOf ThreadTask)

        trd.IsBackground = True
        trd.Start()

        Me.formAguarde.ShowDialog()
    End Sub
    Private Sub ThreadTask()
        Try
            Dim x As Integer


            MDB.conectar()


            Dim DataOut(0) As Short
            x = 0

            MDB.comando04(405, DataOut, 1)
            ' Register 405 holds the code times 100 plus the printed version; the integer quotient
            ' is the code, e.g. 1203 and 1260 give 12.
            Dim codigo As Short = DataOut(0) \ 100

            ' A code mismatch with the selected board stops all writing, and the connection is
            ' still closed below.
            If mainForm.PlacaSeleccionada.codigoPlaca <> codigo Then
                MsgBox("Placa errónea. Vuelva a detectarla", MsgBoxStyle.Critical)

            Else

                MDB.comando04(407, DataOut, 1)


                ' Register 407 holds the board's mode, and registers are written only when it
                ' equals enumModos.PROGRAMACION.
                If DataOut(0) = enumModos.PROGRAMACION Then

                    For Each datoEntero As DatosEnteros In datosEnteros
                        ' The value is formatted as hex and parsed back as a signed 16-bit number
                        ' so that values up to FFFF fit the Short register, e.g. 65535 becomes
                        ' "FFFF" and then -1. A value that needs more than four hex digits makes
                        ' Convert.ToInt16 throw, which lands in the Catch.
                        MDB.comando06(datoEntero.direccion, Convert.ToInt16(datoEntero.valor.ToString("X4"), 16))
                        Me.formAguarde.setValor(x)
                        x += 1
                    Next

                    For Each datoBooleano As DatosBooleanos In datosBooleanos
                        MDB.escrituraBit(datoBooleano.direccion, datoBooleano.bit, datoBooleano.valor)
                        Me.formAguarde.setValor(x)
                        x += 1
                    Next

                Else
                    MsgBox("La placa no esta en modo programación.", MsgBoxStyle.Critical)
                End If

            End If

            MDB.desconectar()
            Me.formAguarde.cerrarAsync()




        Catch ex As Exception

            MsgBox("¿LA PLACA SE ENCUENTRA CONECTADA EN EL PUERTO SERIE" + Chr(13) + " DE LA PC CORRECTO Y EN MODO PROGRAMACION?" + Chr(13) + Chr(13) + "Error al ejecutar proceso" + Chr(13) + ex.Message, MsgBoxStyle.Critical, "Error de comunicación")
            MDB.desconectar()
            Me.formAguarde.cerrarAsync()

        End Try

    End Sub
    ''' <summary>
    ''' Walks the direct controls of a layout and appends one entry per recognised parameter
    ''' control. Matching uses exact type equality, so derived types are not picked up, and
    ''' unrecognised controls are skipped.
    ''' </summary>
    Public Sub obtieneDatos(ByRef layout As TableLayoutPanel)

        For Each control In layout.Controls

            If control.GetType() = GetType(formSelectCondicional) Then

                Dim formSelectCondicional As formSelectCondicional = DirectCast(control, formSelectCondicional)

                Dim datoEntero As New DatosEnteros

                datoEntero.direccion = formSelectCondicional.direccionMemoria
                datoEntero.valor = formSelectCondicional.getValorParaPlaca

                datosEnteros.Add(datoEntero)

                ' The conditional's own value is added before its sub-parameters, so children are
                ' written after their parent.
                obtieneDatos(formSelectCondicional.LayoutSubParametros)

            End If
            If control.GetType() = GetType(formNumerico) Then
                Dim formNumerico As formNumerico = DirectCast(control, formNumerico)


                If formNumerico.is32bits = False Then
                    Dim datoEntero As New DatosEnteros
                    datoEntero.direccion = formNumerico.direccionMemoria
                    datoEntero.valor = formNumerico.getValorParaPlaca
                    datosEnteros.Add(datoEntero)
                Else
                    Dim datoEntero1 As New DatosEnteros
                    datoEntero1.direccion = formNumerico.direccionMemoria
                    datoEntero1.valor = formNumerico.getValorParaPlaca And &HFFFF
                    datosEnteros.Add(datoEntero1)

                    Dim datoEntero2 As New DatosEnteros
                    datoEntero2.direccion = formNumerico.direccionMemoria + 1
                    datoEntero2.valor = formNumerico.getValorParaPlaca And &HFFFF0000
                    datoEntero2.valor = datoEntero2.valor >> 16 And &HFFFF
                    datosEnteros.Add(datoEntero2)

                End If

            End If
            If control.GetType() = GetType(formSelect) Then
                Dim formSelect As formSelect = DirectCast(control, formSelect)
                Dim datoEntero As New DatosEnteros
                datoEntero.direccion = formSelect.direccionMemoria
                datoEntero.valor = formSelect.getValorParaPlaca
                datosEnteros.Add(datoEntero)

            End If
            If control.GetType() = GetType(formBooleano) Then
                Dim formBooleano As formBooleano = DirectCast(control, formBooleano)
                Dim datoBooleano As New DatosBooleanos
                datoBooleano.direccion = formBooleano.direccionMemoria
                datoBooleano.bit = formBooleano.bit
                ' Any nonzero value means the bit is set.
                datoBooleano.valor = formBooleano.getValorParaPlaca <> 0
                datosBooleanos.Add(datoBooleano)

            End If

        Next control

    End Sub
End Class
