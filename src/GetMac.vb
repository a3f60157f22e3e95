' Newtonsoft.Json fills these classes from JSON replies. GetMac and GetUpdate each pair a "msg"
' block with a "data" block, and both use MacMsg for the status and message. Their data holds
' either a mac string or a version and url.
Imports Newtonsoft.Json
Public Class MacData
    ''' <summary>
    ''' The JSON key is fixed by this attribute, so renaming the property leaves the wire name
    ''' unchanged.
    ''' </summary>
    <JsonProperty("mac")>
    Public Property Mac As String
End Class

Public Class MacMsg
    <JsonProperty("status")>
    Public Property Status As Integer

    <JsonProperty("message")>
    Public Property Message As String
End Class

Public Class GetMac
    <JsonProperty("msg")>
    Public Property Msg As MacMsg

    <JsonProperty("data")>
    Public Property Data As MacData
End Class

Public Class UpdateData
    <JsonProperty("version")>
    Public Property Version As String

    <JsonProperty("url")>
    Public Property Url As String
End Class

''' <summary>
''' Maps the update reply {"msg":{"status","message"},"data":{"version","url"}}.
''' </summary>
Public Class GetUpdate
    <JsonProperty("msg")>
    Public Property Msg As MacMsg

    <JsonProperty("data")>
    Public Property Data As UpdateData
End Class
