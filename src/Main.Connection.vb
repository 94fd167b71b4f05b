' Drives a networked device from this window over a text session and UDP, with the work done on
' background workers so the window stays responsive. Each action first checks that the device and
' the computer share the first three dotted parts of their addresses. It then opens a session,
' decides from the menu text which of two unit types answered, and writes this computer's address
' and a port into the device; connecting also opens setup and checks the firmware reply. The
' handlers share form fields: IP, IPArvigo, IPDSP, IPDSPSetold, returndata, tnSocket, success,
' Connected and NewZenroDex. The order matters: setnewDSPIP must run before any code that reads
' NewZenroDex or the old address, each completion handler restores the controls its click handler
' locked, and disconnect writes back the address that connect recorded.
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Security

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the worker thread. The check compares the first three dotted parts as text, so a
    ''' computer with parts 10, 0, 5, 20 and a device with 10, 0, 5, 7 pass and getDSPIP runs, while
    ''' 10, 0, 6, 7 sets WrongAdapater. The fourth part is never compared, and because the parts are
    ''' compared as text, "010" and "10" count as different.
    ''' </summary>
    Private Sub BWGetIPDSP_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BWGetIPDSP.DoWork
        ' The box is cleared first so that a failed check leaves no old value in it.
        AppendTextBoxes(tbIPDSPSet, "")
        Application.DoEvents()
        'Check if ARVIGO is in same network as the computer
        If Multinetwork = True Then
            IPArvigoArray = IPArvigo.Split(".")
            IPArray = IP.Split(".")
            If IPArray(0) = IPArvigoArray(0) Then
                If IPArray(1) = IPArvigoArray(1) Then
                    If IPArray(2) = IPArvigoArray(2) Then
                        WrongAdapater = False
                        getDSPIP()
                    Else
                        WrongAdapater = True
                    End If
                Else
                    WrongAdapater = True
                End If
            Else
                WrongAdapater = True
            End If
        Else
            ' The loop overwrites IP with each IPv4 address in the host's list, so when there are
            ' several, the last one in the list is the one compared. Both ToString calls give the
            ' enum name, so the test selects InterNetwork addresses.
            Dim ipHostInfo As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName())
            Dim hostAddress As IPAddress
            For Each hostAddress In ipHostInfo.AddressList
                If hostAddress.AddressFamily.ToString() = System.Net.Sockets.ProtocolFamily.InterNetwork.ToString() Then
                    IP = hostAddress.ToString()
                End If
            Next hostAddress
            IPArvigoArray = IPArvigo.Split(".")
            IPArray = IP.Split(".")
            If IPArray(0) = IPArvigoArray(0) Then
                If IPArray(1) = IPArvigoArray(1) Then
                    If IPArray(2) = IPArvigoArray(2) Then
                        WrongAdapater = False
                        getDSPIP()
                    Else
                        WrongAdapater = True
                    End If
                Else
                    WrongAdapater = True
                End If
            Else
                WrongAdapater = True
            End If
        End If
        ' The message boxes are shown from the worker, and RunWorkerCompleted still runs
        ' afterwards whatever the outcome.
        If WrongAdapater = True Then
            If Multinetwork = True Then
                MsgBox("The selected ARVIGO is either in the wrong IP-range or you've selected the wrong Network adapter.", MsgBoxStyle.Critical, "Wrong IP-range!")
            Else
                MsgBox("The selected ARVIGO is in the wrong IP-range! Please set the IP-address in the same IP-range as your computer.", MsgBoxStyle.Critical, "Wrong IP-range!")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs after the worker ends, whether or not the check passed, so the buttons, the progress
    ''' bar, the shared time counter and the setup menu are restored in every case.
    ''' </summary>
    Private Sub BWGetIPDSP_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWGetIPDSP.RunWorkerCompleted
        BWGetIPDSP.CancelAsync()
        ActivateButtons()
        Timer3.Enabled = False
        pbProgressBar.Value = 0
        time = 0
        MSARVIGOSetup.Enabled = True

    End Sub

    ''' <summary>
    ''' Advances the bar by one per tick. At 100 the timer stops and the bar returns to 0, so a
    ''' worker that runs longer than 100 ticks shows an empty bar until its completion handler stops
    ''' Timer3.
    ''' </summary>
    Private Sub Timer3_Tick(sender As System.Object, e As System.EventArgs) Handles Timer3.Tick
        time = time + 1
        pbProgressBar.Value = time
        If pbProgressBar.Value = 100 Then
            Timer3.Enabled = False
            pbProgressBar.Value = 0
            time = 0
        End If
    End Sub
    ''' <summary>
    ''' Every control that could start another session or change the network choice is locked before
    ''' the check, so nothing new starts while it runs. TimerConnect and BWConnect start only when
    ''' the first three parts match.
    ''' </summary>
    Private Sub btnConnect_Click(sender As System.Object, e As System.EventArgs) Handles btnConnect.Click
        ControlBox = False
        MSNetworkSetup.Enabled = False
        time = 0
        btnSearchArvigo.Enabled = False
        lbARVIGO.Enabled = False
        btnConnect.Enabled = False
        btnIdentify.Enabled = False
        If Multinetwork = True Then
            IPArvigoArray = IPArvigo.Split(".")
            IPArray = IP.Split(".")
            If IPArray(0) = IPArvigoArray(0) Then
                If IPArray(1) = IPArvigoArray(1) Then
                    If IPArray(2) = IPArvigoArray(2) Then
                        WrongAdapater = False
                        ' TimerConnect is enabled before the worker starts because
                        ' BWConnect_DoWork reads TimerConnect.Enabled as its retry deadline.
                        TimerConnect.Enabled = True
                        BWConnect.RunWorkerAsync()
                    Else
                        WrongAdapater = True
                    End If
                Else
                    WrongAdapater = True
                End If
            Else
                WrongAdapater = True
            End If
        Else
            ' Same lookup as in BWGetIPDSP_DoWork: without Multinetwork, the last IPv4 address of
            ' the host is compared.
            Dim ipHostInfo As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName())
            Dim hostAddress As IPAddress
            For Each hostAddress In ipHostInfo.AddressList
                If hostAddress.AddressFamily.ToString() = System.Net.Sockets.ProtocolFamily.InterNetwork.ToString() Then
                    IP = hostAddress.ToString()
                End If
            Next hostAddress
            IPArvigoArray = IPArvigo.Split(".")
            IPArray = IP.Split(".")
            If IPArray(0) = IPArvigoArray(0) Then
                If IPArray(1) = IPArvigoArray(1) Then
                    If IPArray(2) = IPArvigoArray(2) Then
                        WrongAdapater = False
                        TimerConnect.Enabled = True
                        BWConnect.RunWorkerAsync()
                    Else
                        WrongAdapater = True
                    End If
                Else
                    WrongAdapater = True
                End If
            Else
                WrongAdapater = True
            End If
        End If
        ' On a mismatch no worker runs and no completion handler will fire, so this branch must
        ' unlock every control that was locked above.
        If WrongAdapater = True Then
            If Multinetwork = True Then
                MsgBox("The selected ARVIGO is either in the wrong IP-range or you've selected the wrong Network adapter on the Network setup page.", MsgBoxStyle.Critical, "Wrong IP-range!")
            Else
                MsgBox("The selected ARVIGO is in the wrong IP-range! Please set the IP-address in the same IP-range as your computer.", MsgBoxStyle.Critical, "Wrong IP-range!")
            End If
            ControlBox = True
            MSNetworkSetup.Enabled = True
            ' Reset here so that the next run's message choice starts from a cleared flag.
            WrongAdapater = False
            btnSearchArvigo.Enabled = True
            lbARVIGO.Enabled = True
            btnConnect.Enabled = True
            btnIdentify.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' The worker writes the computer's own address as the device's DSP address. RunWorkerCompleted
    ''' reads success and e.Result to decide what to show.
    ''' </summary>
    Private Sub BWConnect_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BWConnect.DoWork
        ' Copying IP into IPDSP makes setnewDSPIP send the parts of this computer's address.
        IPDSP = IP
        ' setnewDSPIP sets NewZenroDex and records IPDSPSetold, so it must run before the branch
        ' below. When it returns False, neither branch runs and the completion handler reports
        ' that no connection was made.
        success = setnewDSPIP()
        If success = True Then
            If NewZenroDex = False Then
                Dim existingIP As String = ""
                ' For the older unit, setnewDSPIP leaves tnSocket open, so its RemoteEndPoint is
                ' still readable here. Its text is "address:port". InStr counts from 1, so with 8
                ' address characters followed by ":9999" it returns 9, and Substring(0, 8) keeps
                ' only the address.
                existingIP = tnSocket.RemoteEndPoint.ToString
                Dim foundIP As Integer = InStr(existingIP, ":")
                existingIP = existingIP.Substring(0, foundIP - 1)
                ' A different address means the session reached another device than the one
                ' selected in the list.
                If IPArvigo = existingIP Then
                    ' Connected guards the binding so that port 48630 is bound only once.
                    ' ShowDisconnected clears the flag, and the failure and disconnect paths close
                    ' client, so the next Connect binds the port again.
                    If Connected = False Then
                        'Open Sockets
                        receivePoint = New IPEndPoint(IPAddress.Any, 48630)
                        client = New UdpClient(48630)
                    End If
                    Connected = True
                    'Open Setup in DSP
                    ConvertandSendUDP(StartCommunication)
                    ' The waits give the device time to act on each UDP command before the next
                    ' one is sent.
                    Thread.Sleep(200)
                    ConvertandSendUDP(OpenSetup)
                    Thread.Sleep(200)
                    ' The firmware reply decides both WrongDevice and success. success is also the
                    ' value the completion handler tests.
                    success = GetFWVersion()
                    If success = False Then
                        WrongDevice = True
                    Else
                        WrongDevice = False
                    End If
                Else
                    MsgBox("The wrong ARVIGO is connected! Please reconfigure the ARVIGO with the IP " & existingIP & "! Always click on disconnect before removing the ARVIGO!", MsgBoxStyle.Critical, "Wrong ARVIGO connected!")
                    ' Tells BWConnect_RunWorkerCompleted that the user knows why.
                    e.Result = existingIP
                    success = False
                End If
                ' The re-enabling is done here, on the worker, through AppendButtons. The
                ' completion handler's failure path then restores the rest of the window.
                If success = False Then
                    BWClient.CancelAsync()
                    TimerConnect.Enabled = False
                    AppendButtons(btnSearchArvigo, True)
                    AppendButtons(btnConnect, True)
                    AppendButtons(btnIdentify, True)
                End If

            Else
                If NewZenroDex = True Then
                    'Open Sockets
