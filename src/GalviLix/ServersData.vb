' Holds one server record as plain read-write auto-properties, with no validation or logic; unset
' strings stay Nothing and integers zero.
Namespace GalviLix
Public Class ServersData
    Public Property id As Integer
    Public Property serverName As String
    Public Property serverIP As String
    ''' <summary>
    ''' Any Integer is accepted here, since nothing checks the port range.
    ''' </summary>
    Public Property serverPort As Integer
    Public Property serverMode As Integer
    Public Property serverRegion As String
    Public Property flag As String
    Public Property sortIndex As Integer
End Class
End Namespace
