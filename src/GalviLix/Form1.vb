Imports System.Runtime.InteropServices
Imports System.ServiceProcess
Imports System.Threading
Imports System.Net.NetworkInformation
Imports System.Security.Permissions
Imports Microsoft.VisualBasic.Interaction
Imports System.Management.Automation
Imports System.Management.Automation.Host
Imports Newtonsoft.Json

Namespace GalviLix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, Handles clauses follow the field. Assigning another instance moves the
    ''' handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents ListView2 As ListView
    Friend WithEvents C1 As ColumnHeader
    Friend WithEvents Label1 As Label
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents Tab1 As TabPage
    Friend WithEvents Tab2 As TabPage
    Friend WithEvents Tab3 As TabPage
    Friend WithEvents Tab4 As TabPage
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Button6 As Bootstrap.Control.Button
    Friend WithEvents Button5 As Bootstrap.Control.Button
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents ListView1 As ListView
    Friend WithEvents ImageList2 As ImageList
    Friend WithEvents Panel5 As Panel
    ''' <summary>
    ''' This is fully qualified because System.Threading is also imported, and its Timer would make
    ''' the plain name ambiguous. This timer raises Tick on the UI thread.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TabLoading As TabPage
    Friend WithEvents Label8 As Label
    Friend WithEvents TabSingIn As TabPage
    Friend WithEvents LinkLabel3 As LinkLabel
    Friend WithEvents Label12 As Label
    Friend WithEvents Button7 As Bootstrap.Control.Button
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents Label11 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Button8 As Bootstrap.Control.Button
    Friend WithEvents Button9 As Bootstrap.Control.Button
    Friend WithEvents Label15 As Label
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Label16 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Button10 As Bootstrap.Control.Button
    Friend WithEvents Label23 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Panel11 As Panel
    Friend WithEvents Label21 As Label
    Friend WithEvents Button11 As Bootstrap.Control.Button
    Friend WithEvents Label24 As Label
    Friend WithEvents Panel12 As Panel
    Friend WithEvents Label27 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents MetroSetSwitch1 As MetroSet_UI.Controls.MetroSetSwitch
    Friend WithEvents MetroSetSwitch3 As MetroSet_UI.Controls.MetroSetSwitch
    Friend WithEvents MetroSetSwitch2 As MetroSet_UI.Controls.MetroSetSwitch
    Friend WithEvents Label28 As Label
    Friend WithEvents Alert1 As Bootstrap.Control.Alert
    Friend WithEvents Label29 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ShowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label30 As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label31 As Label
    Friend WithEvents ListView3 As ListView
    Friend WithEvents Game As ColumnHeader
    Friend WithEvents Servers As ColumnHeader
    Friend WithEvents Panel13 As Panel
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents MetroSetSwitch5 As MetroSet_UI.Controls.MetroSetSwitch
    Friend WithEvents MetroSetSwitch4 As MetroSet_UI.Controls.MetroSetSwitch
    Friend WithEvents MetroSetComboBox1 As MetroSet_UI.Controls.MetroSetComboBox
    Friend WithEvents Label37 As Label

    Public mKoef As Integer = 0
    Dim connectButtonSize As Integer
    Dim LoadProfileStatus As Integer = 0
    ''' <summary>
    ''' ArrayList stores items as Object, so values read back need conversion to the expected type.
    ''' </summary>
    Dim listgame1 As New ArrayList()
    Dim listimg1 As New ArrayList()
    Public autoPingRequest As New ArrayList()
    Dim directPingToGame As Integer = 0
    Dim indexPingToGame As Integer
    ''' <summary>
    ''' These strings start as Nothing until they are assigned.
    ''' </summary>
    Dim LastIpGame As String
    Dim LastPortGame As String
    Dim LastipServer As String
    Dim gameIndex as New ArrayList()
    Dim processes as New ArrayList()
    Dim mode as New ArrayList()
    Dim skipPort As New ArrayList()
    Dim skipIP As New ArrayList()
    Dim proxyPort As New ArrayList()
    Dim proxyIP As New ArrayList()
    Dim proxyDomain As New ArrayList()
    Dim pingIP As New ArrayList()
    Dim pingPort As New ArrayList()
    Dim IPs as New ArrayList()
    Dim iconG as New ArrayList()
    Public serverIndex as New ArrayList()
    Public serverName as New ArrayList()
    Public serverIP as New ArrayList()
    Public serverPort as New ArrayList()
    Public serverMode as New ArrayList()
    Public serverRegion As New ArrayList()
    Public flag As New ArrayList()
    Public sortIndex as New ArrayList()
    Public id as New ArrayList()
    Public sjson As String
    ''' <summary>
    ''' An array declared without bounds stays Nothing until it is assigned, so it must be checked
    ''' before it is indexed.
    ''' </summary>
    Public svarses() As Object
    Public autoId As New ArrayList()
    Public autoPing As New ArrayList()
    Public LastServers As New ArrayList()
    Public LastGame As Integer
    Public UserLogin As String
    Public UserPassword As String
    Public Tdi As Integer
    Public Wstart As Integer
    Public CheckUpdate As Integer
    Public EndSubscription As String
    Public ipv6 As Integer
    Public gDNS As Integer
    Public InterfaceName as string 
    Public threadingFinish As New ArrayList()
    Dim domain As String = "https://service.example"
    Dim domainreserve As String = "http://reserve.service.example"
    Dim pingserverhttp as string = "http://pingserver.service.example"
    Dim driverName As String = "networx"
    ''' <summary>
    ''' The control that got the mouse press holds the mouse capture. Releasing it lets Windows
    ''' carry out the caption drag that the message below starts.
    ''' </summary>
    Private Declare Function ReleaseCapture Lib "user32" () As Integer
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    ''' <summary>
    ''' &amp;HA1 is WM_NCLBUTTONDOWN. Sent with HTCAPTION (2) as wParam, it makes Windows treat a
    ''' mouse press as a press on the title bar, so the window moves as if dragged by its caption.
    ''' </summary>
    Public Const WM_NCLBUTTONDOWN As Integer = &HA1
    Public Const HTCAPTION As Integer = 2

    ''' <summary>
    ''' InitializeComponent creates every control declared above. Until it returns those fields are
    ''' Nothing, so no code touching them may run before it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes MyBase.Dispose run even if disposing a component throws, so the form's own
        ' resources are still released.
        Try
            ' disposing is False when this runs from the finalizer. Other managed objects may
            ' already be finalized by then, so components is disposed only on an explicit Dispose
            ' call.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
