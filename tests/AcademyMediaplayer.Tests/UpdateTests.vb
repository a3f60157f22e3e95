''' <summary>
''' Job 2: CheckForUpdateForm against the stand-in server's latest version.
''' </summary>
Public Class UpdateTests
    Inherits ServerTest

    ''' <summary>
    ''' Runs CheckForUpdate on the UI thread and fails if any message is shown. It returns whether a
    ''' newer version was reported, and hands back the form so its labels can be checked.
    ''' </summary>
    Private Function Check(ByRef form As CheckForUpdateForm) As Boolean
        Dim updater As New CheckForUpdateForm With {.BaseURL = Host}
        Dim newer As Boolean
        Assert.Empty(Ui.Run(Sub() newer = updater.CheckForUpdate()))
        form = updater
        Return newer
    End Function

    <Fact>
    Public Sub NewerVersionShowsTheMessageAndDownloadLink()
        Dim form As CheckForUpdateForm = Nothing
        SyncLock Server.Data
            ' Raising the server's latest version above the program's own makes the check report
            ' an update.
            Server.Data("version") = "1.1"
        End SyncLock
        Assert.True(Check(form))
        Assert.Equal("A new version of the lesson player is out: please download it.", form.MessageLabel.Text)
        Assert.Equal("http://" & Host & "/download/AcademyMediaplayer.zip", form.DownloadLinkLabel.Text)
    End Sub

    <Fact>
    Public Sub SameVersionGoesOn()
        ' The shipped data holds the program's own version.
        Dim form As CheckForUpdateForm = Nothing
        Assert.False(Check(form))
        ' When no update is found, the download link stays empty.
        Assert.Equal("", form.DownloadLinkLabel.Text)
    End Sub
End Class
