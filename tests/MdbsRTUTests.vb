Imports CommunicacionModbusRTU

''' <summary>MdbsRTU against the board stand-in on /dev/ttyUSB0 (slave id 1).</summary>
Public Class MdbsRTUTests

    ''' <summary>
    ''' conectado configures port and speed, sets the slave id and connects; each test disconnects
    ''' in a Finally. Writes by 06 and 16 are read back by 03 and 04, and a silent slave and address
    ''' 0 must raise set messages.
    ''' </summary>
    Private Shared Function conectado(Optional ByVal id As Integer = 1) As MdbsRTU
        Dim mdb As New MdbsRTU
        mdb.configurar("/dev/ttyUSB0", 9600)
        mdb.setPLCID(id)
        mdb.conectar()
        Return mdb
    End Function

    <Fact>
    Public Sub Comandos03y04LeenLoQueEscribieron06y16()
        Dim mdb = conectado()
        Try
            ' Sized for one value, yet the asserts expect as many values as were read, so the read
            ' commands hand back an array of the read length.
            Dim valores(0) As Short
            mdb.comando06(40, -300)
            ' Addresses 40 to 43 now hold -300, 7, -1 and 258, returned in that order by the read
            ' of four from 40.
            mdb.comando16(41, New Short() {7, -1, 258})
            mdb.comando04(40, valores, 4)
            Assert.Equal(New Short() {-300, 7, -1, 258}, valores)
            mdb.comando03(41, valores, 2)
            Assert.Equal(New Short() {7, -1}, valores)
        Finally
            mdb.desconectar()
        End Try
    End Sub

    <Fact>
    Public Sub UnaDireccionMayorA32767LlegaALaPlaca()
        Dim mdb = conectado()
        Try
            Dim valores(0) As Short
            mdb.comando06(40001, 123)
            mdb.comando16(40002, New Short() {4, 5})
            mdb.comando04(40001, valores, 3)
            Assert.Equal(New Short() {123, 4, 5}, valores)
        Finally
            mdb.desconectar()
        End Try
    End Sub

    <Fact>
    Public Sub EscrituraBitCambiaUnBitYConservaLosDemas()
        Dim mdb = conectado()
        Try
            Dim valor(0) As Short
            ' &H105 has bits 0, 2 and 8 set; setting bit 1 gives &H107 and clearing bit 8 leaves
            ' &H7.
            mdb.comando06(45, &H105)
            mdb.escrituraBit(45, 1, True)
            mdb.escrituraBit(45, 8, False)
            mdb.comando04(45, valor)
            Assert.Equal(&H7S, valor(0))
        Finally
            mdb.desconectar()
        End Try
    End Sub

    <Fact>
    Public Sub UnEsclavoMudoAgotaLosReintentos()
        Dim mdb = conectado(5)
        Try
            ' Slave 5 never answers, so both retries run out and the error names the command and
            ' the count.
            mdb.setReintentos(2)
            Dim valor(0) As Short
            Dim ex = Assert.ThrowsAny(Of Exception)(Sub() mdb.comando04(405, valor))
            Assert.Contains("Error en comando 04", ex.Message)
            Assert.Contains("Reintentos: 2", ex.Message)
        Finally
            mdb.desconectar()
        End Try
    End Sub

    <Fact>
    Public Sub LaDireccionCeroEsInvalida()
        Dim mdb = conectado()
        Try
            Dim ex = Assert.ThrowsAny(Of Exception)(Sub() mdb.comando06(0, 1))
            Assert.Contains("Dirección Modbus inválida", ex.Message)
        Finally
            mdb.desconectar()
        End Try
    End Sub

End Class
