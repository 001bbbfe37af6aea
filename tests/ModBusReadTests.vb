Imports clsModBusRead

''' <summary>
''' Frames composed and decoded by clsModBusRead. CRCs were worked out by hand with the Modbus
''' specification's bitwise CRC-16 (polynomial A001, start FFFF, low byte first on the line).
''' </summary>
Public Class ModBusReadTests

    <Fact>
    Public Sub LeerComponeLaTramaRtuConSuCrc()
        Dim mb As New ModBus1
        Assert.Equal(New Byte() {&H1, &H4, &H1, &H94, &H0, &H3, &HF0, &H1B}, mb.Leer(1, 404, 3, ModBus1.AreasModBus.x4, ModBus1.e_Protocolo.RTU))
    End Sub

    <Fact>
    Public Sub LeerEthernetLlevaCabeceraYElMismoCuerpoSinCrc()
        Dim mb As New ModBus1
        Dim trama = mb.Leer(1, 404, 3, ModBus1.AreasModBus.x4, ModBus1.e_Protocolo.Ethernet)
        Assert.Equal(New Byte() {0, 0, 0, 6, &H1, &H4, &H1, &H94, &H0, &H3}, trama.Skip(2).ToArray())
        Assert.Equal(BitConverter.ToUInt16(trama, 0), mb.UltimoTxCRC)
    End Sub

    <Fact>
    Public Sub DeviceIdentificationGuardaSoloLosTresBitsBajosDeSubId()
        Dim mb As New ModBus1
        Assert.Equal(New Byte() {&H1, &H2B, &HE, &H1, &H1, &H0, &H77, &H74}, mb.DeviceIdentification(1, 9, ModBus1.e_Protocolo.RTU))
    End Sub

    <Fact>
    Public Sub UnPackDecodificaRegistrosYCoils()
        Dim mb As New ModBus1
        mb.UnPack(New Byte() {&H1, &H4, &H4, &HFF, &HFE, &H1, &H2, &H2A, &H31}, 0, ModBus1.e_Protocolo.RTU)
        Assert.Equal(New Short() {-2, 258}, mb.Recibido)

        mb.UnPack(New Byte() {&H1, &H1, &H1, &H5, &H91, &H8B}, 0, ModBus1.e_Protocolo.RTU)
        Assert.Equal(New Short() {1, 0, 1, 0, 0, 0, 0, 0}, mb.Recibido)

        Dim antes = mb.Recibido
        mb.UnPack(New Byte() {&H1, &H4}, 0, ModBus1.e_Protocolo.RTU)
        Assert.Same(antes, mb.Recibido)
    End Sub

    <Fact>
    Public Sub BuscaEcoDevuelveLaPosicionOMenosUno()
        Dim r As Byte() = {9, 9, 1, 4, 1, &H94, 0, 3, 7}
        Assert.Equal(2, BuscaEco(r, New Byte() {1, 4, 1, &H94}, 0))
        Assert.Equal(-1, BuscaEco(r, New Byte() {1, 3}, 0))
        Assert.Equal(-1, BuscaEco(r, New Byte() {1, 4}, 3))
        Assert.Equal(-1, BuscaEco(r, New Byte() {7}, 20))
    End Sub

    <Fact>
    Public Sub Crc16CubreDeFirstByteHastaAntesDeNBytes()
        ' Bytes 2 to 7 of this buffer are the request of the first test.
        Dim r As Byte() = {9, 9, 1, 4, 1, &H94, 0, 3, 7}
        Assert.Equal(CUShort(&HF01B), New clsCRC16().CRC16(r, 8, 2))
        ' Without nBytes the frame ends with its own CRC, which is left out.
        Assert.Equal(CUShort(&HF01B), New clsCRC16().CRC16(New Byte() {1, 4, 1, &H94, 0, 3, &HF0, &H1B}))
    End Sub

End Class
