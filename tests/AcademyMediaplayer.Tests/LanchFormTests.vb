''' <summary>
''' Jobs 3 and 4: LanchForm's device check and lesson lookup against the stand-in server.
''' </summary>
Public Class LanchFormTests
    Inherits ServerTest

    ''' <summary>
    ''' The device identity the account must end up bound to is read from the Linux machine id file
    ''' and trimmed of its trailing newline, so it compares equal to what the server stores.
    ''' </summary>
    Private ReadOnly thisDevice As String = IO.File.ReadAllText("/etc/machine-id").Trim()

    ''' <summary>
    ''' Builds a fresh LanchForm pointed at the test host and calls the named private method inside
    ''' Ui.Run. The form and the method's Boolean result come back through the ByRef parameters. The
    ''' return value is the list Ui.Run reports as shown, which the tests check as the messages
    ''' raised during the call.
    ''' </summary>
    Private Function Ask(method As String, argument As Object, ByRef lanch As LanchForm, ByRef answer As Boolean) As List(Of String)
        Dim form As New LanchForm With {.BasURl = Host}
        Dim result As Boolean
        Dim shown = Ui.Run(Sub() result = CBool(CallPrivate(form, method, argument)))
        lanch = form
        answer = result
        Return shown
    End Function

    <Fact>
    Public Sub NewDeviceIsBoundThenOpensAgain()
        ' The first call finds account 7 unbound and binds it through set-mac. The second call
        ' finds the match and sends no set-mac, and the exact request list checks that order.
        Dim lanch As LanchForm = Nothing, first, second As Boolean
        Assert.Empty(Ask("check_authentication", 7, lanch, first))
        Assert.Equal(thisDevice, Account("7"))
        Assert.Empty(Ask("check_authentication", 7, lanch, second))
        Assert.True(first)
        Assert.True(second)
        Assert.Equal({"/ar/check-authentication", "/ar/set-mac", "/ar/check-authentication"}, Server.Requests)
    End Sub

    ''' <summary>
    ''' Account 8 is bound elsewhere and account 99 does not exist. Either way exactly one message
    ''' appears, starting with the given text and a CRLF, and no binding request is sent.
    ''' </summary>
    <Theory>
    <InlineData(8, "Account 8")>
    <InlineData(99, "There is no account 99.")>
    Public Sub OtherDeviceOrRefusalWarnsAndFails(uid As Integer, message As String)
        Dim lanch As LanchForm = Nothing, passed As Boolean
        Dim shown = Ask("check_authentication", uid, lanch, passed)
        Assert.False(passed)
        Assert.StartsWith(message & vbCrLf, shown.Single())
        Assert.DoesNotContain("/ar/set-mac", Server.Requests)
    End Sub

    <Fact>
    Public Sub KnownLessonGivesTitleUrlTokenAndProvider()
        Dim lanch As LanchForm = Nothing, found As Boolean
        Assert.Empty(Ask("get_MediaDtl", "5", lanch, found))
        Assert.True(found)
        Assert.Equal("Lesson 5 (Vimeo)", lanch.Videotitel)
        Assert.Equal("http://" & Host & "/videos/5", lanch.VideoUrl)
        Assert.Equal("token-of-video-5", lanch.Token)
        Assert.Equal("1", lanch.VideoType)
    End Sub

    <Fact>
    Public Sub UnknownLessonShowsTheServerMessage()
        Dim lanch As LanchForm = Nothing, found As Boolean
        ' An unknown lesson shows only the server's text, with nothing after it, and leaves
        ' VideoUrl unset.
        Assert.Equal({"There is no lesson 99."}, Ask("get_MediaDtl", "99", lanch, found))
        Assert.False(found)
        Assert.Null(lanch.VideoUrl)
    End Sub
End Class
