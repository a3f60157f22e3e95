Imports FontAwesome.Sharp
Imports PVS.MediaPlayer

''' <summary>
''' Jobs 7, 8 and 10: a Vimeo lesson opened in Mediaplayer as LanchForm opens it.
''' </summary>
Public Class PlayerTests
    Inherits ServerTest

    ''' <summary>
    ''' Resolves the qualities of video 5 on the test host as urltype 1 with the given token, starts
    ''' playback and shows the window. Callers wrap it in Ui.Run because it creates and shows a
    ''' form.
    ''' </summary>
    Private Function OpenLesson(token As String) As Mediaplayer
        Dim lesson As New Mediaplayer
        lesson.RMediaPlayer1.Get_Reslution_from_vimeo("http://" & Host & "/videos/5", 1, token)
        lesson.RMediaPlayer1.PlayMedia()
        lesson.Show()
        Return lesson
    End Function

    ''' <summary>
    ''' Returns the quality submenu's item texts in menu order. With onlyChecked False the Checked
    ''' test is bypassed for every item; with True only checked items pass. A one-element result
    ''' therefore proves exactly one quality is checked.
    ''' </summary>
    Private Shared Function Qualities(player As RMediaPlayer, Optional onlyChecked As Boolean = False) As IEnumerable(Of String)
        Return player.QToolStripMenuItem1.DropDownItems.Cast(Of ToolStripMenuItem).Where(Function(item) item.Checked OrElse Not onlyChecked).Select(Function(item) item.Text)
    End Function

    <Fact>
    Public Sub ListsQualitiesUpTo540pAndPlays540p()
        ' A temporary plain JSON config with two progressive entries, read later through its file
        ' URI as urltype 0 and deleted at the end.
        Dim config = IO.Path.GetTempFileName()
        IO.File.WriteAllText(config, "{""request"":{""files"":{""progressive"":[{""height"":360,""url"":""http://cdn/360.mp4""},{""height"":540,""url"":""http://cdn/540.mp4""}]}}}")
        Assert.Empty(Ui.Run(Sub()
                                Dim player = OpenLesson("token-of-video-5").RMediaPlayer1
                                ' Video 5 lists 240p, 360p and 540p in that order. The highest,
                                ' 540p, is checked, its media URL becomes VideoSRC, and the button
                                ' shows Pause because playback has started.
                                Assert.Equal({"240p", "360p", "540p"}, Qualities(player))
                                Assert.Equal({"540p"}, Qualities(player, True))
                                Assert.Equal("http://" & Host & "/media/5-540p.mp4", player.VideoSRC)
                                Assert.Equal(IconChar.Pause, player.PlayPauseBtn.IconChar)
                                ' Files listed from the highest down: 540p still plays.
                                SyncLock Server.Data
                                    Server.Data("videos")("5")("files") = New Newtonsoft.Json.Linq.JArray(Server.Data("videos")("5")("files").Reverse())
                                End SyncLock
                                ' Resolving again rebuilds the menu from the reversed list. The
                                ' menu follows the file order, 540p first, while the choice still
                                ' lands on the greatest height rather than on the first or last
                                ' entry.
                                player.Get_Reslution_from_vimeo("http://" & Host & "/videos/5", 1, "token-of-video-5")
                                Assert.Equal({"540p", "360p", "240p"}, Qualities(player))
                                Assert.Equal({"540p"}, Qualities(player, True))
                                Assert.Equal("http://" & Host & "/media/5-540p.mp4", player.VideoSRC)
                                ' The plain-JSON file list (urltype 0) is read from its own entries.
                                Assert.True(player.Get_Reslution_from_vimeo(New Uri(config).AbsoluteUri, 0))
                                ' Only the config file's two entries appear, with no 240p left
                                ' over, so the menu is rebuilt rather than appended to, and the
                                ' 540 entry's own url is played.
                                Assert.Equal({"360p", "540p"}, Qualities(player))
                                Assert.Equal("http://cdn/540.mp4", player.VideoSRC)
                                player.ParentForm.Hide()
                            End Sub))
        IO.File.Delete(config)
    End Sub

    <Fact>
    Public Sub WrongTokenLeavesTheMenuEmptyAndPlaysNothing()
        Assert.Empty(Ui.Run(Sub()
                                ' With a rejected token nothing is listed, VideoSRC stays Nothing
                                ' and the button still offers Play.
                                Dim player = OpenLesson("wrong").RMediaPlayer1
                                Assert.Empty(Qualities(player))
                                Assert.Null(player.VideoSRC)
                                Assert.Equal(IconChar.Play, player.PlayPauseBtn.IconChar)
                                player.ParentForm.Hide()
                            End Sub))
    End Sub

    <Fact>
    Public Sub ChosenQualityPlaysAndIsCheckedAlone()
        Assert.Empty(Ui.Run(Sub()
                                Dim player = OpenLesson("token-of-video-5").RMediaPlayer1
                                ' Pausing first means the quality click must itself resume
                                ' playback, which the Paused and icon checks confirm. Item 0 is
                                ' 240p, the lowest, listed first.
                                player.PlayPauseBtn.PerformClick()
                                player.QToolStripMenuItem1.DropDownItems(0).PerformClick()
                                Assert.Equal({"240p"}, Qualities(player, True))
                                Assert.Equal("http://" & Host & "/media/5-240p.mp4", player.VideoSRC)
                                Assert.False(CType(PrivateField(player, "myPlayer"), Player).Paused)
                                Assert.Equal(IconChar.Pause, player.PlayPauseBtn.IconChar)
                                player.ParentForm.Hide()
                            End Sub))
    End Sub

    <Fact>
    Public Sub RecordingProgramHidesAndPausesThePlayerUntilItEnds()
        Dim lesson As Mediaplayer = Nothing
        ' Raises the guard timer's OnTick directly on the UI thread, so each check runs once on
        ' demand instead of waiting for the interval.
        Dim tick = Sub() Ui.Run(Sub() Raise(lesson.RMediaPlayer1.KillAllProcessesTimer, "OnTick", EventArgs.Empty))
        Ui.Run(Sub() lesson = OpenLesson("token-of-video-5"))
        ' The PVS Player is read from the private field so its paused state can be checked while
        ' the control is hidden.
        Dim playback = CType(PrivateField(lesson.RMediaPlayer1, "myPlayer"), Player)
        ' The recorder is killed and awaited in Finally, so a failed assertion never leaves it
        ' running and the next tick sees it gone.
        Dim recorder = StartProgramNamed("screenrec")
        Try
            tick()
            Assert.False(lesson.RMediaPlayer1.Visible)
            Assert.True(lesson.Label2.Visible)
            Assert.True(playback.Paused)
        Finally
            recorder.Kill()
            recorder.WaitForExit()
        End Try
        ' With the recorder gone, one tick shows the player again and resumes the same playback.
        tick()
        Assert.True(lesson.RMediaPlayer1.Visible)
        Assert.False(playback.Paused)
        Ui.Run(AddressOf lesson.Hide)
    End Sub
End Class
