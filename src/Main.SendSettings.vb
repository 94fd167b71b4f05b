' Pushes stored fader, button, LED, DSP and heartbeat settings to a device from a
' BackgroundWorker, and reads a DSP's IP address and remote port from a text console reached over
' TCP port 9999. Both paths share form-level fields. Connect opens tnSocket, each command is
' staged in Command and SendBytes, and replies land in inStream and then returndata. So Connect
' must run before any send or read, and only one exchange should use these fields at a time.
' AppendButtons marshals button changes from worker threads onto the UI thread, and two timers
' drive a shared progress bar.
Imports System.IO.Ports
Imports System
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports System.Io.Compression
Imports System.Security.Permissions
Imports System.Net.Mail
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the BWClientSend worker thread and sends the whole settings set in a fixed order:
    ''' eight fader IDs, eight fader maxima, four button IDs, four LED IDs, the DSP selection, then
    ''' a block that depends on DSP. Each message is a command prefix, a one-digit channel number
    ''' and the stored value, e.g. FaderIDCmd &amp; "3" &amp; Fader3. On the TCP path that is 25
    ''' commands before the branch and 34 when DSP is "0" or "1". At 300 ms each the run lasts about
    ''' 10.2 s, and any other DSP value stops after the 25th.
    ''' </summary>
    Private Sub BWClientSend_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BWClientSend.DoWork

        ' NewZenroDex picks the transport. When False, every command goes through
        ' ConvertandSendUDP with no terminator. When True, the same commands go over tnSocket,
        ' each ending in vbCr and followed by a 300 ms pause.
        If NewZenroDex = False Then
            ' mtbHeartbeat belongs to the UI thread, so its text is fetched through the form's
            ' Invoke, which blocks until the UI thread returns it. HeartbeatID is used only when
            ' DSP is "1" and the heartbeat box is checked.
            HeartbeatID = Invoke(New Func(Of String)(Function() mtbHeartbeat.Text))

            'set faders ID first
            ConvertandSendUDP(FaderIDCmd & "1" & Fader1)
            ConvertandSendUDP(FaderIDCmd & "2" & Fader2)
            ConvertandSendUDP(FaderIDCmd & "3" & Fader3)
            ConvertandSendUDP(FaderIDCmd & "4" & Fader4)
            ConvertandSendUDP(FaderIDCmd & "5" & Fader5)
            ConvertandSendUDP(FaderIDCmd & "6" & Fader6)
            ConvertandSendUDP(FaderIDCmd & "7" & Fader7)
            ConvertandSendUDP(FaderIDCmd & "8" & Fader8)

            ConvertandSendUDP(FadermaxCmd & "1" & Fader1max)
            ConvertandSendUDP(FadermaxCmd & "2" & Fader2max)
            ConvertandSendUDP(FadermaxCmd & "3" & Fader3max)
            ConvertandSendUDP(FadermaxCmd & "4" & Fader4max)
            ConvertandSendUDP(FadermaxCmd & "5" & Fader5max)
            ConvertandSendUDP(FadermaxCmd & "6" & Fader6max)
            ConvertandSendUDP(FadermaxCmd & "7" & Fader7max)
            ConvertandSendUDP(FadermaxCmd & "8" & Fader8max)
            ' set buttons ID
            ConvertandSendUDP(ButtonIDCmd & "1" & Button1ID)
            ConvertandSendUDP(ButtonIDCmd & "2" & Button2ID)
            ConvertandSendUDP(ButtonIDCmd & "3" & Button3ID)
            ConvertandSendUDP(ButtonIDCmd & "4" & Button4ID)

            ConvertandSendUDP(LEDIDCmd & "1" & LED1ID)
            ConvertandSendUDP(LEDIDCmd & "2" & LED2ID)
            ConvertandSendUDP(LEDIDCmd & "3" & LED3ID)
            ConvertandSendUDP(LEDIDCmd & "4" & LED4ID)

            ' set the target DSP
            ConvertandSendUDP(SelectDSPCmd & DSP)

            ' "1" and "0" are the only DSP values with a follow-up block. Both send one heartbeat
            ' command and the four presets, and they differ in whether the heartbeat may be
            ' enabled and whether button directions are fixed or per button.
            If DSP = "1" Then
                ' sends heartbeat or not
                If cbHeartbeat.Checked = True Then
                    ' Suffix "1" with HeartbeatID is sent only when cbHeartbeat is checked;
                    ' otherwise suffix "2" alone, the same value the DSP "0" block uses to disable
                    ' it.
                    ConvertandSendUDP(HeartbeatCmd & "1" & HeartbeatID)
                Else
                    ConvertandSendUDP(HeartbeatCmd & "2")
                End If

                'set buttons preset
                ConvertandSendUDP(ButtonPreset & "1" & Button1Preset)
                ConvertandSendUDP(ButtonPreset & "2" & Button2Preset)
                ConvertandSendUDP(ButtonPreset & "3" & Button3Preset)
                ConvertandSendUDP(ButtonPreset & "4" & Button4Preset)

                ' set all buttons direction to switch
                ConvertandSendUDP(ButtonDirection & "10")
                ' Each string is the button number followed by direction 0, so "10" above was
                ' button 1 and this is button 2. Button1Dir to Button4Dir are not used in this
                ' branch.
                ConvertandSendUDP(ButtonDirection & "20")
                ConvertandSendUDP(ButtonDirection & "30")
                ConvertandSendUDP(ButtonDirection & "40")

            End If

            ' cbHeartbeat is not consulted here; the heartbeat is always sent disabled, and each
            ' button gets its own stored direction.
            If DSP = "0" Then

                ' don't send heartbeat cmd for BASSICS, so disable 
                ConvertandSendUDP(HeartbeatCmd & "2")

                'set buttons preset
                ConvertandSendUDP(ButtonPreset & "1" & Button1Preset)
                ConvertandSendUDP(ButtonPreset & "2" & Button2Preset)
                ConvertandSendUDP(ButtonPreset & "3" & Button3Preset)
                ConvertandSendUDP(ButtonPreset & "4" & Button4Preset)

                'set buttons direction for each
                ConvertandSendUDP(ButtonDirection & "1" & Button1Dir)
                ConvertandSendUDP(ButtonDirection & "2" & Button2Dir)
                ConvertandSendUDP(ButtonDirection & "3" & Button3Dir)
                ConvertandSendUDP(ButtonDirection & "4" & Button4Dir)

            End If

        ElseIf NewZenroDex = True Then

            ' A socket left connected by an earlier run is reused; otherwise Connect opens a fresh
            ' one on port 250. tnSocket is not closed at the end of this method, so it stays
            ' connected for the next run.
            If tnSocket.Connected = False Then
                Connect(IPArvigo, "250")
            End If

            HeartbeatID = Invoke(New Func(Of String)(Function() mtbHeartbeat.Text))

            'set faders ID first

            Command = FaderIDCmd & "1" & Fader1 & vbCr
            ' ASCII encoding turns any non-ASCII character in a value into "?", and vbCr adds byte
            ' 13 as the terminator. The 300 ms sleep after each Send spaces the commands apart,
            ' and it is why this path takes seconds rather than milliseconds.
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)


            Command = FaderIDCmd & "2" & Fader2 & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = FaderIDCmd & "3" & Fader3 & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = FaderIDCmd & "4" & Fader4 & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = FaderIDCmd & "5" & Fader5 & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = FaderIDCmd & "6" & Fader6 & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = FaderIDCmd & "7" & Fader7 & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = FaderIDCmd & "8" & Fader8 & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)

            Command = FadermaxCmd & "1" & Fader1max & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = FadermaxCmd & "2" & Fader2max & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = FadermaxCmd & "3" & Fader3max & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = FadermaxCmd & "4" & Fader4max & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = FadermaxCmd & "5" & Fader5max & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = FadermaxCmd & "6" & Fader6max & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = FadermaxCmd & "7" & Fader7max & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = FadermaxCmd & "8" & Fader8max & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            ' set buttons ID
            Command = ButtonIDCmd & "1" & Button1ID & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = ButtonIDCmd & "2" & Button2ID & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = ButtonIDCmd & "3" & Button3ID & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = ButtonIDCmd & "4" & Button4ID & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)

            'set LEDID
            Command = LEDIDCmd & "1" & LED1ID & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = LEDIDCmd & "2" & LED2ID & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = LEDIDCmd & "3" & LED3ID & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)
            Command = LEDIDCmd & "4" & LED4ID & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)

            ' set the target DSP
            Command = SelectDSPCmd & DSP & vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(300)

            ' The same branch rules as the UDP path apply: only "1" and "0" add commands, and each
            ' adds nine (one heartbeat, four presets, four directions).
            If DSP = "1" Then

                ' sends heartbeat or not
                If cbHeartbeat.Checked = True Then
                    Command = HeartbeatCmd & "1" & HeartbeatID & vbCr
                    SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                    tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                    Thread.Sleep(300)

                Else
                    Command = HeartbeatCmd & "2" & vbCr
                    SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                    tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                    Thread.Sleep(300)

                End If

                'set buttons preset
                Command = ButtonPreset & "1" & Button1Preset & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)

                Command = ButtonPreset & "2" & Button2Preset & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)

                Command = ButtonPreset & "3" & Button3Preset & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)

                Command = ButtonPreset & "4" & Button4Preset & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)

                ' set all buttons direction to switch
                Command = ButtonDirection & "10" & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)
                Command = ButtonDirection & "20" & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)
                Command = ButtonDirection & "30" & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)
                Command = ButtonDirection & "40" & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)
            End If

            ' As in the UDP branch, the checkbox is ignored and the heartbeat is always sent with
            ' suffix "2".
            If DSP = "0" Then

                ' don't send heartbeat cmd for BASSICS, so disable 

                Command = HeartbeatCmd & "2" & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)


                'set buttons preset
                Command = ButtonPreset & "1" & Button1Preset & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)

                Command = ButtonPreset & "2" & Button2Preset & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)

                Command = ButtonPreset & "3" & Button3Preset & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)

                Command = ButtonPreset & "4" & Button4Preset & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)

                'set buttons direction for each
                Command = ButtonDirection & "1" & Button1Dir & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)

                Command = ButtonDirection & "2" & Button2Dir & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)

                Command = ButtonDirection & "3" & Button3Dir & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)

                Command = ButtonDirection & "4" & Button4Dir & vbCr
                SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
                tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
                Thread.Sleep(300)
            End If
        End If


        ' BWClient is a different worker from BWClientSend, which runs this method. Exit Sub still
        ' runs the Finally block, so on the normal path CancelAsync is called on BWClient twice.
        ' Only a SocketException thrown inside this Try reaches the Catch. One thrown by the sends
        ' above leaves DoWork, and BackgroundWorker passes it to RunWorkerCompleted in e.Error.
        Try
            BWClient.CancelAsync()
            Exit Sub

        Catch ex As SocketException
            ' client is the UdpClient field that Button4_Click assigns; closing it and re-enabling
            ' the buttons is the handling for a socket failure here.
            client.Close()
            BWClient.CancelAsync()

            ActivateButtons()

        Finally
            BWClient.CancelAsync()

        End Try

    End Sub


    ''' <summary>
    ''' RunWorkerCompleted is raised on the thread that started the worker, normally the UI thread,
    ''' so btnDisconnect is set directly. It runs whether DoWork finished or threw, and e.Error is
    ''' not examined. The final CancelAsync targets a worker that has already completed.
    ''' </summary>
    Private Sub BWClientSend_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWClientSend.RunWorkerCompleted
        ActivateButtons()

        btnDisconnect.Enabled = True

        BWClientSend.CancelAsync()

    End Sub

    ''' <summary>
    ''' Moves pbProgressBar up one step per tick. On reaching 100 it stops Timer1 and resets both
    ''' the bar and the counter to 0, so from 0 it takes 100 ticks to fill. time is shared with
    ''' Timer2_Tick, so if both timers run together the bar climbs two steps per pair of ticks, and
    ''' the timer that sees 100 stops only itself.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        time += 1
        pbProgressBar.Value = time
        If pbProgressBar.Value = 100 Then
            Timer1.Enabled = False
            pbProgressBar.Value = 0
            time = 0

        End If
    End Sub

    ''' <summary>
    ''' Same counter logic as Timer1_Tick, sharing time and pbProgressBar, except that it disables
    ''' Timer2 when the bar reaches 100.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        time += 1
        pbProgressBar.Value = time
        If pbProgressBar.Value = 100 Then
            Timer2.Enabled = False
            pbProgressBar.Value = 0
            time = 0

        End If
    End Sub

    ''' <summary>
    ''' Owner-draw handler. The list box raises it per row being painted, and e carries that row's
    ''' bounds, state, font and colours.
    ''' </summary>
    Private Sub lbARVIGO_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lbARVIGO.DrawItem
        ' Items are custom-drawn only while ArvigoFound is True. Otherwise nothing is painted
        ' for them.
        If ArvigoFound = True Then

            ' Draw the background.  
            e.DrawBackground()

            ' If the item is selected, use this color to display it.  
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                ' The selected row gets a solid fill of RGB 0,97,125 over the background drawn
                ' above; unselected rows keep that default background.
                Using myBrush As Brush = New SolidBrush(Color.FromArgb(0, 97, 125))
                    e.Graphics.FillRectangle(myBrush, e.Bounds)
                End Using
            End If

            ' Draw the text.  
            Using foreColorBrush As SolidBrush = New SolidBrush(e.ForeColor)
                ' Index is -1 when the list box has no items, so the text step is skipped while
                ' the background and focus rectangle are still drawn.
                If (e.Index <> -1) Then
                    e.Graphics.DrawString(lbARVIGO.GetItemText(lbARVIGO.Items(e.Index)), e.Font, foreColorBrush, e.Bounds)
                End If
            End Using
            ' If the ListBox has focus, draw a focus rectangle around the selected item.  
            e.DrawFocusRectangle()

        End If

    End Sub

#Region "Get Ip addresses DSP and Pico"

    ''' <summary>
    ''' Shows the About form's default instance without blocking; repeated clicks reuse that same
    ''' instance.
    ''' </summary>
    Private Sub MSAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MSAbout.Click
        About.Show()
    End Sub

    'Button to start searching for ethernet based DSP on the network
    Private Sub btnGetDSPIP_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnGetDSPIP.Click


        MSARVIGOSetup.Enabled = False   'disable the rest of the UI while tool is discovering 
        DeactivateButtons()            ' disable all buttons 
        Timer3.Enabled = True           ' start the timer 
        ' The search runs on BWGetIPDSP so the UI thread is not blocked. The buttons disabled
        ' above stay off until ActivateButtons runs again.
        BWGetIPDSP.RunWorkerAsync()     ' Start the thread 

    End Sub
    ''' <summary>
    ''' Drives the setup console on port 9999 with a scripted series of keystrokes and reads one IP
    ''' octet per reply. After "1" and seven more carriage returns, the first octet is cut from the
    ''' text after "Remote IP Address : (". The next three returns each yield one octet at
    ''' characters 2 to 4, and one more yields the remote port. It then sends five returns and "8",
    ''' closes tnSocket, strips brackets and spaces, and writes the dotted address to tbIPDSPSet.
    ''' Any exception jumps to the Catch, which only re-enables the buttons.
    ''' </summary>
    Public Sub getDSPIP()

        ' VB array bounds are inclusive, so ipArray(3) gives four slots, one per octet string.
        Dim ipArray(3) As String

        DeactivateButtons()
        Try
            Dim i As Integer

            Connect(IPArvigo, "9999") 'Connects to the ZenroDex 
            ' One bare carriage return is sent and its reply discarded before the "1" command.
            SendCr9999()

            Command = "1" + vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None) ' Sends the command to the ZenroDex 
            Thread.Sleep(200)   'Small delay 

            ' This reply to "1" does not reach the parse below. Each of the seven SendCr9999 calls
            ' resets returndata, so the marker search reads the reply to the seventh return.
            returndata = ""
            While tnSocket.Available > 0
                ' Receive fills inStream from index 0 and its byte count is ignored. GetString
                ' then decodes the whole buffer, so returndata can carry bytes left from earlier
                ' reads past the new data, and with several reads only the last one survives.
                tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                ' remove garbage 
                Dim p1 As Integer = 0
                Do
                    ' The scan visits indices 0 through 10000, so inStream must hold at least
                    ' 10001 bytes. Bytes 0, 1, 3, 251 and 255 become spaces (32), which the later
                    ' Replace(" ", "") removes from the octets.
                    If inStream(p1) = 0 Or inStream(p1) = 1 Or inStream(p1) = 3 Or inStream(p1) = 255 Or inStream(p1) = 251 Then
                        inStream(p1) = 32
                    End If
                    p1 = p1 + 1
                Loop Until p1 > 10000

                returndata = ASCIIEncoding.ASCII.GetString(inStream)

            End While

            For i = 1 To 7
                SendCr9999()
            Next i

            ' InStr is 1-based and returns 0 when the marker is missing. The marker is 21
            ' characters long, so with a match at 1-based 5 the "(" sits at zero-based 24, and
            ' Substring(ind + 20, 3) becomes Substring(25, 3), the three characters right after
            ' it, e.g. "123" or "10)". With no match it reads indices 20 to 22, or throws if
            ' returndata is shorter.
            Dim ind As Integer = InStr(returndata, "Remote IP Address : (")
            ipArray(0) = returndata.Substring(ind + 20, 3) ' Extract only the IP

            Command = vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(200)

            returndata = ""
            While tnSocket.Available > 0
                tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                ' remove garbage 
                Dim p1 As Integer = 0
                Do
                    If inStream(p1) = 0 Or inStream(p1) = 1 Or inStream(p1) = 3 Or inStream(p1) = 255 Or inStream(p1) = 251 Then
                        inStream(p1) = 32
                    End If
                    p1 = p1 + 1
                Loop Until p1 > 10000

                returndata = ASCIIEncoding.ASCII.GetString(inStream)

            End While

            ' Each following return is expected to bring a reply whose characters 2 to 4 hold the
            ' next octet. If nothing was Available after 200 ms, returndata is empty, Substring
            ' throws, and the method ends in the Catch.
            ipArray(1) = returndata.Substring(2, 3)

            Command = vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(200)

            returndata = ""
            While tnSocket.Available > 0
                tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                ' remove garbage 
                Dim p1 As Integer = 0
                Do
                    If inStream(p1) = 0 Or inStream(p1) = 1 Or inStream(p1) = 3 Or inStream(p1) = 255 Or inStream(p1) = 251 Then
                        inStream(p1) = 32
                    End If
                    p1 = p1 + 1
                Loop Until p1 > 10000

                returndata = ASCIIEncoding.ASCII.GetString(inStream)

            End While

            ipArray(2) = returndata.Substring(2, 3)   ' extract only third byte of IPDSP

            'getting the last eight bits IP for the DSP
            Command = vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(200)

            returndata = ""
            While tnSocket.Available > 0
                tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                ' remove garbage 
                Dim p1 As Integer = 0
                Do
                    If inStream(p1) = 0 Or inStream(p1) = 1 Or inStream(p1) = 3 Or inStream(p1) = 255 Or inStream(p1) = 251 Then
                        inStream(p1) = 32
                    End If
                    p1 = p1 + 1
                Loop Until p1 > 10000

                returndata = ASCIIEncoding.ASCII.GetString(inStream)

            End While

            ipArray(3) = returndata.Substring(2, 3)

            'getting the remote port number 
            Command = vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(200)


            returndata = ""
            While tnSocket.Available > 0
                tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                ' remove garbage 
                Dim p1 As Integer = 0
                Do
                    If inStream(p1) = 0 Or inStream(p1) = 1 Or inStream(p1) = 3 Or inStream(p1) = 255 Or inStream(p1) = 251 Then
                        inStream(p1) = 32
                    End If
                    p1 = p1 + 1
                Loop Until p1 > 10000

                returndata = ASCIIEncoding.ASCII.GetString(inStream)

            End While
            ' The marker " Remote Port (" is 14 characters long, so its "(" is at zero-based ind +
            ' 12. Substring(ind + 17, 5) therefore starts four characters after the "(" and takes
            ' five. Unlike the octets, RemotePort is not stripped of spaces or brackets before it
            ' is shown.
            Dim indPort As Integer = InStr(returndata, " Remote Port (")
            RemotePort = returndata.Substring(indPort + 17, 5)
            tbPortDSPSet.Text = RemotePort

            For i = 1 To 5
                SendCr9999()
            Next i

            'remote disconnect
            Command = "8" + vbCr
            SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
            Thread.Sleep(200)

            ' The reply to "8" is drained only to empty the socket before Close; nothing in this
            ' method reads returndata afterwards.
            returndata = ""

            ' remove garbage 
            While tnSocket.Available > 0
                tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
                ' remove garbage 
                Dim p1 As Integer = 0
                Do
                    If inStream(p1) = 0 Or inStream(p1) = 1 Or inStream(p1) = 3 Or inStream(p1) = 255 Or inStream(p1) = 251 Then
                        inStream(p1) = 32
                    End If
                    p1 = p1 + 1
                Loop Until p1 > 10000

                returndata = ASCIIEncoding.ASCII.GetString(inStream)

            End While

            tnSocket.Close()    'close the connection

            'formating the IP address in ipArray 
            For i = 0 To 3
                ' Strips what the fixed three-character slices may include: "10)" becomes "10" and
                ' " 5 " becomes "5", while a full "123" is unchanged.
                ipArray(i) = ipArray(i).Replace("(", "")
                ipArray(i) = ipArray(i).Replace(")", "")
                ipArray(i) = ipArray(i).Replace(" ", "")
            Next

            'Concatenate the DSPIPnew IP numbers 
            IPDSPSet = ipArray(0) + "." + ipArray(1) + "." + ipArray(2) + "." + ipArray(3)

            ' Write DSP Ip address to the text box 
            AppendTextBoxes(tbIPDSPSet, IPDSPSet)
            'Delay

            For i = 0 To 10
                ' Eleven iterations of 100 ms give a pause of about 1.1 s after the address is
                ' written.
                Thread.Sleep(100)
            Next i


            ' ending process 
        Catch ex As Exception
            ' Reached on any failure, such as an unreachable host, a missing reply or a string too
            ' short to slice. This Catch does not close tnSocket.
            ActivateButtons()
        End Try
    End Sub
    ' Opens tnSocket to the ARVIGO over TCP
    Public Sub Connect(ByVal IP As String, ByVal Port As String)
        ' IPAddress.Parse throws FormatException for a malformed address, and CInt throws on a
        ' non-numeric port, both before any socket exists. Each call builds a new Socket into
        ' tnSocket without closing the previous object, and Connect blocks until the TCP handshake
        ' succeeds or throws SocketException.
        remoteIPAddress = IPAddress.Parse(IP)
        ep = New IPEndPoint(remoteIPAddress, CInt(Port))
        tnSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        ' Every read asks for ReceiveBufferSize bytes into inStream, so the buffer must not be larger.
        tnSocket.ReceiveBufferSize = inStream.Length
        tnSocket.Connect(ep)
    End Sub

    ' Sends a carriage return to the setup console (port 9999) and reads its reply into returndata
    Public Sub SendCr9999()
        ' This is the same send, wait and drain step as the inline blocks in getDSPIP: one
        ' carriage return, a 200 ms wait for the reply, then every available read. If nothing
        ' arrived within 200 ms, returndata stays empty.
        Command = vbCr
        SendBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Command)
        tnSocket.Send(SendBytes, SendBytes.Length, SocketFlags.None)
        Thread.Sleep(200)

        returndata = ""
        While tnSocket.Available > 0
            tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, SocketFlags.None)
            ' remove garbage 
            Dim p1 As Integer = 0
            Do
                If inStream(p1) = 0 Or inStream(p1) = 1 Or inStream(p1) = 3 Or inStream(p1) = 255 Or inStream(p1) = 251 Then
                    inStream(p1) = 32
                End If
                p1 = p1 + 1
            Loop Until p1 > 10000

            returndata = ASCIIEncoding.ASCII.GetString(inStream)

        End While
    End Sub

    ' Disable Button Threading 
    Public Sub DeactivateButtons()
        ' Each call goes through AppendButtons, so this can be called from a worker thread. Eight
        ' buttons are disabled, including btnSendSettings.
        AppendButtons(btnSetxPicoIP, False)
        AppendButtons(btnSetIPDSPnew, False)
        AppendButtons(btnGetDSPIP, False)
        AppendButtons(btnGetSettings, False)
        AppendButtons(btnSendSettings, False)
        AppendButtons(btnGetFWVersion, False)
        AppendButtons(btnSearchArvigo, False)
        AppendButtons(btnIdentify, False)

    End Sub

    ' Enable Button Threading 
    Public Sub ActivateButtons()

        ' btnSearchArvigo is the only button whose state follows Connected. btnSendSettings, which
        ' DeactivateButtons disables, is left untouched here.
        AllOK()
        If Connected = True Then
            AppendButtons(btnSearchArvigo, False)
        Else
            AppendButtons(btnSearchArvigo, True)
        End If

        AppendButtons(btnIdentify, True)


        AppendButtons(btnGetDSPIP, True)

        AppendButtons(btnGetSettings, True)

        AppendButtons(btnGetFWVersion, True)

        ' The two set-IP buttons are enabled only when their masked boxes are complete. Otherwise
        ' they keep their current state, which after DeactivateButtons is disabled.
        If mtbIPxPicoNew.MaskCompleted = True Then
            AppendButtons(btnSetxPicoIP, True)
        End If

        If mtbIPDSPNew.MaskCompleted = True Then
            AppendButtons(btnSetIPDSPnew, True)
        End If

    End Sub

    ''' <summary>
    ''' These delegate shapes match AppendButtons and AppendRichTextBoxes, so those methods can be
    ''' passed to Control.Invoke.
    ''' </summary>
    Private Delegate Sub AppendButtonDelegate(ByVal TB As Button, ByVal Value As Boolean)
    Private Delegate Sub AppendRichTextBoxDelegate(ByVal TB As RichTextBox, ByVal txt As String)

    'set Enabled property and at the same time invokes a thread to update Enabled property cross-thread.
    Private Sub AppendButtons(ByVal TB As Button, ByVal Value As Boolean)
        ' From a worker thread, Invoke re-calls this method on the button's UI thread and blocks
        ' until it finishes. On that second call InvokeRequired is False, and Enabled is set.
        If TB.InvokeRequired Then
            TB.Invoke(New AppendButtonDelegate(AddressOf AppendButtons), TB, Value)
        Else
            TB.Enabled = Value
        End If

    End Sub

    'set Text property and at the same time invokes a thread to update Text property cross-thread.
    Private Sub AppendRichTextBoxes(ByVal TB As RichTextBox, ByVal txt As String)
        If TB.InvokeRequired Then
            TB.Invoke(New AppendRichTextBoxDelegate(AddressOf AppendRichTextBoxes), TB, txt)
        Else
            ' The new text is RichTextBox1's current text plus txt, whichever box TB is. Appending
            ' to RichTextBox1 grows it, while any other box gets RichTextBox1's content plus txt.
            TB.Text = RichTextBox1.Text + txt
        End If

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' client binds local UDP port 30718 into the class-level field also used by
        ' BWClientSend_DoWork's Catch. Clicking again while the previous client still holds the
        ' port makes this constructor throw SocketException. receivePoint is an any-address
        ' endpoint for the same port.
        receivePoint = New IPEndPoint(IPAddress.Any, 30718)
        client = New UdpClient(30718)

        ' The probe is the ASCII text "NAK" plus a carriage return, sent from port 30718 to a
        ' fixed host on port 10001. The 250 ms pause comes before WaitForPackets is called.
        Dim bytesToSend = Encoding.ASCII.GetBytes("NAK" & vbCr)
        client.Send(bytesToSend, bytesToSend.Length, "192.168.135.222", 10001)
        Thread.Sleep(250)

        WaitForPackets()

    End Sub

#End Region

End Class
