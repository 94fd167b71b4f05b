' Finds ARVIGO units on the network, lets the user pick one, changes its IP address, and reads or
' sends its settings. SearchArvigo broadcasts a query on UDP port 30718. WaitForPackets turns the
' replies into list lines made of a padded IP address and a MAC address. Choosing a line sets
' IPArvigo, which the settings worker connects to. The shared client is bound to port 30718 by
' SearchArvigo or btnSetxPicoIP_Click and closed before the next bind, because two binds at once
' would clash. Settings are fetched on a BackgroundWorker, and controls are changed on the UI
' thread through Invoke.
Imports System.Net
Imports System.Net.Sockets


Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Fields "

    ''' <summary>
    ''' Bound to port 30718 for a single search or IP change and closed at its end; a second bind
    ''' while it is open throws SocketException.
    ''' </summary>
    Private Shared client As UdpClient
    ''' <summary>
    ''' Used to bind in Multinetwork mode, then overwritten by each Receive with the sender's
    ''' address and port, which WaitForPackets reads right after the call.
    ''' </summary>
    Private Shared receivePoint As IPEndPoint

#End Region

#Region " Threading "

    Private Delegate Sub AppendCheckBoxDelegate(ByVal CB As CheckBox, ByVal Checked As Boolean)
    Private Delegate Sub AppendTextBoxDelegate(ByVal TB As TextBox, ByVal txt As String)
    Private Delegate Sub AppendMaskedTextBoxDelegate(ByVal MTB As MaskedTextBox, ByVal txt As String)
    Private Delegate Sub AppendComboBoxDelegate(ByVal TB As ComboBox, ByVal Nr As Integer)

    ''' <summary>
    ''' From a worker thread the method calls itself again through Invoke on the control's UI
    ''' thread; Invoke blocks the caller until the value is set, and on the UI thread the value is
    ''' set directly.
    ''' </summary>
    Private Sub AppendCheckBoxes(ByVal CB As CheckBox, ByVal Checked As Boolean)

        If CB.InvokeRequired Then

            CB.Invoke(New AppendCheckBoxDelegate(AddressOf AppendCheckBoxes), New Object() {CB, Checked})
        Else

            CB.Checked = Checked
        End If
    End Sub

    Private Sub AppendTextBoxes(ByVal TB As TextBox, ByVal txt As String)

        If TB.InvokeRequired Then

            TB.Invoke(New AppendTextBoxDelegate(AddressOf AppendTextBoxes), New Object() {TB, txt})
        Else

            TB.Text = txt
        End If
    End Sub

    Private Sub AppendMaskedTextBoxes(ByVal MTB As MaskedTextBox, ByVal txt As String)

        If MTB.InvokeRequired Then

            MTB.Invoke(New AppendMaskedTextBoxDelegate(AddressOf AppendMaskedTextBoxes), New Object() {MTB, txt})
        Else

            MTB.Text = txt
        End If
    End Sub

    ''' <summary>
    ''' A SelectedIndex outside the list throws ArgumentOutOfRangeException on the UI thread, and
    ''' Invoke passes it back to the caller.
    ''' </summary>
    Private Sub AppendComboBoxes(ByVal TB As ComboBox, ByVal Nr As Integer)

        If TB.InvokeRequired Then

            TB.Invoke(New AppendComboBoxDelegate(AddressOf AppendComboBoxes), New Object() {TB, Nr})
        Else

            TB.SelectedIndex = Nr
        End If
    End Sub
    ''' <summary>
    ''' The strings "0" to "9" give ButtonNr the same number; any other string, "-49" included,
    ''' leaves it at the Integer default 0, and the number is kept only in the local.
    ''' </summary>
    Private Sub ButtonBlock(ByVal Value As String)

        If Value = "-49" Then 'By System Unlock or Lock 
        End If

        Dim ButtonNr As Integer
        If Value = "0" Then
            ButtonNr = 0
        End If

        If Value = "1" Then
            ButtonNr = 1
        End If

        If Value = "2" Then
            ButtonNr = 2
        End If

        If Value = "3" Then
            ButtonNr = 3
        End If

        If Value = "4" Then
            ButtonNr = 4
        End If

        If Value = "5" Then
            ButtonNr = 5
        End If

        If Value = "6" Then
            ButtonNr = 6
        End If

        If Value = "7" Then
            ButtonNr = 7
        End If

        If Value = "8" Then
            ButtonNr = 8
        End If

        If Value = "9" Then
            ButtonNr = 9
        End If
    End Sub

    ''' <summary>
    ''' Same mapping as ButtonBlock: "0" to "9" give that number, and any other string leaves LedNr
    ''' at 0.
    ''' </summary>
    Private Sub LEDBlock(ByVal Value As String)

        If Value = "-49" Then 'By System Unlock or Lock 
        End If

        Dim LedNr As Integer
        If Value = "0" Then
            LedNr = 0
        End If

        If Value = "1" Then
            LedNr = 1
        End If

        If Value = "2" Then
            LedNr = 2
        End If

        If Value = "3" Then
            LedNr = 3
        End If

        If Value = "4" Then
            LedNr = 4
        End If

        If Value = "5" Then
            LedNr = 5
        End If

        If Value = "6" Then
            LedNr = 6
        End If

        If Value = "7" Then
            LedNr = 7
        End If

        If Value = "8" Then
            LedNr = 8
        End If

        If Value = "9" Then
            LedNr = 9
        End If
    End Sub

    Private Sub DSPSystem(ByVal Value As String)

        If Value = "-49" Then 'By System Unlock or Lock 
        End If

        Dim DSPNr As Integer


        ' The combo box gets index 0 only for "0"; every other string, "-49" and unlisted ones
        ' included, selects index 1.
        If Value = "0" Then
            DSPNr = 0
            AppendComboBoxes(cbBelvirixDSP, DSPNr)
        Else
            DSPNr = 1
            AppendComboBoxes(cbBelvirixDSP, DSPNr)


            ' "1" to "4" become 0 to 3 in DSPNr after the box has been set, so only the local
            ' changes.
            If Value = "1" Then
                DSPNr = 0
            End If

            If Value = "2" Then
                DSPNr = 1
            End If

            If Value = "3" Then
                DSPNr = 2
            End If

            If Value = "4" Then
                DSPNr = 3
            End If

        End If
    End Sub

    ''' <summary>
    ''' For "-12" to "12" FaderValue is 12 minus the number, e.g. "-5" gives 17 and "12" gives 0;
    ''' other strings leave 0, and Fader is not read.
    ''' </summary>
    Private Sub FaderMax(ByVal Value As String, ByVal Fader As Integer)
        Dim FaderValue As Integer
        If Value = "-12" Then
            FaderValue = 24
        End If

        If Value = "-11" Then
            FaderValue = 23
        End If

        If Value = "-10" Then
            FaderValue = 22
        End If

        If Value = "-9" Then
            FaderValue = 21
        End If

        If Value = "-8" Then
            FaderValue = 20
        End If

        If Value = "-7" Then
            FaderValue = 19
        End If

        If Value = "-6" Then
            FaderValue = 18
        End If

        If Value = "-5" Then
            FaderValue = 17
        End If

        If Value = "-4" Then
            FaderValue = 16
        End If

        If Value = "-3" Then
            FaderValue = 15
        End If

        If Value = "-2" Then
            FaderValue = 14
        End If

        If Value = "-1" Then
            FaderValue = 13
        End If

        If Value = "0" Then
            FaderValue = 12
        End If

        If Value = "1" Then
            FaderValue = 11
        End If

        If Value = "2" Then
            FaderValue = 10
        End If

        If Value = "3" Then
            FaderValue = 9
        End If

        If Value = "4" Then
            FaderValue = 8
        End If

        If Value = "5" Then
            FaderValue = 7
        End If

        If Value = "6" Then
            FaderValue = 6
        End If

        If Value = "7" Then
            FaderValue = 5
        End If

        If Value = "8" Then
            FaderValue = 4
        End If

        If Value = "9" Then
            FaderValue = 3
        End If

        If Value = "10" Then
            FaderValue = 2
        End If

        If Value = "11" Then
            FaderValue = 1
        End If

        If Value = "12" Then
            FaderValue = 0
        End If

    End Sub
#End Region

#Region " General "
    Private Sub btnGetSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSettings.Click
        btnDisconnect.Enabled = False
        DeactivateButtons()
        ' Timer2 drives the progress display until RunWorkerCompleted stops it; RunWorkerAsync
        ' throws InvalidOperationException if BWClient is still busy.
        Timer2.Enabled = True
        BWClient.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Asks the connected panel for all values, over UDP for the older unit and on port 250 for the
    ''' newer one, and fills the form with them.
    ''' </summary>
    Private Sub BWClient_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BWClient.DoWork
        If NewZenroDex = False Then
            ' answer keeps an earlier reply when none comes, so it is cleared first.
            answer = ""
            ConvertandSendUDP(GetAll)
            SettingAuswerten(Split(answer, vbCr))
        Else
            ' The socket to port 250 is opened once and reused on later runs while it stays
            ' connected.
            If tnSocket.Connected = False Then
                Connect(IPArvigo, "250")
            End If
            Command = GetAll & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            ' Available is read only after this 300 ms pause, so a reply that arrives later is not
            ' read in this run.
            Threading.Thread.Sleep(300)
            returndata = ""
            Do While tnSocket.Available > 0
                tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                ' The loop walks indexes 0 to 10000 whatever Receive returned, so inStream must
                ' hold at least 10001 bytes and at least ReceiveBufferSize bytes.
                For i As Integer = 0 To 10000 Step 1
                    Select Case inStream(i)
                        ' Each of the five listed values becomes a space, so the ASCII text
                        ' carries none of these bytes and is split only at CR.
                        Case Is = 0, 1, 3, 255, 251
                            inStream(i) = 32
                    End Select
                Next
                ' returndata is replaced, not appended, so after the loop it holds the whole
                ' buffer as the last read left it, including bytes from earlier reads that lie
                ' past that read's length.
                returndata = System.Text.ASCIIEncoding.ASCII.GetString(inStream)
            Loop
            SettingAuswerten(Split(returndata, vbCr))
        End If

        ' The filled boxes are checked as typed ones are, so that the fields and AllValid agree.
        Invoke(New MethodInvoker(
            Sub()
                ' Invoke is synchronous, so every check has finished before DoWork returns and
                ' AllOK in RunWorkerCompleted sees their results.
                Check_mtbF1max()
                Check_mtbF2max()
                Check_mtbF3max()
                Check_mtbF4max()
                Check_mtbF5max()
                Check_mtbF6max()
                Check_mtbF7max()
                Check_mtbF8max()
                Check_mtbF1CID()
                Check_mtbF2CID()
                Check_mtbF3CID()
                Check_mtbF4CID()
                Check_mtbF5CID()
                Check_mtbF6CID()
                Check_mtbF7CID()
                Check_mtbF8CID()
                Check_mtbLED1ID()
                Check_mtbLED2ID()
                Check_mtbLED3ID()
                Check_mtbLED4ID()
                Check_mtbBtn1ID()
                Check_mtbBtn2ID()
                Check_mtbBtn3ID()
                Check_mtbBtn4ID()
            End Sub))
    End Sub

    Private Sub BWClient_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWClient.RunWorkerCompleted

        ' Runs after DoWork has returned; the timer, its time counter and the progress bar are
        ' reset so the next run starts from zero.
        Timer2.Enabled = False
        time = 0
        pbProgressBar.Value = 0
        BWClient.CancelAsync()
        ActivateButtons() 'Druk op Connect knop aan
        btnDisconnect.Enabled = True 'Druk op Disconnect knop aan
        AllOK()
    End Sub

#End Region


#Region " XPICO Configuration Tool"

    Private Sub btnSearchArvigo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchArvigo.Click
        SearchArvigo()
    End Sub

    Public Sub SearchArvigo()

        btnSearchArvigo.Enabled = False
        Dim DiscReg() As Byte
        ' NoReg is True on every call, so both branches always create a fresh socket.
        Dim NoReg As Boolean = True
        If Multinetwork = True Then
            If NoReg = True Then
                ' Binds to the local address held in IP, so only that interface takes part.
                receivePoint = New IPEndPoint(IPAddress.Parse(IP), 30718)
                client = New UdpClient(receivePoint)
                NoReg = False
            End If
        Else
            If NoReg = True Then
                receivePoint = New IPEndPoint(IPAddress.Any, 30718)
                client = New UdpClient(30718)
                NoReg = False
            End If
        End If
        ' The four-byte query goes out as a broadcast to the same port the replies come back to.
        DiscReg = {&H0, &H0, &H0, &HF6}
        client.Send(DiscReg, DiscReg.Length, "255.255.255.255", 30718)

        ' WaitForPackets reads only what has arrived within these 250 ms.
        Threading.Thread.Sleep(250)
        WaitForPackets()
        btnSearchArvigo.Enabled = True
    End Sub
    Sub WaitForPackets()
        Dim FirstDevice As Boolean = False
        Dim NrOfBytes As Integer

        Dim IP_Part() As String
        Dim DeviceList As String
        Dim MAC1(5) As String
        Dim NrOfDevice As Integer
        Dim LoopValue As Integer

        ' Clearing entry 1 makes the found test below depend only on replies to this search.
        IP_UDP(1) = ""
        lbARVIGO.Items.Clear()

        NrOfBytes = client.Available
        ' Available may give the size of the next datagram only, so each datagram read takes the
        ' next index: the program's own query at 0 and each ARVIGO from 1.
        NrOfDevice = -1
        Do While NrOfBytes > 0
            NrOfDevice = NrOfDevice + 1
            LoopValue = NrOfDevice
            Dim ByteBuffer As Byte() = client.Receive(receivePoint)
            ' The first datagram is the program's own query, so no MAC is read for it; later
            ' datagrams shorter than 30 bytes would throw IndexOutOfRangeException here.
            If FirstDevice = True Then
                MAC1(0) = Hex(ByteBuffer(24))
                MAC1(1) = Hex(ByteBuffer(25))
                MAC1(2) = Hex(ByteBuffer(26))
                MAC1(3) = Hex(ByteBuffer(27))
                MAC1(4) = Hex(ByteBuffer(28))
                MAC1(5) = Hex(ByteBuffer(29))

                'Add 0 if numberoftekens < 2
                If MAC1(1).Length < 2 Then
                    ' Hex drops leading zeros, e.g. byte 5 gives "5" and then "05"; the first byte
                    ' is not padded here, and the list line puts "0" in front of it.
                    MAC1(1) = "0" & MAC1(1)
                End If
                If MAC1(2).Length < 2 Then
                    MAC1(2) = "0" & MAC1(2)
                End If
                If MAC1(3).Length < 2 Then
                    MAC1(3) = "0" & MAC1(3)
                End If
                If MAC1(4).Length < 2 Then
                    MAC1(4) = "0" & MAC1(4)
                End If
                If MAC1(5).Length < 2 Then
                    MAC1(5) = "0" & MAC1(5)
                End If
                'Add ":" and store
                MAC_UDP(LoopValue) = MAC1(0) & ":" & MAC1(1) & ":" & MAC1(2) & ":" & MAC1(3) & ":" & MAC1(4) & ":" & MAC1(5)

            End If

            ' get IP_ZenroDex: 
            IP_UDP(LoopValue) = receivePoint.ToString
            ' For IPv4, ToString gives "address:port", so part 0 is the bare address.
            IP_Part = Split(IP_UDP(LoopValue), ":")
            IP_UDP(LoopValue) = IP_Part(0)

            'Add spaces
            Dim CPChar As Integer = IP_UDP(LoopValue).Length
            ' Dotted IPv4 is at most 15 characters, so padding to 17 leaves at least two spaces
            ' before "MAC:", and lbArvigo_SelectedIndexChanged reads the address from the first 15
            ' characters.
            While CPChar < 17
                IP_UDP(LoopValue) = IP_UDP(LoopValue) & " "
                CPChar = IP_UDP(LoopValue).Length
            End While
            NrOfBytes = client.Available
            FirstDevice = True
        Loop

        'Verzamel IP plus MAC in lijst 

        'Loop Trough IP_UDP(i) en MAC_UDP(i)

        For LoopValue = 1 To NrOfDevice
            ' DeviceList starts as Nothing, which concatenates as empty; every line ends with
            ' vbCr.
            DeviceList = DeviceList & IP_UDP(LoopValue) & "MAC: 0" & MAC_UDP(LoopValue) & vbCr
        Next

        'toon lijst
        If IP_UDP(1) = Nothing Then
            ' ArvigoFound decides below which connect buttons are enabled.
            ArvigoFound = False

            NoArvigo()
            MsgBox("No ARVIGO has been found in your Network!", vbCritical, "No ARVIGO found")
        Else
            ArvigoFound = True
            ArvigoAvailable()
        End If

        XpicoDevices = Split(DeviceList, vbCr)
        lbARVIGO.Items.AddRange(XpicoDevices)
        NrOfBytes = lbARVIGO.Items.Count - 1
        lbARVIGO.SelectedIndex = NrOfBytes
        lbARVIGO.Items.Remove(lbARVIGO.SelectedItem)
        ' Closing frees port 30718 for the next search or IP change.
        client.Close()

        If ArvigoFound = True Then
            lbARVIGO.SelectedIndex = 0
            btnDisconnect.Enabled = False 'Druk op Disconnect knop uit
            btnGetDSPIP.Enabled = True
            If Multinetwork = True Then
                ' In Multinetwork mode Connect also waits for IPSelected.
                If IPSelected = False Then
                    btnConnect.Enabled = False
                Else
                    btnConnect.Enabled = True
                End If
            Else
                btnConnect.Enabled = True
            End If
        Else
            btnConnect.Enabled = False
            btnDisconnect.Enabled = False 'Druk op Disconnect knop uit
            btnGetDSPIP.Enabled = False
        End If
        btnSearchArvigo.Enabled = True
    End Sub

    ' What depends on a found ARVIGO, beside what WaitForPackets sets itself
    Private Sub NoArvigo()
        btnIdentify.Enabled = False
        btnSetxPicoIP.Enabled = False
        btnSetIPDSPnew.Enabled = False
    End Sub

    Private Sub ArvigoAvailable()
        btnIdentify.Enabled = True
        ' Each set button is enabled only when its address mask is fully typed.
        btnSetxPicoIP.Enabled = mtbIPxPicoNew.MaskCompleted
        btnSetIPDSPnew.Enabled = mtbIPDSPNew.MaskCompleted
    End Sub

    Private Sub btnSetxPicoIP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetxPicoIP.Click

        MSARVIGOSetup.Enabled = False
        pbProgressBar.Value = 0

        DeactivateButtons() '' de knoppen in het connect frame verdwijnen

        Dim SetNewIP() As Byte
        ' Bytes 12–13 stay zero, 14–15 take the last two MAC bytes, and 16–19 take the new
        ' address.
        SetNewIP = {&H0, &H0, &H0, &HFC, &H49, &H50, &H2D, &H53, &H45, &H54, &H55, &H50, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        Dim x, y, z, w, AA, BB As Integer
        Dim xx, yy, zz, ww As Byte
        Dim NewIPValue() As String = Split(mtbIPxPicoNew.Text, ".")
        Dim MACValue() As String
        Dim AAA, BBB As Byte
        Dim MACRight5 As String

        ' The item ends with the MAC, whose last two bytes WaitForPackets pads to two digits, so
        ' the last five characters are always "hh:hh"; "3A:7F" gives 58 and 127.
        MACRight5 = lbARVIGO.SelectedItem
        MACRight5 = Strings.Right(MACRight5, 5)
        MACValue = Strings.Split(MACRight5, ":")

        x = Convert.ToInt32(NewIPValue(0))
        y = Convert.ToInt32(NewIPValue(1))
        z = Convert.ToInt32(NewIPValue(2))
        w = Convert.ToInt32(NewIPValue(3))

        AA = Convert.ToInt32(MACValue(0), 16)
        BB = Convert.ToInt32(MACValue(1), 16)


        ' ToByte throws OverflowException for an octet above 255, and ToInt32 above throws
        ' FormatException for a blank one.
        xx = Convert.ToByte(x)
        yy = Convert.ToByte(y)
        zz = Convert.ToByte(z)
        ww = Convert.ToByte(w)

        AAA = Convert.ToByte(AA)
        BBB = Convert.ToByte(BB)

        SetNewIP(14) = AAA
        SetNewIP(15) = BBB
        SetNewIP(16) = xx
        SetNewIP(17) = yy
        SetNewIP(18) = zz
        SetNewIP(19) = ww
        ' Port 30718 is bound only once the address has been converted, so a conversion that
        ' throws leaves it free.
        receivePoint = New IPEndPoint(IPAddress.Any, 30718)
        client = New UdpClient(30718)
        client.Send(SetNewIP, SetNewIP.Length, "255.255.255.255", 30718)
        Threading.Thread.Sleep(300)
        ' "+5" sets the bar to 5; the 19 steps of 5 below bring it to 100.
        pbProgressBar.Value = +5
        client.Close()

        ' PAUZE
        For j = 0 To 18
            ' With the sends and the pause after the loop, the UI thread waits 300 + 19×300 + 1000
            ' = 7000 ms, and only the DoEvents call lets the form repaint.
            Threading.Thread.Sleep(300)
            pbProgressBar.Value = pbProgressBar.Value + 5
        Next

        mtbIPxPicoNew.Text = ""
        Application.DoEvents()
        Threading.Thread.Sleep(1000)

        ' The new search can bind port 30718 again because the client was closed above, and the
        ' list then shows the device under its new address.
        SearchArvigo()

        pbProgressBar.Value = 0
        MSARVIGOSetup.Enabled = True

    End Sub
#End Region

#Region " Menu "

    Private Sub MSARVIGOSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MSARVIGOSetup.Click
        gbNetworkSetup.Visible = False
        gbARVIGOSetup.Visible = True
    End Sub

    Private Sub MSNetworkSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MSNetworkSetup.Click
        gbARVIGOSetup.Visible = False
        ' The designer leaves this page below the other one, so it is shown where that one stands.
        gbNetworkSetup.Location = gbARVIGOSetup.Location
        gbNetworkSetup.Visible = True
    End Sub

    Private Sub MSARVIGOSetup_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MSARVIGOSetup.MouseEnter
        ' Hover turns the item white, and MouseLeave restores Gainsboro.
        MSARVIGOSetup.ForeColor = Color.White
    End Sub
    Private Sub MSARVIGOSetup_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MSARVIGOSetup.MouseLeave
        MSARVIGOSetup.ForeColor = Color.Gainsboro
    End Sub

    Private Sub MSNetworkSetup_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MSNetworkSetup.MouseEnter
        MSNetworkSetup.ForeColor = Color.White
    End Sub
    Private Sub MSNetworkSetup_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MSNetworkSetup.MouseLeave
        MSNetworkSetup.ForeColor = Color.Gainsboro
    End Sub

    Private Sub MSAbout_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MSAbout.MouseEnter
        MSAbout.ForeColor = Color.White
    End Sub

    Private Sub MSAbout_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MSAbout.MouseLeave
        MSAbout.ForeColor = Color.Gainsboro
    End Sub

    Private Sub lbArvigo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbARVIGO.SelectedIndexChanged
        Dim StrArvigo As String
        StrArvigo = CStr(lbARVIGO.SelectedItem)
        ' Nothing is selected after Items.Clear or a removal, so IPArvigo keeps its earlier value.
        If StrArvigo Is Nothing Then
            Return
        Else
            ' The first 15 characters cover the longest dotted address; for a 12-character address
            ' they include three padding spaces, which Replace strips.
            IPArvigo = Strings.Left(StrArvigo, 15)
            IPArvigo = Replace(IPArvigo, " ", "")

        End If

    End Sub


    Private Sub btnSendSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendSettings.Click
        btnDisconnect.Enabled = False
        DeactivateButtons()
        ' Timer1 pairs with BWClientSend as Timer2 does with BWClient.
        Timer1.Enabled = True

        BWClientSend.RunWorkerAsync()
    End Sub

#End Region

End Class
