' Drives a Modbus RTU monitoring session from this form. The user picks the port settings, then
' Start configures and starts the reader (lecturaDatos), which is given the two layouts, and then
' starts the layout updater (actualizaDatosLay). The updater receives the reader's packet list,
' its write buffer and the reader itself. Stop, and closing the form while running, halts the
' updater and then the reader. Refresh and Write do a one-off read or write on a separate thread
' while the parameters layout shows a wait state, and Save and Open move the instantaneous-values
' table to or from .pexp files.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Threading
Imports CommunicacionModbusRTU

Public Class Monitor
    Public codigoPlaca As Integer
    Public descripcionPlaca As String
    ''' <summary>
    ''' File processor whose path comes from setconfActual and which fills both layouts in
    ''' Monitor_Shown.
    ''' </summary>
    Dim procArchivo As New procesoArchivosMonitor

    Public Sub setconfActual(ByVal path As String)
        procArchivo.pathConfActual = path
    End Sub

    ''' <summary>
    ''' Reader shared by Start, Stop, the on-demand threads and the buffer status window.
    ''' </summary>
    Private lecturaDatos As New LeeDatos
    Private actualizaDatosLay As New ActualizaDatosLayout

    Sub New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Items are not cleared first, so each call appends the current port names again.
    ''' </summary>
    Public Sub cargaOpcionesComunicacion()
        Me.bxPuerto.Items.AddRange(System.IO.Ports.SerialPort.GetPortNames)
        ' With no ports, nothing is selected, and Start then passes Nothing as the port to
        ' configurarModbusRTU.
        If bxPuerto.Items.Count > 0 Then
            bxPuerto.SelectedIndex = 0
        End If
    End Sub

    Private Sub Monitor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' btnFrenar is enabled only in the running state, so Stop runs only when a session is
        ' active.
        If btnFrenar.Enabled = True Then
            btnFrenar_Click(sender, e)
        End If
    End Sub

    Private Sub Monitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        ' Index 3 is the fourth entry of the speed list; the list and its values are set
        ' elsewhere.
        Me.bxVelocidad.SelectedIndex = 3
        Me.bxParidad.SelectedIndex = 0
        Me.bxBitParada.SelectedIndex = 0
        Me.bxIdModbus.Value = 1
        ' Right padding equal to the scrollbar width keeps the charts clear of the vertical
        ' scrollbar.
        Me.layoutGraficasHistoricas.Padding = New System.Windows.Forms.Padding(0, 0, SystemInformation.VerticalScrollBarWidth, 0)
    End Sub

    Private Sub Monitor_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        'cargaComponentes
        Me.procArchivo.cargaComponentes(Me.layoutParametros.layoutValoresInstantaneos, Me.layoutGraficasHistoricas)

        ' Runs after cargaComponentes has filled the layouts, so the packets are built from the
        ' loaded components.
        Me.layoutParametros.generaPaquetesParaLeer()
        cargaOpcionesComunicacion()
        ' The form opens in the stopped state, with only Start and the configuration panel
        ' enabled.
        setIntefazStop()
    End Sub

    Private Sub btnIniciar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIniciar.Click
        'Iniciar Modbus
        lecturaDatos.setPLCID(Me.bxIdModbus.Value)
        ' The connection is configured before Iniciar with the chosen port, speed, stop bits and
        ' parity.
        lecturaDatos.configurarModbusRTU(Me.bxPuerto.SelectedItem, Me.bxVelocidad.SelectedItem, Me.bxBitParada.SelectedItem, Me.bxParidad.SelectedItem)

        ' The layouts and the packet list are set before Iniciar, so the reader has them when it
        ' starts.
        lecturaDatos.setLayoutValoresInstantaneos(Me.layoutParametros.layoutValoresInstantaneos)
        lecturaDatos.setLayoutGraficas(Me.layoutGraficasHistoricas)

        lecturaDatos.cargaListaPaquetes()
        lecturaDatos.Iniciar()

        'Iniciar actualizador de valores del layout
        actualizaDatosLay.setLayoutValoresInstantaneos(Me.layoutParametros.layoutValoresInstantaneos)
        actualizaDatosLay.setLayoutGraficas(Me.layoutGraficasHistoricas)
        ' Called after cargaListaPaquetes, so the updater receives the reader's list as just
        ' loaded.
        actualizaDatosLay.setPaquetesDatos(lecturaDatos.paquetesDatos) 'Pasar los paquetes que está leyendo Modbus
        actualizaDatosLay.setPaquetesDatosEscritura(lecturaDatos.bufferEscritura)  'Pasar el arreglo de escritura
        actualizaDatosLay.setProlec(lecturaDatos)
        actualizaDatosLay.Iniciar()

        setIntefazPlay()
    End Sub


    Private Sub btnFrenar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFrenar.Click
        ' Stops in the reverse order of Start: first the updater, then the reader that supplies
        ' its packets.
        actualizaDatosLay.Frenar()
        lecturaDatos.Frenar()

        setIntefazStop()
    End Sub

    Public Sub setIntefazPlay()
        Me.btnFrenar.Enabled = True
        Me.btnIniciar.Enabled = False
        Me.btnRefrescar.Enabled = True
        Me.btnEscribir.Enabled = True
        ' Every control in the configuration panel is disabled, so the port settings cannot change
        ' mid-session.
        For Each ctrl In Me.PanelConfiguracion.Controls
            ctrl.enabled = False
        Next
    End Sub
    Public Sub setIntefazStop()
        Me.btnFrenar.Enabled = False
        Me.btnRefrescar.Enabled = False
        Me.btnEscribir.Enabled = False
        Me.btnIniciar.Enabled = True
        For Each ctrl In Me.PanelConfiguracion.Controls
            ctrl.enabled = True
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim nuevoElemento As New PaqueteDatos
        nuevoElemento.direccionMemoria = 2450
        nuevoElemento.longitud = 1
        nuevoElemento.valores = New List(Of Integer)
        nuevoElemento.valores.Add(9999)
        lecturaDatos.bufferEscritura.Add(nuevoElemento)
    End Sub

    Private Sub btnEstadoBuffers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstadoBuffers.Click
        ' Each click opens a new status window over the reader's current packet list.
        Dim monitorEstadoBuffers As New bufferStatus
        monitorEstadoBuffers.setPaquetesDatos(lecturaDatos.paquetesDatos)
        monitorEstadoBuffers.Iniciar()
        monitorEstadoBuffers.Show()
    End Sub

    Private Sub bxRefrescoSegundos_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bxRefrescoSegundos.ValueChanged
        ' Seconds become milliseconds; for example, a value of 5 gives 5000.
        actualizaDatosLay.tiempoRefrescoGraficas = 1000 * Me.bxRefrescoSegundos.Value
    End Sub

    'Lectura bajo demanda (Despliegue de valores en layout Valores Instantaneos)
    Private Sub btnRefrescar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefrescar.Click
        ' The wait state is set on the UI thread and cleared by procesoRefrescar when the read
        ' ends.
        Me.layoutParametros.setAguardeAsync(True)
        Dim trd As New Thread(AddressOf procesoRefrescar)
        ' A foreground thread keeps the process alive until the read or write finishes, even after
        ' the form closes.
        trd.IsBackground = False
        trd.Start()
    End Sub
    '   - Hilo de lectura
    Private Sub procesoRefrescar()
        ' Runs on the worker thread: it takes the packets on screen, reads them through the reader
        ' and loads the results back into the interface.
        Dim pDatosPantalla As List(Of PaqueteDatos) = Me.layoutParametros.getPaquetesDatos()

        Dim pDatosDevolver As List(Of PaqueteDatos) = lecturaDatos.LeePaqueteDatos(pDatosPantalla)

        Me.layoutParametros.cargaListaPaquetesEnInterfaz(pDatosDevolver)

        Me.layoutParametros.setAguardeAsync(False)
    End Sub

    'Escritura bajo demanda (Escritura en Layout Valores Instantaneos)
    Private Sub btnEscribir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEscribir.Click
        Me.layoutParametros.setAguardeAsync(True)
        Dim trd As New Thread(AddressOf procesoEscritura)
        trd.IsBackground = False
        trd.Start()
    End Sub

    '   - Hilo de escritura
    Private Sub procesoEscritura()
        Dim pLeer As List(Of PaqueteDatos) = Me.layoutParametros.getPaquetesDatos()
        ' Copies the values typed in the interface into the packets before they are written.
        Me.layoutParametros.cargaInterfazEnListaPaquetes(pLeer)

        lecturaDatos.EscribePaqueteDatos(pLeer)

        Me.layoutParametros.setAguardeAsync(False)
    End Sub

    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        Dim guarda As New AbrirGuardar
        guarda.extencionArchivo = "pexp"
        guarda.descripcionExtencion = "Archivo de parametros de expanción (*.pexp)"
        ' The board code and description come from the public fields, which are set by whoever
        ' opens this form.
        guarda.codigoPlaca = codigoPlaca
        guarda.descripcionPlaca = descripcionPlaca
        guarda.table = Me.layoutParametros.layoutValoresInstantaneos
        guarda.Guardar()
    End Sub

    Private Sub btnAbrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbrir.Click
        Dim guarda As New AbrirGuardar
        ' Opening sets procesaConfiguracion to False and passes no board code or description.
        guarda.procesaConfiguracion = False
        guarda.extencionArchivo = "pexp"
        guarda.descripcionExtencion = "Archivo de parametros de expanción (*.pexp)"
        guarda.table = Me.layoutParametros.layoutValoresInstantaneos
        guarda.Abrir()
    End Sub

    Private Sub layoutParametros_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles layoutParametros.Load

    End Sub
End Class
