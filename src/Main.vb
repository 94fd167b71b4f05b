' Declares the main Windows Forms window and the form-wide state for setting up networked devices:
' menus, group boxes, masked IP entry fields, list boxes, check and combo boxes, background
' workers, timers and a status strip. Private fields hold IP addresses, received data buffers,
' per-fader and per-button values, and the short text commands sent to the device. Only the
' constructor and Dispose have bodies here. Every other field is shared, mutable form state with
' no synchronisation, so any code that reads or writes it from a BackgroundWorker's DoWork runs
' off the UI thread.
Imports System.Net
Imports System.Net.Sockets
Imports System.Globalization.CultureInfo
Imports System.Net.NetworkInformation

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent has to run first, because every WithEvents control field below stays
    ''' Nothing until it is assigned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even when disposing the component container throws.
        Try
            ' The components container is released only on an explicit Dispose (disposing True),
            ' and only when the form actually created one, since the field starts as Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Handles clauses can attach to WithEvents fields, and assigning a new object to such a field
    ''' moves those handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents MSMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents MSARVIGOSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MSNetworkSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MSAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbARVIGOSetup As System.Windows.Forms.GroupBox
    Friend WithEvents gbNetworkSetup As System.Windows.Forms.GroupBox
    Friend WithEvents lbMaxLvl As System.Windows.Forms.Label
    Friend WithEvents lbFaderNr1 As System.Windows.Forms.Label
    Friend WithEvents lbFaderNr8 As System.Windows.Forms.Label
    Friend WithEvents lbFaderNr7 As System.Windows.Forms.Label
    Friend WithEvents lbFaderNr6 As System.Windows.Forms.Label
    Friend WithEvents lbFaderNr5 As System.Windows.Forms.Label
    Friend WithEvents lbFaderNr4 As System.Windows.Forms.Label
    Friend WithEvents lbFaderNr3 As System.Windows.Forms.Label
    Friend WithEvents lbFaderNr2 As System.Windows.Forms.Label
    Friend WithEvents lbButtonID As System.Windows.Forms.Label
    Friend WithEvents lbLEDID As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents pbLogo1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbDSP As System.Windows.Forms.Label
    ''' <summary>
    ''' BackgroundWorker runs DoWork on a pool thread. When RunWorkerAsync is called from the UI
    ''' thread, ProgressChanged and RunWorkerCompleted come back on the UI thread, and only those
    ''' two events should touch controls.
    ''' </summary>
    Friend WithEvents BWClient As System.ComponentModel.BackgroundWorker
    Friend WithEvents BWConnect As System.ComponentModel.BackgroundWorker
    Friend WithEvents gbArvigoSetIP As System.Windows.Forms.GroupBox
    Friend WithEvents mtbIPArvigoNew As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbIPArvigoNew As System.Windows.Forms.Label
    Friend WithEvents btnSetIPArvigo As System.Windows.Forms.Button
    Friend WithEvents gbDSPIP As System.Windows.Forms.GroupBox
    Friend WithEvents btnSetIPDSPnew As System.Windows.Forms.Button
    Friend WithEvents mtbIPDSPNew As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbIPDSPNew As System.Windows.Forms.Label
    Friend WithEvents gbSetIP As System.Windows.Forms.GroupBox
    Friend WithEvents mtbIPArvigo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbIPArvigo As System.Windows.Forms.Label
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents btnGetSettings As System.Windows.Forms.Button
    Friend WithEvents gbSetxPicoIP As System.Windows.Forms.GroupBox
    Friend WithEvents btnSetxPicoIP As System.Windows.Forms.Button
    Friend WithEvents mtbIPxPicoNew As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbIPxPicoNew As System.Windows.Forms.Label
    Friend WithEvents gbFindArvigo As System.Windows.Forms.GroupBox
    Friend WithEvents btnSearchArvigo As System.Windows.Forms.Button
    Friend WithEvents lbARVIGO As System.Windows.Forms.ListBox
    Friend WithEvents btnSendSettings As System.Windows.Forms.Button
    Friend WithEvents BWClientSend As System.ComponentModel.BackgroundWorker
    Friend WithEvents SSBottom As System.Windows.Forms.StatusStrip
    Friend WithEvents pbProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents cbx4 As System.Windows.Forms.CheckBox
    Friend WithEvents cbx3 As System.Windows.Forms.CheckBox
    Friend WithEvents cbx2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbx1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbDirection2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbPreset4 As System.Windows.Forms.ComboBox
    Friend WithEvents cbPreset3 As System.Windows.Forms.ComboBox
    Friend WithEvents cbPreset2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbPreset1 As System.Windows.Forms.ComboBox
    Friend WithEvents cbDirection4 As System.Windows.Forms.ComboBox
    Friend WithEvents cbDirection3 As System.Windows.Forms.ComboBox
    Friend WithEvents lbDirection As System.Windows.Forms.Label
    Friend WithEvents lbPreset As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents btnIdentify As System.Windows.Forms.Button
    Friend WithEvents BWDisconnect As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' System.Windows.Forms.Timer raises Tick on the UI thread and only while Enabled is True, so
    ''' Tick handlers can update controls directly.
    ''' </summary>
    Friend WithEvents TimerDisconnect As System.Windows.Forms.Timer
    Friend WithEvents TimerConnect As System.Windows.Forms.Timer
    Friend WithEvents gbNetworkAdapter As System.Windows.Forms.GroupBox
    Friend WithEvents lbNetworkAdapter As System.Windows.Forms.ListBox
    Friend WithEvents BWGetIPDSP As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents gbFWVersion As System.Windows.Forms.GroupBox
    Friend WithEvents tbFWVersion As System.Windows.Forms.TextBox
    Friend WithEvents btnGetFWVersion As System.Windows.Forms.Button
    Friend WithEvents lbFWVersion As System.Windows.Forms.Label
    Friend WithEvents lbDisconnectInfo2 As System.Windows.Forms.Label
    Friend WithEvents lbDisconnectInfo1 As System.Windows.Forms.Label
    Friend WithEvents BWSetDSPIP As System.ComponentModel.BackgroundWorker
    Friend WithEvents BWIdentify As System.ComponentModel.BackgroundWorker
    Friend WithEvents TimerIdentify As System.Windows.Forms.Timer
    Friend WithEvents lbHeartbeatID As System.Windows.Forms.Label
    Friend WithEvents lbHeartbeat As System.Windows.Forms.Label
    Friend WithEvents cbHeartbeat As System.Windows.Forms.CheckBox
    Friend WithEvents mtbHeartbeat As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbCalc As System.Windows.Forms.Label
    Friend WithEvents mtbCalc As System.Windows.Forms.MaskedTextBox
    Friend WithEvents tbCalcResult As System.Windows.Forms.TextBox
    Friend WithEvents btnConvert As System.Windows.Forms.Button
    Friend WithEvents lbdB As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnRefreshNetwork As System.Windows.Forms.Button

    ''' <summary>
    ''' This field starts as Nothing until it is assigned, so using it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Dim cultInfo As System.Globalization.CultureInfo 'Kultur info

    '##############################################################################
    '### Variables
    '##############################################################################


    Dim time As Integer = 0 'Provided time 
    ''' <summary>
    ''' Declared without As, so the field is typed as Object, starts as Nothing and is late-bound.
    ''' </summary>
    Dim IPGlobalProperties 'IPGlobalProperties
    Dim test As Boolean = False
    Dim success As Boolean
    Dim finished As Boolean = False
    Dim CorrectDevice As Boolean = False
    Dim Connected As Boolean = False
    Dim Germany As Boolean
    Dim IPArvigo As String 'IPAdress of network
    Dim IPArvigoNew As String 'IPAdress of network
    Dim IPDSPchanged As Boolean 'Bool if DSPip was changed
    Dim IPDSP As String
    Dim IPXPico As String
    Dim IPDSPSet As String
    Dim IPDSPSetold As String
    Dim RemotePort As String
    Dim Multinetwork As Boolean
    Dim IPSelected As Boolean
    Dim IP As String
    ''' <summary>
    ''' VB array bounds are inclusive: IPArray and IPArvigoArray each hold four strings, index 0 to
    ''' 3, one per part of a dotted IPv4 address.
    ''' </summary>
    Dim IPArray(3) As String
    Dim IPArvigoArray(3) As String
    Dim WrongAdapater As Boolean
    '&set1: Öffnen
    '&set0: Schließen

    'UDP
    ''' <summary>
    ''' 1001 slots, index 0 to 1000.
    ''' </summary>
    Dim IP_UDP(1000) As String
    ''' <summary>
    ''' MAC_UDP has the same bound as IP_UDP (1001 slots), so one index can address an IP and a MAC
    ''' entry in step.
    ''' </summary>
    Dim MAC_UDP(1000) As String
    ''' <summary>
    ''' Upper bound 10 gives eleven slots, index 0 to 10, and assigning index 11 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Dim XpicoDevices(10) As String
    'TCP
    Dim TcpListener As New System.Net.Sockets.TcpListener(23) 'DSP Port
    Dim remoteIPAddress As IPAddress
    Dim ep As IPEndPoint
    Dim tnSocket As Socket
    Dim Command As String 'String to send
    Dim SendBytes As Byte() 'Bytes to send
    ''' <summary>
    ''' inStream holds 10001 bytes and bytes holds 100000 (indices 0 to 10000 and 0 to 99999), which
    ''' caps how much one Receive call into either buffer can return.
    ''' </summary>
    Dim inStream(10000) As Byte 'Incoming bytes
    Dim returndata As String
    Dim bytes(99999) As Byte
    ''' <summary>
    ''' Thirty-seven flags, index 0 to 36, all False until set.
    ''' </summary>
    Dim AllValid(36) As Boolean
    Dim FaderValue As String
    'Commands stored in Variables
    Dim StartCommunication As String = "NAK"
    ''' <summary>
    ''' OpenSetup and CloseSetup differ only in the digit before the colon, 1 versus 0, as the
    ''' German comments above them note.
    ''' </summary>
    Dim OpenSetup As String = "&set1:" 'Arvigo: open Setup
    Dim CloseSetup As String = "&set0:" 'Arvigo: close Setup
    ''' <summary>
    ''' Each two-character command starts with '#'. A maintainer who edits one of these strings
    ''' changes exactly what is sent for that action.
    ''' </summary>
    Dim GetAll As String = "#]" 'Arvigos: give out all values 
    Dim Identify As String = "#)" 'Arvigo: identify
    Dim GetFW As String = "#|" 'Arvigo: give out firmware version
    Dim FWVersion As String = "" 'FWversion
    ''' <summary>
    ''' ButtonDirection and ButtonDirCmd hold the same "#?" text, and ButtonPreset and
    ''' ButtonPresetCmd the same "#%". They are separate fields, so editing one leaves the other
    ''' unchanged.
    ''' </summary>
    Dim ButtonDirection As String = "#?"
    Dim ButtonPreset As String = "#%"
    Dim answer As String
    'Values stored in variables
    Dim Fader1 As String
    Dim Fader2 As String
    Dim Fader3 As String
    Dim Fader4 As String
    Dim Fader5 As String
    Dim Fader6 As String
    Dim Fader7 As String
    Dim Fader8 As String
    Dim Fader1max As String
    Dim Fader2max As String
    Dim Fader3max As String
    Dim Fader4max As String
    Dim Fader5max As String
    Dim Fader6max As String
    Dim Fader7max As String
    Dim Fader8max As String
    ''' <summary>
    ''' Four buttons each have an ID, preset and direction, and there are four LED IDs, matching the
    ''' four cbx, cbPreset and lbFaderNr-style control sets on the form.
    ''' </summary>
    Dim Button1ID As String
    Dim Button2ID As String
    Dim Button3ID As String
    Dim Button4ID As String
    Dim Button1Preset As String
    Dim Button2Preset As String
    Dim Button3Preset As String
    Dim Button4Preset As String
    Dim Button1Dir As String
    Dim Button2Dir As String
    Dim Button3Dir As String
    Dim Button4Dir As String
    Dim LED1ID As String
    Dim LED2ID As String
    Dim LED3ID As String
    Dim LED4ID As String
    Dim DSP As String 'Selected DSP
    Dim Heartbeat As String
    Dim HeartbeatID As String
    'Command stored in Variables
    Dim FaderIDCmd As String = "#*"
    Dim ButtonIDCmd As String = "#&"
    Dim ButtonDirCmd As String = "#?"
    Dim ButtonPresetCmd As String = "#%"
    Dim HeartbeatCmd As String = "#<"
    Dim SelectDSPCmd As String = "#$"
    Dim LEDIDCmd As String = "#("
    Dim FadermaxCmd As String = "#["
    Dim FaderBlockSet As String = ""
    Dim ButtonCmd As String = "!Button"
    Dim ButtonBlockSet As String = ""
    Dim DSPSystemSet As String = ""
    ''' <summary>
    ''' DSPTesiraSet is the only one of the *Set strings that has fixed text at declaration; the
    ''' others start empty and hold no command until assigned.
    ''' </summary>
    Dim DSPTesiraSet As String = "!System0]"
    Dim DSPNexiaSet As String = ""
    Dim Nexia As Boolean 'If DSP is a Nexia
    Dim LEDBlockSet As String = ""
    Dim WrongDevice As Boolean = False
    ''' <summary>
    ''' IPvalid and ArvigoFound start False and stay False until code sets them, so a search that
    ''' finds nothing leaves both unchanged.
    ''' </summary>
    Dim IPvalid As Boolean = False 'Bool for find out the right IP
    Dim ArvigoFound As Boolean = False 'Was there any arvigo in LAN?

    Dim PIwebpage As String = "www.vendor.example"
    Dim Jupiter As Boolean
    ''' <summary>
    ''' Single keeps about seven significant decimal digits, so a value stored here can differ
    ''' slightly from the decimal text it was parsed from.
    ''' </summary>
    Dim Calc As Single = 0
    ''' <summary>
    ''' Both flags start False, so nothing treats a device as the newer variant until one is
    ''' explicitly set True.
    ''' </summary>
    Dim NewZenroDex As Boolean = False
    Dim NewDSPIPnano3 As Boolean = False

End Class
