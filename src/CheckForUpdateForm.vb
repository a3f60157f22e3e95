Imports Newtonsoft.Json
Imports RestSharp

''' <summary>
''' Asks the academy server for the latest version; when it is newer than this program the form
''' shows the server's message and the download link.
''' </summary>
Public Class CheckForUpdateForm
    Private protocole As String = "http://"
    Private protocole_s As String = "https://"
    Private Update_result As New GetUpdate
    Private Base_URL As String

    Public Property BaseURL As String
        Get
            Return Base_URL
        End Get
        Set(value As String)
            Base_URL = value
        End Set
    End Property

    ''' <summary>
    ''' Posts this program's ProductVersion as the multipart field version and returns the raw
    ''' response, whatever its status.
    ''' </summary>
    Private Function post_version(ByVal protocol As String) As IRestResponse
        Dim client = New RestClient(protocol & BaseURL & "/ar/check-update")
        client.Timeout = -1
        Dim request = New RestRequest(Method.POST)
        request.AlwaysMultipartFormData = True
        request.AddParameter("version", Application.ProductVersion)
        Return client.Execute(request)
    End Function

    Public Function CheckForUpdate() As Boolean
        Try
            Dim response = post_version(protocole_s)
            ' RestSharp gives status 0 when no HTTP answer came back at all, so only then is the
            ' same request sent again over plain http.
            If response.StatusCode = 0 Then
                response = post_version(protocole)
            End If

            Update_result = JsonConvert.DeserializeObject(Of GetUpdate)(response.Content)
            ' Both sides are parsed as Version, so their parts compare as numbers: a server
            ' version of 1.2.10 beats a product version of 1.2.9, where a text comparison would
            ' not.
            If Update_result.Msg.Status = 1 AndAlso New Version(Update_result.Data.Version) > New Version(Application.ProductVersion) Then
                MessageLabel.Text = Update_result.Msg.Message
                DownloadLinkLabel.Text = Update_result.Data.Url
                Return True
            End If
            Return False
        Catch ex As Exception
            ' Anything that fails above lands here and counts as no update, such as content that
            ' is not the expected JSON or a version text that Version cannot parse.
            MessageBox.Show(ex.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub DownloadLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles DownloadLinkLabel.LinkClicked
        Process.Start(DownloadLinkLabel.Text)
    End Sub

    ''' <summary>
    ''' Closing this form ends the whole program, not just the form.
    ''' </summary>
    Private Sub CheckForUpdateForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        End
    End Sub
End Class
