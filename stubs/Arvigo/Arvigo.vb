' Stand-in for an ARVIGO control panel with its network module, which can't be had here. Run it
' with mono inside a device's namespace of stubs/lan.sh:
'     mono Arvigo.exe older|newer ADDRESS [MAC]
' The older unit takes the panel's commands over UDP 10001, the newer one over TCP 250. Its MAC is
' 02:00 and the four bytes of ADDRESS unless given as six hex bytes. Its firmware reply is the
' environment's ARVIGO_FIRMWARE where that is set; where ARVIGO_LATE is set, its console shows the
' first channel page asked for 1.5 s late. Written from what ZalsaZa sends and reads:
'   UDP 30718  search: a 4-byte query gets a 30-byte reply with the MAC in bytes 24 to 29; a
'              set-address packet whose bytes 14 and 15 match the MAC's last two bytes gives the
'              address to take in bytes 16 to 19.
'   TCP 9999   setup console: the first carriage return shows the configuration, 1 walks channel 1's
'              fields one prompt per line (a typed value replaces a field, a bare carriage return
'              keeps it), 9 saves and ends the session, 8 ends it without saving.
'   commands   one per line ending in a carriage return: start, open and close setup, get all
'              values, get the firmware version, identify, and the set commands (taken only while
'              setup is open). Only the two gets are answered.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Arvigo
    Private Newer As Boolean
    Private Mac(5) As Byte
    Private Address As String
    Private Firmware As String
    Private SetupOpen As Boolean
    Private ReadOnly Values As New Dictionary(Of String, String)
    Private ReadOnly Lock As New Object

    ' Channel 1 of the setup console: the remote IP address (one field per octet) and the remote
    ' port, which the program reads and writes as its DSP's address, among the channel's own fields.
    Private ReadOnly FieldNames As String() = {"Local Port", "Channel option 1", "Channel option 2",
        "Channel option 3", "Channel option 4", "Channel option 5", "Channel option 6",
        "Remote IP Address", "", "", "", "Remote Port", "Channel option 7", "Channel option 8",
        "Channel option 9", "Channel option 10"}
    Private Saved As String()
    Private Late As Boolean = Environment.GetEnvironmentVariable("ARVIGO_LATE") IsNot Nothing

    Sub Main(ByVal args As String())
        Newer = args(0) = "newer"
        Address = args(1)
        If args.Length > 2 Then
            Mac = args(2).Split(":"c).Select(Function(b) Convert.ToByte(b, 16)).ToArray()
        Else
            Mac = New Byte() {2, 0}.Concat(IPAddress.Parse(Address).GetAddressBytes()).ToArray()
        End If
        Firmware = If(Environment.GetEnvironmentVariable("ARVIGO_FIRMWARE"), If(Newer, "ZenroDex3Sym=V2.1", "ZenroDex2Sym=V1.4"))
        Saved = {If(Newer, "00250", "10001"), "0", "0", "0", "0", "0", "0", "10", "77", "0", "50", "48630", "0", "0", "0", "0"}
        For n = 1 To 8
            Values("F" & n) = "010" & n
            Values("M" & n) = CStr(60000 + n)
        Next
        For n = 1 To 4
            Values("B" & n) = "020" & n
            Values("L" & n) = "030" & n
            Values("D" & n) = "0"
            Values("P" & n) = "0"
        Next
        Values("DSP") = If(Newer, "1", "0")
        Values("H") = "2"
        Values("HID") = ""

        Console.WriteLine("ARVIGO stand-in, {0} unit ({1}), address {2}, MAC {3}, firmware {4}",
                          If(Newer, "newer", "older"), If(Newer, "commands on TCP 250", "commands on UDP 10001"),
                          Address, MacText(), Firmware)
        Start(AddressOf Search)
        Start(Sub() Listen(9999, AddressOf Console9999))
        If Newer Then
            Start(Sub() Listen(250, AddressOf Commands250))
        Else
            Start(AddressOf Commands10001)
        End If
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Private Sub Start(ByVal work As ThreadStart)
        Dim t As New Thread(work)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Function MacText() As String
        Return String.Join(":", Mac.Select(Function(b) b.ToString("X2")))
    End Function

    Private Sub Search()
        Dim udp As New UdpClient(30718)
        Do
            Dim sender As New IPEndPoint(IPAddress.Any, 0)
            Dim packet As Byte() = udp.Receive(sender)
            If packet.Length = 4 AndAlso packet(3) = &HF6 Then
                Dim reply(29) As Byte
                reply(3) = &HF7
                Array.Copy(Mac, 0, reply, 24, 6)
                udp.Send(reply, reply.Length, sender)
            ElseIf packet.Length >= 20 AndAlso packet(3) = &HFC AndAlso packet(14) = Mac(4) AndAlso packet(15) = Mac(5) Then
                SyncLock Lock
                    Address = String.Join(".", packet.Skip(16).Take(4))
                End SyncLock
                Console.WriteLine("takes the address {0}", Address)
            End If
        Loop
    End Sub

    Private Sub Listen(ByVal port As Integer, ByVal session As Action(Of Socket))
        Dim listener As New TcpListener(IPAddress.Any, port)
        listener.Start()
        Do
            Dim connection As Socket = listener.AcceptSocket()
            Start(Sub()
                      Try
                          session(connection)
                      Catch ex As SocketException
                      End Try
                      connection.Close()
                  End Sub)
        Loop
    End Sub

    ' Hands each line that ends in a carriage return to handle; ends when the peer closes or
    ' handle gives False.
    Private Sub ReadLines(ByVal connection As Socket, ByVal handle As Func(Of String, Boolean))
        Dim buffer(1023) As Byte
        Dim line As New StringBuilder
        Do
            Dim count As Integer = connection.Receive(buffer)
            If count = 0 Then Return
            For Each c As Char In Encoding.ASCII.GetString(buffer, 0, count)
                If c = vbCr Then
                    If Not handle(line.ToString()) Then Return
                    line.Clear()
                ElseIf c <> vbLf Then
                    line.Append(c)
                End If
            Next
        Loop
    End Sub

    Private Sub Console9999(ByVal connection As Socket)
        Dim fields As String() = CType(Saved.Clone(), String())
        Dim field As Integer = -1
        Dim started As Boolean = False
        Dim send = Sub(text As String) connection.Send(Encoding.ASCII.GetBytes(text))
        Dim menu As String = vbCrLf & "Change Setup:" & vbCrLf & "  1 Channel 1" & vbCrLf &
            "  8 Exit without save" & vbCrLf & "  9 Save and exit" & vbCrLf & "Your choice ? "
        ReadLines(connection,
            Function(line As String) As Boolean
                line = line.Trim()
                If Not started Then
                    started = True
                    SyncLock Lock
                        send(vbCrLf & "IP addr " & Address & ", MAC " & MacText() & vbCrLf &
                             "Channel 1: Port " & fields(0) & ", " & RemoteText(fields) & vbCrLf & menu)
                    End SyncLock
                ElseIf field >= 0 Then
                    ' The address octets and the port are numbers, "010" is kept as "10".
                    Dim number As Integer
                    If line <> "" Then fields(field) = If(field >= 7 AndAlso field <= 11 AndAlso Integer.TryParse(line, number), number.ToString, line)
                    field += 1
                    send(If(field < fields.Length, Prompt(fields, field), menu))
                    If field = fields.Length Then field = -1
                ElseIf line = "1" Then
                    field = 0
                    If Late Then
                        Late = False
                        Thread.Sleep(1500)
                    End If
                    send(vbCrLf & RemoteText(fields) & vbCrLf & Prompt(fields, 0))
                ElseIf line = "9" Then
                    Saved = fields
                    Console.WriteLine("console: saved, {0}", RemoteText(fields))
                    send(vbCrLf & "Parameters stored" & vbCrLf)
                    Return False
                ElseIf line = "8" Then
                    send(vbCrLf & "Exit without save" & vbCrLf)
                    Return False
                Else
                    send(menu)
                End If
                Return True
            End Function)
    End Sub

    Private Function RemoteText(ByVal fields As String()) As String
        Return "Remote IP Adr: " & String.Join(".", fields, 7, 4) & ", Port " & fields(11)
    End Function

    ' The octets after the first go on the same line, the remote port on a line of its own.
    Private Function Prompt(ByVal fields As String(), ByVal field As Integer) As String
        Select Case field
            Case 8 To 10
                Return ".(" & fields(field) & ") "
            Case 11
                Return vbCrLf & " Remote Port (UDP " & fields(field) & ") ? "
            Case Else
                Return vbCrLf & FieldNames(field) & " : (" & fields(field) & ") "
        End Select
    End Function

    Private Sub Commands10001()
        Dim udp As New UdpClient(10001)
        Do
            Dim sender As New IPEndPoint(IPAddress.Any, 0)
            Dim text As String = Encoding.ASCII.GetString(udp.Receive(sender))
            For Each line As String In text.Split(CChar(vbCr))
                Dim reply As String = Command(line)
                If reply IsNot Nothing Then
                    Dim bytes As Byte() = Encoding.ASCII.GetBytes(reply)
                    udp.Send(bytes, bytes.Length, sender)
                End If
            Next
        Loop
    End Sub

    Private Sub Commands250(ByVal connection As Socket)
        ReadLines(connection,
            Function(line As String) As Boolean
                Dim reply As String = Command(line)
                If reply IsNot Nothing Then connection.Send(Encoding.ASCII.GetBytes(reply))
                Return True
            End Function)
    End Sub

    ' Carries out one command and gives the reply, or Nothing where none is due.
    Private Function Command(ByVal line As String) As String
        line = line.Trim()
        If line = "" Then Return Nothing
        SyncLock Lock
            Select Case line
                Case "NAK"
                    Console.WriteLine("start")
                Case "&set1:"
                    SetupOpen = True
                    Console.WriteLine("setup open")
                Case "&set0:"
                    SetupOpen = False
                    Console.WriteLine("setup closed")
                Case "#]"
                    Return AllValues()
                Case "#|"
                    Return Firmware & vbCr
                Case "#)"
                    Console.WriteLine("identify: the panel's LEDs blink")
                Case Else
                    Dim tag As String = SetTag(line)
                    If tag Is Nothing Then
                        Console.WriteLine("unknown command {0}", line)
                    ElseIf Not SetupOpen Then
                        Console.WriteLine("setup is closed, {0} not taken", line)
                    Else
                        Dim value As String = line.Substring(If(tag = "DSP" OrElse tag = "H", 2, 3))
                        If tag = "H" Then
                            Values("HID") = value.Substring(1)
                            value = value.Substring(0, 1)
                        End If
                        Values(tag) = value
                        Console.WriteLine("{0} = {1}", tag, value)
                    End If
            End Select
        End SyncLock
        Return Nothing
    End Function

    ' The value a set command stores: its two-character command and, but for the DSP, the number
    ' of the fader, button or LED.
    Private Function SetTag(ByVal line As String) As String
        If line.StartsWith("#$") Then Return "DSP"
        If line.StartsWith("#<") AndAlso line.Length >= 3 Then Return "H"
        If line.Length < 4 Then Return Nothing
        Dim kind As Integer = Array.IndexOf({"#*", "#[", "#&", "#(", "#%", "#?"}, line.Substring(0, 2))
        If kind < 0 Then Return Nothing
        Return "FMBLPD".Substring(kind, 1) & line.Substring(2, 1)
    End Function

    ' Every value, a line each, in the order and with the tags the program reads them.
    Private Function AllValues() As String
        Dim lines As New List(Of String)
        For Each group In {"F8", "B4", "D4", "P4"}
            For n = 1 To CInt(group.Substring(1))
                lines.Add(group(0) & n & Values(group(0) & n))
            Next
        Next
        lines.Add("DSP:" & Values("DSP"))
        For Each group In {"L4", "M8"}
            For n = 1 To CInt(group.Substring(1))
                lines.Add(group(0) & n & Values(group(0) & n))
            Next
        Next
        ' The older unit puts a separator between the heartbeat and its ID, the newer one none.
        lines.Add("H" & Values("H") & If(Values("H") = "1", If(Newer, "", ":") & Values("HID"), ""))
        Return String.Join(vbCr, lines) & vbCr
    End Function
End Module
