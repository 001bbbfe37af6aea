''' <summary>
''' Builds Modbus read requests, as 8-byte RTU frames ending in a CRC or as 12-byte frames behind a
''' 6-byte TCP-style header, and decodes read responses into Int16 values. Leer and
''' DeviceIdentification both go through PackRd, which records the frame length, its first three
''' bytes and its CRC, or the transaction number for Ethernet, in the module-level LC. UnPack fills
''' LC.Recibido, which the read-only properties expose. LC is shared by every instance, and New must
''' run before PackRd so that LC.UltimoTxParc has room for three bytes.
''' </summary>
Public Class ModBus1

    ''' <summary>
    ''' Values are positions, not function codes: PackRd maps x0 to x4 onto codes 1 to 4, and
    ''' Indefinido matches no case there, leaving the function byte at 0.
    ''' </summary>
    Public Enum AreasModBus
        Indefinido = -1
        x0 = 0
        x1 = 1
        x3 = 2
        x4 = 3
        DeviceIdent = &H2B
    End Enum

    Public Enum e_Protocolo
        RTU
        Ethernet
    End Enum

    ''' <summary>
    ''' Overlays one 8-byte block with fields of several widths; offsets step by one byte, so Short1
    ''' spans bytes 1-2 and Word1 spans bytes 1-4, read in machine byte order.
    ''' </summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Explicit)> _
    Public Structure Modelo_Union
        <Runtime.InteropServices.FieldOffset(0)> Dim Byte0 As Byte
        <Runtime.InteropServices.FieldOffset(1)> Dim Byte1 As Byte
        <Runtime.InteropServices.FieldOffset(2)> Dim Byte2 As Byte
        <Runtime.InteropServices.FieldOffset(3)> Dim Byte3 As Byte
        <Runtime.InteropServices.FieldOffset(4)> Dim Byte4 As Byte
        <Runtime.InteropServices.FieldOffset(5)> Dim Byte5 As Byte
        <Runtime.InteropServices.FieldOffset(6)> Dim Byte6 As Byte
        <Runtime.InteropServices.FieldOffset(7)> Dim Byte7 As Byte

        <Runtime.InteropServices.FieldOffset(0)> Dim Short0 As Int16
        <Runtime.InteropServices.FieldOffset(1)> Dim Short1 As Int16
        <Runtime.InteropServices.FieldOffset(2)> Dim Short2 As Int16
        <Runtime.InteropServices.FieldOffset(3)> Dim Short3 As Int16

        <Runtime.InteropServices.FieldOffset(0)> Dim uShrt0 As UInt16
        <Runtime.InteropServices.FieldOffset(1)> Dim uShrt1 As UInt16
        <Runtime.InteropServices.FieldOffset(2)> Dim uShrt2 As UInt16
        <Runtime.InteropServices.FieldOffset(3)> Dim uShrt3 As UInt16

        <Runtime.InteropServices.FieldOffset(0)> Dim Word0 As Int32
        <Runtime.InteropServices.FieldOffset(1)> Dim Word1 As Int32

        <Runtime.InteropServices.FieldOffset(0)> Dim uWord0 As UInt32
        <Runtime.InteropServices.FieldOffset(1)> Dim uWord1 As UInt32

        <Runtime.InteropServices.FieldOffset(0)> Dim Lng As Long
        <Runtime.InteropServices.FieldOffset(0)> Dim uLng As ULong

    End Structure

    Public ReadOnly Property CantidadRecibida() As Integer
        Get
            Return (LC.Recibido.Length)
        End Get
    End Property

    Public ReadOnly Property Recibido() As Int16()
        Get
            Return LC.Recibido
        End Get
    End Property

    Public ReadOnly Property UltimoTxCRC() As UInt16
        Get
            Return LC.UltimoTxCRC
        End Get
    End Property

    Public ReadOnly Property UltimoTxLen() As Integer
        Get
            Return LC.UltimoTxLen
        End Get
    End Property

    Public ReadOnly Property UltimoTxParc() As Byte()
        Get
            Return LC.UltimoTxParc
        End Get
    End Property

    '   Devuelve lista de datos a transmitir para leer del esclavo o maestro remoto
    Public Function Leer(ByVal ID As Byte, _
                            ByVal Direc As UInt16, _
                            ByVal Cant As UInt16, _
                            ByVal Areas As AreasModBus, _
                            ByVal Protocolo As e_Protocolo) As Byte()

        Return PackRd(ID, Direc, Cant, Areas, Protocolo)

    End Function

    ''' <summary>
    ''' PackRd keeps only the low three bits of SubId as the object id, so SubId 10 gives 2.
    ''' </summary>
    Public Function DeviceIdentification(ByVal ID As Byte, _
                            ByVal SubId As UInt16, _
                            ByVal RtuEth As e_Protocolo) As Byte()

        Return PackRd(ID, SubId, 0, AreasModBus.DeviceIdent, RtuEth)

    End Function

    '   Compone el mensaje para leer
    Private Function PackRd(ByVal Id As Byte, _
                            ByVal Direc As UInt16, _
                            ByVal Cant As UInt16, _
                            ByVal Area As AreasModBus, _
                            ByVal Protocolo As e_Protocolo) As Byte()

        Dim BV(7) As Byte
        Dim St As Int32

        Dim CV() As Byte
        Dim CRC As UInt16

        If Protocolo = e_Protocolo.Ethernet Then
            ' Ethernet grows the frame to 12 bytes and shifts each field by St = 6, leaving bytes
            ' 0 to 5 for the header written below.
            ReDim BV(11)
            St = 6
        End If

        BV(0 + St) = Id                                 'Esclavo

        CV = BitConverter.GetBytes(Direc)
        BV(2 + St) = CV(1)                              'Direccion del primer registro. MSB
        BV(3 + St) = CV(0)                              'Direccion del primer registro. LSB

        ' The high count byte is always 0 and Cant keeps only its low 8 bits, so a count of 300
        ' goes out as 44.
        BV(4 + St) = 0                                  'Num de registros a leer. MSB. Siempre 0 con limitacion 0-255
        BV(5 + St) = CType(Cant And &HFF, Byte)         'Num de registros a leer. LSB

        Select Case Area
            Case AreasModBus.x0                         'Coils
                BV(1 + St) = &H1S
            Case AreasModBus.x1                         'Discrete inputs
                BV(1 + St) = &H2S
            Case AreasModBus.x3                         'Holding registers
                BV(1 + St) = &H3S
            Case AreasModBus.x4                         'Input registers
                BV(1 + St) = &H4S
            Case AreasModBus.DeviceIdent                'Device identification
                BV(1 + St) = &H2B
                BV(2 + St) = &HE
                BV(3 + St) = &H1S
                BV(4 + St) = CType(7 And Direc, Byte)
        End Select
        Dim C16 As New clsCRC16
        If Protocolo = e_Protocolo.Ethernet Then
            ' The millisecond (0 to 999) becomes the transaction number and is stored as
            ' UltimoTxCRC in place of a CRC; bytes 4-5 give a length of 6, covering the unit id,
            ' the function code and four data bytes.
            CV = BitConverter.GetBytes(Now.Millisecond)
            CRC = BitConverter.ToUInt16(CV, 0)
            BV(0) = CV(0)
            BV(1) = CV(1)
            BV(2) = 0
            BV(3) = 0
            BV(4) = 0
            BV(5) = 6
        Else
            ' The CRC covers indices 0 to 5 and is written high byte first, as CRC16 returns it.
            CRC = C16.CRC16(BV, 6)
            BV(7) = CType(CRC And &HFF, Byte)
            BV(6) = CType((CRC >> 8) And &HFF, Byte)
        End If

        LC.UltimoTxCRC = CRC
        ' For Ethernet these three bytes are header bytes, not the slave id and function code.
        Array.Copy(BV, LC.UltimoTxParc, 3)
        LC.UltimoTxLen = BV.Length

        Return BV


    End Function

    ''' <summary>
    ''' Two bytes per register, e.g. 10 registers give 20.
    ''' </summary>
    Private Function Prediccion4x(ByVal nPoints As Byte) As Byte  'funcion
        Return CType(nPoints * 2, Byte)
    End Function

    ''' <summary>
    ''' Bits are rounded up to whole bytes: 10 points give n1 = 1, and 8 &lt; 10 makes it 2.
    ''' </summary>
    Private Function Prediccion0x(ByVal nPoints As Byte) As Byte  'funcion
        Dim n1 As Byte
        n1 = CType(nPoints \ 8, Byte)
        If n1 * 8 < nPoints Then Return CType(n1 + 1, Byte) Else Return n1
    End Function

    '   Desempaqueta una lista de bytes recibidos
    Public Sub UnPack(ByVal R() As Byte, ByVal St As Int32, ByVal Protocolo As e_Protocolo)

        Dim Ext() As Byte
        Dim j As Int32                                  'Indice desde un mensaje maestro
        Dim i As Int32                                  'Contador mensaje recibido
        Dim L As Int32                                  'Cuantos bytes con significado son
        Dim nBits As Int32                              'Cuantos bits se reciben
        Dim B As Int32                                  'Contador de bits
        Dim P As Int32                                  'Contador de bytes

        ReDim Ext(1)

        If Protocolo = e_Protocolo.Ethernet Then
            ' Skipping the 6-byte header makes R(St) the unit id in both protocols.
            St += 6
        End If
        ' On a too-short frame, or on a function code not handled below, LC.Recibido keeps its
        ' previous contents.
        If St < 0 OrElse St + 3 > R.Length Then Exit Sub
        Select Case R(St + 1)
            Case &H1S, &H2S                               'Respuesta a lectura de coils o entradas discretas
                ' Capping the declared byte count at the bytes present keeps the bit loop inside
                ' R; every bit of every byte is unpacked, so the count is a multiple of 8.
                L = Math.Min(CInt(R(St + 2)), R.Length - St - 3)
                nBits = L * 8
                ReDim LC.Recibido(nBits - 1)
                j = 0
                B = 0
                P = 3
                For i = 0 To nBits - 1
                    ' Bits come out least significant first: 0x05 yields 1, 0, 1, 0, 0, 0, 0, 0.
                    ' The shift alters the caller's R.
                    LC.Recibido(j) = CType(R(St + P) And &H1, Int16)
                    R(St + P) = R(St + P) >> 1
                    B += 1
                    If B = 8 Then
                        B = 0
                        P += 1
                    End If
                    j += 1
                Next i
            Case &H3S, &H4S                            'Respuesta a lectura de registros
                L = Math.Min(CInt(R(St + 2)), ((R.Length - St - 3) \ 2) * 2)
                ReDim LC.Recibido(L \ 2 - 1)
                j = 0
                For i = 0 To L - 1 Step 2
                    ' Registers arrive high byte first; the swap lets BitConverter read them on a
                    ' little-endian machine, e.g. 0x01 0x2C gives 300 and 0xFF 0xFF gives -1.
                    Ext(0) = R(St + 4 + i)
                    Ext(1) = R(St + 3 + i)
                    LC.Recibido(j) = BitConverter.ToInt16(Ext, 0)
                    j += 1
                Next i
            Case &H6S
                Debug.Print("1")
        End Select

    End Sub

    Public Sub New()

        ReDim LC.UltimoTxParc(2)

    End Sub


End Class
