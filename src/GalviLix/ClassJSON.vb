' Plain data holders with no behaviour of their own: per-game routing settings, ping targets, a
' scored server chain, saved user settings, live session status and the last connected profiles.
' Each type is only a set of public properties or fields, so none of them checks or converts its
' values.
Namespace GalviLix
''' <summary>
''' Every game setting, ports and IP values included, is held as text, so a port must be converted
''' before it goes to an Integer parameter such as SrApi.SkipPort or SrApi.ProxyPort.
''' </summary>
Public Class Games
    Public Property gameIndex As Integer
    Public Property name As String
    Public Property processes As String
    Public Property mode As Integer
    Public Property skipPort As String
    Public Property skipIP As String
    Public Property proxyPort As String
    Public Property proxyIP As String
    Public Property proxyDomain As String
    Public Property pingIP As String
    Public Property pingPort As String
    Public Property IPBlock As String
    Public Property IPs As String
    Public Property icon As String
End Class

''' <summary>
''' Unlike the string ping port in Games, this keeps the port as an Integer, and it exposes public
''' fields rather than properties.
''' </summary>
Friend Class PingData
    Public ip As String
    Public port As Integer
End Class

Friend Class PingData2
    Public ipserv As String
    Public ipserv2 As String

End Class

''' <summary>
''' Pairs an ordered list of integers with one Double total; nothing here keeps the total in step
''' with the list.
''' </summary>
Public Class fastestChain
    Public Property serverChain As List(Of Integer)
    Public Property totalPing As Double
End Class

Public Class configUser
    Public Property LastServer As List(Of Integer)
    Public Property LastGame As Integer
    Public Property UserLogin As String
    Public Property UserPassword As String
    Public Property Tdi As Integer
    Public Property Wstart As Integer
    Public Property CheckUpdate As Integer
    Public Property ipv6 As Integer
    Public Property gDNS As Integer
    Public Property InterfaceName As String
End Class

Public Class statusUser
    Public Property currentConnections As Integer
    Public Property sessionStatus As String
    Public Property sessionRecvBytes As Integer
    Public Property currentBandwidth As Integer
End Class

Public Class LastConnectedProfile
    Public Property Game As String
    Public Property Servers As String
End Class

''' <summary>
''' Holds an array rather than a list, so its length is fixed once assigned, and it stays Nothing
''' until set.
''' </summary>
Public Class LastProfileData
    Public Property LastConnectedProfile() As LastConnectedProfile()
End Class
End Namespace
