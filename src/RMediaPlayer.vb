' A WinForms user control that wraps a single PVS.MediaPlayer Player, wiring its sliders, display
' panel and event handlers in the constructor and exposing play, pause, stop, resume and
' full-screen calls to the host. Get_Reslution_from_vimeo fetches a JSON list of video files in
' one of two formats, fills the quality submenu with entries up to 540 pixels high and sets
' VideoSRC, which PlayMedia then plays. Each quality item's click handler replaces VideoSRC and
' restarts playback. The colour and logo properties only store a value and invalidate, and OnPaint
' pushes the values onto the child buttons and labels. While playing, a timer scans the process
' list and hides and pauses the control when a name matches, then shows it and resumes when none
' does.
Imports PVS.MediaPlayer
Imports Newtonsoft.Json
Imports System.Net

Public Class RMediaPlayer
    Inherits UserControl

    ''' <summary>
    ''' Filled by Get_Quality_New and read by Get_Reslution_from_vimeo; if a later request fails it
    ''' keeps the previous result.
    ''' </summary>
    Friend NewVideosReslution_result As NewVideosReslution
    ''' <summary>
    ''' Filled by Get_Quality_Old; like the field above, it is left unchanged when a request fails.
    ''' </summary>
    Friend VideosReslution_result As VideosReslution
    ''' <summary>
    ''' The one player for the control's lifetime; every handler and public method below acts on it.
    ''' </summary>
    Private myPlayer As New Player
    ''' <summary>
    ''' Created in the constructor and reused by both scroll handlers to show a value next to the
    ''' slider thumb.
    ''' </summary>
    Private myInfoLabel As InfoLabel
    Private myMetadata As PVS.MediaPlayer.Metadata
    Private Viemeo_URL As String
    Private Icons_Color As Drawing.Color = Color.MediumSlateBlue
    Dim Myplayer_logo As Image
    Dim Playlist As New List(Of String)
    ''' <summary>
    ''' Source passed to myPlayer.Play; it is set by the quality selection or by a quality item's
    ''' click, and PlayMedia does nothing while it is Nothing.
    ''' </summary>
    Friend VideoSRC As String
    ''' <summary>
    ''' Setting the URL only stores it and repaints; Get_Reslution_from_vimeo takes its URL as an
    ''' argument rather than reading this property.
    ''' </summary>
    Public Property ViemeoURL As String
        Get
            Return Viemeo_URL
        End Get
        Set(value As String)
            Viemeo_URL = value
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' The new colour reaches the buttons and labels only on the next OnPaint, which Invalidate
    ''' schedules.
    ''' </summary>
    Public Property IconsColor As Drawing.Color
        Get
            Return Icons_Color
        End Get
        Set(value As Drawing.Color)
            Icons_Color = value
            Invalidate()
        End Set
    End Property
    Public Property Myplayerlogo As Image
        Get
            Return Myplayer_logo
        End Get
        Set(value As Image)
            Myplayer_logo = value
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' The setter keeps the reference it is given, so the caller and the control share one list
    ''' object.
    ''' </summary>
    Public Property MyPlaylist As List(Of String)
        Get
            Return Playlist
        End Get
        Set(value As List(Of String))
            Playlist = value
        End Set
    End Property
    ''' <summary>
    ''' Media Foundation is checked first because the player needs it; when it is missing, a message
    ''' box shows the result string and the constructor throws, so the control cannot be created.
    ''' </summary>
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Not PVS.MediaPlayer.Player.MFPresent Then
            MessageBox.Show("Microsoft Media Foundation" +
            vbCrLf + vbCrLf +
            PVS.MediaPlayer.Player.MFPresent_ResultString + ".",
            "PVS.MediaPlayer How To ...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw New ApplicationException("Media Foundation not installed.")
        End If

        AddHandler myPlayer.Events.MediaPositionChanged, AddressOf MyPlayer_MediaPositionChanged
        AddHandler myPlayer.Events.MediaAudioVolumeChanged, AddressOf MyPlayer_MediaAudioVolumeChanged
        AddHandler myPlayer.Events.MediaEnded, AddressOf MyPlayer_MediaEnded

        AddHandler myTrackBar.Scroll, AddressOf myTrackBar_Scroll
        AddHandler ValumTrackBar.Scroll, AddressOf ValumTrackBar_Scroll
        ' Binding the trackbars to the player's Sliders lets the library keep their values in step
        ' with position and volume, and apply user drags.
        myPlayer.TaskbarProgress.Mode = TaskbarProgressMode.Track
        myPlayer.Sliders.Position.TrackBar = myTrackBar
        myPlayer.Sliders.AudioVolume = ValumTrackBar
        myPlayer.Mute = False

        ' Video is drawn into DisplayPanel and keeps its aspect ratio.
        myPlayer.Display.Wall = True
        myPlayer.Display.Mode = DisplayMode.FixedAspect
        myPlayer.Display.Window = DisplayPanel
        myInfoLabel = New InfoLabel
        myInfoLabel.RoundedCorners = True
        myInfoLabel.FontSize = 9.75
        myInfoLabel.TextMargin = New Padding(2, 0, 2, 0)
        myInfoLabel.AlignOffset = New Point(0, 7)

    End Sub

    ''' <summary>
    ''' Colour and logo are re-applied on every repaint, which is why the property setters only need
    ''' to call Invalidate.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        PlayPauseBtn.IconColor = IconsColor
        BackwordIconButton.IconColor = IconsColor
        ForwardIconButton.IconColor = IconsColor
        SoundIconButton.IconColor = IconsColor
        SettingsIconButton.IconColor = IconsColor
        FullScreenIconButton.IconColor = IconsColor
        DisplayPanel.BackgroundImage = Myplayerlogo
        AudioVolumeLabel1.ForeColor = IconsColor
        fromStartlabel1.ForeColor = IconsColor
        TotalTimeLabel.ForeColor = IconsColor
        Label1.ForeColor = IconsColor
    End Sub
    ''' <summary>
    ''' Sends a request with a bearer Authorization header, reads the whole body and deserializes
    ''' it. Any exception, such as a network failure, an error status raised by GetResponse or bad
    ''' JSON, yields False and leaves NewVideosReslution_result as it was.
    ''' </summary>
    Friend Function Get_Quality_New(vurl As String, token As String) As Boolean
        Try
            Dim request As HttpWebRequest = CType(WebRequest.Create(vurl), HttpWebRequest)
            request.Headers.Add("Authorization", "bearer " & token)
            Dim responseFromServer As String
            Using response As WebResponse = request.GetResponse(), reader As New IO.StreamReader(response.GetResponseStream())
                responseFromServer = reader.ReadToEnd()
            End Using
            NewVideosReslution_result = JsonConvert.DeserializeObject(Of NewVideosReslution)(responseFromServer)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Downloads without authentication through WebClient; it returns True or False in the same way
    ''' as Get_Quality_New.
    ''' </summary>
    Friend Function Get_Quality_Old(url As String) As Boolean
        Try
            Dim data_body As String = New WebClient().DownloadString(url)
            VideosReslution_result = JsonConvert.DeserializeObject(Of VideosReslution)(data_body)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' urltype 1 reads the authenticated Files list with Link, 0 reads Request.Files.Progressive
    ''' with Url, and any other value returns False. Playback stops and the quality menu is cleared
    ''' first so old entries never mix with new ones. For urltype 1, a failed request falls through
    ''' and returns False without a message. A successful call returns True even when no entry
    ''' qualifies, and VideoSRC then keeps its previous value.
    ''' </summary>
    Friend Function Get_Reslution_from_vimeo(vimeourl As String, urltype As Integer, Optional token As String = "") As Boolean
        Try
            myPlayer.Stop()
            QToolStripMenuItem1.DropDownItems.Clear()
            If urltype = 1 Then
                If Get_Quality_New(vimeourl, token) = True Then
                    For i As Integer = 0 To NewVideosReslution_result.Files.Count - 1
                        Dim videoheight As Integer
                        videoheight = NewVideosReslution_result.Files(i).Height
                        ' Only heights from 1 to 540 become menu entries. Example: heights 360,
                        ' 720, 540, 240 give the items 360p, 540p and 240p. VideoSRC is the 360
                        ' link, then the 540 link, which is checked; the 240 entry then finds a
                        ' checked item and leaves VideoSRC alone. With no 540 entry, nothing is
                        ' checked and VideoSRC ends at the last qualifying link.
                        If videoheight > 0 And videoheight <= 540 Then
                            Dim qulityitem As New RToolStripMenuItem
                            Dim IDURL As String = NewVideosReslution_result.Files(i).Link
                            Dim resloution As String = videoheight & "p"
                            qulityitem.Name = "ToolStripMenuItem" & i
                            qulityitem.Text = resloution
                            qulityitem.Url = IDURL
                            ' Each qualifying entry overwrites VideoSRC until the 540p entry,
                            ' which is marked checked and kept whatever the list order.
                            If videoheight = 540 Then
                                VideoSRC = IDURL
                                qulityitem.Checked = True
                            ElseIf videoheight > 540 Then

                            ElseIf Not QToolStripMenuItem1.DropDownItems.Cast(Of ToolStripMenuItem).Any(Function(item) item.Checked) Then
                                VideoSRC = IDURL
                            End If
                            ' The lambda captures this item. It unchecks every sibling, stops
                            ' playback, checks itself and plays its own Url, so playback starts
                            ' again from the beginning.
                            AddHandler qulityitem.Click, Sub()
                                                             For Each item As ToolStripMenuItem In QToolStripMenuItem1.DropDownItems
                                                                 item.Checked = False
                                                             Next
                                                             myPlayer.Stop()
                                                             qulityitem.Checked = True
                                                             VideoSRC = qulityitem.Url
                                                             PlayMedia()
                                                         End Sub

                            QToolStripMenuItem1.DropDownItems.Add(qulityitem)
                        End If
                    Next
                    Return True
                End If
            ElseIf urltype = 0 Then
                    If Get_Quality_Old(vimeourl) = True Then
                        ' Uses the same selection rules as the urltype 1 branch, reading each
                        ' Progressive entry's Url instead of Link.
                        For i As Integer = 0 To VideosReslution_result.Request.Files.Progressive.Count - 1
                            Dim videoheight As Integer
                            videoheight = VideosReslution_result.Request.Files.Progressive(i).Height
                            If videoheight > 0 And videoheight <= 540 Then
                                Dim qulityitem As New RToolStripMenuItem
                                Dim IDURL As String = VideosReslution_result.Request.Files.Progressive(i).Url
                                Dim resloution As String = videoheight & "p"
                                qulityitem.Name = "ToolStripMenuItem" & i
                                qulityitem.Text = resloution
                                qulityitem.Url = IDURL
                                If videoheight = 540 Then
                                    VideoSRC = IDURL
                                    qulityitem.Checked = True
                                ElseIf videoheight > 540 Then

                                ElseIf Not QToolStripMenuItem1.DropDownItems.Cast(Of ToolStripMenuItem).Any(Function(item) item.Checked) Then
                                    VideoSRC = IDURL
                                End If
                                AddHandler qulityitem.Click, Sub()
                                                                 For Each item As ToolStripMenuItem In QToolStripMenuItem1.DropDownItems
                                                                     item.Checked = False
                                                                 Next
                                                                 myPlayer.Stop()
                                                                 qulityitem.Checked = True
                                                                 VideoSRC = qulityitem.Url
                                                                 PlayMedia()
                                                             End Sub

                                QToolStripMenuItem1.DropDownItems.Add(qulityitem)
                            End If
                        Next
                        Return True
                    Else
                        ' Only this branch tells the user that the request failed.
                        MsgBox("لا يمكن الوصول الى الفيديو ")
                        Return False
                    End If
            Else
                Return False
            End If


        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub MyPlayer_MediaEnded(sender As Object, e As EndedEventArgs)
        ' Only an Error stop reason gives the user feedback; the other reasons are ignored.
        Select Case e.StopReason
            Case StopReason.AutoStop
            Case StopReason.Finished
            Case StopReason.UserStop
            Case StopReason.Error
                MsgBox(myPlayer.LastErrorString)
            Case Else
        End Select
    End Sub
    Private Sub ValumTrackBar_Scroll(sender As Object, e As EventArgs) Handles ValumTrackBar.Scroll
        ' Places the label at the thumb and shows the volume as a percentage with at least two
        ' digits; for example 0.05 gives "05" and 1 gives "100".
        Dim toolTipPoint As Point = myPlayer.Sliders.ValueToPoint(ValumTrackBar, ValumTrackBar.Value)
        myInfoLabel.Show((myPlayer.Audio.Volume * 100).ToString("00"), ValumTrackBar, toolTipPoint)
    End Sub
    Private Sub myplayer_play()

        myTrackBar.Value = myPlayer.Sliders.Position.TrackBar.Value
    End Sub
    Private Sub myTrackBar_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles myTrackBar.Scroll
        Try
            ' Shows the player's elapsed time at the thumb; any exception is swallowed so that a
            ' tooltip failure does not interrupt dragging.
            Dim toolTipPoint As Point = myPlayer.Sliders.ValueToPoint(myTrackBar, myTrackBar.Value)
            myInfoLabel.Show(myPlayer.Position.FromStart.ToString("hh\:mm\:ss"), myTrackBar, toolTipPoint)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub PlayPauseBtn_Click(sender As Object, e As EventArgs) Handles PlayPauseBtn.Click
        ' The icon shows what the next click will do. KillAllProcessesTimer is started only here,
        ' not by PlayMedia, and is stopped on pause, so process scanning runs only after a resume.
        If myPlayer.Paused = True Then
            PlayPauseBtn.IconChar = FontAwesome.Sharp.IconChar.Pause
            myPlayer.Resume()
            KillAllProcessesTimer.Start()
        Else
            PlayPauseBtn.IconChar = FontAwesome.Sharp.IconChar.Play
            myPlayer.Pause()
            KillAllProcessesTimer.Stop()
        End If

    End Sub

    Private Sub MyPlayer_MediaAudioVolumeChanged(sender As Object, e As EventArgs)

        ' Treats the volume as a 0–1 fraction: 50–100 percent shows the high icon, above 0 and
        ' below 50 the low icon, and exactly 0 the crossed-out icon. For example 0.3 shows "30"
        ' with VolumeLow.
        AudioVolumeLabel1.Text = (myPlayer.Audio.Volume * 100).ToString("00")
        If myPlayer.Audio.Volume * 100 >= 50 And myPlayer.Audio.Volume * 100 <= 100 Then
            SoundIconButton.IconChar = FontAwesome.Sharp.IconChar.VolumeHigh
        ElseIf myPlayer.Audio.Volume * 100 < 50 And myPlayer.Audio.Volume * 100 > 0 Then
            SoundIconButton.IconChar = FontAwesome.Sharp.IconChar.VolumeLow
        ElseIf myPlayer.Audio.Volume * 100 = 0 Then
            SoundIconButton.IconChar = FontAwesome.Sharp.IconChar.VolumeXmark
        End If

    End Sub


    ' Update Current Position Label
    Private Sub MyPlayer_MediaPositionChanged(sender As Object, e As PositionEventArgs)
        Try
            ' Converts e.ToStop from ticks and formats it as hours:minutes:seconds, so the label
            ' counts down toward the stop position.
            fromStartlabel1.Text = TimeSpan.FromTicks(e.ToStop).ToString("hh\:mm\:ss")


        Catch ex As Exception
            ' A failure here shows the full exception text on every position change that fails.
            MsgBox(ex.ToString)
        End Try


    End Sub

    Private Sub SettingsIconButton_Click(sender As Object, e As EventArgs) Handles SettingsIconButton.Click
        ' Opens the control's context menu at the current screen cursor position.
        ContextMenuStrip.Show(MousePosition)
    End Sub

    Private Sub ForwardIconButton_Click(sender As Object, e As EventArgs) Handles ForwardIconButton.Click
        ' Skip moves the position relative to its current value; 10 jumps ahead and the backward
        ' button uses -10.
        myPlayer.Position.Skip(10)

    End Sub

    Private Sub BackwordIconButton_Click(sender As Object, e As EventArgs) Handles BackwordIconButton.Click

        myPlayer.Position.Skip(-10)

    End Sub


    Private Sub SoundIconButton_Click(sender As Object, e As EventArgs) Handles SoundIconButton.Click
        ' After unmuting, the icon is always VolumeHigh whatever the actual volume, until the next
        ' volume-change event sets it again.
        If myPlayer.Mute = False Then
            SoundIconButton.IconChar = FontAwesome.Sharp.IconChar.VolumeXmark
            myPlayer.Mute = True
        Else
            SoundIconButton.IconChar = FontAwesome.Sharp.IconChar.VolumeHigh
            myPlayer.Mute = False
        End If


    End Sub

    Private Sub FullScreenIconButton_Click(sender As Object, e As EventArgs) Handles FullScreenIconButton.Click
        ' This toggle updates the icon, but FullScreen(status) below sets the same player property
        ' without touching the icon.
        If myPlayer.FullScreen = True Then
            myPlayer.FullScreen = False
            FullScreenIconButton.IconChar = FontAwesome.Sharp.IconChar.Expand
        Else
            myPlayer.FullScreen = True
            FullScreenIconButton.IconChar = FontAwesome.Sharp.IconChar.Compress
        End If
    End Sub
    ''' <summary>
    ''' LastError is checked right after Play so that a failed start is reported. Only a successful
    ''' start switches the button to Pause and hides PictureBox1.
    ''' </summary>
    Friend Sub PlayMedia()

        If Not VideoSRC Is Nothing Then
            myPlayer.Play(VideoSRC)
            If myPlayer.LastError Then
                MessageBox.Show(myPlayer.LastErrorString)
            Else
                PlayPauseBtn.IconChar = FontAwesome.Sharp.IconChar.Pause
                PictureBox1.Visible = False
                If myPlayer.Has.AudioOnly Then

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' These thin wrappers let the host control playback without reaching into myPlayer.
    ''' </summary>
    Friend Sub StopMedia()
        myPlayer.Stop()
    End Sub
    Friend Sub ResumeMedia()
        myPlayer.Resume()
    End Sub
    Friend Sub PauseMedia()
        myPlayer.Pause()
    End Sub
    Friend Sub FullScreen(status As Boolean)
        If status = True Then
            myPlayer.FullScreen = True
        Else
            myPlayer.FullScreen = False
        End If
    End Sub


    ''' <summary>
    ''' Sets the playback rate to 1.5; the menu items below set 2 and 1 in the same way.
    ''' </summary>
    Private Sub X15ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles X15ToolStripMenuItem.Click

        myPlayer.Speed.Rate = 1.5

    End Sub

    Private Sub X2ToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles X2ToolStripMenuItem.Click
        myPlayer.Speed.Rate = 2
    End Sub
    ''' <summary>
    ''' Runs on each timer tick. Counter is set when a process in the current session has a name
    ''' containing any listed substring, except a process named exactly "smartscreen", which
    ''' contains "screen". Processes whose names contain "GameBar" are killed in any session, and
    ''' the loop waits for each one to exit. If any name matches, the control is hidden and paused;
    ''' otherwise it is shown, resumed and brought to front. The timer is stopped on pause, so this
    ''' Resume does not undo a user's pause. An exception, for example from Kill, ends the tick
    ''' silently.
    ''' </summary>
    Private Sub Blackscreen() Handles KillAllProcessesTimer.Tick
        Try
            Dim Counter As Integer = 0
            Dim thisSessionId As Integer = Process.GetCurrentProcess.SessionId
            For Each Proc As Process In Process.GetProcesses
                If Proc.SessionId = thisSessionId And (Proc.ProcessName.Contains("AnyDesk") Or Proc.ProcessName.Contains("TeamViewer_Service") Or Proc.ProcessName.Contains("remoting_host") Or Proc.ProcessName.Contains("rec") Or Proc.ProcessName.Contains("cam") Or Proc.ProcessName.Contains("rec") Or Proc.ProcessName.Contains("screen") Or Proc.ProcessName.Contains("screenshot") Or Proc.ProcessName.Contains("Skype") Or Proc.ProcessName.Contains("Facebook") Or Proc.ProcessName.Contains("Chrome*Remote*Desktop") Or Proc.ProcessName.Contains("GameBar")) And Proc.ProcessName <> "smartscreen" Then
                    Counter = 1
                End If
                If Proc.ProcessName.Contains("GameBar") Then
                    Proc.Kill()
                    Proc.WaitForExit()
                End If

            Next
            If Counter >= 1 Then
                Me.Visible = False
                myPlayer.Pause()

            Else
                Counter = 0
                Me.Visible = True
                myPlayer.Resume()
                Me.BringToFront()

            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub DToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DToolStripMenuItem1.Click
        myPlayer.Speed.Rate = 1
    End Sub
End Class