Connectagain:          Connected = True
                    ' Retry target. Each pass reconnects on port 250 and repeats both commands
                    ' until the firmware reply is accepted or the connect progress has ended.
                    Connect(IPArvigo, "250")
                    ' Connect has just opened a new session on port 250, so the commands below go
                    ' to a fresh connection on every retry.
                    Thread.Sleep(200)
                    'Get FW Version
                    Command = OpenSetup + vbCr
                    ' Commands are ASCII text ended by a carriage return. Each reply is read only
                    ' after a fixed wait.
                    SendBytes = Encoding.ASCII.GetBytes(Command)
                    tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                    Thread.Sleep(300)
                    ' Cleared so that when no bytes arrive, returndata stays empty and
                    ' FWVersionAuswerten rejects it.
                    returndata = ""
                    ' Each Receive writes into inStream from index 0, so returndata is rebuilt
                    ' from the whole buffer after every read and holds the newest chunk first.
                    ' Buffer positions past that chunk keep what earlier reads left there. Bytes
                    ' 0, 1, 3, 255 and 251 in the first 10001 positions are replaced by 32, a
                    ' space in ASCII.
                    Do While tnSocket.Available > 0
                        tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                        For i As Integer = 0 To 10000 Step 1
                            Select Case inStream(i)
                                Case Is = 0, 1, 3, 255, 251
                                    inStream(i) = 32
                            End Select
                        Next
                        returndata = Encoding.ASCII.GetString(inStream)
                    Loop
                    ' Only the reply to this second command is kept, because returndata is cleared
                    ' again before it is read.
                    Command = GetFW + vbCr
                    SendBytes = Encoding.ASCII.GetBytes(Command)
                    tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                    Thread.Sleep(300)
                    returndata = ""
                    ' Same draining as above: after the loop, returndata holds the last chunk of
                    ' the firmware reply.
                    Do While tnSocket.Available > 0
                        tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                        For i As Integer = 0 To 10000 Step 1
                            Select Case inStream(i)
                                Case Is = 0, 1, 3, 255, 251
                                    inStream(i) = 32
                            End Select
                        Next
                        returndata = Encoding.ASCII.GetString(inStream)
                    Loop
                    ' Only the part before the first carriage return is judged. For example,
                    ' "name=V1.0" followed by a CR and a prompt gives "name=V1.0", which
                    ' FWVersionAuswerten accepts.
                    Dim returndata2() As String = returndata.Split(ControlChars.Cr)
                    success = FWVersionAuswerten(returndata2(0))
                    ' TimerConnect_Tick disables TimerConnect when the bar reaches 100, which ends
                    ' the retries. success is then False, and the completion handler reports no
                    ' connection.
                    If success = False And TimerConnect.Enabled Then
                        ' Retries while the connect progress runs, then the socket is closed and
                        ' Connect fails.
                        GoTo Connectagain
                    Else
                        ' Reached when the reply was accepted or when the connect time ran out.
                        ' The newer unit's setup stays open after the close, and
                        ' BWDisconnect_DoWork opens a new session to close it.
                        tnSocket.Close()
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' TimerConnect is stopped first so the bar and the shared time counter are cleared before
    ''' either outcome is shown.
    ''' </summary>
    Private Sub BWConnect_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWConnect.RunWorkerCompleted
        TimerConnect.Enabled = False
        pbProgressBar.Value = 0
        time = 0
        ' success alone is not enough: an exception in DoWork leaves e.Error set, and that is
        ' treated as a failure.
        If e.Error Is Nothing AndAlso success = True Then
            ' Connected: the close box and the Network setup menu stay locked until Disconnect.
            ActivateButtons()
            btnDisconnect.Enabled = True
            lbDisconnectInfo1.Visible = True
            lbDisconnectInfo2.Visible = True
        Else
            ' e.Result holds the address of a wrong ARVIGO, of which the user has been told.
            If e.Error IsNot Nothing OrElse e.Result Is Nothing Then
                MsgBox("No connection to the ARVIGO " & IPArvigo & "! Please check the ARVIGO and search again.", MsgBoxStyle.Critical, "No connection!")
            End If
            ' Frees the UDP port that BWConnect_DoWork bound for the older unit.
            If Connected = True Then
                client.Close()
            End If
            ' Unlocks the window that btnConnect_Click locked, and clears Connected so the next
            ' Connect binds the UDP port again.
            ShowDisconnected()
        End If
    End Sub

    ' Puts the window back as it was before Connect
    Private Sub ShowDisconnected()
        ' Connected is cleared first because BWConnect_DoWork binds the UDP port only while it is
        ' False.
        Connected = False
        ' ActivateButtons runs before the overrides below, so the settings and disconnect buttons
        ' end up disabled whatever it enables.
        ActivateButtons()
        btnGetSettings.Enabled = False
        btnSendSettings.Enabled = False
        btnDisconnect.Enabled = False
        ControlBox = True
        MSNetworkSetup.Enabled = True
        lbARVIGO.Enabled = True
        btnConnect.Enabled = True
        lbDisconnectInfo1.Visible = False
        lbDisconnectInfo2.Visible = False
    End Sub

    ''' <summary>
    ''' Handles ticks from both TimerConnect and TimerDisconnect, and stops whichever one fired.
    ''' Both share time and pbProgressBar, so only one should run at a time; the click handlers that
    ''' start them disable their own buttons first.
    ''' </summary>
    Private Sub TimerConnect_Tick(sender As System.Object, e As System.EventArgs) Handles TimerConnect.Tick, TimerDisconnect.Tick
        time = time + 1
        pbProgressBar.Value = time
        If pbProgressBar.Value = 100 Then
            CType(sender, System.Windows.Forms.Timer).Enabled = False
            pbProgressBar.Value = 0
            time = 0
        End If
    End Sub

    ''' <summary>
    ''' Locks the buttons and starts the progress timer before the worker, so no second disconnect
    ''' or other action can start while it runs.
    ''' </summary>
    Private Sub btnDisconnect_Click(sender As System.Object, e As System.EventArgs) Handles btnDisconnect.Click
        btnDisconnect.Enabled = False
        DeactivateButtons()
        time = 0
        TimerDisconnect.Enabled = True
        BWDisconnect.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Closes the panel's setup and gives the ARVIGO back the DSP address it had when it was
    ''' connected.
    ''' </summary>
    Private Sub BWDisconnect_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BWDisconnect.DoWork
        ' The older unit still has a UDP session from Connect, so the close command goes over UDP.
        If NewZenroDex = False Then
            ConvertandSendUDP(CloseSetup)
            ' Frees port 48630, which BWConnect_DoWork binds again on the next Connect.
            client.Close()
        Else
            ' BWConnect_DoWork closed the newer unit's session after the firmware check, so a new
            ' session on port 250 is opened when none is connected.
            If tnSocket.Connected = False Then
                Connect(IPArvigo, "250")
            End If
            Command = CloseSetup + vbCr
            SendBytes = Encoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            ' Waits for the device to take the close command before the session is closed.
            Thread.Sleep(300)
            tnSocket.Close()
        End If
        ' IPDSPSetold was read when connecting, so it is not read again; the next Connect reads it.
        IPDSP = IPDSPSetold
        ' Setting IPDSPchanged makes setnewDSPIP skip reading the device's current address, so
        ' IPDSPSetold is not overwritten by the address being replaced. For the newer unit,
        ' setnewDSPIP writes only when NewDSPIPnano3 is set, and here that can only hold if it was
        ' set before, so normally it just opens and closes a session.
        IPDSPchanged = True
        setnewDSPIP()
        ' Cleared so that the next Connect reads and records the device's address again.
        IPDSPchanged = False
    End Sub

    ''' <summary>
    ''' Stops the timer that btnDisconnect_Click started, then restores the window to its
    ''' disconnected state.
    ''' </summary>
    Private Sub BWDisconnect_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWDisconnect.RunWorkerCompleted
        TimerDisconnect.Enabled = False
        pbProgressBar.Value = 0
        time = 0
        ShowDisconnected()
    End Sub

    ''' <summary>
    ''' Asks the older unit for its firmware version over UDP.
    ''' </summary>
    Function GetFWVersion() As Boolean
        ' answer keeps an earlier reply when none comes, so it is cleared first.
        answer = ""
        ' Reads answer after the send and judges only the part before the first carriage return.
        ' An empty answer gives "", which is rejected.
        ConvertandSendUDP(GetFW)
        Return FWVersionAuswerten(Split(answer, vbCr)(0))
    End Function
    ''' <summary>
    ''' Accepts a firmware reply such as "ZenroDex2Sym=V1.0" (name=Vversion), keeps it in FWVersion
    ''' and shows it. Anything else, an empty line or a prompt, gives False.
    ''' </summary>
    Function FWVersionAuswerten(ByVal Version As String) As Boolean
        ' Trim removes the leading and trailing spaces, including those that the receive loops put
        ' in place of control bytes. The pattern needs at least one character, then "=V", then a
        ' digit, then anything. So "name=V1.0" passes, while "name=Vx", "=V1" and "" fail.
        Version = Trim(Version)
        If Version Like "?*=V#*" Then
            ' FWVersion is only replaced by an accepted reply, so a rejected one leaves the
            ' previous value in place.
            FWVersion = Version
            AppendTextBoxes(tbFWVersion, FWVersion)
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Opens a text session on port 9999 and decides the unit type from the menu text it sends
    ''' back. For the older unit, and for the newer one when NewDSPIPnano3 is set, it reads the
    ''' current remote address into IPDSPSetold unless IPDSPchanged is set, then writes the four
    ''' parts of IPDSP and a port. It returns True when the sequence ends without an exception and
    ''' False otherwise. Callers read NewZenroDex, IPDSPSetold and returndata afterwards.
    ''' </summary>
    Function setnewDSPIP()
        Dim subSplit(3) As String
        DeactivateButtons()
        Try
            ' IPDSP must have four dotted parts. With fewer, subSplit(3) throws when it is
            ' reached, and the Catch makes the call return False.
            subSplit = Split(IPDSP, ".")
            Connect(IPArvigo, "9999")
            SendCr9999()
            Thread.Sleep(500)
            Dim found As Integer
            Dim searchString As String = "Port 00250"
            ' The text that SendCr9999 leaves in returndata decides the type: finding "Port 00250"
            ' marks the newer unit, which the rest of the file then talks to on port 250.
            found = returndata.IndexOf(searchString)
            If found = -1 Then
                NewZenroDex = False
            Else
                NewZenroDex = True
            End If

            If NewZenroDex = False Then
                Command = "1" & vbCr
                SendBytes = Encoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                ' Waits a full second before reading, because the reply to this command has to
                ' contain the "Remote IP Adr: " label that is checked next.
                Thread.Sleep(1000)
                returndata = ""
                Do While tnSocket.Available > 0
                    tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                    For i As Integer = 0 To 10000 Step 1
                        Select Case inStream(i)
                            Case Is = 0, 1, 3, 255, 251
                                inStream(i) = 32
                        End Select
                    Next
                    returndata = Encoding.ASCII.GetString(inStream)
                Loop
                ' InStr counts from 1, so found + 14 is the 0-based index just past the
                ' 15-character label. For example, a label starting at index 20 gives found = 21
                ' and a start of 35. The split at the first comma then keeps the text up to that
                ' comma as the address.
                found = InStr(returndata, "Remote IP Adr: ")
                If found = 0 Then
                    ' Without the expected label the whole sequence starts over on a new
                    ' connection, and its result is this call's.
                    Return setnewDSPIP()
                Else
                    ' Skipped while a new address is being written or restored, so IPDSPSetold
                    ' keeps the address the device had when it was first read.
                    If IPDSPchanged = False Then
                        IPDSPSetold = returndata.Substring(found + 14, returndata.IndexOf(", P")).Trim
                        IPDSPSetold = IPDSPSetold.Split(",")(0)
                    End If
                End If
                ' The values below are sent in a fixed order after these seven SendCr9999 calls.
                ' The count and the order of the sends go together, so changing either one shifts
                ' what each prompt receives.
                For i = 1 To 7
                    SendCr9999()
                Next
                ' Each of the four parts goes on its own line, followed by a 200 ms wait.
                ' returndata is reset before each reply is read.
                Command = subSplit(0) & vbCr
                SendBytes = Encoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(200)
                returndata = ""
                Do While tnSocket.Available > 0
                    tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                    For i As Integer = 0 To 10000 Step 1
                        Select Case inStream(i)
                            Case Is = 0, 1, 3, 255, 251
                                inStream(i) = 32
                        End Select
                    Next
                    returndata = Encoding.ASCII.GetString(inStream)
                Loop
                Command = subSplit(1) & vbCr
                SendBytes = Encoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(200)
                returndata = ""
                Do While tnSocket.Available > 0
                    tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                    For i As Integer = 0 To 10000 Step 1
                        Select Case inStream(i)
                            Case Is = 0, 1, 3, 255, 251
                                inStream(i) = 32
                        End Select
                    Next
                    returndata = Encoding.ASCII.GetString(inStream)
                Loop
                Command = subSplit(2) & vbCr
                SendBytes = Encoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(200)
                returndata = ""
                Do While tnSocket.Available > 0
                    tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                    For i As Integer = 0 To 10000 Step 1
                        Select Case inStream(i)
                            Case Is = 0, 1, 3, 255, 251
                                inStream(i) = 32
                        End Select
                    Next
                    returndata = Encoding.ASCII.GetString(inStream)
                Loop
                Command = subSplit(3) & vbCr
                SendBytes = Encoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(200)
                returndata = ""
                Do While tnSocket.Available > 0
                    tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                    For i As Integer = 0 To 10000 Step 1
                        Select Case inStream(i)
                            Case Is = 0, 1, 3, 255, 251
                                inStream(i) = 32
                        End Select
                    Next
                    returndata = Encoding.ASCII.GetString(inStream)
                Loop
                ' Index 1 sends 48631. Index 0, or no port chosen, sends 48630, the port the
                ' program listens on.
                If cbPortNew.SelectedIndex <= 0 Then
                    Command = "48630" & vbCr
                ElseIf cbPortNew.SelectedIndex = 1 Then
                    Command = "48631" & vbCr
                End If
                SendBytes = Encoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(200)
                returndata = ""
                Do While tnSocket.Available > 0
                    tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                    For i As Integer = 0 To 10000 Step 1
                        Select Case inStream(i)
                            Case Is = 0, 1, 3, 255, 251
                                inStream(i) = 32
                        End Select
                    Next
                    returndata = Encoding.ASCII.GetString(inStream)
                Loop
                ' Only the reply to the port entry and the final reply are appended to
                ' RichTextBox1; the replies to the address parts are read but not shown.
                AppendRichTextBoxes(RichTextBox1, returndata)
                For i = 1 To 4
                    SendCr9999()
                Next
                ' "9" is sent last, after four more SendCr9999 calls, and its reply is appended to
                ' the log.
                Command = "9" & vbCr
                SendBytes = Encoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(200)
                returndata = ""
                Do While tnSocket.Available > 0
                    tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                    For i As Integer = 0 To 10000 Step 1
                        Select Case inStream(i)
                            Case Is = 0, 1, 3, 255, 251
                                inStream(i) = 32
                        End Select
                    Next
                    returndata = Encoding.ASCII.GetString(inStream)
                Loop
                AppendRichTextBoxes(RichTextBox1, returndata)
            Else
                ' For the newer unit, nothing is written unless NewDSPIPnano3 is set. Connect and
                ' disconnect leave it clear, so they only open the session, wait and close it.
                Thread.Sleep(1000)
                If NewDSPIPnano3 = True Then
                    ' The flag is cleared before the write. When the label is missing it is set
                    ' again at once, so the recursive call repeats the write instead of skipping
                    ' it.
                    NewDSPIPnano3 = False
                    Command = "1" & vbCr
                    SendBytes = Encoding.ASCII.GetBytes(Command)
                    tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                    Thread.Sleep(1000)
                    returndata = ""
                    Do While tnSocket.Available > 0
                        tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                        For i As Integer = 0 To 10000 Step 1
                            Select Case inStream(i)
                                Case Is = 0, 1, 3, 255, 251
                                    inStream(i) = 32
                            End Select
                        Next
                        returndata = Encoding.ASCII.GetString(inStream)
                    Loop
                    found = InStr(returndata, "Remote IP Adr: ")
                    If found = 0 Then
                        NewDSPIPnano3 = True
                        Return setnewDSPIP()
                    Else
                        If IPDSPchanged = False Then
                            ' Same extraction as for the older unit: the text after the
                            ' 15-character label, up to the first comma.
                            IPDSPSetold = returndata.Substring(found + 14, returndata.IndexOf(", P")).Trim
                            IPDSPSetold = IPDSPSetold.Split(",")(0)
                        End If
                    End If
                    For i = 1 To 7
                        SendCr9999()
                    Next
                    Command = subSplit(0) & vbCr
                    SendBytes = Encoding.ASCII.GetBytes(Command)
                    tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                    Thread.Sleep(200)
                    returndata = ""
                    Do While tnSocket.Available > 0
                        tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                        For i As Integer = 0 To 10000 Step 1
                            Select Case inStream(i)
                                Case Is = 0, 1, 3, 255, 251
                                    inStream(i) = 32
                            End Select
                        Next
                        returndata = Encoding.ASCII.GetString(inStream)
                    Loop
                    Command = subSplit(1) & vbCr
                    SendBytes = Encoding.ASCII.GetBytes(Command)
                    tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                    Thread.Sleep(200)
                    returndata = ""
                    Do While tnSocket.Available > 0
                        tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                        For i As Integer = 0 To 10000 Step 1
                            Select Case inStream(i)
                                Case Is = 0, 1, 3, 255, 251
                                    inStream(i) = 32
                            End Select
                        Next
                        returndata = Encoding.ASCII.GetString(inStream)
                    Loop
                    Command = subSplit(2) & vbCr
                    SendBytes = Encoding.ASCII.GetBytes(Command)
                    tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                    Thread.Sleep(200)
                    returndata = ""
                    Do While tnSocket.Available > 0
                        tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                        For i As Integer = 0 To 10000 Step 1
                            Select Case inStream(i)
                                Case Is = 0, 1, 3, 255, 251
                                    inStream(i) = 32
                            End Select
                        Next
                        returndata = Encoding.ASCII.GetString(inStream)
                    Loop
                    Command = subSplit(3) & vbCr
                    SendBytes = Encoding.ASCII.GetBytes(Command)
                    tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                    Thread.Sleep(200)
                    returndata = ""
                    Do While tnSocket.Available > 0
                        tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                        For i As Integer = 0 To 10000 Step 1
                            Select Case inStream(i)
                                Case Is = 0, 1, 3, 255, 251
                                    inStream(i) = 32
                            End Select
                        Next
                        returndata = Encoding.ASCII.GetString(inStream)
                    Loop
                    ' The newer unit is always given port 48630; cbPortNew is not read in this
                    ' branch.
                    Command = "48630" & vbCr
                    SendBytes = Encoding.ASCII.GetBytes(Command)
                    tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                    Thread.Sleep(200)
                    returndata = ""
                    Do While tnSocket.Available > 0
                        tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                        For i As Integer = 0 To 10000 Step 1
                            Select Case inStream(i)
                                Case Is = 0, 1, 3, 255, 251
                                    inStream(i) = 32
                            End Select
                        Next
                        returndata = Encoding.ASCII.GetString(inStream)
                    Loop
                    AppendRichTextBoxes(RichTextBox1, returndata)
                    For i = 1 To 4
                        SendCr9999()
                    Next
                    Command = "9" & vbCr
                    SendBytes = Encoding.ASCII.GetBytes(Command)
                    tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                    Thread.Sleep(200)
                    returndata = ""
                    Do While tnSocket.Available > 0
                        tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                        For i As Integer = 0 To 10000 Step 1
                            Select Case inStream(i)
                                Case Is = 0, 1, 3, 255, 251
                                    inStream(i) = 32
                            End Select
                        Next
                        returndata = Encoding.ASCII.GetString(inStream)
                    Loop
                    AppendRichTextBoxes(RichTextBox1, returndata)
                End If
            End If
            ' Only the newer unit's session is closed here. The older unit's stays open because
            ' BWConnect_DoWork reads tnSocket.RemoteEndPoint after this returns. An exception from
            ' the close is ignored so that the call still returns True.
            If NewZenroDex = True Then
                Try
                    tnSocket.Close()
                Catch ex As Exception
                End Try
            End If
            ' Reached on every path without an exception, including a newer unit where nothing was
            ' written.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub mtbIPDSPNew_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbIPDSPNew.KeyUp
        ' The set button is usable only once every position of the mask is filled.
        btnSetIPDSPnew.Enabled = mtbIPDSPNew.MaskCompleted
    End Sub

    Private Sub mtbIPxPicoNew_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbIPxPicoNew.KeyUp
        ' An octet above 255, which btnSetxPicoIP_Click can't convert, empties the box.
        If mtbIPxPicoNew.MaskCompleted AndAlso Split(mtbIPxPicoNew.Text, ".").Any(Function(o) CInt(o) > 255) Then mtbIPxPicoNew.Text = ""
        ' After an out-of-range octet has emptied the box, MaskCompleted is False, so the button
        ' is disabled again.
        btnSetxPicoIP.Enabled = mtbIPxPicoNew.MaskCompleted
    End Sub

    ' The hidden twin of the "Set ARVIGO IP" box
    Private Sub mtbIPArvigoNew_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbIPArvigoNew.KeyUp
        ' IPArvigoNew is updated on every key, so btnSetIPArvigo_Click copies the text as it was
        ' typed.
        IPArvigoNew = mtbIPArvigoNew.Text
        btnSetIPArvigo.Enabled = mtbIPArvigoNew.MaskCompleted
    End Sub

    Private Sub btnSetIPArvigo_Click(sender As System.Object, e As System.EventArgs) Handles btnSetIPArvigo.Click
        ' The address is routed through the xPico box so that btnSetxPicoIP_Click does the actual
        ' write.
        mtbIPxPicoNew.Text = IPArvigoNew
        btnSetxPicoIP_Click(sender, e)
    End Sub

    Private Sub mtbIPArvigo_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbIPArvigo.KeyUp
        ' Removes the spaces the mask leaves in unfilled positions, so the device address is
        ' compared part by part without padding.
        IPArvigo = Replace(mtbIPArvigo.Text, " ", "")
    End Sub

    Private Sub btnSetIPDSPnew_Click(sender As System.Object, e As System.EventArgs) Handles btnSetIPDSPnew.Click
        ' IPDSP is set before the worker starts because setnewDSPIP splits it into the four parts
        ' it sends.
        IPDSP = mtbIPDSPNew.Text
        ' The newer unit takes a new DSP address only when asked for it.
        NewDSPIPnano3 = True
        MSARVIGOSetup.Enabled = False
        DeactivateButtons()
        Timer3.Enabled = True
        BWSetDSPIP.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Same subnet check as in BWGetIPDSP_DoWork. On a match, the address from mtbIPDSPNew is
    ''' written through setnewDSPIP.
    ''' </summary>
    Private Sub BWSetDSPIP_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BWSetDSPIP.DoWork
        If Multinetwork = True Then
            IPArvigoArray = IPArvigo.Split(".")
            IPArray = IP.Split(".")
            If IPArray(0) = IPArvigoArray(0) Then
                If IPArray(1) = IPArvigoArray(1) Then
                    If IPArray(2) = IPArvigoArray(2) Then
                        WrongAdapater = False
                        ' Set before the call so that setnewDSPIP does not read the device's
                        ' current address into IPDSPSetold. After a success, IPDSPchanged stays
                        ' True and IPDSPSetold holds the new address, which a later disconnect
                        ' writes back.
                        IPDSPchanged = True
                        ' After a write, the newly sent address is recorded as the current one;
                        ' after a failed one, the next Connect reads the device's address again.
                        If setnewDSPIP() Then IPDSPSetold = IPDSP Else IPDSPchanged = False
                    Else
                        WrongAdapater = True
                    End If
                Else
                    WrongAdapater = True
                End If
            Else
                WrongAdapater = True
            End If
        Else
            Dim ipHostInfo As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName())
            Dim hostAddress As IPAddress
            For Each hostAddress In ipHostInfo.AddressList
                If hostAddress.AddressFamily.ToString() = System.Net.Sockets.ProtocolFamily.InterNetwork.ToString() Then
                    IP = hostAddress.ToString()
                End If
            Next hostAddress
            IPArvigoArray = IPArvigo.Split(".")
            IPArray = IP.Split(".")
            If IPArray(0) = IPArvigoArray(0) Then
                If IPArray(1) = IPArvigoArray(1) Then
                    If IPArray(2) = IPArvigoArray(2) Then
                        WrongAdapater = False
                        IPDSPchanged = True
                        ' Same handling as in the Multinetwork branch: success records IPDSP as
                        ' the current address, and failure clears IPDSPchanged.
                        If setnewDSPIP() Then IPDSPSetold = IPDSP Else IPDSPchanged = False
                    Else
                        WrongAdapater = True
                    End If
                Else
                    WrongAdapater = True
                End If
            Else
                WrongAdapater = True
            End If
        End If
        If WrongAdapater = True Then
            If Multinetwork = True Then
                MsgBox("The selected ARVIGO is either in the wrong IP-range or you've selected the wrong Network adapter on the Network setup page.", MsgBoxStyle.Critical, "Wrong IP-range!")
            Else
                MsgBox("The selected ARVIGO is in the wrong IP-range! Please set the IP-address in the same IP-range as your computer.", MsgBoxStyle.Critical, "Wrong IP-range!")
            End If
        End If
        ' These two buttons are re-enabled whatever the outcome, through AppendButtons from the
        ' worker.
        AppendButtons(btnSearchArvigo, True)
        AppendButtons(btnGetDSPIP, True)
    End Sub


    ''' <summary>
    ''' Clears both address boxes, stops the timer and restores the setup menu. It then shuts down
    ''' and closes tnSocket; any exception is ignored, because setnewDSPIP may already have closed
    ''' the socket for the newer unit.
    ''' </summary>
    Private Sub BWSetDSPIP_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWSetDSPIP.RunWorkerCompleted
        BWSetDSPIP.CancelAsync()
        mtbIPDSPNew.Text = ""
        tbIPDSPSet.Text = ""
        Timer3.Enabled = False
        pbProgressBar.Value = 0
        time = 0
        MSARVIGOSetup.Enabled = True
        Try
            tnSocket.Shutdown(SocketShutdown.Both)
            tnSocket.Disconnect(True)
            tnSocket.Close()
        Catch ex As Exception
        End Try

    End Sub
End Class
