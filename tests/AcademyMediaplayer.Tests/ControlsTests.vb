Imports FontAwesome.Sharp
Imports PVS.MediaPlayer

''' <summary>
''' Jobs 9 and 12: RMediaPlayer's own controls, on a form of its own, playing a source.
''' </summary>
Public Class ControlsTests
    ''' <summary>
    ''' Texts of the message boxes that Ui.Run closed while a test ran; tests that expect none, or a
    ''' given one, check this list after WithPlayer returns.
    ''' </summary>
    Private ReadOnly shown As New List(Of String)
    Private player As RMediaPlayer
    Private playback As Player

    ''' <summary>
    ''' Runs the test body on the UI thread in a shown 1200 by 700 form that RMediaPlayer fills,
    ''' after playback of a fixed source has started; the form is closed even when an assertion
    ''' throws.
    ''' </summary>
    Private Sub WithPlayer(action As Action)
        shown.AddRange(Ui.Run(Sub()
                                  Dim host As New Form With {.Size = New Size(1200, 700)}
                                  player = New RMediaPlayer With {.Dock = DockStyle.Fill, .VideoSRC = "https://videos.example/lesson.mp4"}
                                  host.Controls.Add(player)
                                  host.Show()
                                  ' Reads the player's private stub Player by reflection so that
                                  ' tests can check its play state, position, speed and full
                                  ' screen directly; renaming myPlayer breaks every test here.
                                  playback = CType(PrivateField(player, "myPlayer"), Player)
                                  player.PlayMedia()
                                  Try
                                      action()
                                  Finally
                                      host.Close()
                                  End Try
                              End Sub))
    End Sub

    ''' <summary>
    ''' Returns the last text that the player's private InfoLabel showed as a tip.
    ''' </summary>
    Private Function Tip() As String
        Return CType(PrivateField(player, "myInfoLabel"), InfoLabel).Text
    End Function

    <Fact>
    Public Sub PlayPauseSwitchesIconPlaybackAndGuard()
        WithPlayer(Sub()
                       player.PlayPauseBtn.PerformClick()
                       ' PlayMedia left the player running, so the first click pauses it: the
                       ' button then offers Play and the timer is off. The second click reverses
                       ' all three.
                       Assert.Equal((IconChar.Play, True, False), (player.PlayPauseBtn.IconChar, playback.Paused, player.KillAllProcessesTimer.Enabled))
                       player.PlayPauseBtn.PerformClick()
                       Assert.Equal((IconChar.Pause, False, True), (player.PlayPauseBtn.IconChar, playback.Paused, player.KillAllProcessesTimer.Enabled))
                   End Sub)
        Assert.Empty(shown)
    End Sub

    <Fact>
    Public Sub SkipMovesTenSecondsAndTheLabelShowsTheTimeLeft()
        WithPlayer(Sub()
                       player.ForwardIconButton.PerformClick()
                       player.ForwardIconButton.PerformClick()
                       ' Each skip moves 10 seconds from the start: 0, then 10, then 20, and back
                       ' to 10.
                       Assert.Equal(TimeSpan.FromSeconds(20), playback.Position.FromStart)
                       player.BackwordIconButton.PerformClick()
                       Assert.Equal(TimeSpan.FromSeconds(10), playback.Position.FromStart)
                       ' The stub Player never learns the media length, so the time left that it
                       ' reports is 0 and the label shows 00:00:00.
                       Assert.Equal("00:00:00", player.fromStartlabel1.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub MuteSwitchesTheIcon()
        WithPlayer(Sub()
                       player.SoundIconButton.PerformClick()
                       Assert.Equal((IconChar.VolumeXmark, True), (player.SoundIconButton.IconChar, playback.Mute))
                       player.SoundIconButton.PerformClick()
                       Assert.Equal((IconChar.VolumeHigh, False), (player.SoundIconButton.IconChar, playback.Mute))
                   End Sub)
    End Sub

    <Fact>
    Public Sub VolumeSliderShowsNumberIconAndTip()
        WithPlayer(Sub()
                       ' Each row gives the bar value, the label and tip text, and the icon: 0 is
                       ' muted, 7, 35 and 49 are low, and 50 and 100 are high. Values under 10 get
                       ' a leading zero.
                       For Each volume In {(35, "35", IconChar.VolumeLow), (50, "50", IconChar.VolumeHigh), (49, "49", IconChar.VolumeLow),
                                           (0, "00", IconChar.VolumeXmark), (100, "100", IconChar.VolumeHigh), (7, "07", IconChar.VolumeLow)}
                           player.ValumTrackBar.Value = volume.Item1
                           ' Setting Value raises ValueChanged but not Scroll, so OnScroll is
                           ' called by reflection to run the player's scroll handling as a drag
                           ' would.
                           Raise(player.ValumTrackBar, "OnScroll", EventArgs.Empty)
                           Assert.Equal((volume.Item2, volume.Item3, volume.Item2), (player.AudioVolumeLabel1.Text, player.SoundIconButton.IconChar, Tip()))
                       Next
                   End Sub)
    End Sub

    <Fact>
    Public Sub PositionSliderTipShowsTheTime()
        WithPlayer(Sub()
                       player.myTrackBar.Value = 7
                       Raise(player.myTrackBar, "OnScroll", EventArgs.Empty)
                       ' The bar counts seconds, so value 7 shows as 00:00:07.
                       Assert.Equal("00:00:07", Tip())
                   End Sub)
    End Sub

    <Fact>
    Public Sub SpeedMenuSetsTheRate()
        WithPlayer(Sub()
                       ' Each menu item sets its own rate; the last row checks that the 1x item
                       ' brings the rate back to 1 after 2.
                       For Each speed In {(player.X15ToolStripMenuItem, 1.5F), (player.X2ToolStripMenuItem, 2.0F), (player.DToolStripMenuItem1, 1.0F)}
                           speed.Item1.PerformClick()
                           Assert.Equal(speed.Item2, playback.Speed.Rate)
                       Next
                   End Sub)
    End Sub

    <Fact>
    Public Sub FullScreenSwitchesTheIcon()
        WithPlayer(Sub()
                       player.FullScreenIconButton.PerformClick()
                       ' The stub's FullScreen also makes the host form borderless and maximized,
                       ' and the second click restores the form's border and window state.
                       Assert.Equal((IconChar.Compress, True), (player.FullScreenIconButton.IconChar, playback.FullScreen))
                       player.FullScreenIconButton.PerformClick()
                       Assert.Equal((IconChar.Expand, False), (player.FullScreenIconButton.IconChar, playback.FullScreen))
                   End Sub)
    End Sub

    <Fact>
    Public Sub SettingsButtonOpensTheMenu()
        WithPlayer(Sub()
                       player.SettingsIconButton.PerformClick()
                       Assert.True(player.ContextMenuStrip.Visible)
                       player.ContextMenuStrip.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub PlaybackErrorIsShownAndTheIconStays()
        WithPlayer(Sub()
                       player.PlayPauseBtn.PerformClick()
                       ' Pausing first puts Play on the button. A text that is not an absolute
                       ' address then makes the stub Player set LastError, and the player shows
                       ' LastErrorString in a message box without changing the icon.
                       player.VideoSRC = "not an address"
                       player.PlayMedia()
                       Assert.Equal(IconChar.Play, player.PlayPauseBtn.IconChar)
                   End Sub)
        Assert.Equal({"Not a media address: ""not an address"""}, shown)
    End Sub

    <Fact>
    Public Sub IconsColorAndLogoApplyOnTheNextPaint()
        Dim logo As New Bitmap(8, 8)
        WithPlayer(Sub()
                       player.IconsColor = Color.Red
                       player.Myplayerlogo = logo
                       ' Refresh paints the control at once, and the colour and logo are applied
                       ' during painting rather than when the properties are set.
                       player.Refresh()
                       Dim buttons = {player.PlayPauseBtn, player.BackwordIconButton, player.ForwardIconButton, player.SoundIconButton, player.SettingsIconButton, player.FullScreenIconButton}
                       Assert.All(buttons, Sub(button) Assert.Equal(Color.Red, button.IconColor))
                       Assert.All({player.AudioVolumeLabel1, player.fromStartlabel1, player.TotalTimeLabel, player.Label1}, Sub(label) Assert.Equal(Color.Red, label.ForeColor))
                       ' Same, not Equal: the panel must hold the very bitmap it was given.
                       Assert.Same(logo, player.DisplayPanel.BackgroundImage)
                   End Sub)
    End Sub
End Class
