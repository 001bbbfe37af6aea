''' <summary>
''' Reads the current parameter values back from the board and loads them into the main form's
''' parameter controls. leer runs ThreadTask on a background thread while the wait dialog blocks the
''' caller. ThreadTask applies the same code and programming-mode checks as ConfigurarPlaca.
''' obtieneDatos then walks the layout, issues one comando04 read per control and hands each result
''' to the control through setValorPLCAsync.
''' </summary>
Public Class LeerPlaca

    Private MDB As New CommunicacionModbusRTU.MdbsRTU
    Private formAguarde As New formAguarde
    Public mainForm As MainForm
    Private dats As List(Of DatosEnteros) = New List(Of DatosEnteros)

    Private trd As Threading.Thread

    Public Sub setMDB(ByRef MDB As CommunicacionModbusRTU.MdbsRTU)
        Me.MDB.desconectar()
        Me.MDB = MDB
    End Sub

    Public Sub setMainForm(ByRef mf As MainForm)
        Me.mainForm = mf
    End Sub

    Public Sub leer()

        trd = New Threading.Thread(AddressOf ThreadTask)

        trd.IsBackground = True
        trd.Start()
        Me.formAguarde.ShowDialog()

    End Sub


    Private Sub ThreadTask()
        Try

            MDB.conectar()

            Dim DataOut(0) As Short
            MDB.comando04(405, DataOut, 1)
            Dim codigo As Short = DataOut(0) \ 100

            If mainForm.PlacaSeleccionada.codigoPlaca <> codigo Then
                MsgBox("Placa errónea. Vuelva a detectarla", MsgBoxStyle.Critical)

            Else

                MDB.comando04(407, DataOut, 1)


                If DataOut(0) = enumModos.PROGRAMACION Then

                    ' Reads happen only after both checks pass. They run on this worker thread,
                    ' with one Modbus request per control.
                    obtieneDatos(mainForm.layoutParametros)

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

    Public Sub obtieneDatos(ByRef layout As TableLayoutPanel)

        For Each control In layout.Controls

            If control.GetType() = GetType(formSelectCondicional) Then

                Dim formSelectCondicional As formSelectCondicional = DirectCast(control, formSelectCondicional)

                Dim DatoEntero(0) As Short

                MDB.comando04(formSelectCondicional.direccionMemoria, DatoEntero, 1)

                formSelectCondicional.setValorPLCAsync(DatoEntero(0))

                ' Sub-parameters of a conditional are read after the conditional itself, in the
                ' same order ConfigurarPlaca writes them.
                obtieneDatos(formSelectCondicional.LayoutSubParametros)

            End If
            If control.GetType() = GetType(formNumerico) Then
                Dim formNumerico As formNumerico = DirectCast(control, formNumerico)

                If formNumerico.is32bits = False Then
                    Dim DatoEntero(0) As Short

                    MDB.comando04(formNumerico.direccionMemoria, DatoEntero, 1)
                    formNumerico.setValorPLCAsync(DatoEntero)
                Else
                    ' A 32-bit parameter reads two consecutive registers, low word first and then
                    ' high word, matching the layout ConfigurarPlaca writes. The whole array goes
                    ' to the control.
                    Dim DatoEntero(1) As Short

                    MDB.comando04(formNumerico.direccionMemoria, DatoEntero, 2)
                    formNumerico.setValorPLCAsync(DatoEntero)
                End If

            End If
            If control.GetType() = GetType(formSelect) Then
                Dim formSelect As formSelect = DirectCast(control, formSelect)

                Dim DatoEntero(0) As Short

                MDB.comando04(formSelect.direccionMemoria, DatoEntero, 1)
                formSelect.setValorPLCAsync(DatoEntero(0))

            End If
            If control.GetType() = GetType(formBooleano) Then
                Dim formBooleano As formBooleano = DirectCast(control, formBooleano)

                Dim DatoEntero(0) As Short

                MDB.comando04(formBooleano.direccionMemoria, DatoEntero, 1)
                ' BitConverter.GetBytes returns the register's low byte first on little-endian
                ' machines, and BitArray numbers bits from the lowest bit of the first byte. So
                ' index n is bit n of the register, e.g. 5 sets indexes 0 and 2. A bit outside 0
                ' to 15 throws and reaches the Catch.
                Dim bits As New Collections.BitArray(BitConverter.GetBytes(DatoEntero(0)))

                formBooleano.setValorPLCAsync(bits.Item(formBooleano.bit))

            End If

        Next control

    End Sub
End Class
