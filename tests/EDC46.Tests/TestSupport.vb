Imports System.Net
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test runs in the program's startup folder (the runner's folder): the files and GAOM_
''' folders a test leaves there are removed, and its main window is closed with its schedules held.
''' </summary>
Public MustInherit Class StartupFolderTest
    Implements IDisposable

    Protected ReadOnly StartupPath As String = Application.StartupPath
    Private ReadOnly FilesBefore As String() = Directory.GetFiles(Application.StartupPath)
    Private ReadOnly Windows As New List(Of EDC46.Form1)

    ''' <summary>The main window: Form1's default instance, the one EDC45Params works on.</summary>
    Protected Function MainWindow() As EDC46.Form1
        Windows.Add(EDC46.My.MyProject.Forms.Form1)
        Return Windows.Last
    End Function

    Protected Shared Sub PumpUntil(ByVal Done As Func(Of Boolean))
        Dim Limit As Date = Date.Now.AddSeconds(15)
        Do Until Done() OrElse Date.Now > Limit
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Execute may return while the fetch still runs; this waits for its end.</summary>
    Protected Shared Sub RunToEnd(ByVal Schedule As EDC46.EDCClass)
        Schedule.Execute()
        PumpUntil(Function() Not Schedule.Running)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A held schedule never starts, so a main window's timer fetches nothing afterwards.
        For Each Main As EDC46.Form1 In Windows.Concat(Application.OpenForms.OfType(Of EDC46.Form1))
            Array.ForEach(Main.EDCInfo.Take(3).ToArray(), Sub(S) S.Running = True)
        Next
        For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
            Open.Dispose()
        Next
        EDC46.My.MyProject.Forms.Form1 = Nothing
        For Each Made As String In Directory.GetFiles(StartupPath).Except(FilesBefore)
            File.Delete(Made)
        Next
        For Each Copy As String In Directory.GetDirectories(StartupPath, "GAOM_*")
            Directory.Delete(Copy, True)
        Next
    End Sub
End Class

''' <summary>A web source on localhost that answers every request with the status and body a test gives.</summary>
Public Class WebSource
    Implements IDisposable

    Public ReadOnly Url As String
    Public ReadOnly Requests As New Concurrent.ConcurrentQueue(Of String)
    Public ReadOnly Keys As New Concurrent.ConcurrentQueue(Of String)
    Private ReadOnly Listener As New HttpListener

    Public Sub New(ByVal Status As Integer, ByVal Body As String)
        Dim Probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Probe.Start()
        Url = "http://localhost:" & CType(Probe.LocalEndpoint, IPEndPoint).Port & "/"
        Probe.Stop()
        Listener.Prefixes.Add(Url)
        Listener.Start()
        Dim Server As New Thread(
            Sub()
                Try
                    Do
                        Dim Ctx As HttpListenerContext = Listener.GetContext()
                        Requests.Enqueue(Ctx.Request.Url.ToString)
                        Keys.Enqueue(Ctx.Request.Headers("Ocp-Apim-Subscription-Key"))
                        Dim Bytes As Byte() = Text.Encoding.UTF8.GetBytes(Body)
                        Ctx.Response.StatusCode = Status
                        Ctx.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
                        Ctx.Response.Close()
                    Loop
                Catch ex As Exception
                    ' The listener was stopped.
                End Try
            End Sub)
        Server.IsBackground = True
        Server.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Close()
    End Sub
End Class
