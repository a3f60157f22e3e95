''' <summary>
''' Jobs 1 and 11: the built program, started as the web site starts it.
''' </summary>
Public Class StartTests
    Inherits ServerTest

    ''' <summary>
    ''' Runs the built exe under mono, replacing {host} in the command line with the test server's
    ''' address, then hands the process to the check. Afterwards it kills the process if it is still
    ''' running, so a failed check leaves no window on the display.
    ''' </summary>
    Private Sub WithProgram(commandLine As String, check As Action(Of Process))
        Dim exe = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AcademyMediaplayer.exe")
        Using program = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & commandLine.Replace("{host}", Host)) With {.UseShellExecute = False})
            Try
                check(program)
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Polls every 200 ms for up to 30 seconds and returns False on timeout instead of throwing, so
    ''' callers assert on the result.
    ''' </summary>
    Private Shared Function WaitFor(condition As Func(Of Boolean)) As Boolean
        Dim until = DateTime.Now.AddSeconds(30)
        While Not condition()
            If DateTime.Now > until Then Return False
            Threading.Thread.Sleep(200)
        End While
        Return True
    End Function

    ''' <summary>
    ''' Waits for the window, gives it a second to settle as a user would, then closes it.
    ''' </summary>
    Private Shared Sub CloseOnceOpen(title As String)
        Assert.True(WaitFor(Function() IsOpen(title)))
        Threading.Thread.Sleep(1000)
        Assert.True(X11.Close(title))
    End Sub

    <Fact>
    Public Sub SiteLinkBindsTheDeviceAndOpensTheLesson()
        ' The site link's fields after the scheme are host, lesson and account. The exact request
        ' list fixes the start order: update check, device check, binding, lesson lookup, then the
        ' video's qualities.
        WithProgram("academy:,{host},5,7",
                    Sub(program)
                        Assert.True(WaitFor(Function() IsOpen("Lesson 5 (Vimeo)")))
                        Assert.Equal(IO.File.ReadAllText("/etc/machine-id").Trim(), Account("7"))
                        SyncLock Server.Data
                            Assert.Equal({"/ar/check-update", "/ar/check-authentication", "/ar/set-mac", "/get-Media-By-Id", "/videos/5"}, Server.Requests)
                        End SyncLock
                    End Sub)
    End Sub

    ''' <summary>
    ''' An empty line, a link without lesson and account, and account 8 bound elsewhere each end in
    ''' a window titled AcademyMediaplayer. Closing it must end the program with no LanchForm left
    ''' open.
    ''' </summary>
    <Theory>
    <InlineData("")>
    <InlineData("academy:,{host}")>
    <InlineData("academy:,{host},5,8")>
    Public Sub AMessageThenTheProgramEnds(commandLine As String)
        WithProgram(commandLine,
                    Sub(program)
                        CloseOnceOpen("AcademyMediaplayer")
                        Assert.True(program.WaitForExit(10000))
                        Assert.False(IsOpen("LanchForm"))
                    End Sub)
    End Sub

    ''' <summary>
    ''' Lesson 5 opens in the player and lesson 6 in the web window, as their titles show; closing
    ''' either must end the process within 10 seconds.
    ''' </summary>
    <Theory>
    <InlineData("5", "Lesson 5 (Vimeo)")>
    <InlineData("6", "Lesson 6 (web)")>
    Public Sub ClosingTheLessonWindowEndsTheProgram(lesson As String, title As String)
        WithProgram("academy:,{host}," & lesson & ",7",
                    Sub(program)
                        CloseOnceOpen(title)
                        Assert.True(program.WaitForExit(10000))
                    End Sub)
    End Sub
End Class
