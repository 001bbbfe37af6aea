Imports System.Reflection
Imports System.Threading

''' <summary>
''' Test helper: pumps the UI thread while a job runs, and closes the message boxes the job opens,
''' keeping their texts.
''' </summary>
Public Class Ventanas
    Implements IDisposable

    Public ReadOnly Mensajes As New List(Of String)
    Private ReadOnly cerrados As New HashSet(Of Form)
    Private activo As Boolean = True
    Private ReadOnly hilo As New Thread(AddressOf vigilar)

    Public Sub New()
        IO.Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
        hilo.IsBackground = True
        hilo.Start()
    End Sub

    Private Sub vigilar()
        Do While activo
            Thread.Sleep(100)
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                If f.GetType().Name = "MessageBoxForm" AndAlso cerrados.Add(f) Then
                    SyncLock Mensajes
                        Mensajes.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                    End SyncLock
                    f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                End If
            Next
        Loop
    End Sub

    ''' <summary>Pumps this thread's messages until hecho is true; fails after segundos.</summary>
    Public Shared Sub Esperar(ByVal hecho As Func(Of Boolean), Optional ByVal segundos As Integer = 60)
        Dim limite As Date = Date.Now.AddSeconds(segundos)
        Do Until hecho()
            If Date.Now > limite Then Throw New TimeoutException("La tarea no terminó a tiempo")
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>The editors of a table, in order, late-bound as the program walks them.</summary>
    Public Shared Function Editores(ByVal layout As TableLayoutPanel) As Object()
        Return layout.Controls.Cast(Of Object).ToArray()
    End Function

    ''' <summary>The first sub-parameter a conditional shows.</summary>
    Public Shared Function SubParametro(ByVal condicional As formSelectCondicional) As Object
        Return condicional.LayoutSubParametros.Controls(0)
    End Function

    ''' <summary>A serial line, /dev/ttyUSB9, that nothing answers on; kill it when done.</summary>
    Public Shared Function LineaMuda() As Process
        Dim linea As Process = Process.Start("socat", "pty,raw,echo=0,link=/dev/ttyUSB9 pty,raw,echo=0,link=/tmp/lineaMuda")
        Esperar(Function() IO.File.Exists("/dev/ttyUSB9"), 10)
        Return linea
    End Function

    ''' <summary>Reads registers of the board stand-in on /dev/ttyUSB0.</summary>
    Public Shared Function LeeRegistros(ByVal registro As UShort, ByVal cantidad As UShort) As Short()
        Dim valores(0) As Short
        Dim mdb As New CommunicacionModbusRTU.MdbsRTU
        mdb.configurar("/dev/ttyUSB0", 9600)
        mdb.conectar()
        mdb.comando04(registro, valores, cantidad)
        mdb.desconectar()
        Return valores
    End Function

    ''' <summary>Writes registers of the board stand-in on /dev/ttyUSB0, one by one.</summary>
    Public Shared Sub EscribeRegistros(ByVal registro As UShort, ByVal ParamArray valores As Short())
        Dim mdb As New CommunicacionModbusRTU.MdbsRTU
        mdb.configurar("/dev/ttyUSB0", 9600)
        mdb.conectar()
        For i As Integer = 0 To valores.Length - 1
            mdb.comando06(registro + i, valores(i))
        Next
        mdb.desconectar()
    End Sub

    ''' <summary>Waits for the watcher to end, so it cannot close the next test's message box.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        activo = False
        hilo.Join()
    End Sub
End Class
