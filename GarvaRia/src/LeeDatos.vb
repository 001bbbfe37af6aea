Imports System.Threading

Public Class LeeDatos
    Dim modbus As New CommunicacionModbusRTU.MdbsRTU


    Public layoutValInstantanos As TableLayoutPanel
    Public layoutGraficas As TableLayoutPanel
    'Con todas las variables
    Public paquetesDatos As New List(Of PaqueteDatos)

    'Para escritura
    Public bufferEscritura As New List(Of PaqueteDatos)

    'Buffer temporales
    Public paquetesLecturaTemporal As New List(Of PaqueteDatos)
    Public leePaqueteDatosBool As Boolean = False
    Public paquetesEscrituraTemporal As New List(Of PaqueteDatos)
    Public escribePaqueteDatosBool As Boolean = False

    'Otras
    Public temp_generaPaquetes As New List(Of Integer)

    'Bools
    Public escribeConfiguracion As Boolean = False

    Private trd As Thread
    Private _continuar As Boolean = True

    Public Sub setLayoutValoresInstantaneos(ByRef val As TableLayoutPanel)
        layoutValInstantanos = val
    End Sub

    Public Sub setLayoutGraficas(ByRef val As TableLayoutPanel)
        layoutGraficas = val
    End Sub

    Public Sub setPLCID(ByVal id As Integer)
        modbus.setPLCID(id)
    End Sub
    Public Sub configurarModbusRTU(ByVal puerto As String, ByVal velocidad As String, Optional ByVal bitParada As String = "1", Optional ByVal paridad As String = "None")

        ' Integer.Parse throws if velocidad or bitParada is not numeric.
        modbus.configurar(puerto, Integer.Parse(velocidad), Integer.Parse(bitParada), paridad)

    End Sub

    Public Sub Iniciar()
        modbus.conectar()

        trd = New Thread(AddressOf proc_leo)
        ' A background thread does not keep the process alive when the forms close.
        trd.IsBackground = True
        _continuar = True
        trd.Start()

    End Sub

    Public Sub Frenar()
        _continuar = False
        ' Waits for the current pass over all blocks to end, so the port is closed only after the
        ' thread stops using it.
        trd.Join()
        modbus.desconectar()
    End Sub

    Private Sub proc_leo()
        Dim seguir As Boolean = False
        ' Thread que se encarga de la comunicacion
        While _continuar
            Try

                ' Si el buffer leePaqueteDatos contiene información
                ' La funcion leePaqueteDatos se encarga de inicializarlo y esperar a que se llene
                ' Served once per pass, before the blocks, so a request is answered even when there
                ' are no blocks to read.

                If leePaqueteDatosBool = True Then
                    leePaquetesTemporales()
                    leePaqueteDatosBool = False
                End If

                If escribePaqueteDatosBool = True Then
                    escribePaquetesTemporales()
                    escribePaqueteDatosBool = False
                End If

                For x = 0 To paquetesDatos.Count - 1

                    Dim comandoTemp As PaqueteDatos = paquetesDatos(x)

                    Dim datosTemp(0) As Short

                    ' estado becomes True only after comando04 returns, so a block whose read
                    ' failed is stored with estado False and its old values.
                    comandoTemp.estado = False

                    Try

                        escrituraPaquete()

                        modbus.comando04(comandoTemp.direccionMemoria, datosTemp, comandoTemp.longitud)
                        comandoTemp.estado = True

                        'En la medida de lo posible llena la variable paquetes(x)
                        For z = 0 To (paquetesDatos(x).longitud - 1)

                            comandoTemp.valores(z) = datosTemp(z)

                        Next
                        paquetesDatos(x) = comandoTemp

                    Catch ex As Exception
                        paquetesDatos(x) = comandoTemp
                    End Try


                Next

            Catch ex As Exception
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Busy-waits until the worker thread clears the flag, so it must not be called from that
    ''' thread. The values are filled into the same list that was passed in.
    ''' </summary>
    Public Function LeePaqueteDatos(ByRef paq As List(Of PaqueteDatos)) As List(Of PaqueteDatos)

        paquetesLecturaTemporal = paq
        leePaqueteDatosBool = True

        ' Espera el contador
        ' El hilo se encarga de enviar el valor del Contador a CERO
        While leePaqueteDatosBool = True

        End While

        Return paquetesLecturaTemporal
    End Function

    Private Sub leePaquetesTemporales()

        'Se encarga de hacer las petiones de un paquete de datos que se halla cargado en la varible paquetes
        ' A failed read is reported here, as a failed write is, so the request still ends.
        Try

            For Each paq As PaqueteDatos In paquetesLecturaTemporal

                Dim datosTemp(0) As Short

                modbus.comando04(paq.direccionMemoria, datosTemp, paq.longitud)

                'En la medida de lo posible llena la variable paquetes(x)
                For z = 0 To (paq.longitud - 1)

                    ' valores must already hold at least longitud entries.
                    paq.valores(z) = datosTemp(z)

                Next

            Next
        Catch ex As Exception
            MsgBox("Ocurrio un error al intentar leer:" & ex.Message)
        End Try


    End Sub

    Public Sub EscribePaqueteDatos(ByRef paq As List(Of PaqueteDatos))

        'Carga en el buffer de escritura el paquete que se entrego   
        paquetesEscrituraTemporal = paq
        escribePaqueteDatosBool = True

        ' Espera el contador
        ' El hilo se encarga de enviar el valor del Contador a CERO
        While escribePaqueteDatosBool = True

        End While

    End Sub

    Private Sub escribePaquetesTemporales()

        'Recorro la variable y envio los datos de todos los paquetes que este contenga
        'se envios pedidos hasta que termine
        Try

            For Each paqTemp As PaqueteDatos In paquetesEscrituraTemporal

                Dim datosTemp(paqTemp.valores.Count - 1) As Short

                For x = 0 To (paqTemp.valores.Count - 1)

                    ' Keeps the low 16 bits of the Integer, e.g. 65535 becomes -1, without the
                    ' overflow a direct conversion to Short would raise.
                    Dim t() As Byte = BitConverter.GetBytes(paqTemp.valores(x))
                    datosTemp(x) = BitConverter.ToInt16(t, 0)

                Next

                modbus.comando16(paqTemp.direccionMemoria, datosTemp)
            Next
        Catch ex As Exception
            MsgBox("Ocurrio un error al intentar escribir:" & ex.Message)
        End Try


    End Sub

    Private Sub escrituraPaquete()

        If bufferEscritura.Count >= 1 Then
            ' ToArray takes a snapshot, so removing written packets from bufferEscritura does not
            ' break the enumeration.
            For Each paq As PaqueteDatos In bufferEscritura.ToArray()
                'Envio del comando de escritura 06 de ModbusRTU 
                modbus.comando06(paq.direccionMemoria, paq.valores(0))
                'Borro el paquete que acabo de ser escrito en el PLC
                bufferEscritura.Remove(paq)
            Next
        End If

    End Sub

    Public Sub cargaListaPaquetes()

        temp_generaPaquetes = New List(Of Integer)

        'Borra la lista de paquetes
        paquetesDatos.Clear()

        'Cargados todos los objetos de valores instantaneos
        For Each eleInstantaneo As Object In layoutValInstantanos.Controls
            cargaListaPaquetesObjeto(eleInstantaneo)
        Next

        'Cargados todos los objetos de las graficas
        For Each grafica As CurvaValor In layoutGraficas.Controls

            Dim paqtemp As New PaqueteDatos

            paqtemp.direccionMemoria = grafica.direccionMemoria

            paqtemp.longitud = grafica.valores.Count

            paqtemp.estado = True

            paqtemp.valores = New List(Of Integer)

            For x = 1 To paqtemp.longitud
                paqtemp.valores.Add(0)
            Next

            agregaVarsTemp(paqtemp)

        Next

        eliminaRepetidos(temp_generaPaquetes)

        generaListaPaquetes()

    End Sub

    Private Sub cargaListaPaquetesObjeto(ByRef eleInstantaneo As Object)

        ' Exact type comparison, so derived control types are not collected.
        If eleInstantaneo.GetType = GetType(visualizacionNumerica) Then
            Dim paq As New PaqueteDatos
            paq.direccionMemoria = eleInstantaneo.direccionMemoria
            paq.valores = New List(Of Integer)
            paq.longitud = 1
            paq.valores.Add(0)
            agregaVarsTemp(paq)
        End If

        If eleInstantaneo.GetType = GetType(entradaNumerica) Then
            Dim paq As New PaqueteDatos
            paq.direccionMemoria = eleInstantaneo.direccionMemoria
            paq.valores = New List(Of Integer)
            paq.longitud = 1
            paq.valores.Add(0)
            agregaVarsTemp(paq)
        End If

        If eleInstantaneo.GetType = GetType(entradaCombo) Then
            Dim paq As New PaqueteDatos
            paq.direccionMemoria = eleInstantaneo.direccionMemoria
            paq.valores = New List(Of Integer)
            paq.longitud = 1
            paq.valores.Add(0)
            agregaVarsTemp(paq)
        End If

        If eleInstantaneo.GetType = GetType(entradaComboBooleana) Then
            Dim paq As New PaqueteDatos
            paq.direccionMemoria = eleInstantaneo.direccionMemoria
            paq.valores = New List(Of Integer)
            paq.longitud = 1
            paq.valores.Add(0)
            agregaVarsTemp(paq)
        End If

        If eleInstantaneo.GetType = GetType(entradaComboCondicional) Then

            Dim paq As New PaqueteDatos
            paq.direccionMemoria = eleInstantaneo.direccionMemoria
            paq.valores = New List(Of Integer)
            paq.longitud = 1
            paq.valores.Add(0)
            agregaVarsTemp(paq)

            Dim eleInstnt1 As entradaComboCondicional = eleInstantaneo
            ' The subgroup controls of a conditional combo are collected recursively, alongside
            ' the combo's own address.
            For Each subgrupo As List(Of Object) In eleInstnt1.subgrupos
                For Each eleInstntSub As Object In subgrupo
                    cargaListaPaquetesObjeto(eleInstntSub)
                Next
            Next

        End If

    End Sub

    ''' <summary>
    ''' Adds every address the packet covers. Example: address 100 with longitud 3 adds 100, 101 and
    ''' 102.
    ''' </summary>
    Private Sub agregaVarsTemp(ByVal nuevo As PaqueteDatos)

        For g = nuevo.direccionMemoria To (nuevo.direccionMemoria + nuevo.longitud) - 1
            temp_generaPaquetes.Add(g)
        Next

    End Sub

    ''' <summary>
    ''' Sorting first puts duplicates next to each other. Walking backwards keeps the remaining
    ''' indices valid after RemoveAt. An empty or one-item list is left unchanged.
    ''' </summary>
    Public Sub eliminaRepetidos(ByRef lista As List(Of Integer))

        lista.Sort()

        For x = (lista.Count - 1) To 1 Step -1

            If lista(x) = lista(x - 1) Then
                lista.RemoveAt(x)
            End If

        Next



    End Sub

    ''' <summary>
    ''' Turns the sorted, duplicate-free address list into blocks of consecutive addresses, each at
    ''' most vars long. Example: 10,11,12,20 gives a block at 10 with longitud 3 and a block at 20
    ''' with longitud 1.
    ''' </summary>
    Public Sub generaListaPaquetes()

        Dim numPacMaxVal As Integer = 50
        Dim addressBase As Integer = -1

        Dim paqTemp As New PaqueteDatos

        ' The -1 sentinel makes the last run of addresses get flushed into paquetesDatos; it stays
        ' in temp_generaPaquetes afterwards.
        temp_generaPaquetes.Add(-1)

        Dim registros As Integer = 0

        Dim longActual As Integer = 1

        For Each dirvalor As Integer In temp_generaPaquetes
            'Aqui llenamos las variables
            'Desfase por la derecha
            ' A full block starts a new one; the reset value matches neither an address nor the
            ' -1 sentinel, so the sentinel still flushes the last block.
            If longActual >= (numPacMaxVal + 1) Then
                addressBase = Integer.MinValue
                longActual = 1
            End If

            If dirvalor = addressBase Then
                paqTemp.longitud += 1
                paqTemp.valores.Add(0)
            Else
                ' Keeps the empty paqTemp created before the first address out of the list.
                If registros > 0 Then
                    paquetesDatos.Add(paqTemp)
                End If
                paqTemp = New PaqueteDatos

                paqTemp.direccionMemoria = dirvalor
                paqTemp.longitud = 1
                paqTemp.valores = New List(Of Integer)
                paqTemp.valores.Add(0)

                longActual = 1
            End If

            registros += 1

            longActual += 1

            addressBase = dirvalor + 1
        Next

    End Sub

    ''' <summary>
    ''' Only a block that holds the whole range matches, so a range split across two blocks returns
    ''' Nothing. Example: a block at 100 with 50 values covers 100 to 149, and dir 120 with longitud
    ''' 2 reads indices 20 and 21.
    ''' </summary>
    Public Function buscaDireccion(ByVal dir As Integer, ByVal longitud As Integer) As PaqueteDatos

        For Each Var As PaqueteDatos In paquetesDatos

            If (Var.direccionMemoria <= dir) And (Var.direccionMemoria + Var.valores.Count - 1) >= (dir + longitud - 1) Then

                Dim varTemp As New PaqueteDatos

                varTemp.direccionMemoria = dir

                varTemp.estado = Var.estado

                varTemp.valores = New List(Of Integer)

                Dim direccion As Integer = dir - Var.direccionMemoria

                For y = 0 To longitud - 1
                    varTemp.valores.Add(Var.valores((direccion + y)))
                Next

                Return varTemp
            End If

        Next

        Return Nothing

    End Function

End Class
