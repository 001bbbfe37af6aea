' Identifies the board on the serial port and selects it in the main form. detectar starts
' ThreadTask in the background and blocks in the wait dialog until the task closes it. ThreadTask
' reads the firmware, code and mode registers and looks the code up in the main form's board list.
' It then shows either the matched board's details or the raw values for an unknown code, and
' disconnects and closes the dialog on both the normal and the error path.
Imports System.Threading
Public Class DetectarPlaca

    Private MDB As New CommunicacionModbusRTU.MdbsRTU
    Private formAguarde As New formAguarde
    Private formErrorComunicacion As New ErrorComunicacion
    Private mainForm As MainForm
    Private trd As Threading.Thread

    Public Sub setMDB(ByRef MDB As CommunicacionModbusRTU.MdbsRTU)
        MDB.desconectar()

        Me.MDB = MDB

    End Sub

    Public Sub setMainForm(ByRef mf As MainForm)
        Me.mainForm = mf
    End Sub

    Public Sub detectar()

        trd = New Threading.Thread(AddressOf ThreadTask)

        trd.IsBackground = True

        trd.Start()


        Me.formAguarde.ProgressBar1.Maximum = 100

        Me.formAguarde.ShowDialog()

    End Sub


    Private Sub ThreadTask()


        Try
            Dim noEncontrada As Boolean = True

            Dim DataOut(0) As Short
            Dim firmware As Short
            Dim codigo As Short
            Dim version_impreso As Short

            MDB.conectar()

            MDB.comando04(406, DataOut, 1)
            firmware = DataOut(0)

            ' Dividing by 100 as a Double gives the displayed firmware version, e.g. 123 becomes
            ' 1.23. G7 with the invariant culture prints it with a dot.
            Dim firmwareF As Double = firmware / 100

            MDB.comando04(405, DataOut, 1)
            codigo = DataOut(0) \ 100
            ' The remainder of register 405 after the code is the printed version, e.g. 1203 gives
            ' code 12 and version 3.
            version_impreso = DataOut(0) - (codigo * 100)

            Dim DatosPlaca As String = "Código de placa: " & codigo

            Dim DatosVersion As String = "Versión Impreso: " & version_impreso
            DatosVersion = DatosVersion & Chr(13) & "Versión Firmware: " & firmwareF.ToString("G7", Globalization.CultureInfo.InvariantCulture)


            Dim DataOut2(0) As Short

            Dim modo As String = "Modo: "

            MDB.comando04(407, DataOut2, 1)

            If DataOut2(0) = enumModos.PROGRAMACION Then
                modo = Chr(13) + modo + "PROGRAMACION"
            Else
                modo = Chr(13) + modo + "RUN"
            End If

            For Each placa In mainForm.proc.ListaDePlacas

                ' Only the first board whose code matches is reported and selected, because Exit
                ' For stops the search.
                If placa.codigoPlaca = codigo Then
                    noEncontrada = False

                    MsgBox("Placa detectada" + vbCr + "Nombre: " + placa.etiquetaTitulo + vbCr + "Descripción: " + placa.descripcion + vbCr + vbCr + "Versión Impreso: " + version_impreso.ToString + vbCr + "Versión Firmware: " + firmwareF.ToString("G7", Globalization.CultureInfo.InvariantCulture) + vbCr + modo, MsgBoxStyle.Information, "Detección de placa")

                    mainForm.SeleccionaPorIdentificadorAsync(placa.codigoPlaca)

                    Exit For
                End If

            Next

            ' With no match, the raw code, versions and mode are shown so that the board can be
            ' picked by hand.
            If noEncontrada = True Then

                MsgBox("PLACA DESCONOCIDA" + vbCr + "Seleccione la placa manualmente de la lista." + vbCr + modo + vbCr + DatosPlaca + vbCr + DatosVersion, MsgBoxStyle.Exclamation, "Detección de placa")

            End If


            MDB.desconectar()

            Me.formAguarde.cerrarAsync()

        Catch ex As Exception

            MsgBox("¿LA PLACA SE ENCUENTRA CONECTADA EN EL PUERTO SERIE" + Chr(13) + " DE LA PC CORRECTO Y EN MODO PROGRAMACION?" + Chr(13) + Chr(13) + "Error al ejecutar proceso" + Chr(13) + ex.Message, MsgBoxStyle.Critical, "Error de comunicación")
            MDB.desconectar()
            Me.formAguarde.cerrarAsync()

        End Try

    End Sub

End Class
