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

    Public Sub New()
        IO.Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
        Dim hilo As New Thread(AddressOf vigilar)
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

    Public Sub Dispose() Implements IDisposable.Dispose
        activo = False
    End Sub
End Class
