Imports System.Management
Imports System.Net
Imports RestSharp
Imports Newtonsoft.Json
''' <summary>
''' Player form that takes its server host, media id and user id from the launch arguments, binds
''' the user to this machine's BIOS serial through the server, fetches the media details and changes
''' its window's display affinity when it loads.
''' </summary>
Public Class Mediaplayer
    ''' <summary>
    ''' Native Windows call that sets how a window's contents may be shown to capture; the load
    ''' handler calls it with this form's handle.
    ''' </summary>
    <Runtime.InteropServices.DllImport("user32.dll")>
    Public Shared Function SetWindowDisplayAffinity(ByVal hwnd As IntPtr, ByVal dwAffinity As UInt32) As UInt32
    End Function
    ''' <summary>
    ''' Scheme prefixes: each request is tried first with https and, when no response arrives,
    ''' repeated with http.
    ''' </summary>
    Private protocole As String = "http://"
    Private protocole_s As String = "https://"
    ''' <summary>
    ''' Holds the last parsed reply from either set-mac or check-authentication; both methods
    ''' overwrite it.
    ''' </summary>
    Private Mac_result As New GetMac
    Private media_result As New GetMediaDtl
    ''' <summary>
    ''' Host part only, without a scheme; it is set from the launch arguments and joined to each
    ''' endpoint path.
    ''' </summary>
    Private BaseURl As String
    Private user_id As String
    Private media_Id As String
    Private Video_Type As String
    Private Video_Url As String
    Private Video_titel As String
    Private _token As String
    Private serial_No As String

    ''' <summary>
    ''' Registers this machine for user uid by posting the BIOS serial as "mac"; it returns True
    ''' only when the reply's Msg.Status is 1, and otherwise shows the server message or the
    ''' exception and returns False.
    ''' </summary>
    Private Function set_Mac(uid As Integer)
        Try
            Dim client As New RestClient(protocole_s & BaseURl & "/ar/set-mac")
            client.Timeout = -1
            Dim request As New RestRequest(Method.POST)
            request.AlwaysMultipartFormData = True
            request.AddParameter("uid", uid)
            request.AddParameter("mac", get_serial_no)
            Dim response As IRestResponse = client.Execute(request)
            ' StatusCode 0 means RestSharp got no HTTP response at all, so the identical request
            ' is rebuilt for the http address; any real HTTP status, even an error, is kept as is.
            If response.StatusCode = 0 Then

                client = New RestClient(protocole & BaseURl & "/ar/set-mac")
                client.Timeout = -1
                request = New RestRequest(Method.POST)
                request.AlwaysMultipartFormData = True
                request.AddParameter("uid", uid)
                request.AddParameter("mac", get_serial_no)
                response = client.Execute(request)

            End If
            Dim res_content As String = response.Content
            ' An empty or malformed body makes deserializing or reading Msg throw, which the Catch
            ' turns into False.
            Mac_result = JsonConvert.DeserializeObject(Of GetMac)(res_content)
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
    ''' Reads the launch arguments and fills BasURl, MediaId and Userid; with no arguments it warns
    ''' that lessons must be started from the website and ends the process.
    ''' </summary>
    Private Function exeut_cmd() As Boolean
        Try
            Dim recevied_Url As String
            recevied_Url = Command()
            Select Case recevied_Url
                Case ""
                    MessageBox.Show("يرجى تشغيل الحصص من خلال الموقع الالكتروني", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End
                Case Else
                    ' Example: arguments "a,host,42,7" give BasURl "host", MediaId "42" and Userid
                    ' "7"; the first part and any parts past the fourth are ignored, and fewer
                    ' than four parts throw IndexOutOfRange, which the Catch reports before
                    ' returning False.
                    Dim parts As String() = recevied_Url.Split({","}, StringSplitOptions.None)
                    BasURl = parts(1)
                    MediaId = parts(2)
                    Userid = parts(3)
                    Return True
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Public wrappers over the private fields; get_MediaDtl fills VideoUrl, Token, VideoType and
    ''' Videotitel through them.
    ''' </summary>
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


    Private Sub Mediaplayer_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Forces TLS 1.2 for the process before any https request is made.
            Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim SETWDA_EXCLUDEFROMCAPTURE = 1

            ' Asks Windows to set this window's display affinity; any exception is swallowed so
            ' the form still finishes loading.
            SetWindowDisplayAffinity(Me.Handle, SETWDA_EXCLUDEFROMCAPTURE)
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Asks the server which serial is bound to user uid and passes only when it matches this
    ''' machine's BIOS serial.
    ''' </summary>
    Private Function check_authentication(uid As Integer) As Boolean
        Try
            Dim client As New RestClient(protocole_s & BaseURl & "/ar/check-authentication")
            client.Timeout = -1
            Dim request As New RestRequest(Method.POST)
            request.AlwaysMultipartFormData = True
            request.AddParameter("uid", uid)
            Dim response As IRestResponse = client.Execute(request)
            If response.StatusCode = 0 Then

                client = New RestClient(protocole & BaseURl & "/ar/check-authentication")
                client.Timeout = -1
                request = New RestRequest(Method.POST)
                request.AlwaysMultipartFormData = True
                request.AddParameter("uid", uid)
                response = client.Execute(request)

            End If
            Dim res_content As String = response.Content
            Mac_result = JsonConvert.DeserializeObject(Of GetMac)(res_content)
            If Mac_result.Msg.Status = 1 Then
                ' A stored value of "00" triggers registration of this machine through set_Mac; if
                ' that succeeds the check passes at once, otherwise the comparison below runs
                ' against whatever Mac_result holds after set_Mac.
                If Mac_result.Data.Mac = "00" Then
                    If set_Mac(uid) = True Then
                        Return True
                    End If
                End If
                ' get_serial_no queries WMI again here, so the serial is read fresh on every
                ' check.
                If Not Mac_result.Data.Mac = get_serial_no() Then
                    MessageBox.Show(Mac_result.Msg.Message & vbNewLine & "لا يمكنك فتح المنصة على اكثر من جهاز يرجى التواصل مع فريق الدعم ", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                Else
                    Return True
                End If
            Else
                ' A status other than 1 shows the server message together with the warning that
                ' the platform cannot be opened on more than one device.
                MessageBox.Show(Mac_result.Msg.Message & vbNewLine & "لا يمكنك فتح المنصة على اكثر من جهاز يرجى التواصل مع فريق الدعم ", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fetches the media record for id mid and copies the first entry's url, token, type and title
    ''' into the properties; success here is Msg.Status 200, unlike the 1 used by the mac endpoints.
    ''' </summary>
    Private Function get_MediaDtl(mid As String) As Boolean
        Try

            Dim client As New RestClient(protocole_s & BaseURl & "/get-Media-By-Id")
            Dim request As New RestRequest(Method.POST)
            request.AlwaysMultipartFormData = True
            request.AddParameter("mid", mid)
            request.AddParameter("vimeoChange", 1)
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
            Dim res_content As String = response.Content
            media_result = JsonConvert.DeserializeObject(Of GetMediaDtl)(res_content)
            If media_result.Msg.Status = 200 Then
                ' Only Data(0) is read; an empty Data list throws and is reported by the Catch as
                ' False.
                VideoUrl = media_result.Data(0).Url
                Token = media_result.Data(0).token
                VideoType = media_result.Data(0).Type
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
    ''' End stops the whole process immediately, so closing this form quits the application.
    ''' </summary>
    Private Sub Mediaplayer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    ''' <summary>
    ''' Same End at FormClosing, so the process stops before FormClosed is ever raised.
    ''' </summary>
    Private Sub Mediaplayer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        End
    End Sub


    ''' <summary>
    ''' Reads the BIOS serial number through a WMI Win32_BIOS query; with several instances the last
    ''' one's value wins. The result is both the "mac" sent to set-mac and the value compared in
    ''' check_authentication.
    ''' </summary>
    Private Function get_serial_no() As String
        Try
            Dim squery As New System.Management.SelectQuery("Win32_bios")
            Dim search As New Management.ManagementObjectSearcher(squery)
            Dim info As New Management.ManagementObject
            Dim sno As String
            For Each info In search.Get()
                sno = info("serialnumber").ToString

            Next
            Return sno
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function
End Class
