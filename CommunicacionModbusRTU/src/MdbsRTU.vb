Imports System.Text
Imports System.IO.Ports
Imports System.Windows.Forms

''' <summary>
''' Modbus RTU master over one SerialPort. Callers pass 1-based register addresses, which are sent
''' 0-based. Every command retries on any exception up to the configured count, then throws a
''' message that carries the attempt count.
''' </summary>
Public Class MdbsRTU
    'modificada para trabajar con target 1214

    '//******************************************************************************
    ' Descripción del problema:
    ' Los driver no tienen un transparencia respecto de la operación en si y se 
    ' se pierde la Dirección Ecuacional o se usa directamente la Modbus con el
    ' correspondiente offset
    ' La cantidad de valores a leer en el mapa debe estar limitado y configurable
    '
    ' Que se va a hacer?
    ' Se corrijo la FIFO, se ordena las asignaciones, no se harán los cambio de 
    ' offset ya que depende de cada driver saber como se comunica dentro de su 
    ' propio dispositivo
    '
    ' Como se va a hacer?
    ' Se crea un clasMdfImgElectronicaPLCCOMM que toma atributos del
    ' clasEditorLogiaPLC (que se elimina del proyecto) para ello se debe:
    ' Modificar la asignación de la lista de posiciones y que lo haga la FIFO
    ' Modificar la salida para que sea por cote de energía y no por función
    ' Modificar la entrada para que sea por agrupamiento de Boolean y no por SW
    '//******************************************************************************

    'enum de los posibles errores que se puedend generar---------------------------------------------
    Public Delegate Sub FallaModbusRTUEventHandler(ByVal Reason As Integer, ByVal e As String)
    '----------------------------------------------------------------------------------------------

    'Variables Globales----------------
    Event FallaModbusRTU As FallaModbusRTUEventHandler

    Public version As String = My.Application.Info.Version.ToString
    Private WithEvents COM As New System.IO.Ports.SerialPort
    Private reintentos As Integer = 3
    Private contadorFallas As Integer = 0
    Private PLCID As Integer = 1
    ''' <summary>
    ''' Milliseconds. This is both the wait for the first reply byte and the silence that marks the
    ''' end of a reply.
    ''' </summary>
    Private readTimeOut As Integer = 100
    Private CRC As New clsCRC16

    Public Function setReadTimeOut(ByVal v As Integer)
        readTimeOut = v
        Return Nothing
    End Function

    Public Function getReadTimeOut() As Integer
        Return readTimeOut
    End Function

    Public Function setPLCID(ByVal id As Integer)
        PLCID = id
        Return Nothing
    End Function

    Public Function getPLCID() As Integer
        Return PLCID
    End Function

    ''' <summary>
    ''' Stored as n-1 because the retry test is "contadorFallas &lt;= reintentos". For n = 3 it
    ''' stores 2, so a command retries while the counter is 0, 1 and 2: three retries after the
    ''' first attempt. The field default of 3 bypasses this and gives four retries, and
    ''' getReintentos then reports 4.
    ''' </summary>
    Function setReintentos(ByVal reintentos As Integer)
        Me.reintentos = reintentos - 1
        Return Nothing
    End Function

    Function getReintentos()
        Return reintentos + 1
    End Function

    ''' <summary>
    ''' Applies the settings only while the port is closed; on an open port the call changes
    ''' nothing. A stopBit or paridad value not listed here keeps the port's previous setting.
    ''' </summary>
    Function configurar(ByVal puerto As String, ByVal velocidad As Integer, Optional ByVal stopBit As Integer = 1, Optional ByVal paridad As String = "None")


        If COM.IsOpen = False Then
            COM.PortName = puerto

            If stopBit = 0 Then COM.StopBits = IO.Ports.StopBits.None
            If stopBit = 1 Then COM.StopBits = IO.Ports.StopBits.One
            If stopBit = 2 Then COM.StopBits = IO.Ports.StopBits.Two

            If paridad.Equals("None") Then COM.Parity = IO.Ports.Parity.None
            If paridad.Equals("Even") Then COM.Parity = IO.Ports.Parity.Even
            If paridad.Equals("Odd") Then COM.Parity = IO.Ports.Parity.Odd

            COM.BaudRate = velocidad
            COM.Handshake = IO.Ports.Handshake.None

            COM.ReadBufferSize = 600
            COM.WriteBufferSize = 260

            COM.DtrEnable = True
        End If

        Return Nothing
    End Function

    Function conectar()
        Try
            COM.Open()
        Catch ex As Exception
            Throw New Exception("No se puede abrir el puerto de comunicación." & vbNewLine & ex.Message)
        End Try

        Return Nothing
    End Function

    Function desconectar()

        Try
            COM.Close()
        Catch ex As Exception
            Throw New Exception("No se pudo cerrar el puerto de comunicación" & vbNewLine & ex.Message)
        End Try
        Return Nothing
    End Function



    '--------------------------------------------------------------------------------------------------------

    Private Sub consulta(ByRef tx() As Byte, ByRef rx() As Byte)

        ' The caller must pass rx as a one-element array; it grows by one byte per read. A reply
        ' ends when no byte arrives for readTimeOut ms, so every exchange lasts at least that long
        ' after the last byte.
        Try

            If COM.IsOpen Then
                COM.Write(tx, 0, tx.Length) 'envío el frame tx
                COM.ReadTimeout = readTimeOut


                ' ReadTimeout also applies to this read. A silent slave raises TimeoutException
                ' here while rx still has length 1.
                rx(0) = COM.ReadByte() 'espera a que llegue el primer byte y lo recoge sin asomo de error de time out

                'Recojo los datos del buffer hasta que de TimeOut y continuo
                Do While True
                    ' The slot is allocated before the read, so the timeout that ends the loop
                    ' leaves one trailing zero byte in rx. The length checks in comando04 and
                    ' comando03 count it.
                    ReDim Preserve rx(rx.Length)
                    rx(rx.Length - 1) = COM.ReadByte() 'espera a que llegue el siguiente y si no llega dispara el error time out

                Loop

            Else
                ' A closed port is opened and the same frame is sent again. A failure to open
                ' propagates to the command's retry logic.
                conectar()
                consulta(tx, rx)
            End If


        Catch ex As System.TimeoutException
            ' A length of 3 or less means at most two bytes arrived. Longer partial replies are
            ' returned, and the caller checks their length.
            If rx.Length <= 3 Then
                Throw New Exception("Error en la respuesta")
            End If
        End Try

    End Sub
    'como la funcion utilizada para hablar con el puerto serie (writeadta) no me respeta la interfaz de dialogo de un protocolo RS485, hay que hacer que me quite el eco que genera la salida de mensajes por el BUS (no hay lecturas disponibles)


    Private Sub corrijoEco(ByRef eco() As Byte, ByRef paquete() As Byte)

        ' Drops the first eco.Length bytes, the echoed request, and keeps the rest in order. For
        ' example, a 20-byte paquete with an 8-byte eco keeps its last 12 bytes.
        Array.Reverse(paquete)
        ReDim Preserve paquete(paquete.Length - eco.Length - 1)
        Array.Reverse(paquete) 'hasta acá devuelvo el paquete a la inversa  y lo dejo listo para tomarle el CRC

    End Sub

    Private Sub verificoExcepcion(ByRef paquete() As Byte)
        Dim longMinMsjExept As Integer = 6
        If paquete.Length <= longMinMsjExept Then
            If paquete(2) = 1 Then Throw New Exception("Función Ilegal") 'el modbus no entiende el tipo o función que le pido
            If paquete(2) = 2 Then Throw New Exception("Dirección Ilegal") 'o el mapa no lo tengo disponible
            If paquete(2) = 3 Then Throw New Exception("Dato Ilegal") 'el tipo de dato no lo tengo disponible
        End If
    End Sub


    ''' <summary>
    ''' Function 06, write single register. The reply is not parsed; any reply that consulta returns
    ''' counts as success.
    ''' </summary>
    Sub comando06(ByVal dir As UShort, ByVal val As Short)

        'esta funcion debe eliminar el DRIVER de la referencia ecuacional antes de mandar el comando
        'Esta función verifica la longitud del rx 
        'y que en la segunda posición del mismo se encuentre el numero osea el 06
        '----------------------------------------------------------------------------------------------
        Dim h, l As Byte
        ' Retries reuse this value because checkDireccion decrements dir in place. Passing dir
        ' again would shift the address a second time.
        Dim dirOriginal As UShort = dir
        Try

            checkDireccion(dir) 'chequeo que la dir este bien y, ya habiendo hecho la corrección ecuacional, la guardo en la misma variable que me paso

            Dim rx(), tx() As Byte
            ReDim tx(5)

            Int16HL(PLCID, l, h) 'tomo la veriable y la separo en sus bytes alto y bajo(l y h related to longword select from PLC)
            ' Only the low byte of PLCID goes out as the slave address, so 257 is sent as 1.
            tx(0) = l
            tx(1) = &H6
            ' The address and the value travel high byte first.
            Int16HL(dir, l, h) 'separo la dirección a enviar
            tx(2) = h
            tx(3) = l
            Int16HL(val, l, h) 'separo el valor a enviar
            tx(4) = h
            tx(5) = l

            CRC.agregaCRC(tx)

            ReDim rx(0)
            consulta(tx, rx)

            If rx.Length <= 0 Then
                Throw New Exception("Error de comando 06")
            End If
            contadorFallas = 0

        Catch ex As Exception

            ' Any failure recurses with the same arguments. contadorFallas belongs to the instance
            ' and is shared by all commands; it resets to 0 on success and before the final throw.
            If contadorFallas <= reintentos Then
                contadorFallas += 1
                comando06(dirOriginal, val)
            Else
                Dim i As Integer = contadorFallas
                contadorFallas = 0
                Throw New Exception("Driver Modbus RTU, Error en comando 06" & vbNewLine & "Reintentos: " & i.ToString & vbNewLine & ex.Message)
            End If


        End Try

    End Sub

    'Si alguna vez se analiza la respuesta del modbus me va a tirar una excepcion que va a ser el error respective.
    'mientras tanto esto no está implementado.

    Sub comando16(ByVal dir As UShort, ByRef val() As Short)

        'esta función excitaaa y luego verifica la longitud del rx 
        'y que en la segunda posición del mismo se encuentre el numero osea el 04
        '---------------------------------------------------------------------------------------------------------------
        Dim h, l As Byte
        Dim dirOriginal As UShort = dir
        Try

            checkDireccion(dir)

            Dim rx(), tx() As Byte
            ' Sized for 7 + 2n bytes: slave, function, address (2), count (2), byte count, then
            ' the data. For three values that is tx(12), 13 bytes.
            ReDim tx(6 + val.Count * 2) '6 bytes de la trama + la cant de shorts x 2 + CRC (2 bytes)
            Int16HL(PLCID, l, h) 'tomo la veriable y la separo en sus bytes alto y bajo(l y h related to word select from PLC)
            tx(0) = l
            tx(1) = &H10
            Int16HL(dir, l, h) 'separo la longitud de valores en h y l
            tx(2) = h
            tx(3) = l
            Int16HL(val.Count, l, h) 'separo la longitud de valores en h y l
            tx(4) = h
            tx(5) = l
            Int16HL(val.Count * 2, l, h) 'cantidad de bytes a seguir x 2
            tx(6) = l

            ' Data starts at tx(7), two bytes per value, high byte first. Value 0 goes to tx(7)
            ' and tx(8).
            For i As Integer = 0 To val.Count - 1
                Int16HL(val(i), l, h)
                tx(6 + i * 2 + 1) = h
                tx(6 + i * 2 + 2) = l
            Next

            CRC.agregaCRC(tx)
            ReDim rx(0)
            consulta(tx, rx)

            If rx.Length <= 0 Then
                Throw New Exception("Error de comando 16")
            End If

            contadorFallas = 0

        Catch ex As Exception

            If contadorFallas <= reintentos Then
                contadorFallas += 1
                comando16(dirOriginal, val)
            Else
                Dim i As Integer = contadorFallas
                contadorFallas = 0
                Throw New Exception("Driver Modbus RTU, Error en comando 16" & vbNewLine & "Reintentos: " & i.ToString & vbNewLine & ex.Message)
            End If


        End Try

    End Sub

    ''' <summary>
    ''' Function 04, read input registers. val is replaced by a new array of cantidad elements, so
    ''' its incoming size does not matter.
    ''' </summary>
    Sub comando04(ByVal dir As UShort, ByRef val() As Short, Optional ByVal cantidad As UShort = 1)

        'en el comando 4 debo sacar el eco ya que esto está en RS485 y me obtiene hasta lo que se ha tomado del valor a leer
        'esta funcion, debe eliminar el DRIVER de la referencia ecuacional antes de mandar el comando
        'Esto significa que aunque en la trama viaje el primer offset de lectura de datos hasta la cantidad de datos a leer
        'sólo me interesa la cantidad de datos que se van a devolver
        'La cantidad de datos a leer debe estar acotada por los límites del driver. 
        'Esta función debe devolver en la variable val el arreglo de shorts que necesito leer del Modbus
        '-------------------------------------------------------------------------------------------------------------------------
        Dim h, l As Byte
        Dim dirOriginal As UShort = dir
        Try
            'Chequeamos la direccion del driver en el PLC
            checkDireccion(dir)

            Dim tx() As Byte
            ReDim tx(5)
            'Formamos la trama a enviar
            Int16HL(PLCID, l, h) 'tomo la veriable y la separo en sus bytes alto y bajo(l y h related to word select from PLC)
            tx(0) = l
            tx(1) = &H4

            Int16HL(dir, l, h) 'separo la longitud de valores en h y l
            tx(2) = h
            tx(3) = l
            Int16HL(cantidad, l, h) 'separo la longitud de valores en h y l
            tx(4) = h
            tx(5) = l

            CRC.agregaCRC(tx)

            Dim rx() As Byte
            ReDim rx(0)
            consulta(tx, rx)

            ' Expected rx length: slave, function, byte count, 2 per register, 2 CRC, plus
            ' consulta's trailing zero. For cantidad 2 that is 10. A longer rx is treated as the
            ' echo followed by the reply.
            Dim longi As Integer = 6 + cantidad * 2
            If rx.Length > longi Then corrijoEco(tx, rx)
            If rx.Length < longi Then Throw New Exception("longitud RX corta")

            ReDim val(cantidad - 1)
            Dim idx As Integer = 0
            Dim base As Integer = 3
            For Each v As Short In val
                ' Register data starts at rx(3), high byte first. idx 2 reads rx(7) and rx(8).
                base = 3 + idx * 2 'cantidad de variables x 2 + base
                HLInt16(val(idx), rx(base + 1), rx(base)) 'devuelvo un int con el h segido del l
                idx += 1
            Next

            contadorFallas = 0

        Catch ex As Exception
            If contadorFallas <= reintentos Then
                contadorFallas += 1
                comando04(dirOriginal, val, cantidad)
            Else
                Dim i As Integer = contadorFallas
                contadorFallas = 0
                Throw New Exception("Driver Modbus RTU, Error en comando 04" & vbNewLine & "Reintentos: " & i.ToString & vbNewLine & ex.Message)
            End If

        End Try

    End Sub
    'para leer a partir del 0000 debe poner el 0001 de 4 digitos hex ó +1 de 5 digitos decimal.

    Sub comando03(ByVal dir As UShort, ByRef val() As Short, Optional ByVal cantidad As UShort = 1)
        'Esta funcion hace un comando 3
        Dim h, l As Byte
        ' Same framing and parsing as comando04, but with function 03, read holding registers.
        Dim dirOriginal As UShort = dir

        Try
            checkDireccion(dir)

            Dim tx() As Byte
            ReDim tx(5)
            Int16HL(PLCID, l, h) 'tomo la veriable y la separo en sus bytes alto y bajo(l y h related to word select from PLC)
            tx(0) = l
            tx(1) = &H3

            Int16HL(dir, l, h) 'separo la longitud de valores en h y l
            tx(2) = h
            tx(3) = l
            Int16HL(cantidad, l, h) 'separo la longitud de valores en h y l
            tx(4) = h
            tx(5) = l

            CRC.agregaCRC(tx)

            Dim rx() As Byte
            ReDim rx(0)
            consulta(tx, rx)

            Dim longi As Integer = 6 + cantidad * 2
            If rx.Length > longi Then corrijoEco(tx, rx)
            If rx.Length < longi Then Throw New Exception("longitud RX corta")

            ReDim val(cantidad - 1)
            Dim idx As Integer = 0
            Dim base As Integer = 3
            For Each v As Short In val
                base = 3 + idx * 2
                HLInt16(val(idx), rx(base + 1), rx(base))
                idx += 1
            Next

            contadorFallas = 0

        Catch ex As Exception


            ' Unlike the other commands, a message box is shown after each retry, once the nested
            ' call returns normally. On a UI thread it blocks until it is dismissed.
            If contadorFallas <= reintentos Then
                contadorFallas += 1
                'llamada re recursiva para reintento 
                comando03(dirOriginal, val, cantidad)
                'mensaje que indica que hubo error de comunicación en driver
                MessageBox.Show("Error de comunicacion" & ex.Message)

            Else
                Dim i As Integer = contadorFallas
                contadorFallas = 0
                Throw New Exception("Driver Modbus RTU, Error en comando 04" & vbNewLine & "Reintentos: " & i.ToString & vbNewLine & ex.Message)
            End If

        End Try

    End Sub


    ''' <summary>
    ''' Sets one bit of a register by reading it with comando04 and writing it back with comando06.
    ''' These are two separate transactions, so any change the device makes to other bits in between
    ''' is overwritten.
    ''' </summary>
    Sub escrituraBit(ByVal direccionModbus As UShort, ByVal bit As UShort, ByVal estado As Boolean)
        'No se implementó la lectura de varios bits. es decir se podría escribir un solo bit en un comando y no se pide en el comando cuáles escribir.
        'a pesar de ello existe una función que se llama READ COIL STATUS que con la dirección del primer coil y la cantidad de coils a leer me devuelve en cada byte los estados de c/32 coils (192 bits)
        Dim val(0) As Short
        Me.comando04(direccionModbus, val)
        ' BitConverter uses the machine's byte order; on little-endian hardware bit 0 is the least
        ' significant bit. A bit outside 0..15 throws.
        Dim valBits As New BitArray(BitConverter.GetBytes(val(0)))

        If valBits(bit) <> estado Then 'si son iguales NO hago nada
            valBits(bit) = estado 'escribo el nuevo valor
            ' CopyTo fills the first two of the three bytes, and ToInt16 reads only those. For
            ' example, 5 with bit 1 set becomes 7.
            Dim rtdo(2) As Byte
            valBits.CopyTo(rtdo, 0)
            val(0) = BitConverter.ToInt16(rtdo, 0)
            comando06(direccionModbus, val(0))

        End If
    End Sub




    ''' <summary>
    ''' l receives the low byte and h the high byte. 0x1234 gives l = &amp;H34 and h = &amp;H12.
    ''' Taken as an Integer, so a Short value and a UShort address above 32767 both fit.
    ''' </summary>
    Private Function Int16HL(ByVal val As Integer, ByRef l As Byte, ByRef h As Byte)
        'uso este bloque para separar un integer de 16 byte en dos byte con el LS byte segudiod del MS byte
        l = CByte(val And &HFF) 'tomo los 8 bits menos significativos
        h = CByte((val And &HFF00) >> 8) 'tomo los 8 bits mas significativos y los paso a discreto
        Return Nothing
    End Function


    ''' <summary>
    ''' Rebuilds h * 256 + l as a signed Short. h = &amp;H12, l = &amp;H34 gives 0x1234; h =
    ''' &amp;HFF, l = &amp;HFE gives -2.
    ''' </summary>
    Private Function HLInt16(ByRef val As Short, ByVal l As Byte, ByVal h As Byte)
        val = 0
        val = val Xor h
        val = val << 8
        val = val Xor l

        Return Nothing
    End Function

    ''' <summary>
    ''' Converts the 1-based address to the 0-based one sent on the wire, in place (1 becomes 0). An
    ''' address of 0 cannot be decremented as a UShort; with overflow checks on, that failure is
    ''' reported as "Dirección Modbus inválida".
    ''' </summary>
    Private Function checkDireccion(ByRef dir As UShort)

        Try
            dir -= 1 'disminuyo el valor recibido para comenzar a contar de 0 con el mapa modbus.  

        Catch ex As Exception
            Throw New Exception("Dirección Modbus inválida")
        End Try

        Return Nothing
    End Function

End Class
