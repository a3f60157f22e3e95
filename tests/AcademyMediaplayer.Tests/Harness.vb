Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.InteropServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the forms on one UI thread with its own message loop, as the program does, and answers
''' the message boxes that they show.
''' </summary>
Public Module Ui
    Private ReadOnly host As Form = StartHost()

    Private Function StartHost() As Form
        Dim made As Form = Nothing
        Dim ready As New Threading.ManualResetEventSlim
        Dim loopThread As New Threading.Thread(Sub()
                                         Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
                                         made = New Form()
                                         Dim handle = made.Handle
                                         ready.Set()
                                         Application.Run()
                                     End Sub) With {.IsBackground = True}
        loopThread.SetApartmentState(Threading.ApartmentState.STA)
        loopThread.Start()
        ready.Wait()
        Return made
    End Function

    ''' <summary>
    ''' Runs action on the UI thread; each message box it shows is closed, and its text returned.
    ''' </summary>
    Public Function Run(action As Action) As List(Of String)
        Dim shown As New List(Of String)
        Dim failure As Exception = Nothing
        host.Invoke(Sub()
                        Dim closer As New Timer With {.Interval = 100}
                        AddHandler closer.Tick, Sub()
                                                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                                        shown.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                                        box.Close()
                                                    Next
                                                End Sub
                        closer.Start()
                        Try
                            action()
                        Catch ex As Exception
                            failure = ex
                        Finally
                            closer.Dispose()
                        End Try
                    End Sub)
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Return shown
    End Function

    ''' <summary>
    ''' Calls a private method of the program's code, as its own callers do.
    ''' </summary>
    Public Function CallPrivate(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    Public Function PrivateField(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    ''' <summary>
    ''' Raises a control's or timer's event the way the user or the timer would.
    ''' </summary>
    Public Sub Raise(target As Object, onEvent As String, e As EventArgs)
        CallPrivate(target, onEvent, e)
    End Sub

    Public Function FreePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    ''' <summary>
    ''' Starts a copy of sleep under another name, as a watched program would run.
    ''' </summary>
    Public Function StartProgramNamed(name As String) As Process
        Dim copy = IO.Path.Combine(IO.Path.GetTempPath(), name)
        IO.File.Copy("/bin/sleep", copy, True)
        Return Process.Start(copy, "60")
    End Function
End Module

''' <summary>
''' Each test gets its own stand-in academy server, on a free port, with the shipped data.
''' </summary>
Public MustInherit Class ServerTest
    Implements IDisposable

    Protected ReadOnly Server As AcademyServer.AcademyServer
    Protected ReadOnly Host As String

    Protected Sub New()
        Dim port = FreePort()
        Host = "127.0.0.1:" & port
        Server = New AcademyServer.AcademyServer(port, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.json"))
    End Sub

    Protected Function Account(uid As String) As String
        SyncLock Server.Data
            Return Server.Data("accounts")(uid).ToString()
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Stop()
    End Sub
End Class
