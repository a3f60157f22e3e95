' Stand-in for the academy's web server and for the video API that lists a Vimeo lesson's files;
' neither can be had here. It answers the lesson player's calls over plain http on 127.0.0.1 from
' the version, accounts, lessons and videos in data.json beside it. Device bindings made while it
' runs are kept in memory. Start: mono AcademyServer.exe PORT
Imports System.Collections.Specialized
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class AcademyServer
    Private ReadOnly listener As New HttpListener

    Public Sub New(port As Integer, dataFile As String)
        Data = JObject.Parse(IO.File.ReadAllText(dataFile))
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim serving As New Threading.Thread(AddressOf Listen) With {.IsBackground = True}
        serving.Start()
    End Sub

    ''' <summary>
    ''' The server's data, changed by the calls it serves; lock it to read it while it runs.
    ''' </summary>
    Public ReadOnly Property Data As JObject

    ''' <summary>
    ''' The paths asked for, in order.
    ''' </summary>
    Public ReadOnly Property Requests As New List(Of String)

    Public Shared Sub Main(args As String())
        Dim server As New AcademyServer(CInt(args(0)), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.json"))
        Console.WriteLine("Academy stand-in server on http://127.0.0.1:" & args(0) & "/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub Listen()
        Try
            While True
                Answer(listener.GetContext())
            End While
        Catch ex As Exception When Not listener.IsListening
        End Try
    End Sub

    Private Sub Answer(context As HttpListenerContext)
        Dim request = context.Request
        Dim form = ReadForm(request)
        Dim path = request.Url.AbsolutePath
        Dim site = "http://" & request.Url.Authority
        Dim status = 200
        Dim body As JObject
        Console.WriteLine(request.HttpMethod & " " & path)
        SyncLock Data
            Requests.Add(path)
            Dim accounts = CType(Data("accounts"), JObject)
            Dim uid = If(form("uid"), "")
            Select Case path
                Case "/ar/check-authentication"
                    If accounts(uid) Is Nothing Then
                        body = Reply(0, "There is no account " & uid & ".")
                    Else
                        body = Reply(1, "Account " & uid, New JObject From {{"mac", accounts(uid)}})
                    End If
                Case "/ar/set-mac"
                    If accounts(uid)?.ToString() <> "00" Then
                        body = Reply(0, "Account " & uid & " is bound to a device already, or does not exist.")
                    Else
                        accounts(uid) = form("mac")
                        body = Reply(1, "This device is now bound to account " & uid & ".")
                    End If
                Case "/get-Media-By-Id"
                    Dim lesson = CType(Data("lessons")(If(form("mid"), "")), JObject)
                    If lesson Is Nothing Then
                        body = Reply(404, "There is no lesson " & form("mid") & ".")
                    Else
                        lesson = CType(lesson.DeepClone(), JObject)
                        lesson("url") = site & lesson("url").ToString()
                        body = Reply(200, "", New JArray(lesson))
                    End If
                Case "/ar/check-update"
                    body = Reply(1, Data("updateMessage").ToString(), New JObject From {
                        {"version", Data("version")}, {"url", site & Data("downloadUrl").ToString()}})
                Case Else
                    Dim video = If(path.StartsWith("/videos/"), Data("videos")(path.Substring(8)), Nothing)
                    If video Is Nothing Then
                        status = 404
                        body = Reply(404, "Not found: " & path)
                    ElseIf request.Headers("Authorization") <> "bearer " & video("token").ToString() Then
                        status = 401
                        ' Vimeo reports a rejected token with an error object carrying error and
                        ' error_code fields, not with this msg and status shape.
                        body = Reply(401, "Wrong token.")
                    Else
                        Dim files = CType(video("files").DeepClone(), JArray)
                        For Each file As JObject In files
                            file("link") = site & file("link").ToString()
                        Next
                        ' Only the files list is sent back, whereas Vimeo's video object also
                        ' carries fields such as uri, name and duration. The file links point at
                        ' this server rather than at Vimeo's own hosts.
                        body = New JObject From {{"files", files}}
                    End If
            End Select
        End SyncLock
        Dim bytes = Encoding.UTF8.GetBytes(body.ToString(Formatting.None))
        context.Response.StatusCode = status
        context.Response.ContentType = "application/json; charset=utf-8"
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    Private Shared Function Reply(status As Integer, message As String, Optional data As JToken = Nothing) As JObject
        Return New JObject From {{"msg", New JObject From {{"status", status}, {"message", message}}}, {"data", data}}
    End Function

    ''' <summary>
    ''' The fields of a multipart form post, as the player's RestSharp calls send them.
    ''' </summary>
    Private Shared Function ReadForm(request As HttpListenerRequest) As NameValueCollection
        Dim form As New NameValueCollection
        Dim body = New IO.StreamReader(request.InputStream, Encoding.UTF8).ReadToEnd()
        For Each field As Match In Regex.Matches(body, "name=""([^""]*)""[^\n]*\n(?:[^\r\n]+\r?\n)*\r?\n(.*?)\r?\n--", RegexOptions.Singleline)
            form(field.Groups(1).Value) = field.Groups(2).Value
        Next
        Return form
    End Function
End Class
