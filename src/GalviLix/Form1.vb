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
    ''' <summary>
    ''' Panel2 sits at y 40 directly under the 40-pixel Panel1 title bar and holds Button1, Button2
    ''' and Button4, each 200 wide at x 0, 200 and 400, so together they fill 600 of the bar's 800
    ''' pixels.
    ''' </summary>
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents TextBox1 As TextBox
    ''' <summary>
    ''' ImageList1 holds 48x48 images at 32-bit depth, which keeps per-pixel alpha. ListView2 uses
    ''' it as its large image list and ListView3 as its small one, so both lists show the same image
    ''' at each index.
    ''' </summary>
    Friend WithEvents ImageList1 As ImageList
    ''' <summary>
    ''' HideSelection is False, so the selected item stays highlighted while focus is on another
    ''' control. MultiSelect is False, so at most one item can be selected.
    ''' </summary>
    Friend WithEvents ListView2 As ListView
    Friend WithEvents C1 As ColumnHeader
    ''' <summary>
    ''' Label1 shows "_" at x 772 inside the 800-wide Panel1, near the title bar's right edge.
    ''' </summary>
    Friend WithEvents Label1 As Label
    ''' <summary>
    ''' TabControl2 starts at y 66 and is added to the form after Panel2 and Panel1. Earlier-added
    ''' controls lie in front, so Panel2 (y 40 to 90) covers the top 24 pixels of the tab control,
    ''' where its tab headers sit.
    ''' </summary>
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
    ''' <summary>
    ''' ListView1 draws from ImageList2, whose 70x47 size differs from the game icons in ImageList1,
    ''' so an image meant for one list is rescaled in the other.
    ''' </summary>
    Friend WithEvents ListView1 As ListView
    ''' <summary>
    ''' ImageList2 is created with the components container, so disposing the form releases it.
    ''' </summary>
    Friend WithEvents ImageList2 As ImageList
    Friend WithEvents Panel5 As Panel
    ''' <summary>
    ''' This is fully qualified because System.Threading is also imported, and its Timer would make
    ''' the plain name ambiguous. This timer raises Tick on the UI thread.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TabLoading As TabPage
    Friend WithEvents Label8 As Label
    Friend WithEvents TabSignIn As TabPage
    Friend WithEvents LinkLabel3 As LinkLabel
    Friend WithEvents Label12 As Label
    Friend WithEvents Button7 As Bootstrap.Control.Button
    ''' <summary>
    ''' UseSystemPasswordChar masks what is typed, but the Text property still returns the plain
    ''' characters.
    ''' </summary>
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents Label11 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    ''' <summary>
    ''' Panel7 (110 high) shares Panel3's top-left point (270, 10) and reaches down to y 120, so it
    ''' covers both Panel3 and Panel6 (y 80 to 120). It is added to Tab1 before them and therefore
    ''' lies in front, until it is hidden or the order changes.
    ''' </summary>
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
    ''' <summary>
    ''' Timer2 is qualified the same way as Timer1 so that it is the Forms timer and not the one
    ''' from System.Threading.
    ''' </summary>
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
    ''' <summary>
    ''' The switches on the Settings tab sit 2 pixels above their labels, with rows 40 pixels apart.
    ''' For example, the label is at y 22 and the switch at y 20, then 62 and 60, and so on down to
    ''' the combo box at 220.
    ''' </summary>
    Friend WithEvents MetroSetSwitch1 As MetroSet_UI.Controls.MetroSetSwitch
    Friend WithEvents MetroSetSwitch3 As MetroSet_UI.Controls.MetroSetSwitch
    Friend WithEvents MetroSetSwitch2 As MetroSet_UI.Controls.MetroSetSwitch
    Friend WithEvents Label28 As Label
    Friend WithEvents Alert1 As Bootstrap.Control.Alert
    Friend WithEvents Label29 As Label
    Friend WithEvents PictureBox2 As PictureBox
    ''' <summary>
    ''' In InitializeComponent the tray icon copies Me.Icon when it runs and becomes visible at
    ''' once. Setting the form's Icon later does not change the tray icon.
    ''' </summary>
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ShowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label30 As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label31 As Label
    ''' <summary>
    ''' ListView3 fills the Recent tab in Details view with two columns: Game (250 wide) and Servers
    ''' (500 wide). FullRowSelect lets a click anywhere in a row select it.
    ''' </summary>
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
    ''' <summary>
    ''' With DropDownList style the user can only pick an existing item, not type free text.
    ''' </summary>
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
    ''' <summary>
    ''' Integer fields left without an initializer start at 0, the same as a first index, so 0 alone
    ''' does not show that a value was never assigned.
    ''' </summary>
    Dim indexPingToGame As Integer
    ''' <summary>
    ''' These strings start as Nothing until they are assigned.
    ''' </summary>
    Dim LastIpGame As String
    Dim LastPortGame As String
    Dim LastipServer As String
    ''' <summary>
    ''' Each list starts empty when the form is built, so reading any index throws
    ''' ArgumentOutOfRangeException until items are added.
    ''' </summary>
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
    ''' <summary>
    ''' serverJson is Nothing until it is assigned, so string members called on it before then
    ''' throw.
    ''' </summary>
    Public serverJson As String
    ''' <summary>
    ''' An array declared without bounds stays Nothing until it is assigned, so it must be checked
    ''' before it is indexed.
    ''' </summary>
    Public serverList() As Object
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
    ''' <summary>
    ''' Field initializers run before the constructor body, so this setting is read once, before
    ''' InitializeComponent. Changing My.Settings.domain later does not update this field.
    ''' </summary>
    Dim domain As String = My.Settings.domain
    ''' <summary>
    ''' Unlike domain and pingserverhttp, this value is fixed in code and cannot be changed through
    ''' settings.
    ''' </summary>
    Dim domainreserve As String = "http://reserve.service.example"
    Dim pingserverhttp as string = My.Settings.pingserverhttp
    Dim driverName As String = "networx"
    ''' <summary>
    ''' The control that got the mouse press holds the mouse capture. Releasing it lets Windows
    ''' carry out the caption drag that the message below starts.
    ''' </summary>
    Private Declare Function ReleaseCapture Lib "user32" () As Integer
    ''' <summary>
    ''' Every parameter is declared as Integer, so a caller must convert the form's IntPtr handle,
    ''' for example with Handle.ToInt32, before passing it.
    ''' </summary>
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
                ' The container holds only the components built with Me.components: both image
                ' lists, the tray icon, its context menu and Timer1. Disposing the tray icon
                ' removes it from the notification area.
                components.Dispose()
            End If
        Finally
            ' The base Dispose releases the controls in the form's Controls collection and,
            ' through them, the nested panels, tab pages and their children.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.Tab1 = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button6 = New Bootstrap.Control.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Button5 = New Bootstrap.Control.Button()
        Me.Tab2 = New System.Windows.Forms.TabPage()
        Me.ListView3 = New System.Windows.Forms.ListView()
        Me.Game = New System.Windows.Forms.ColumnHeader()
        Me.Servers = New System.Windows.Forms.ColumnHeader()
        Me.Tab3 = New System.Windows.Forms.TabPage()
        Me.Tab4 = New System.Windows.Forms.TabPage()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.MetroSetSwitch1 = New MetroSet_UI.Controls.MetroSetSwitch()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.MetroSetSwitch2 = New MetroSet_UI.Controls.MetroSetSwitch()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.MetroSetSwitch3 = New MetroSet_UI.Controls.MetroSetSwitch()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.MetroSetSwitch4 = New MetroSet_UI.Controls.MetroSetSwitch()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.MetroSetSwitch5 = New MetroSet_UI.Controls.MetroSetSwitch()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.MetroSetComboBox1 = New MetroSet_UI.Controls.MetroSetComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TabLoading = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabSignIn = New System.Windows.Forms.TabPage()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Button7 = New Bootstrap.Control.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(800, 40)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(77, Byte), Integer))
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label31.Location = New System.Drawing.Point(12, 12)
        Me.Label31.Text = "ValviVia"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label1.Location = New System.Drawing.Point(772, 12)
        Me.Label1.Text = "_"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Location = New System.Drawing.Point(0, 40)
        Me.Panel2.Size = New System.Drawing.Size(800, 50)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(77, Byte), Integer))
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Button1.Location = New System.Drawing.Point(0, 0)
        Me.Button1.Size = New System.Drawing.Size(200, 50)
        Me.Button1.Text = "Home"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Button2.Location = New System.Drawing.Point(200, 0)
        Me.Button2.Size = New System.Drawing.Size(200, 50)
        Me.Button2.Text = "Recent"
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Button4.Location = New System.Drawing.Point(400, 0)
        Me.Button4.Size = New System.Drawing.Size(200, 50)
        Me.Button4.Text = "Settings"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.Tab1)
        Me.TabControl2.Controls.Add(Me.Tab2)
        Me.TabControl2.Controls.Add(Me.Tab3)
        Me.TabControl2.Controls.Add(Me.Tab4)
        Me.TabControl2.Controls.Add(Me.TabLoading)
        Me.TabControl2.Controls.Add(Me.TabSignIn)
        Me.TabControl2.Location = New System.Drawing.Point(-4, 66)
        Me.TabControl2.Size = New System.Drawing.Size(808, 498)
        '
        'Tab1
        '
        Me.Tab1.Controls.Add(Me.TextBox1)
        Me.Tab1.Controls.Add(Me.ListView2)
        Me.Tab1.Controls.Add(Me.Panel7)
        Me.Tab1.Controls.Add(Me.Panel3)
        Me.Tab1.Controls.Add(Me.Panel6)
        Me.Tab1.Controls.Add(Me.Label4)
        Me.Tab1.Controls.Add(Me.LinkLabel1)
        Me.Tab1.Controls.Add(Me.Panel8)
        Me.Tab1.Controls.Add(Me.ListView1)
        Me.Tab1.Controls.Add(Me.Button5)
        Me.Tab1.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.Tab1.Text = "Home"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(10, 10)
        Me.TextBox1.Size = New System.Drawing.Size(250, 22)
        '
        'ListView2
        '
        Me.ListView2.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.ListView2.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.ListView2.HideSelection = False
        Me.ListView2.LargeImageList = Me.ImageList1
        Me.ListView2.Location = New System.Drawing.Point(10, 40)
        Me.ListView2.MultiSelect = False
        Me.ListView2.Size = New System.Drawing.Size(250, 420)
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label13)
        Me.Panel7.Location = New System.Drawing.Point(270, 10)
        Me.Panel7.Size = New System.Drawing.Size(520, 110)
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(77, Byte), Integer))
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label13.Location = New System.Drawing.Point(10, 45)
        Me.Label13.Text = "Choose a game from the list"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Location = New System.Drawing.Point(270, 10)
        Me.Panel3.Size = New System.Drawing.Size(520, 60)
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(77, Byte), Integer))
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 10)
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label3)
        Me.Panel6.Controls.Add(Me.Button6)
        Me.Panel6.Location = New System.Drawing.Point(270, 80)
        Me.Panel6.Size = New System.Drawing.Size(520, 40)
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(77, Byte), Integer))
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label3.Location = New System.Drawing.Point(10, 12)
        Me.Label3.Text = ""
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Button6.Location = New System.Drawing.Point(420, 5)
        Me.Button6.Size = New System.Drawing.Size(90, 30)
        Me.Button6.Text = "Ping"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label4.Location = New System.Drawing.Point(270, 130)
        Me.Label4.Text = ""
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(270, 160)
        Me.LinkLabel1.Text = "Choose servers"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label14)
        Me.Panel8.Location = New System.Drawing.Point(450, 160)
        Me.Panel8.Size = New System.Drawing.Size(340, 20)
        Me.Panel8.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label14.Location = New System.Drawing.Point(0, 0)
        Me.Label14.Text = "Choose a server for the game"
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.ListView1.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.ListView1.LargeImageList = Me.ImageList2
        Me.ListView1.Location = New System.Drawing.Point(270, 185)
        Me.ListView1.Size = New System.Drawing.Size(520, 200)
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Button5.Location = New System.Drawing.Point(270, 400)
        Me.Button5.Size = New System.Drawing.Size(520, 50)
        Me.Button5.Text = "Connect"
        '
        'Tab2
        '
        Me.Tab2.Controls.Add(Me.ListView3)
        Me.Tab2.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.Tab2.Text = "Recent"
        '
        'ListView3
        '
        Me.ListView3.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.ListView3.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Game, Me.Servers})
        Me.ListView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView3.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.ListView3.FullRowSelect = True
        Me.ListView3.MultiSelect = False
        Me.ListView3.SmallImageList = Me.ImageList1
        Me.ListView3.View = System.Windows.Forms.View.Details
        '
        'Game
        '
        Me.Game.Text = "Game"
        Me.Game.Width = 250
        '
        'Servers
        '
        Me.Servers.Text = "Servers"
        Me.Servers.Width = 500
        '
        'Tab3
        '
        Me.Tab3.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.Tab3.Text = "Tab3"
        '
        'Tab4
        '
        Me.Tab4.Controls.Add(Me.Label32)
        Me.Tab4.Controls.Add(Me.MetroSetSwitch1)
        Me.Tab4.Controls.Add(Me.Label33)
        Me.Tab4.Controls.Add(Me.MetroSetSwitch2)
        Me.Tab4.Controls.Add(Me.Label34)
        Me.Tab4.Controls.Add(Me.MetroSetSwitch3)
        Me.Tab4.Controls.Add(Me.Label35)
        Me.Tab4.Controls.Add(Me.MetroSetSwitch4)
        Me.Tab4.Controls.Add(Me.Label36)
        Me.Tab4.Controls.Add(Me.MetroSetSwitch5)
        Me.Tab4.Controls.Add(Me.Label37)
        Me.Tab4.Controls.Add(Me.MetroSetComboBox1)
        Me.Tab4.Controls.Add(Me.Label17)
        Me.Tab4.Controls.Add(Me.Label18)
        Me.Tab4.Controls.Add(Me.Label19)
        Me.Tab4.Controls.Add(Me.Label20)
        Me.Tab4.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.Tab4.Text = "Settings"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label32.Location = New System.Drawing.Point(20, 22)
        Me.Label32.Text = "TDI"
        '
        'MetroSetSwitch1
        '
        Me.MetroSetSwitch1.Location = New System.Drawing.Point(200, 20)
        Me.MetroSetSwitch1.Size = New System.Drawing.Size(58, 22)
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label33.Location = New System.Drawing.Point(20, 62)
        Me.Label33.Text = "Start with Windows"
        '
        'MetroSetSwitch2
        '
        Me.MetroSetSwitch2.Location = New System.Drawing.Point(200, 60)
        Me.MetroSetSwitch2.Size = New System.Drawing.Size(58, 22)
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label34.Location = New System.Drawing.Point(20, 102)
        Me.Label34.Text = "Check for updates"
        '
        'MetroSetSwitch3
        '
        Me.MetroSetSwitch3.Location = New System.Drawing.Point(200, 100)
        Me.MetroSetSwitch3.Size = New System.Drawing.Size(58, 22)
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label35.Location = New System.Drawing.Point(20, 142)
        Me.Label35.Text = "IPv6"
        '
        'MetroSetSwitch4
        '
        Me.MetroSetSwitch4.Location = New System.Drawing.Point(200, 140)
        Me.MetroSetSwitch4.Size = New System.Drawing.Size(58, 22)
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label36.Location = New System.Drawing.Point(20, 182)
        Me.Label36.Text = "Google DNS"
        '
        'MetroSetSwitch5
        '
        Me.MetroSetSwitch5.Location = New System.Drawing.Point(200, 180)
        Me.MetroSetSwitch5.Size = New System.Drawing.Size(58, 22)
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label37.Location = New System.Drawing.Point(20, 222)
        Me.Label37.Text = "Network interface"
        '
        'MetroSetComboBox1
        '
        Me.MetroSetComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MetroSetComboBox1.Location = New System.Drawing.Point(200, 220)
        Me.MetroSetComboBox1.Size = New System.Drawing.Size(250, 24)
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label17.Location = New System.Drawing.Point(20, 270)
        Me.Label17.Text = ""
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label18.Location = New System.Drawing.Point(20, 295)
        Me.Label18.Text = ""
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label19.Location = New System.Drawing.Point(20, 320)
        Me.Label19.Text = ""
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label20.Location = New System.Drawing.Point(20, 345)
        Me.Label20.Text = ""
        '
        'TabLoading
        '
        Me.TabLoading.Controls.Add(Me.Label8)
        Me.TabLoading.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.TabLoading.Text = "Loading"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label8.Location = New System.Drawing.Point(360, 200)
        Me.Label8.Text = "Loading."
        '
        'TabSignIn
        '
        Me.TabSignIn.Controls.Add(Me.Label10)
        Me.TabSignIn.Controls.Add(Me.TextBox2)
        Me.TabSignIn.Controls.Add(Me.Label11)
        Me.TabSignIn.Controls.Add(Me.TextBox3)
        Me.TabSignIn.Controls.Add(Me.Button7)
        Me.TabSignIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.TabSignIn.Text = "Sign in"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label10.Location = New System.Drawing.Point(250, 152)
        Me.Label10.Text = "Login"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(350, 150)
        Me.TextBox2.Size = New System.Drawing.Size(200, 22)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label11.Location = New System.Drawing.Point(250, 192)
        Me.Label11.Text = "Password"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(350, 190)
        Me.TextBox3.Size = New System.Drawing.Size(200, 22)
        Me.TextBox3.UseSystemPasswordChar = True
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Button7.Location = New System.Drawing.Point(350, 230)
        Me.Button7.Size = New System.Drawing.Size(200, 35)
        Me.Button7.Text = "Sign in"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(48, 48)
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(70, 47)
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = Me.Icon
        Me.NotifyIcon1.Text = "ValviVia"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowToolStripMenuItem, Me.ExitToolStripMenuItem})
        '
        'ShowToolStripMenuItem
        '
        Me.ShowToolStripMenuItem.Text = "Show"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(800, 560)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TabControl2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ValviVia"
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
