' Handles the input side of a settings form that configures up to eight faders and four buttons on
' a device reached over UDP. Key-up handlers check each masked text box against its numeric range,
' copy accepted text into shared fields, and raise or lower the matching flag in AllValid. After
' each check, AllOK reads those flags, the four preset checkboxes, the DSP series and Connected to
' enable or disable btnSendSettings. Checkbox and combo handlers switch each button between a
' preset and manual IDs and record direction and series. SetupSettings binds client and
' receivePoint before any ConvertandSendUDP call, and every reply goes through GetAnswer into
' answer.
#Region " Imports "

Imports System
Imports System.Text
Imports System.IO.Ports
Imports System.Drawing.Bitmap
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports System.Drawing
Imports System.Drawing.SystemIcons
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.PowerPacks
Imports Reg_Classes

#End Region ' Imports 

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Inputs "

    ''' <summary>
    ''' Checking the box puts button 1 into preset mode: the manual ID and direction boxes are
    ''' hidden, the preset list is shown, and fixed IDs "0001" are stored. Unchecking shows manual
    ''' entry again and ends the connector line at 1100 for Jupiter or 1000 otherwise. Direction is
    ''' offered only for Jupiter.
    ''' </summary>
    Private Sub cbx1_CheckedChanged(sender As Object, e As EventArgs) Handles cbx1.CheckedChanged
        If cbx1.Checked Then
            If Jupiter Then
                mtbBtn1ID.Visible = False
                mtbLED1ID.Visible = False
                cbDirection1.Visible = False
                cbPreset1.Visible = True
                ' The connector line is shortened to 900 so it ends at the preset list rather than
                ' at the wider manual-entry area.
                LineShape1.X2 = 900
                ' Index 0 is always the starting preset, whatever was picked before, so
                ' Button1Preset "1" stays in step with the list.
                cbPreset1.SelectedIndex = 0
                Button1Preset = "1"
                Button1ID = "0001"
                LED1ID = "0001"
            Else
                mtbBtn1ID.Visible = False
                mtbLED1ID.Visible = False
                cbDirection1.Visible = False
                cbPreset1.Visible = True
                LineShape1.X2 = 900
                cbPreset1.SelectedIndex = 0
                Button1Preset = "1"
                Button1ID = "0001"
                LED1ID = "0001"
            End If
            ' Writing the preset IDs into the hidden boxes keeps them consistent if the user
            ' unchecks later. Setting Text does not raise KeyUp, so flags 20 and 16 are not
            ' re-evaluated here.
            mtbBtn1ID.Text = Button1ID
            mtbLED1ID.Text = LED1ID
        Else
            If Jupiter Then
                mtbBtn1ID.Visible = True
                mtbLED1ID.Visible = True
                cbDirection1.Visible = True
                cbPreset1.Visible = False
                LineShape1.X2 = 1100
                ' Leaving preset mode keeps Button1ID and LED1ID at whatever they last held, which
                ' may be the preset "0001".
                Button1Preset = "0"
            Else
                mtbBtn1ID.Visible = True
                mtbLED1ID.Visible = True
                cbDirection1.Visible = False
                cbPreset1.Visible = False
                LineShape1.X2 = 1000
                Button1Preset = "0"
            End If

        End If

        ' AllOK runs on both paths because in the DSP "0" check a checked preset box counts for
        ' this button even when its ID flags are lowered.
        AllOK()
    End Sub

    ''' <summary>
    ''' Same pattern as button 1, with IDs "0002". This handler moves LineShape3, not LineShape2.
    ''' </summary>
    Private Sub cbx2_CheckedChanged(sender As Object, e As EventArgs) Handles cbx2.CheckedChanged
        If cbx2.Checked Then
            If Jupiter Then
                mtbBtn2ID.Visible = False
                mtbLED2ID.Visible = False
                cbDirection2.Visible = False
                cbPreset2.Visible = True
                LineShape3.X2 = 900
                cbPreset2.SelectedIndex = 0
                Button2Preset = "1"
                Button2ID = "0002"
                LED2ID = "0002"
            Else
                mtbBtn2ID.Visible = False
                mtbLED2ID.Visible = False
                cbDirection2.Visible = False
                cbPreset2.Visible = True
                LineShape3.X2 = 900
                cbPreset2.SelectedIndex = 0
                Button2Preset = "1"
                Button2ID = "0002"
                LED2ID = "0002"
            End If
            mtbBtn2ID.Text = Button2ID
            mtbLED2ID.Text = LED2ID
        Else
            If Jupiter Then
                mtbBtn2ID.Visible = True
                mtbLED2ID.Visible = True
                cbDirection2.Visible = True
                cbPreset2.Visible = False
                LineShape3.X2 = 1100
                Button2Preset = "0"
            Else
                mtbBtn2ID.Visible = True
                mtbLED2ID.Visible = True
                cbDirection2.Visible = False
                cbPreset2.Visible = False
                LineShape3.X2 = 1000
                Button2Preset = "0"
            End If
        End If
        AllOK()
    End Sub

    ''' <summary>
    ''' Same pattern as button 1, with IDs "0003". This handler moves LineShape2.
    ''' </summary>
    Private Sub cbx3_CheckedChanged(sender As Object, e As EventArgs) Handles cbx3.CheckedChanged
        If cbx3.Checked Then
            If Jupiter Then
                mtbBtn3ID.Visible = False
                mtbLED3ID.Visible = False
                cbDirection3.Visible = False
                cbPreset3.Visible = True
                LineShape2.X2 = 900
                cbPreset3.SelectedIndex = 0
                Button3Preset = "1"
                Button3ID = "0003"
                LED3ID = "0003"
            Else
                mtbBtn3ID.Visible = False
                mtbLED3ID.Visible = False
                cbDirection3.Visible = False
                cbPreset3.Visible = True
                LineShape2.X2 = 900
                cbPreset3.SelectedIndex = 0
                Button3Preset = "1"
                Button3ID = "0003"
                LED3ID = "0003"
            End If
            mtbBtn3ID.Text = Button3ID
            mtbLED3ID.Text = LED3ID
        Else
            If Jupiter Then
                mtbBtn3ID.Visible = True
                mtbLED3ID.Visible = True
                cbDirection3.Visible = True
                cbPreset3.Visible = False
                LineShape2.X2 = 1100
                Button3Preset = "0"
            Else
                mtbBtn3ID.Visible = True
                mtbLED3ID.Visible = True
                cbDirection3.Visible = False
                cbPreset3.Visible = False
                LineShape2.X2 = 1000
                Button3Preset = "0"
            End If
        End If
        AllOK()
    End Sub

    ''' <summary>
    ''' Same pattern as button 1, with IDs "0004" and LineShape4.
    ''' </summary>
    Private Sub cbx4_CheckedChanged(sender As Object, e As EventArgs) Handles cbx4.CheckedChanged
        If cbx4.Checked Then
            If Jupiter Then
                mtbBtn4ID.Visible = False
                mtbLED4ID.Visible = False
                cbDirection4.Visible = False
                cbPreset4.Visible = True
                LineShape4.X2 = 900
                cbPreset4.SelectedIndex = 0
                Button4Preset = "1"
                Button4ID = "0004"
                LED4ID = "0004"
            Else
                mtbBtn4ID.Visible = False
                mtbLED4ID.Visible = False
                cbDirection4.Visible = False
                cbPreset4.Visible = True
                LineShape4.X2 = 900
                cbPreset4.SelectedIndex = 0
                Button4Preset = "1"
                Button4ID = "0004"
                LED4ID = "0004"
            End If
            mtbBtn4ID.Text = Button4ID
            mtbLED4ID.Text = LED4ID
        Else
            If Jupiter Then
                mtbBtn4ID.Visible = True
                mtbLED4ID.Visible = True
                cbDirection4.Visible = True
                cbPreset4.Visible = False
                LineShape4.X2 = 1100
                Button4Preset = "0"
            Else
                mtbBtn4ID.Visible = True
                mtbLED4ID.Visible = True
                cbDirection4.Visible = False
                cbPreset4.Visible = False
                LineShape4.X2 = 1000
                Button4Preset = "0"
            End If

        End If
        AllOK()
    End Sub

    ' Keeps Button1Dir in step with the chosen direction: "0" normal, "1" invert
    Private Sub cbDirection1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDirection1.SelectedIndexChanged
        ' With no selection, SelectedIndex is -1 and Button1Dir becomes "-1".
        Button1Dir = CStr(cbDirection1.SelectedIndex)
    End Sub

    Private Sub cbDirection2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDirection2.SelectedIndexChanged
        Button2Dir = CStr(cbDirection2.SelectedIndex)
    End Sub

    Private Sub cbDirection3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDirection3.SelectedIndexChanged
        Button3Dir = CStr(cbDirection3.SelectedIndex)
    End Sub

    Private Sub cbDirection4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDirection4.SelectedIndexChanged
        Button4Dir = CStr(cbDirection4.SelectedIndex)
    End Sub

    ' Keeps DSP and Jupiter in step with the chosen series: index 0 Jupiter (DSP "0"), index 1 DSP "1"
    Private Sub cbBelvirixDSP_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbBelvirixDSP.SelectedIndexChanged
        ' If no series is selected the index is -1, so DSP becomes "-1" and Jupiter false. AllOK
        ' then matches neither of its DSP branches and leaves btnSendSettings as it was.
        DSP = CStr(cbBelvirixDSP.SelectedIndex)
        Jupiter = (DSP = "0")
    End Sub

    ' dB to Level calculator: -72 dB to +12 dB spread evenly over the max. Level's 0 to 65535
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Worked values: -72 dB gives 0; 0 dB gives 72 * 65535 / 84 = 56172.86, rounded to 56173;
        ' +12 dB gives 65535; -6 dB gives 51491.79, rounded to 51492. Val returns 0 for
        ' non-numeric text, so that input shows 56173. Inputs outside the range give values below
        ' 0 or above 65535.
        Calc = CSng(Math.Round((Val(mtbCalc.Text) + 72) * 65535 / 84))
        ' The "00000" format pads to five digits, so 0 dB shows "56173" and -72 dB shows "00000".
        tbCalcResult.Text = Format(Calc, "00000")
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        SetupSettings()
    End Sub

    ''' <summary>
    ''' Opens a short-lived UDP session on local port 48630 and sends three commands in order:
    ''' StartCommunication, OpenSetup, then GetAll. Each send waits and reads the reply, so answer
    ''' holds the last reply received, normally the one to GetAll.
    ''' </summary>
    Private Sub SetupSettings()
        ' The receive endpoint accepts replies from any address. GetAnswer passes it ByRef to
        ' Receive, which overwrites it with the sender's endpoint.
        receivePoint = New System.Net.IPEndPoint(IPAddress.Any, 48630)
        ' The socket is created outside the Try. If port 48630 is already bound, the constructor
        ' throws before Finally can run.
        client = New UdpClient(48630)
        Try
            ConvertandSendUDP(StartCommunication)
            ConvertandSendUDP(OpenSetup)
            ConvertandSendUDP(GetAll)

            Dim splitAnswer As String()
            ' The reply is split on CR into one field per line. Split with a null answer returns a
            ' one-element array holding an empty string.
            splitAnswer = Split(answer, vbCr, , CompareMethod.Binary)
        Finally
            ' Closing in Finally frees port 48630 even when a send throws, so the next Button6
            ' click can bind it again.
            client.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Sends Data as one UDP datagram to IPArvigo on port 10001, waits, then reads the reply into
    ''' answer. The returned array is exactly the bytes sent. Data must be at most 100 characters,
    ''' because ConvertBuffer holds 101 bytes and one of them is kept for the trailing CR. Every
    ''' character must be below 256, or Convert.ToByte throws OverflowException.
    ''' </summary>
    Function ConvertandSendUDP(ByRef Data As String) As Byte()
        Dim ReturnSendBuffer As Byte()
        Dim k As Integer
        Dim myChars As Char()
        Dim MyAsciiNumbers(100) As Integer
        Dim length As Integer
        Dim LastIndex As Integer
        ' Both arrays have indexes 0 to 100, which gives the 100-character limit in the summary. A
        ' longer Data throws IndexOutOfRangeException in the loop.
        Dim ConvertBuffer(100) As Byte

        length = Data.Length
        LastIndex = length - 1
        myChars = Data.ToCharArray

        ' For an empty Data, LastIndex is -1 and the loop body never runs, so only the CR is sent.
        For k = 0 To LastIndex
            MyAsciiNumbers(k) = Convert.ToInt32(myChars(k))
            ConvertBuffer(k) = Convert.ToByte(MyAsciiNumbers(k))
        Next

        ' The CR terminator goes right after the last character: for "AB" the bytes are 65, 66,
        ' 13.
        ConvertBuffer(length) = 13
        ' ReDim with upper bound length gives length + 1 elements, exactly the characters plus the
        ' CR.
        ReDim ReturnSendBuffer(length)

        ' Only the filled part of the 101-byte buffer is copied, so the datagram carries no
        ' trailing zero bytes.
        Array.Copy(ConvertBuffer, ReturnSendBuffer, length + 1)

        ' client must already be open, as SetupSettings ensures. The device address comes from the
        ' string IPArvigo and the port is fixed at 10001.
        client.Send(ReturnSendBuffer, ReturnSendBuffer.Length, IPArvigo, 10001)
        ' GetAnswer does not wait for data; it reads only what has arrived. The 450 ms pause gives
        ' the device time to reply. Every call blocks the UI thread for that time, so three
        ' commands take at least 1.35 s.
        Threading.Thread.Sleep(450)
        GetAnswer()

        Return ReturnSendBuffer

    End Function
    ''' <summary>
    ''' Drains every datagram already queued on client and keeps only the last one as answer. If
    ''' nothing has arrived, answer keeps its previous value, so a missing reply leaves the earlier
    ''' command's reply in place.
    ''' </summary>
    Public Sub GetAnswer()
        Dim receiveBytes As [Byte]()
        Dim length As Integer
        Dim lastresponse As Integer

        ' Receive is called only while Available reports queued bytes, so the loop does not block
        ' waiting for a datagram that never comes.
        length = client.Available
        While length > 0
            receiveBytes = client.Receive(receivePoint)
            lastresponse = 1
            length = client.Available
        End While

        ' lastresponse is set only inside the loop, so this branch runs only when at least one
        ' datagram was read.
        If lastresponse = 1 Then
            answer = AsciiBytesToString(receiveBytes)
            lastresponse = 0
        End If


    End Sub

    ''' <summary>
    ''' Converts an array of ASCII bytes into a string.
    ''' </summary>
    Private Function AsciiBytesToString(ByVal bytes As Byte()) As String
        ' Decoding is ASCII, so any byte above 127 becomes a question mark in answer.
        Return Encoding.ASCII.GetString(bytes)
    End Function

    ''' <summary>
    ''' Lowers flag Nr and then lowers the flag of every field whose mask is incomplete, so all
    ''' flags stay consistent after any edit. Only flags 0 to 23 and 33 are re-derived; indexes 24
    ''' to 32 are not touched here. It only lowers flags and never raises one.
    ''' </summary>
    Private Sub notValid(Nr As Integer)
        AllValid(Nr) = False
        If mtbF1max.MaskCompleted = False Then AllValid(0) = False
        If mtbF2max.MaskCompleted = False Then AllValid(1) = False
        If mtbF3max.MaskCompleted = False Then AllValid(2) = False
        If mtbF4max.MaskCompleted = False Then AllValid(3) = False
        If mtbF5max.MaskCompleted = False Then AllValid(4) = False
        If mtbF6max.MaskCompleted = False Then AllValid(5) = False
        If mtbF7max.MaskCompleted = False Then AllValid(6) = False
        If mtbF8max.MaskCompleted = False Then AllValid(7) = False
        If mtbF1CID.MaskCompleted = False Then AllValid(8) = False
        If mtbF2CID.MaskCompleted = False Then AllValid(9) = False
        If mtbF3CID.MaskCompleted = False Then AllValid(10) = False
        If mtbF4CID.MaskCompleted = False Then AllValid(11) = False
        If mtbF5CID.MaskCompleted = False Then AllValid(12) = False
        If mtbF6CID.MaskCompleted = False Then AllValid(13) = False
        If mtbF7CID.MaskCompleted = False Then AllValid(14) = False
        If mtbF8CID.MaskCompleted = False Then AllValid(15) = False
        If mtbLED1ID.MaskCompleted = False Then AllValid(16) = False
        If mtbLED2ID.MaskCompleted = False Then AllValid(17) = False
        If mtbLED3ID.MaskCompleted = False Then AllValid(18) = False
        If mtbLED4ID.MaskCompleted = False Then AllValid(19) = False
        If mtbBtn1ID.MaskCompleted = False Then AllValid(20) = False
        If mtbBtn2ID.MaskCompleted = False Then AllValid(21) = False
        If mtbBtn3ID.MaskCompleted = False Then AllValid(22) = False
        If mtbBtn4ID.MaskCompleted = False Then AllValid(23) = False
        ' The heartbeat field uses flag 33. AllOK checks it only in the DSP "1" case, and only
        ' when cbHeartbeat is checked.
        If mtbHeartbeat.MaskCompleted = False Then AllValid(33) = False
        AllOK()
    End Sub

    ''' <summary>
    ''' Counterpart of notValid: raises flag Nr, then raises the flag of every field whose mask is
    ''' complete. It never lowers a flag, so a field that is complete but out of range stays low
    ''' only because its own check called notValid.
    ''' </summary>
    Private Sub valid(Nr As Integer)
        AllValid(Nr) = True
        If mtbF1max.MaskCompleted Then AllValid(0) = True
        If mtbF2max.MaskCompleted Then AllValid(1) = True
        If mtbF3max.MaskCompleted Then AllValid(2) = True
        If mtbF4max.MaskCompleted Then AllValid(3) = True
        If mtbF5max.MaskCompleted Then AllValid(4) = True
        If mtbF6max.MaskCompleted Then AllValid(5) = True
        If mtbF7max.MaskCompleted Then AllValid(6) = True
        If mtbF8max.MaskCompleted Then AllValid(7) = True
        If mtbF1CID.MaskCompleted Then AllValid(8) = True
        If mtbF2CID.MaskCompleted Then AllValid(9) = True
        If mtbF3CID.MaskCompleted Then AllValid(10) = True
        If mtbF4CID.MaskCompleted Then AllValid(11) = True
        If mtbF5CID.MaskCompleted Then AllValid(12) = True
        If mtbF6CID.MaskCompleted Then AllValid(13) = True
        If mtbF7CID.MaskCompleted Then AllValid(14) = True
        If mtbF8CID.MaskCompleted Then AllValid(15) = True
        If mtbLED1ID.MaskCompleted Then AllValid(16) = True
        If mtbLED2ID.MaskCompleted Then AllValid(17) = True
        If mtbLED3ID.MaskCompleted Then AllValid(18) = True
        If mtbLED4ID.MaskCompleted Then AllValid(19) = True
        If mtbBtn1ID.MaskCompleted Then AllValid(20) = True
        If mtbBtn2ID.MaskCompleted Then AllValid(21) = True
        If mtbBtn3ID.MaskCompleted Then AllValid(22) = True
        If mtbBtn4ID.MaskCompleted Then AllValid(23) = True
        If mtbHeartbeat.MaskCompleted Then AllValid(33) = True
        AllOK()
    End Sub

    ''' <summary>
    ''' Decides whether btnSendSettings may be enabled, working only from the flags in AllValid, the
    ''' preset checkboxes, cbHeartbeat, DSP and Connected. The two DSP branches require different
    ''' sets of flags.
    ''' </summary>
    Private Sub AllOK()
        Dim ValidCount As String = ""
        Dim faderbuttoncount As Integer
        Dim i As Integer
        faderbuttoncount = 0
        ' Jupiter series: needs all fader flags 0 to 15. Each of the four buttons must then be
        ' either in preset mode or have both its button ID flag (20 to 23) and its LED ID flag (16
        ' to 19) raised.
        If DSP = "0" Then
            For i = 0 To 15 Step 1
                If AllValid(i) = True Then
                    ValidCount = ValidCount & "1"
                End If
            Next

            ' ValidCount gets one "1" per set flag, so a length of 16 means all of flags 0-15 are
            ' set. When this test fails or Connected is false, btnSendSettings is disabled.
            If ValidCount.Length >= 16 And Connected = True Then
                ' Example: button 1 unchecked with flag 20 raised but flag 16 lowered adds 0, so
                ' the count stops at 3 or less and Send stays disabled.
                If cbx1.Checked = True Then
                    faderbuttoncount = faderbuttoncount + 1
                Else
                    If AllValid(20) = True And AllValid(16) = True Then
                        faderbuttoncount = faderbuttoncount + 1
                    Else
                        faderbuttoncount = faderbuttoncount + 0
                    End If
                End If

                If cbx2.Checked = True Then
                    faderbuttoncount = faderbuttoncount + 1
                Else
                    If AllValid(21) = True And AllValid(17) = True Then
                        faderbuttoncount = faderbuttoncount + 1
                    Else
                        faderbuttoncount = faderbuttoncount + 0
                    End If
                End If

                If cbx3.Checked = True Then
                    faderbuttoncount = faderbuttoncount + 1
                Else
                    If AllValid(22) = True And AllValid(18) = True Then
                        faderbuttoncount = faderbuttoncount + 1
                    Else
                        faderbuttoncount = faderbuttoncount + 0
                    End If
                End If

                If cbx4.Checked = True Then
                    faderbuttoncount = faderbuttoncount + 1
                Else
                    If AllValid(23) = True And AllValid(19) = True Then
                        faderbuttoncount = faderbuttoncount + 1
                    Else
                        faderbuttoncount = faderbuttoncount + 0
                    End If
                End If

                If faderbuttoncount = 4 Then
                    AppendButtons(btnSendSettings, True)
                Else
                    AppendButtons(btnSendSettings, False)
                End If
            Else
                AppendButtons(btnSendSettings, False)
            End If
        End If

        ' DSP "1" series: needs all flags 0 to 23, so every button and LED ID must be valid even
        ' when its preset box is checked. Preset mode earns no exemption here.
        If DSP = "1" Then
            For i = 0 To 23 Step 1
                If AllValid(i) = True Then
                    ValidCount = ValidCount & "1"
                End If
            Next

            If ValidCount.Length >= 24 And Connected = True Then
                ' The heartbeat value matters only when heartbeat is enabled. With cbHeartbeat
                ' unchecked, flag 33 is ignored and Send is enabled.
                If cbHeartbeat.Checked Then
                    If AllValid(33) = True Then
                        AppendButtons(btnSendSettings, True)
                    Else
                        AppendButtons(btnSendSettings, False)
                    End If
                Else
                    AppendButtons(btnSendSettings, True)
                End If
            Else
                AppendButtons(btnSendSettings, False)
            End If
        End If
    End Sub

    ' Fader max AD
    Private Sub mtbF1max_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF1max.KeyUp
        Check_mtbF1max()
    End Sub

    ''' <summary>
    ''' The value is accepted only when the mask is complete and the number is between 0 and 65535.
    ''' Only then is the text copied into Fader1max, so Fader1max keeps its last accepted value
    ''' while the box is invalid.
    ''' </summary>
    Private Sub Check_mtbF1max()
        If mtbF1max.MaskCompleted Then
            ' Both comparisons run, because And does not short-circuit.
            If Convert.ToInt32(mtbF1max.Text) <= 65535 And Convert.ToInt32(mtbF1max.Text) >= 0 Then
                Fader1max = mtbF1max.Text
                valid(0)
            Else
                ' Out-of-range text is wiped, so the user must retype it. For example, 70000
                ' exceeds 65535 and is cleared.
                mtbF1max.Text = ""
                notValid(0)
            End If
        Else
            notValid(0)
        End If
    End Sub

    ''' <summary>
    ''' Faders 2 to 8 repeat the fader 1 check, using flags 1 to 7 and Fader2max to Fader8max.
    ''' </summary>
    Private Sub mtbF2max_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF2max.KeyUp
        Check_mtbF2max()
    End Sub
    Private Sub Check_mtbF2max()
        If mtbF2max.MaskCompleted Then
            If Convert.ToInt32(mtbF2max.Text) <= 65535 And Convert.ToInt32(mtbF2max.Text) >= 0 Then
                Fader2max = mtbF2max.Text
                valid(1)
            Else
                mtbF2max.Text = ""
                notValid(1)
            End If
        Else
            notValid(1)
        End If
    End Sub
    Private Sub mtbF3max_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF3max.KeyUp
        Check_mtbF3max()
    End Sub
    Private Sub Check_mtbF3max()
        If mtbF3max.MaskCompleted Then
            If Convert.ToInt32(mtbF3max.Text) <= 65535 And Convert.ToInt32(mtbF3max.Text) >= 0 Then
                Fader3max = mtbF3max.Text
                valid(2)
            Else
                mtbF3max.Text = ""
                notValid(2)
            End If
        Else
            notValid(2)
        End If
    End Sub
    Private Sub mtbF4max_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF4max.KeyUp
        Check_mtbF4max()
    End Sub
    Private Sub Check_mtbF4max()
        If mtbF4max.MaskCompleted Then
            If Convert.ToInt32(mtbF4max.Text) <= 65535 And Convert.ToInt32(mtbF4max.Text) >= 0 Then
                Fader4max = mtbF4max.Text
                valid(3)
            Else
                mtbF4max.Text = ""
                notValid(3)
            End If
        Else
            notValid(3)
        End If
    End Sub
    Private Sub mtbF5max_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF5max.KeyUp
        Check_mtbF5max()
    End Sub
    Private Sub Check_mtbF5max()
        If mtbF5max.MaskCompleted Then
            If Convert.ToInt32(mtbF5max.Text) <= 65535 And Convert.ToInt32(mtbF5max.Text) >= 0 Then
                Fader5max = mtbF5max.Text
                valid(4)
            Else
                mtbF5max.Text = ""
                notValid(4)
            End If
        Else
            notValid(4)
        End If
    End Sub
    Private Sub mtbF6max_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF6max.KeyUp
        Check_mtbF6max()
    End Sub
    Private Sub Check_mtbF6max()
        If mtbF6max.MaskCompleted Then
            If Convert.ToInt32(mtbF6max.Text) <= 65535 And Convert.ToInt32(mtbF6max.Text) >= 0 Then
                Fader6max = mtbF6max.Text
                valid(5)
            Else
                mtbF6max.Text = ""
                notValid(5)
            End If
        Else
            notValid(5)
        End If
    End Sub
    Private Sub mtbF7max_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF7max.KeyUp
        Check_mtbF7max()
    End Sub
    Private Sub Check_mtbF7max()
        If mtbF7max.MaskCompleted Then
            If Convert.ToInt32(mtbF7max.Text) <= 65535 And Convert.ToInt32(mtbF7max.Text) >= 0 Then
                Fader7max = mtbF7max.Text
                valid(6)
            Else
                mtbF7max.Text = ""
                notValid(6)
            End If
        Else
            notValid(6)
        End If
    End Sub
    Private Sub mtbF8max_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF8max.KeyUp
        Check_mtbF8max()
    End Sub
    Private Sub Check_mtbF8max()
        If mtbF8max.MaskCompleted Then
            If Convert.ToInt32(mtbF8max.Text) <= 65535 And Convert.ToInt32(mtbF8max.Text) >= 0 Then
                Fader8max = mtbF8max.Text
                valid(7)
            Else
                mtbF8max.Text = ""
                notValid(7)
            End If
        Else
            notValid(7)
        End If
    End Sub

    ' Fader CIDs
    Private Sub mtbF1CID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF1CID.KeyUp
        Check_mtbF1CID()
    End Sub
    ''' <summary>
    ''' Fader CIDs accept 0 to 9999 and use flags 8 to 15. Accepted text is stored as typed, leading
    ''' zeros included, in Fader1 to Fader8.
    ''' </summary>
    Private Sub Check_mtbF1CID()
        If mtbF1CID.MaskCompleted Then
            If Convert.ToInt32(mtbF1CID.Text) <= 9999 And Convert.ToInt32(mtbF1CID.Text) >= 0 Then
                Fader1 = mtbF1CID.Text
                valid(8)
            Else
                mtbF1CID.Text = ""
                notValid(8)
            End If
        Else
            notValid(8)
        End If
    End Sub
    ''' <summary>
    ''' Faders 2 to 8 repeat the CID check with flags 9 to 15.
    ''' </summary>
    Private Sub mtbF2CID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF2CID.KeyUp
        Check_mtbF2CID()
    End Sub
    Private Sub Check_mtbF2CID()
        If mtbF2CID.MaskCompleted Then
            If Convert.ToInt32(mtbF2CID.Text) <= 9999 And Convert.ToInt32(mtbF2CID.Text) >= 0 Then
                Fader2 = mtbF2CID.Text
                valid(9)
            Else
                mtbF2CID.Text = ""
                notValid(9)
            End If
        Else
            notValid(9)
        End If
    End Sub
    Private Sub mtbF3CID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF3CID.KeyUp
        Check_mtbF3CID()
    End Sub
    Private Sub Check_mtbF3CID()
        If mtbF3CID.MaskCompleted Then
            If Convert.ToInt32(mtbF3CID.Text) <= 9999 And Convert.ToInt32(mtbF3CID.Text) >= 0 Then
                Fader3 = mtbF3CID.Text
                valid(10)
            Else
                mtbF3CID.Text = ""
                notValid(10)
            End If
        Else
            notValid(10)
        End If
    End Sub
    Private Sub mtbF4CID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF4CID.KeyUp
        Check_mtbF4CID()
    End Sub
    Private Sub Check_mtbF4CID()
        If mtbF4CID.MaskCompleted Then
            If Convert.ToInt32(mtbF4CID.Text) <= 9999 And Convert.ToInt32(mtbF4CID.Text) >= 0 Then
                Fader4 = mtbF4CID.Text
                valid(11)
            Else
                mtbF4CID.Text = ""
                notValid(11)
            End If
        Else
            notValid(11)
        End If
    End Sub
    Private Sub mtbF5CID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF5CID.KeyUp
        Check_mtbF5CID()
    End Sub
    Private Sub Check_mtbF5CID()
        If mtbF5CID.MaskCompleted Then
            If Convert.ToInt32(mtbF5CID.Text) <= 9999 And Convert.ToInt32(mtbF5CID.Text) >= 0 Then
                Fader5 = mtbF5CID.Text
                valid(12)
            Else
                mtbF5CID.Text = ""
                notValid(12)
            End If
        Else
            notValid(12)
        End If
    End Sub
    Private Sub mtbF6CID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF6CID.KeyUp
        Check_mtbF6CID()
    End Sub
    Private Sub Check_mtbF6CID()
        If mtbF6CID.MaskCompleted Then
            If Convert.ToInt32(mtbF6CID.Text) <= 9999 And Convert.ToInt32(mtbF6CID.Text) >= 0 Then
                Fader6 = mtbF6CID.Text
                valid(13)
            Else
                mtbF6CID.Text = ""
                notValid(13)
            End If
        Else
            notValid(13)
        End If
    End Sub
    Private Sub mtbF7CID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF7CID.KeyUp
        Check_mtbF7CID()
    End Sub
    Private Sub Check_mtbF7CID()
        If mtbF7CID.MaskCompleted Then
            If Convert.ToInt32(mtbF7CID.Text) <= 9999 And Convert.ToInt32(mtbF7CID.Text) >= 0 Then
                Fader7 = mtbF7CID.Text
                valid(14)
            Else
                mtbF7CID.Text = ""
                notValid(14)
            End If
        Else
            notValid(14)
        End If
    End Sub
    Private Sub mtbF8CID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbF8CID.KeyUp
        Check_mtbF8CID()
    End Sub
    Private Sub Check_mtbF8CID()
        If mtbF8CID.MaskCompleted Then
            If Convert.ToInt32(mtbF8CID.Text) <= 9999 And Convert.ToInt32(mtbF8CID.Text) >= 0 Then
                Fader8 = mtbF8CID.Text
                valid(15)
            Else
                mtbF8CID.Text = ""
                notValid(15)
            End If
        Else
            notValid(15)
        End If
    End Sub

    ' LED IDs
    Private Sub mtbLED1ID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbLED1ID.KeyUp
        Check_mtbLED1ID()
    End Sub
    ''' <summary>
    ''' LED IDs 1 to 4 use flags 16 to 19 and the range 0 to 9999. The accepted text replaces any
    ''' preset ID set by the checkbox handlers.
    ''' </summary>
    Private Sub Check_mtbLED1ID()
        If mtbLED1ID.MaskCompleted Then
            If Convert.ToInt32(mtbLED1ID.Text) <= 9999 And Convert.ToInt32(mtbLED1ID.Text) >= 0 Then
                LED1ID = mtbLED1ID.Text
                valid(16)
            Else
                mtbLED1ID.Text = ""
                notValid(16)
            End If
        Else
            notValid(16)
        End If
    End Sub
    ''' <summary>
    ''' LEDs 2 to 4 repeat the LED 1 check with flags 17 to 19.
    ''' </summary>
    Private Sub mtbLED2ID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbLED2ID.KeyUp
        Check_mtbLED2ID()
    End Sub
    Private Sub Check_mtbLED2ID()
        If mtbLED2ID.MaskCompleted Then
            If Convert.ToInt32(mtbLED2ID.Text) <= 9999 And Convert.ToInt32(mtbLED2ID.Text) >= 0 Then
                LED2ID = mtbLED2ID.Text
                valid(17)
            Else
                mtbLED2ID.Text = ""
                notValid(17)
            End If
        Else
            notValid(17)
        End If
    End Sub
    Private Sub mtbLED3ID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbLED3ID.KeyUp
        Check_mtbLED3ID()
    End Sub
    Private Sub Check_mtbLED3ID()
        If mtbLED3ID.MaskCompleted Then
            If Convert.ToInt32(mtbLED3ID.Text) <= 9999 And Convert.ToInt32(mtbLED3ID.Text) >= 0 Then
                LED3ID = mtbLED3ID.Text
                valid(18)
            Else
                mtbLED3ID.Text = ""
                notValid(18)
            End If
        Else
            notValid(18)
        End If
    End Sub
    Private Sub mtbLED4ID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbLED4ID.KeyUp
        Check_mtbLED4ID()
    End Sub
    Private Sub Check_mtbLED4ID()
        If mtbLED4ID.MaskCompleted Then
            If Convert.ToInt32(mtbLED4ID.Text) <= 9999 And Convert.ToInt32(mtbLED4ID.Text) >= 0 Then
                LED4ID = mtbLED4ID.Text
                valid(19)
            Else
                mtbLED4ID.Text = ""
                notValid(19)
            End If
        Else
            notValid(19)
        End If
    End Sub
    Private Sub mtbBtn1ID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbBtn1ID.KeyUp
        Check_mtbBtn1ID()
    End Sub
    ''' <summary>
    ''' Button IDs 1 to 4 use flags 20 to 23 and the range 0 to 9999. AllOK pairs each with the LED
    ''' flag for the same button.
    ''' </summary>
    Private Sub Check_mtbBtn1ID()
        If mtbBtn1ID.MaskCompleted Then
            If Convert.ToInt32(mtbBtn1ID.Text) <= 9999 And Convert.ToInt32(mtbBtn1ID.Text) >= 0 Then
                Button1ID = mtbBtn1ID.Text
                valid(20)
            Else
                mtbBtn1ID.Text = ""
                notValid(20)
            End If
        Else
            notValid(20)
        End If
    End Sub
    ''' <summary>
    ''' Buttons 2 to 4 repeat the button 1 check with flags 21 to 23.
    ''' </summary>
    Private Sub mtbBtn2ID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbBtn2ID.KeyUp
        Check_mtbBtn2ID()
    End Sub
    Private Sub Check_mtbBtn2ID()
        If mtbBtn2ID.MaskCompleted Then
            If Convert.ToInt32(mtbBtn2ID.Text) <= 9999 And Convert.ToInt32(mtbBtn2ID.Text) >= 0 Then
                Button2ID = mtbBtn2ID.Text
                valid(21)
            Else
                mtbBtn2ID.Text = ""
                notValid(21)
            End If
        Else
            notValid(21)
        End If
    End Sub
    Private Sub mtbBtn3ID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbBtn3ID.KeyUp
        Check_mtbBtn3ID()
    End Sub
    Private Sub Check_mtbBtn3ID()
        If mtbBtn3ID.MaskCompleted Then
            If Convert.ToInt32(mtbBtn3ID.Text) <= 9999 And Convert.ToInt32(mtbBtn3ID.Text) >= 0 Then
                Button3ID = mtbBtn3ID.Text
                valid(22)
            Else
                mtbBtn3ID.Text = ""
                notValid(22)
            End If
        Else
            notValid(22)
        End If
    End Sub
    Private Sub mtbBtn4ID_KeyUp(sender As Object, e As KeyEventArgs) Handles mtbBtn4ID.KeyUp
        Check_mtbBtn4ID()
    End Sub
    Private Sub Check_mtbBtn4ID()
        If mtbBtn4ID.MaskCompleted Then
            If Convert.ToInt32(mtbBtn4ID.Text) <= 9999 And Convert.ToInt32(mtbBtn4ID.Text) >= 0 Then
                Button4ID = mtbBtn4ID.Text
                valid(23)
            Else
                mtbBtn4ID.Text = ""
                notValid(23)
            End If
        Else
            notValid(23)
        End If

    End Sub

