Imports System.IO.Ports
Imports clsModBusRead
Imports CommunicacionModbusRTU

''' <summary>
''' Reads registers 405 to 407 of the board on /dev/ttyUSB0 with each library.
''' </summary>
Module Program

    ''' <summary>
    ''' Gives space-separated hex pairs, for example bytes 1 and 171 give "01 AB".
    ''' </summary>
    Private Function hex(ByVal trama() As Byte) As String
        Return BitConverter.ToString(trama).Replace("-", " ")
    End Function

    Sub Main(ByVal args() As String)
        ' The first argument, when given, replaces the default port.
        Dim puerto As String = If(args.Length > 0, args(0), "/dev/ttyUSB0")

        ' clsModBusRead composes and decodes the frames; it takes wire addresses (register 405 is 404).
        Dim mb As New ModBus1
        Dim pedido() As Byte = mb.Leer(1, 404, 3, ModBus1.AreasModBus.x4, ModBus1.e_Protocolo.RTU)
        Console.WriteLine("RTU:      " & hex(pedido))
        Console.WriteLine("Ethernet: " & hex(mb.Leer(1, 404, 3, ModBus1.AreasModBus.x4, ModBus1.e_Protocolo.Ethernet)))
        Console.WriteLine("DeviceId: " & hex(mb.DeviceIdentification(1, 1, ModBus1.e_Protocolo.RTU)))

        Dim com As New SerialPort(puerto, 9600)
        com.ReadTimeout = 200
        com.Open()
        com.Write(pedido, 0, pedido.Length)
        Dim respuesta As New List(Of Byte)
        Try
            ' The reply has no length check here: bytes are read until none arrives for 200 ms,
            ' and the TimeoutException ends the loop.
            Do
                respuesta.Add(CByte(com.ReadByte()))
            Loop
        Catch ex As TimeoutException
        End Try
        com.Close()
        Console.WriteLine("Respuesta: " & hex(respuesta.ToArray()))
        mb.UnPack(respuesta.ToArray(), 0, ModBus1.e_Protocolo.RTU)
        Console.WriteLine("ModBus1 405-407: " & String.Join(", ", mb.Recibido))

        ' CommunicacionModbusRTU is the master: 1-based registers, frames and retries inside.
        Dim mdb As New MdbsRTU
        mdb.configurar(puerto, 9600)
        mdb.conectar()
        Dim valores(0) As Short
        mdb.comando04(405, valores, 3)
        Console.WriteLine("comando04 405-407: " & String.Join(", ", valores))
        mdb.comando03(405, valores, 3)
        Console.WriteLine("comando03 405-407: " & String.Join(", ", valores))
        ' Writes 1234 to register 20 and sets bit 2 of register 22, then reads 20 to 22 back to
        ' show both writes.
        mdb.comando06(20, 1234)
        mdb.escrituraBit(22, 2, True)
        mdb.comando04(20, valores, 3)
        Console.WriteLine("comando06 20 = 1234, escrituraBit 22.2: " & String.Join(", ", valores))
        mdb.desconectar()
    End Sub

End Module
