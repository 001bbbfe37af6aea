' Main window for configuring expansion boards over a serial Modbus RTU link. At load it fills the
' board combo from proc.ListaDePlacas and the port combo from the PC's serial ports, and each
' first selection fires its change handler. The board index drives what layoutParametros shows and
' sets PlacaSeleccionada, which the save and monitor buttons read. One MDB instance is configured
' by the port combo and passed, along with this form, to the detect, read and configure helpers
' before each of their calls.
Imports CommunicacionModbusRTU
Imports System.IO.Ports

Public Class MainForm

    Public proc As New procesosArchivos


    ''' <summary>
    ''' Items are added in ListaDePlacas order, so a combo index is also a list index, as
    ''' SeleccionaPorIndex assumes. Setting index 0 fires SelectedIndexChanged and loads the first
    ''' board; an empty list makes that assignment throw.
    ''' </summary>
    Public Sub cargaListaPlacas()
    bxPlacaSeleccionada.Items.Clear()

        For Each p As procesosArchivos.placa In proc.ListaDePlacas
            bxPlacaSeleccionada.Items.Add(p.etiquetaTitulo)
        Next
        bxPlacaSeleccionada.SelectedIndex = 0

    End Sub

    Private Sub cargaListaPuertos()
        ' AddRange appends, so a second call would list every port twice.
        bxPuerto.Items.AddRange(System.IO.Ports.SerialPort.GetPortNames)
        If bxPuerto.Items.Count > 0 Then
            ' This fires bxPuerto_SelectedIndexChanged, which configures MDB with the first port.
            bxPuerto.SelectedIndex = 0
        Else
            MsgBox("No se detectaron puertos serie en su PC." & vbCr &
                   "Conecte un puerto serie a su PC y vuelva a iniciar la aplicación.",
                    MsgBoxStyle.Critical)
        End If
    End Sub

    Private MDB As New MdbsRTU
    Public PlacaSeleccionada As procesosArchivos.placa

    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        'esto todo es para multihilo
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture("en-US")
        ' Lets other threads update controls without raising cross-thread exceptions, and numbers
        ' on this thread format with a dot decimal separator.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False


        ' The right padding keeps a scroll bar's width free, so a vertical scroll bar does not
        ' cover the parameter controls.
        layoutParametros.Padding = New Padding(0, 0, SystemInformation.VerticalScrollBarWidth, 0)


        cargaListaPlacas()
        cargaListaPuertos()
    End Sub




    Private Sub bxPlacaSeleccionada_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles bxPlacaSeleccionada.SelectedIndexChanged
        SeleccionaPorIndex(bxPlacaSeleccionada.SelectedIndex)
    End Sub


    Sub SeleccionaPorIndex(ByVal Indx As Integer)
        ' The parameter panel is rebuilt before PlacaSeleccionada changes, so Indx must be a valid
        ' list index.
        proc.cargaListaParametros(layoutParametros, Indx)
        PlacaSeleccionada = proc.ListaDePlacas.Item(Indx)
        lblPlaca.Text = PlacaSeleccionada.etiquetaTitulo
        lblDescripcion.Text = PlacaSeleccionada.descripcion
        If proc.ListaDePlacas.Item(Indx).tieneMonitoreo Then
            btnMonitor.Enabled = True
        Else
            btnMonitor.Enabled = False
        End If
    End Sub


    Sub SeleccionaPorIdentificador(ByVal Identificador As Integer)

        ' suma counts boards before the match. With codes {10, 20, 30}, identifier 20 gives 1. An
        ' unknown identifier leaves suma equal to the count, outside the combo's range, so the
        ' assignment throws.
        Dim suma As Integer = 0

        For Each p As procesosArchivos.placa In proc.ListaDePlacas
            If p.codigoPlaca = Identificador Then

                Exit For
            End If
            suma = suma + 1
        Next

        ' If suma is already selected, the combo raises no change event and the panel is not
        ' reloaded.
        bxPlacaSeleccionada.SelectedIndex = suma

    End Sub

    Private Delegate Sub SeleccionaPorIdentificadorAsyncCallback(ByVal Identificador As Integer)

    Sub SeleccionaPorIdentificadorAsync(ByVal Identificador As Integer)
        If Me.InvokeRequired Then
            Dim d As New SeleccionaPorIdentificadorAsyncCallback(AddressOf SeleccionaPorIdentificadorAsync)
            ' Invoke re-enters this method on the UI thread and blocks the calling thread until
            ' the selection finishes.
            Me.Invoke(d, New Object() {Identificador})
        Else
            SeleccionaPorIdentificador(Identificador)
        End If
    End Sub


    Private Sub btnAbrir_Click(sender As System.Object, e As System.EventArgs) Handles btnAbrir.Click
        Dim abre As New AbrirGuardar

        abre.mainForm = Me
        abre.extencionArchivo = "cexp"
        abre.descripcionExtencion = "Archivo de configuración de expanción (*.cexp)"
        abre.table = layoutParametros
        abre.Abrir()

    End Sub

    Private Sub btnGuardar_Click(sender As System.Object, e As System.EventArgs) Handles btnGuardar.Click
        Dim abre As New AbrirGuardar
        abre.extencionArchivo = "cexp"
        abre.descripcionExtencion = "Archivo de configuración de expanción (*.cexp)"
        ' Saving stores the current board's code and title, so a board must be selected first.
        abre.codigoPlaca = PlacaSeleccionada.codigoPlaca
        abre.descripcionPlaca = PlacaSeleccionada.etiquetaTitulo
        abre.table = layoutParametros
        abre.Guardar()
    End Sub

    Public Sub obtieneComponentes(ByRef layout As TableLayoutPanel)

        For Each l As Object In layout.Controls

            ' Only the exact type matches, so subclasses of formSelectCondicional are not
            ' descended into. Each match recurses into its nested layout.
            If (l.GetType Is GetType(formSelectCondicional)) Then
                Dim p As formSelectCondicional = l
                MsgBox(l.GetType.ToString)
                obtieneComponentes(p.LayoutSubParametros)
            End If

        Next


    End Sub

    Private Sub bxPuerto_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles bxPuerto.SelectedIndexChanged
        ' Every port change reconfigures the shared MDB at 9600 baud.
        MDB.configurar(bxPuerto.SelectedItem.ToString, 9600, 1, "None")
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub AcercaDeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AcercaDeToolStripMenuItem.Click
        Dim m_AcercaDe As New AcercaDe
        m_AcercaDe.ShowDialog()
    End Sub

    Private Sub btnLeerConfiguracion_Click(sender As System.Object, e As System.EventArgs) Handles btnLeerConfiguracion.Click
        leerPlacas.setMDB(MDB)
        leerPlacas.setMainForm(Me)
        leerPlacas.leer()
    End Sub

    Private Sub btnConfigurarPlaca_Click(sender As System.Object, e As System.EventArgs) Handles btnConfigurarPlaca.Click
        configurarPlacas.setMDB(MDB)
        configurarPlacas.setMainForm(Me)
        configurarPlacas.Configurar()
    End Sub

    ''' <summary>
    ''' These helpers live as long as the form and are reused on each click, each given MDB and this
    ''' form before its action runs.
    ''' </summary>
    Public detectorPlacas As New DetectarPlaca
    Public configurarPlacas As New ConfigurarPlaca
    Public leerPlacas As New LeerPlaca
    Private Sub btnDetectaExpancion_Click(sender As Object, e As EventArgs) Handles btnDetectaExpancion.Click

        detectorPlacas.setMainForm(Me)
        detectorPlacas.setMDB(MDB)
        detectorPlacas.detectar()

    End Sub

    Private Sub btnMonitor_Click(sender As Object, e As EventArgs) Handles btnMonitor.Click
        Dim ventanaMonitor As New Monitor
        ' The monitor opens modally with the selected board's file name, code and title.
        ventanaMonitor.setconfActual(PlacaSeleccionada.nombreArchivo)
        ventanaMonitor.codigoPlaca = PlacaSeleccionada.codigoPlaca
        ventanaMonitor.descripcionPlaca = PlacaSeleccionada.etiquetaTitulo
        ventanaMonitor.ShowDialog()
    End Sub

    Private Sub btnBuscarExpansion_Click(sender As Object, e As EventArgs) Handles btnBuscarExpansion.Click
        Dim buscaPlacas As New ExpanSetupBuscaPlacas.Form1
        buscaPlacas.ShowDialog()
    End Sub
End Class
