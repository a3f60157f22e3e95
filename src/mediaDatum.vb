' Defines plain classes that Newtonsoft.Json fills from JSON text, with each member tied to a JSON
' key by JsonPropertyAttribute. GetMediaDtl holds a status message plus a list of media entries.
' VideosReslution nests Request, Files and Progressive to reach per-quality stream entries, while
' NewVideosReslution holds a flat list of File entries. The classes hold no logic, so every value
' is what the parser read.
Imports Newtonsoft.Json
Public Class mediaDatum
    <JsonPropertyAttribute("title")>
    Public Property Title As String
    <JsonPropertyAttribute("url")>
    Public Property Url As String

    <JsonPropertyAttribute("type")>
    Public Property Type As String

    <JsonPropertyAttribute("token")>
    Public Property token As String

    <JsonPropertyAttribute("provider")>
    Public Property provider As String

    ''' <summary>
    ''' The JSON key youtube_id binds to the property youtube, so renaming the property is harmless
    ''' but changing the attribute string stops the binding.
    ''' </summary>
    <JsonPropertyAttribute("youtube_id")>
    Public Property youtube As String
End Class

Public Class mediaMsg
    <JsonPropertyAttribute("status")>
    Public Property Status As Integer

    <JsonPropertyAttribute("message")>
    Public Property Message As String
End Class

Public Class GetMediaDtl
    <JsonPropertyAttribute("msg")>
    Public Property Msg As mediaMsg

    <JsonPropertyAttribute("data")>
    Public Property Data As List(Of mediaDatum)
End Class


Public Class File
    ''' <summary>
    ''' File uses public fields instead of properties, and Json.NET binds attributed fields the same
    ''' way.
    ''' </summary>
    <JsonPropertyAttribute("height")>
    Public Height As Integer
    <JsonPropertyAttribute("link")>
    Public Link As String
End Class

Public Class NewVideosReslution
    <JsonPropertyAttribute("files")>
    Public Property Files As List(Of File)
End Class

Public Class Progressive
    ''' <summary>
    ''' Declared as Object, so it takes whatever JSON type arrives and leaves conversion to the
    ''' caller.
    ''' </summary>
    <JsonPropertyAttribute("profile")>
    Public Property Profile As Object
    <JsonPropertyAttribute("width")>
    Public Property Width As Integer
    <JsonPropertyAttribute("mime")>
    Public Property Mime As String
    <JsonPropertyAttribute("fps")>
    Public Property Fps As Integer
    <JsonPropertyAttribute("url")>
    Public Property Url As String
    <JsonPropertyAttribute("cdn")>
    Public Property Cdn As String
    <JsonPropertyAttribute("quality")>
    Public Property Quality As String
    <JsonPropertyAttribute("id")>
    Public Property Id As String
    <JsonPropertyAttribute("origin")>
    Public Property Origin As String
    <JsonPropertyAttribute("height")>
    Public Property Height As Integer
End Class
Public Class Files

    ''' <summary>
    ''' Without an attribute, Json.NET matches the key "progressive" to this property by name,
    ''' ignoring case by default.
    ''' </summary>
    Public Property Progressive As List(Of Progressive)
End Class
Public Class FileCodecs
    <JsonPropertyAttribute("av1")>
    Public Property Av1 As List(Of Object)
    <JsonPropertyAttribute("avc")>
    Public Property Avc As List(Of String)
End Class
Public Class Request
    <JsonPropertyAttribute("files")>
    Public Property Files As Files
    <JsonPropertyAttribute("referrer")>
    Public Property Referrer As String
    <JsonPropertyAttribute("cookie_domain")>
    Public Property CookieDomain As String
    ''' <summary>
    ''' Timestamp and Expires are Integer, so a JSON number beyond the Int32 range makes
    ''' deserialization throw.
    ''' </summary>
    <JsonPropertyAttribute("timestamp")>
    Public Property Timestamp As Integer
    <JsonPropertyAttribute("expires")>
    Public Property Expires As Integer

End Class
Public Class VideosReslution
    <JsonPropertyAttribute("cdn_url")>
    Public Property CdnUrl As String
    <JsonPropertyAttribute("vimeo_api_url")>
    Public Property VimeoApiUrl As String
    <JsonPropertyAttribute("request")>
    Public Property Request As Request
    <JsonPropertyAttribute("player_url")>
    Public Property PlayerUrl As String
    ''' <summary>
    ''' View has no attribute, so it binds only to a key spelled "view" in any letter case.
    ''' </summary>
    Public Property View As Integer
    <JsonPropertyAttribute("vimeo_url")>
    Public Property VimeoUrl As String

End Class
