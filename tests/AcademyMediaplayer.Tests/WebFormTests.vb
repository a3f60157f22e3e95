''' <summary>
''' Jobs 5 and 6: the web lesson window and its guard against recording programs.
''' </summary>
Public Class WebFormTests
    Private Const LessonUrl As String = "https://academy.example/lessons/6"

    Private Shared Function OpenLesson() As WebForm
        Dim web As New WebForm With {.VURl = LessonUrl}
        web.Show()
        Return web
    End Function

    <Fact>
    Public Sub OpensTheLessonWithTheBrowserLockedDown()
        Assert.Empty(Ui.Run(Sub()
                                Dim web = OpenLesson()
                                Assert.Equal(LessonUrl, web.WebView21.Text)
                                Assert.False(web.WebView21.CoreWebView2.Settings.AreBrowserAcceleratorKeysEnabled)
                                Assert.False(web.WebView21.CoreWebView2.Settings.AreDefaultContextMenusEnabled)
                                For Each key In {Keys.F12, Keys.Control Or Keys.Shift Or Keys.I, Keys.I}
                                    Dim press As New KeyEventArgs(key)
                                    Raise(web.WebView21, "OnKeyDown", press)
                                    Assert.Equal(key <> Keys.I, press.Handled)
                                Next
                                web.Hide()
                            End Sub))
    End Sub

    <Fact>
    Public Sub RecordingProgramHidesThePageUntilItEnds()
        Dim web As WebForm = Nothing
        ' Raises the guard timer's OnTick on the UI thread so each check runs once on demand.
        Dim tick = Sub() Ui.Run(Sub() Raise(web.KillAllProcessesTimer, "OnTick", EventArgs.Empty))
        Ui.Run(Sub() web = OpenLesson())
        Dim recorder = StartProgramNamed("screenrec")
        ' GameBar must have exited after the first tick, while screenrec only hides the page. The
        ' recorder is killed in Finally so it cannot outlive a failed assertion.
        Dim gameBar = StartProgramNamed("GameBar")
        Try
            tick()
            Assert.False(web.WebView21.Visible)
            Assert.True(web.Label2.Visible AndAlso web.IconPictureBox1.Visible)
            Assert.True(gameBar.HasExited)
        Finally
            recorder.Kill()
            recorder.WaitForExit()
        End Try
        ' Once the recorder has exited, the next tick shows the page again and hides both the
        ' warning label and the icon.
        tick()
        Assert.True(web.WebView21.Visible)
        Assert.False(web.Label2.Visible OrElse web.IconPictureBox1.Visible)
        Ui.Run(AddressOf web.Hide)
    End Sub
End Class