#End Region ' Inputs

    ''' <summary>
    ''' Runs whenever the adapter selection changes and enables btnConnect only after both addresses
    ''' are known.
    ''' </summary>
    Private Sub lbNetworkAdapter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbNetworkAdapter.SelectedIndexChanged ' Stores the selected adapter IP and sets IPSelected to true
        IP = lbNetworkAdapter.SelectedItem
        ' An empty item returns before anything changes, so IPSelected and btnConnect keep their
        ' previous state.
        If IP = "" Then Exit Sub
        IPSelected = True
        ' Connect is enabled only once both an adapter IP and IPArvigo are non-empty.
        If IPArvigo = "" Then Exit Sub
        IPSelected = True
        btnConnect.Enabled = True
    End Sub

    ''' <summary>
    ''' Draws each list item itself so a selected row gets a custom background color instead of the
    ''' system highlight.
    ''' </summary>
    Private Sub lbNetworkAdapter_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles lbNetworkAdapter.DrawItem ' Draws ListBox
        e.DrawBackground()

        ' State is a set of bit flags, so the Selected bit is tested by masking rather than by
        ' equality.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            ' The item is selected.
            Using myBrush As Brush = New SolidBrush(Color.FromArgb(0, 97, 125))
                ' Draw the background of the ListBox control for each item.
                e.Graphics.FillRectangle(myBrush, e.Bounds)
            End Using
        End If

        ' Draw the current item text.
        Using brush As SolidBrush = New SolidBrush(e.ForeColor)
            ' Index is -1 when the list has no items to draw, so the text step is skipped to avoid
            ' an out-of-range access.
            If e.Index <> -1 Then
                e.Graphics.DrawString(lbNetworkAdapter.GetItemText(lbNetworkAdapter.Items(e.Index)), e.Font, brush, e.Bounds)
            End If
        End Using

        'Draw focus rectangle
        e.DrawFocusRectangle()

    End Sub

#Region " Settings Dialog "

#End Region ' Settings Dialog

End Class
