' Stand-in for the framework's System.Management (WMI), used off Windows, where Mono's throws
' NotImplementedException. Only Win32_bios is known: its serialnumber is this machine's id from
' /etc/machine-id.
Namespace Global.System.Management
    Public Class SelectQuery
        Public Sub New(className As String)
            Me.ClassName = className
        End Sub

        Public ReadOnly Property ClassName As String
    End Class

    Public Class ManagementObject
        Private ReadOnly values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                ' Here a property that was not stored throws KeyNotFoundException, while the
                ' framework throws ManagementException.
                Return values(propertyName)
            End Get
        End Property

        Friend Sub New(propertyName As String, value As Object)
            values(propertyName) = value
        End Sub

        Public Sub New()
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly query As SelectQuery

        Public Sub New(query As SelectQuery)
            Me.query = query
        End Sub

        Public Function [Get]() As List(Of ManagementObject)
            Dim found As New List(Of ManagementObject)
            If String.Equals(query.ClassName, "Win32_bios", StringComparison.OrdinalIgnoreCase) Then
                found.Add(New ManagementObject("SerialNumber", IO.File.ReadAllText("/etc/machine-id").Trim()))
            End If
            Return found
        End Function
    End Class
End Namespace
