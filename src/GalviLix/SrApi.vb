' Declares entry points of the native SocksRedirector64 library through P/Invoke, each with the
' Cdecl calling convention. The methods have empty bodies because the runtime binds them to the
' native exports at the first call. The class keeps no state, so any required order of calls is
' enforced only inside the native library.
Imports System.Runtime.InteropServices
Namespace GalviLix
    Public Class SrApi
    ''' <summary>
    ''' The endpoint travels as one string in ipport, while ProxyPort and ProxyIP take it split into
    ''' an Integer and a string. The Integer result is handed back unchecked.
    ''' </summary>
    <DllImport("SocksRedirector64.dll", EntryPoint:="Initialize", CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Function Initialize(
      ByVal _key As String,
      ByVal ipport As String,
      ByVal username As String,
      ByVal password As String,
      ByVal monitor_processname As String) As Integer
    End Function

    ''' <summary>
    ''' These Subs return nothing, so the managed side gets no report of whether the native call
    ''' accepted its argument.
    ''' </summary>
    <DllImport("SocksRedirector64.dll", EntryPoint:="PushMonitorProcess", CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Sub PushMonitorProcess(ByVal monitor_processname As String)
    End Sub
    <DllImport("SocksRedirector64.dll", EntryPoint:="SkipIP", CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Sub SkipIP(ByVal ipmask As String)
    End Sub
    ''' <summary>
    ''' Ports are passed as 32-bit Integers, so text ports such as those in Games must be parsed
    ''' first.
    ''' </summary>
    <DllImport("SocksRedirector64.dll", EntryPoint:="SkipPort", CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Sub SkipPort(ByVal port As Integer)
    End Sub
    ''' <summary>
    ''' SRStart and Initialize are the only entry points here that return a value.
    ''' </summary>
    <DllImport("SocksRedirector64.dll", EntryPoint:="SRStart", CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Function SRStart() As Integer
    End Function
    <DllImport("SocksRedirector64.dll", EntryPoint:="SRStop", CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Sub SRStop()
    End Sub
    <DllImport("SocksRedirector64.dll", EntryPoint:="ProxyPort", CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Sub ProxyPort(ByVal port As Integer)
    End Sub
    <DllImport("SocksRedirector64.dll", EntryPoint:="ProxyIP", CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Sub ProxyIP(ByVal ipv4 As String)
    End Sub
    <DllImport("SocksRedirector64.dll", EntryPoint:="ProxyDomain", CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Sub ProxyDomain(ByVal domain As String)
    End Sub
    ''' <summary>
    ''' Takes no argument, and no entry point declared here turns it off again.
    ''' </summary>
    <DllImport("SocksRedirector64.dll", EntryPoint:="EnableIPV6", CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Sub EnableIPV6()
    End Sub
    <DllImport("SocksRedirector64.dll", EntryPoint:="ResetProxyChain", CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Sub ResetProxyChain()
    End Sub
    ''' <summary>
    ''' Takes the same endpoint and credential strings as Initialize, without a key or process name.
    ''' </summary>
    <DllImport("SocksRedirector64.dll", EntryPoint:="AddAProxy", CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Sub AddAProxy(ByVal ipport As String, ByVal username As String, ByVal password As String)
    End Sub

End Class

End Namespace
