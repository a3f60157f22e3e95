Imports Newtonsoft.Json
Imports RestSharp
Imports System.Net
Imports System.Runtime.InteropServices

''' <summary>
''' Launcher form: its Load handler reads the host, media id and user id from the command line, runs
''' an update check and then a device check against the server. It then fetches the media details
''' and opens either WebForm or Mediaplayer before closing itself. Every request goes to BaseURl, so
''' exeut_cmd must run before any other method here.
''' </summary>
Public Class LanchForm
    ''' <summary>
    ''' Used only for the fallback request, which is sent when the HTTPS attempt gets no HTTP
    ''' response.
    ''' </summary>
    Private protocole As String = "http://"
    Private protocole_s As String = "https://"
    ''' <summary>
    ''' Overwritten by each check-authentication or set-mac response, so it holds whichever of these
    ''' calls ran last.
    ''' </summary>
    Private Mac_result As New GetMac
    Private media_result As New GetMediaDtl

    Private BaseURl As String
    Private user_id As String
    Private media_Id As String
    Private Video_Type As String
    Private Video_Url As String
    Private youtube_id As String
    Private Video_titel As String
    Private _token As String
    Private serial_No As String

    ''' <summary>
    ''' P/Invoke binding to the user32 function that sets how a window's contents may be captured;
    ''' hwnd and dwAffinity are passed through unchanged.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SetWindowDisplayAffinity")>
    Public Shared Function SetWindowDisplayAffinity(ByVal hwnd As IntPtr, ByVal dwAffinity As UInteger) As UInteger
    End Function

    Public Property BasURl As String
        Get
            Return BaseURl
        End Get
        Set(value As String)
            BaseURl = value
        End Set
    End Property
    Public Property Userid As String
        Get
            Return user_id
        End Get
        Set(value As String)
            user_id = value
        End Set
    End Property
    Public Property MediaId As String
        Get
            Return media_Id
        End Get
        Set(value As String)
            media_Id = value
        End Set

    End Property
    Public Property VideoType As String
        Get
            Return Video_Type
        End Get
        Set(value As String)
            Video_Type = value
        End Set
    End Property
    Public Property VideoUrl As String
        Get
            Return Video_Url
        End Get
        Set(value As String)
            Video_Url = value
        End Set
    End Property
    Public Property Token As String
        Get
            Return _token
        End Get
        Set(value As String)
            _token = value
        End Set
    End Property
    Public Property SerialNo As String
        Get
            Return serial_No
        End Get
        Set(value As String)
            serial_No = value
        End Set
    End Property

    Public Property Videotitel As String
        Get
            Return Video_titel
        End Get
        Set(value As String)
            Video_titel = value
        End Set
    End Property
    Public Property Youtubeid As String
        Get
            Return youtube_id
        End Get
        Set(value As String)
            youtube_id = value
        End Set
    End Property

    ''' <summary>
    ''' Binds the user to one machine through the BIOS serial: a stored value of "00" makes it
    ''' register this machine through set_Mac. Otherwise the stored value must equal get_serial_no.
    ''' A status other than 1 shows the server message and reaches the end of the function, which
    ''' returns False.
    ''' </summary>
    Private Function check_authentication(ByVal uid As Integer) As Boolean
        Try
            Dim client = New RestClient(protocole_s & BaseURl & "/ar/check-authentication")
            client.Timeout = -1
            Dim request = New RestRequest(Method.POST)
            request.AlwaysMultipartFormData = True
            request.AddParameter("uid", uid)
            Dim response = client.Execute(request)
            ' StatusCode 0 means no HTTP response came back at all, such as a connection or TLS
            ' failure. In that case the same request is rebuilt and sent to the same path over
            ' plain HTTP.
            If response.StatusCode = 0 Then
                client = New RestClient(protocole & BaseURl & "/ar/check-authentication")
                client.Timeout = -1
                request = New RestRequest(Method.POST)
                request.AlwaysMultipartFormData = True
                request.AddParameter("uid", uid)
                response = client.Execute(request)
            End If
            Dim ResponseContent As String = response.Content

            Mac_result = JsonConvert.DeserializeObject(Of GetMac)(ResponseContent)
            If Mac_result.Msg.Status = 1 Then

                ' If set_Mac fails here, control falls through to the comparison below: "00" never
                ' equals a real serial, so the device warning is shown and False is returned.
                If Mac_result.Data.Mac = "00" Then
                    If set_Mac(uid) = True Then
                        Return True
                    End If
                End If
                If Not Mac_result.Data.Mac = get_serial_no() Then
                    ' The Arabic text tells the user the platform cannot be opened on more than
                    ' one device and to contact support.
                    MessageBox.Show(Mac_result.Msg.Message & vbCrLf & "لا يمكنك فتح المنصة على اكثر من جهاز يرجى التواصل مع فريق الدعم ", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                Else
                    Return True
                End If
            Else

                MessageBox.Show(Mac_result.Msg.Message & vbCrLf & "لا يمكنك فتح المنصة على اكثر من جهاز يرجى التواصل مع فريق الدعم ", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Success means Msg.Status is exactly 200; only the first element of Data is read. Its url,
    ''' YouTube id, token, provider and title are copied into the properties that LanchForm_Load
    ''' later uses to pick and feed the player.
    ''' </summary>
    Private Function get_MediaDtl(ByVal mid As String) As Boolean
        Try
            Dim client = New RestClient(protocole_s & BaseURl & "/get-Media-By-Id")
            Dim request = New RestRequest(Method.POST)
            request.AlwaysMultipartFormData = True
            request.AddParameter("mid", mid)
            ' Sent with a fixed value of 1 on both the HTTPS and the HTTP attempt.
            request.AddParameter("vimeoChange", 1)
            ' This first client keeps RestSharp's default timeout, while the HTTP fallback below
            ' sets -1, meaning no timeout.
            Dim response As RestResponse = client.Execute(request)
            If response.StatusCode = 0 Then
                client = New RestClient(protocole & BaseURl & "/get-Media-By-Id")
                client.Timeout = -1
                request = New RestRequest(Method.POST)
                request.AlwaysMultipartFormData = True
                request.AddParameter("mid", mid)
                request.AddParameter("vimeoChange", 1)
                response = client.Execute(request)
            End If
            Dim ResponseContent As String = response.Content

            media_result = JsonConvert.DeserializeObject(Of GetMediaDtl)(ResponseContent)
            If media_result.Msg.Status = 200 Then
                VideoUrl = media_result.Data(0).Url
                Youtubeid = media_result.Data(0).youtube
                Token = media_result.Data(0).token
                VideoType = media_result.Data(0).provider
                Videotitel = media_result.Data(0).Title
                Return True
            Else
                MessageBox.Show(media_result.Msg.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Expects comma-separated arguments whose first field is skipped, for example "x,host,15,7"
    ''' gives BasURl "host", MediaId "15" and Userid "7". Fewer than four fields make the indexing
    ''' throw, which the Catch reports before returning False.
    ''' </summary>
    Private Function exeut_cmd() As Boolean
        Try
            Dim cmdArgument As String = Microsoft.VisualBasic.Command()

            Select Case (cmdArgument)

                Case Is <> "" : Dim args() As String = cmdArgument.Split({","}, StringSplitOptions.None)
                    BasURl = args(1)
                    MediaId = args(2)
                    Userid = args(3)
                    Return True

                Case Else
                    ' An empty command line shows a warning to start lessons from the website, and
                    ' the End statement after it terminates the whole process.
                    MessageBox.Show("يرجى تشغيل الحصص من خلال الموقع الالكتروني", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)


                    End

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Declared without a return type, so it returns Object; callers compare the boxed Boolean with
    ''' True. The serial sent as "mac" is read again from WMI for each attempt.
    ''' </summary>
    Private Function set_Mac(ByVal uid As Integer)
        Try
            Dim client = New RestClient(protocole_s & BaseURl & "/ar/set-mac")
            client.Timeout = -1
            Dim request = New RestRequest(Method.POST)
            request.AlwaysMultipartFormData = True
            request.AddParameter("uid", uid)
            request.AddParameter("mac", get_serial_no)
            Dim response = client.Execute(request)
            If response.StatusCode = 0 Then
                client = New RestClient(protocole & BaseURl & "/ar/set-mac")
                client.Timeout = -1
                request = New RestRequest(Method.POST)
                request.AlwaysMultipartFormData = True
                request.AddParameter("uid", uid)
                request.AddParameter("mac", get_serial_no)
                response = client.Execute(request)
            End If
            Dim ResponseContent As String = response.Content

            Mac_result = JsonConvert.DeserializeObject(Of GetMac)(ResponseContent)
            If Mac_result.Msg.Status = 1 Then
                Return True
            Else
                MessageBox.Show(Mac_result.Msg.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Queries WMI for Win32_BIOS and keeps the SerialNumber of the last instance enumerated;
    ''' normally there is one. On an exception it shows the error and returns the function's default
    ''' value.
    ''' </summary>
    Private Function get_serial_no() As String
        Try
            Dim selectQuery As New System.Management.SelectQuery("Win32_bios")
            Dim search As New System.Management.ManagementObjectSearcher(selectQuery)
            Dim info As New System.Management.ManagementObject()
            Dim serial As String
            For Each info In search.Get()
                serial = info("serialnumber").ToString()
            Next

            Return serial
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Sub LanchForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Enables TLS 1.2 for the process before any HTTPS request is made by the methods below.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        If exeut_cmd() Then
            Try
                CheckForUpdateForm.TopMost = True
                CheckForUpdateForm.BaseURL = BaseURl
                ' A False result means no update is pending. Only then is the update form closed
                ' and the normal flow continued; otherwise the update form is shown and no video
                ' is opened.
                If CheckForUpdateForm.CheckForUpdate = False Then
                    CheckForUpdateForm.TopMost = False
                    CheckForUpdateForm.Close()
                    ' Userid is a String and is converted implicitly to the Integer parameter. A
                    ' non-numeric id throws here and is caught by the Try in this handler.
                    If check_authentication(Userid) Then


                        If get_MediaDtl(MediaId) Then
                            ' VideoType holds the provider string. It is compared with the number
                            ' 2: a match opens the URL in WebForm, and any other value loads it
                            ' into Mediaplayer using the token.
                            If VideoType = 2 Then
                                WebForm.VURl = VideoUrl
                                WebForm.Text = Videotitel
                                WebForm.Show()
                                Me.Close()
                            Else

                                ' Quality 1 and the media token are passed before PlayMedia, so
                                ' the stream source is set before playback starts.
                                Mediaplayer.RMediaPlayer1.Get_Reslution_from_vimeo(VideoUrl, 1, Token)
                                Mediaplayer.Text = Videotitel
                                Mediaplayer.RMediaPlayer1.PlayMedia()
                                Mediaplayer.Show()
                                Me.Close()
                            End If

                        Else
                            ' The video could not be fetched. The Arabic text asks the user to
                            ' contact support, and the launcher form stays open.
                            MessageBox.Show("لا يمكن الوصول الى الفيديو يرجى التواصل مع فريق الدعم ", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                        End If

                    Else
                        End

                    End If
                Else
                    CheckForUpdateForm.Show()
                End If

            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Else
            End
        End If
    End Sub


End Class
