' Parses a fixed-order array of setting lines into stored fader, button, LED, DSP and heartbeat
' values, then pushes those values into the form's controls. SettingAuswerten runs in two phases.
' First it cuts each value out of its line by locating a tag with InStr and taking a Substring
' after it, then strips "?", vbCr and sometimes "-49" or "-1". Second it fills empty results with
' zero defaults, left-pads the eight max values to five digits, and hands everything to the
' AppendMaskedTextBoxes, AppendComboBoxes and AppendCheckBoxes helpers. The parsed values live
' outside the method, so later code sees the cleaned and defaulted strings.
Imports System.IO.Ports
Imports System

Partial Public Class Main
    Inherits Form

    ''' <summary>
    ''' Expects at least 34 lines in a fixed order: indexes 0-7 carry F1-F8, 8-11 B1-B4, 12-15
    ''' D1-D4, 16-19 P1-P4, 20 DSP, 21-24 L1-L4, 25-32 M1-M8 and 33 H. A shorter array throws
    ''' IndexOutOfRangeException. The tag is searched only inside its own line, so the order matters
    ''' more than the tag text.
    ''' </summary>
    Public Function SettingAuswerten(Settings As String()) As Boolean
        Dim Position As Integer
        ' InStr returns a 1-based position and Substring takes a 0-based index, so Position + 1
        ' lands just past the two-character tag. For example, "F10123" plus vbCr gives InStr 1 and
        ' Substring(2, 4) = "0123". If the tag is missing, Position is 0 and reading starts at
        ' index 1. A line with fewer than four characters after that point throws
        ' ArgumentOutOfRangeException, which is not caught here.
        Position = InStr(Settings(0), "F1")
        Fader1 = Settings(0).Substring(Position + 1, 4)
        ' Stripping "?" and vbCr can leave fewer than four characters: a slice of "012?" becomes
        ' "012". Such a value is passed on unpadded later, and only an empty value is replaced by
        ' "0000".
        Fader1 = Replace(Fader1, "?", "")
        Fader1 = Replace(Fader1, vbCr, "")
        Position = InStr(Settings(1), "F2")
        Fader2 = Settings(1).Substring(Position + 1, 4)
        Fader2 = Replace(Fader2, "?", "")
        Fader2 = Replace(Fader2, vbCr, "")
        Position = InStr(Settings(2), "F3")
        Fader3 = Settings(2).Substring(Position + 1, 4)
        Fader3 = Replace(Fader3, "?", "")
        Fader3 = Replace(Fader3, vbCr, "")
        Position = InStr(Settings(3), "F4")
        Fader4 = Settings(3).Substring(Position + 1, 4)
        Fader4 = Replace(Fader4, "?", "")
        Fader4 = Replace(Fader4, vbCr, "")
        Position = InStr(Settings(4), "F5")
        Fader5 = Settings(4).Substring(Position + 1, 4)
        Fader5 = Replace(Fader5, "?", "")
        Fader5 = Replace(Fader5, vbCr, "")
        Position = InStr(Settings(5), "F6")
        Fader6 = Settings(5).Substring(Position + 1, 4)
        Fader6 = Replace(Fader6, "?", "")
        Fader6 = Replace(Fader6, vbCr, "")
        Position = InStr(Settings(6), "F7")
        Fader7 = Settings(6).Substring(Position + 1, 4)
        Fader7 = Replace(Fader7, "?", "")
        Fader7 = Replace(Fader7, vbCr, "")
        Position = InStr(Settings(7), "F8")
        Fader8 = Settings(7).Substring(Position + 1, 4)
        Fader8 = Replace(Fader8, "?", "")
        Fader8 = Replace(Fader8, vbCr, "")

        ' Button IDs use the same fixed four-character slice and cleanup as the fader IDs. The
        ' same throw applies when a line is too short.
        Position = InStr(Settings(8), "B1")
        Button1ID = Settings(8).Substring(Position + 1, 4)
        Button1ID = Replace(Button1ID, "?", "")
        Button1ID = Replace(Button1ID, vbCr, "")
        Position = InStr(Settings(9), "B2")
        Button2ID = Settings(9).Substring(Position + 1, 4)
        Button2ID = Replace(Button2ID, "?", "")
        Button2ID = Replace(Button2ID, vbCr, "")
        Position = InStr(Settings(10), "B3")
        Button3ID = Settings(10).Substring(Position + 1, 4)
        Button3ID = Replace(Button3ID, "?", "")
        Button3ID = Replace(Button3ID, vbCr, "")
        Position = InStr(Settings(11), "B4")
        Button4ID = Settings(11).Substring(Position + 1, 4)
        Button4ID = Replace(Button4ID, "?", "")
        Button4ID = Replace(Button4ID, vbCr, "")

        ' Direction values take the whole rest of the line, not four characters. Every "-49"
        ' anywhere in it is removed, not just a trailing one. For example, "D11" plus vbCr becomes
        ' "1", and only an exact "0" or "1" later changes the combo box.
        Position = InStr(Settings(12), "D1")
        Button1Dir = Settings(12).Substring(Position + 1)
        Button1Dir = Replace(Button1Dir, "-49", "")
        Button1Dir = Replace(Button1Dir, vbCr, "")
        Position = InStr(Settings(13), "D2")
        Button2Dir = Settings(13).Substring(Position + 1)
        Button2Dir = Replace(Button2Dir, "-49", "")
        Button2Dir = Replace(Button2Dir, vbCr, "")
        Position = InStr(Settings(14), "D3")
        Button3Dir = Settings(14).Substring(Position + 1)
        Button3Dir = Replace(Button3Dir, "-49", "")
        Button3Dir = Replace(Button3Dir, vbCr, "")
        Position = InStr(Settings(15), "D4")
        Button4Dir = Settings(15).Substring(Position + 1)
        Button4Dir = Replace(Button4Dir, "-49", "")
        Button4Dir = Replace(Button4Dir, vbCr, "")

        ' Preset values follow the direction parsing and also drop "?". Whatever remains must be
        ' exactly "0" or "1" to affect the checkbox further down.
        Position = InStr(Settings(16), "P1")
        Button1Preset = Settings(16).Substring(Position + 1)
        Button1Preset = Replace(Button1Preset, "-49", "")
        Button1Preset = Replace(Button1Preset, "?", "")
        Button1Preset = Replace(Button1Preset, vbCr, "")
        Position = InStr(Settings(17), "P2")
        Button2Preset = Settings(17).Substring(Position + 1)
        Button2Preset = Replace(Button2Preset, "-49", "")
        Button2Preset = Replace(Button2Preset, "?", "")
        Button2Preset = Replace(Button2Preset, vbCr, "")
        Position = InStr(Settings(18), "P3")
        Button3Preset = Settings(18).Substring(Position + 1)
        Button3Preset = Replace(Button3Preset, "-49", "")
        Button3Preset = Replace(Button3Preset, "?", "")
        Button3Preset = Replace(Button3Preset, vbCr, "")
        Position = InStr(Settings(19), "P4")
        Button4Preset = Settings(19).Substring(Position + 1)
        Button4Preset = Replace(Button4Preset, "-49", "")
        Button4Preset = Replace(Button4Preset, "?", "")
        Button4Preset = Replace(Button4Preset, vbCr, "")

        ' "DSP" is three characters, so Position + 2 would be the first character after it, and
        ' Position + 3 skips one more. For example, "DSP:1" gives InStr 1 and Substring(4) = "1".
        ' All "-1" occurrences are removed, so a value of "-1" becomes empty.
        Position = InStr(Settings(20), "DSP")
        DSP = Settings(20).Substring(Position + 3)
        DSP = Replace(DSP, "-1", "")
        DSP = Replace(DSP, "?", "")
        DSP = Replace(DSP, vbCr, "")

        ' LED IDs take the full remainder of the line, like the presets, rather than a
        ' four-character slice. They are cleaned of "-49", "?" and vbCr.
        Position = InStr(Settings(21), "L1")
        LED1ID = Settings(21).Substring(Position + 1)
        LED1ID = Replace(LED1ID, "-49", "")
        LED1ID = Replace(LED1ID, "?", "")
        LED1ID = Replace(LED1ID, vbCr, "")
        Position = InStr(Settings(22), "L2")
        LED2ID = Settings(22).Substring(Position + 1)
        LED2ID = Replace(LED2ID, "-49", "")
        LED2ID = Replace(LED2ID, "?", "")
        LED2ID = Replace(LED2ID, vbCr, "")
        Position = InStr(Settings(23), "L3")
        LED3ID = Settings(23).Substring(Position + 1)
        LED3ID = Replace(LED3ID, "-49", "")
        LED3ID = Replace(LED3ID, "?", "")
        LED3ID = Replace(LED3ID, vbCr, "")
        Position = InStr(Settings(24), "L4")
        LED4ID = Settings(24).Substring(Position + 1)
        LED4ID = Replace(LED4ID, "-49", "")
        LED4ID = Replace(LED4ID, "?", "")
        LED4ID = Replace(LED4ID, vbCr, "")

        ' Max values also take the full remainder and the same cleanup. Their zero-padding to five
        ' digits happens later, just before each one is shown.
        Position = InStr(Settings(25), "M1")
        Fader1max = Settings(25).Substring(Position + 1)
        Fader1max = Replace(Fader1max, "-49", "")
        Fader1max = Replace(Fader1max, "?", "")
        Fader1max = Replace(Fader1max, vbCr, "")
        Position = InStr(Settings(26), "M2")
        Fader2max = Settings(26).Substring(Position + 1)
        Fader2max = Replace(Fader2max, "-49", "")
        Fader2max = Replace(Fader2max, "?", "")
        Fader2max = Replace(Fader2max, vbCr, "")
        Position = InStr(Settings(27), "M3")
        Fader3max = Settings(27).Substring(Position + 1)
        Fader3max = Replace(Fader3max, "-49", "")
        Fader3max = Replace(Fader3max, "?", "")
        Fader3max = Replace(Fader3max, vbCr, "")
        Position = InStr(Settings(28), "M4")
        Fader4max = Settings(28).Substring(Position + 1)
        Fader4max = Replace(Fader4max, "-49", "")
        Fader4max = Replace(Fader4max, "?", "")
        Fader4max = Replace(Fader4max, vbCr, "")
        Position = InStr(Settings(29), "M5")
        Fader5max = Settings(29).Substring(Position + 1)
        Fader5max = Replace(Fader5max, "-49", "")
        Fader5max = Replace(Fader5max, "?", "")
        Fader5max = Replace(Fader5max, vbCr, "")
        Position = InStr(Settings(30), "M6")
        Fader6max = Settings(30).Substring(Position + 1)
        Fader6max = Replace(Fader6max, "-49", "")
        Fader6max = Replace(Fader6max, "?", "")
        Fader6max = Replace(Fader6max, vbCr, "")
        Position = InStr(Settings(31), "M7")
        Fader7max = Settings(31).Substring(Position + 1)
        Fader7max = Replace(Fader7max, "-49", "")
        Fader7max = Replace(Fader7max, "?", "")
        Fader7max = Replace(Fader7max, vbCr, "")
        Position = InStr(Settings(32), "M8")
        Fader8max = Settings(32).Substring(Position + 1)
        Fader8max = Replace(Fader8max, "-49", "")
        Fader8max = Replace(Fader8max, "?", "")
        Fader8max = Replace(Fader8max, vbCr, "")

        ' "H" is a single character, so Substring(Position, 1) is the character right after it.
        ' For example, "H1" gives Position 1 and the character "1". If "H" is absent, Position is
        ' 0 and the line's first character is read instead.
        Position = InStr(Settings(33), "H")
        Heartbeat = Settings(33).Substring(Position, 1)
        ' The flag starts False, so any heartbeat character other than 0, 1, 2 or 4 leaves it off.
        Dim HeartbeatOn As Boolean
        If Heartbeat = "2" Then
            HeartbeatOn = False
        ElseIf Heartbeat = "0" Then
            HeartbeatOn = False
        ElseIf Heartbeat = "4" Then
            HeartbeatOn = True
        ElseIf Heartbeat = "1" Then
            HeartbeatOn = True
        End If
        ' Only the heartbeat ID extraction is guarded. A line too short for the four-character
        ' slice yields an empty ID instead of an exception, unlike every earlier Substring call.
        Try
            If HeartbeatOn = True Then
                ' NewZenroDex decides where the four-character ID starts: two characters after the
                ' heartbeat digit when False, or directly after it when True.
                If NewZenroDex = False Then
                    HeartbeatID = Settings(33).Substring(Position + 2, 4)
                ElseIf NewZenroDex = True Then
                    HeartbeatID = Settings(33).Substring(Position + 1, 4)
                End If
            Else
                ' Clearing the ID when the heartbeat is off means no earlier value survives in
                ' HeartbeatID.
                HeartbeatID = ""
            End If
            HeartbeatID = Replace(HeartbeatID, vbCr, "")
        Catch ex As Exception
            HeartbeatID = ""
        End Try

        ' The DSP value tells the series: index 0 of cbBelvirixDSP is Jupiter.
        Jupiter = (DSP = "0")
        ' Only "0" or "1" selects an entry in cbBelvirixDSP. Any other value, including an empty
        ' one, leaves the combo box as it was while Jupiter still becomes False.
        If DSP = "0" Then
            AppendComboBoxes(cbBelvirixDSP, 0)
        End If
        If DSP = "1" Then
            AppendComboBoxes(cbBelvirixDSP, 1)
        End If

        ' Lets the form handle pending window messages between parsing and the long run of control
        ' updates.
        Application.DoEvents()
        ' In Visual Basic a String compared with = Nothing is true for both Nothing and "". So any
        ' ID that ended up empty after stripping is stored back as "0000" as well as shown.
        If Fader1 = Nothing Then
            Fader1 = "0000"
        End If
        AppendMaskedTextBoxes(mtbF1CID, Fader1)
        If Fader2 = Nothing Then
            Fader2 = "0000"
        End If
        AppendMaskedTextBoxes(mtbF2CID, Fader2)
        If Fader3 = Nothing Then
            Fader3 = "0000"
        End If
        AppendMaskedTextBoxes(mtbF3CID, Fader3)
        If Fader4 = Nothing Then
            Fader4 = "0000"
        End If
        AppendMaskedTextBoxes(mtbF4CID, Fader4)
        If Fader5 = Nothing Then
            Fader5 = "0000"
        End If
        AppendMaskedTextBoxes(mtbF5CID, Fader5)
        If Fader6 = Nothing Then
            Fader6 = "0000"
        End If
        AppendMaskedTextBoxes(mtbF6CID, Fader6)
        If Fader7 = Nothing Then
            Fader7 = "0000"
        End If
        AppendMaskedTextBoxes(mtbF7CID, Fader7)
        If Fader8 = Nothing Then
            Fader8 = "0000"
        End If
        AppendMaskedTextBoxes(mtbF8CID, Fader8)
        ' Left-pads each max value to five characters. The length checks run in sequence and each
        ' pad produces length 5, so at most one applies. For example, "250" has length 3 and
        ' becomes "00250", then fails the length-4 check. Values of five or more characters pass
        ' through unchanged, and an empty one becomes "00000".
        If Fader1max = Nothing Then
            Fader1max = "00000"
        End If
        If Fader1max.Length = 1 Then
            Fader1max = "0000" & Fader1max
        End If
        If Fader1max.Length = 2 Then
            Fader1max = "000" & Fader1max
        End If
        If Fader1max.Length = 3 Then
            Fader1max = "00" & Fader1max
        End If
        If Fader1max.Length = 4 Then
            Fader1max = "0" & Fader1max
        End If
        AppendMaskedTextBoxes(mtbF1max, Fader1max)
        If Fader2max = Nothing Then
            Fader2max = "00000"
        End If
        If Fader2max.Length = 1 Then
            Fader2max = "0000" & Fader2max
        End If
        If Fader2max.Length = 2 Then
            Fader2max = "000" & Fader2max
        End If
        If Fader2max.Length = 3 Then
            Fader2max = "00" & Fader2max
        End If
        If Fader2max.Length = 4 Then
            Fader2max = "0" & Fader2max
        End If
        AppendMaskedTextBoxes(mtbF2max, Fader2max)
        If Fader3max = Nothing Then
            Fader3max = "00000"
        End If
        If Fader3max.Length = 1 Then
            Fader3max = "0000" & Fader3max
        End If
        If Fader3max.Length = 2 Then
            Fader3max = "000" & Fader3max
        End If
        If Fader3max.Length = 3 Then
            Fader3max = "00" & Fader3max
        End If
        If Fader3max.Length = 4 Then
            Fader3max = "0" & Fader3max
        End If
        AppendMaskedTextBoxes(mtbF3max, Fader3max)
        If Fader4max = Nothing Then
            Fader4max = "00000"
        End If
        If Fader4max.Length = 1 Then
            Fader4max = "0000" & Fader4max
        End If
        If Fader4max.Length = 2 Then
            Fader4max = "000" & Fader4max
        End If
        If Fader4max.Length = 3 Then
            Fader4max = "00" & Fader4max
        End If
        If Fader4max.Length = 4 Then
            Fader4max = "0" & Fader4max
        End If
        AppendMaskedTextBoxes(mtbF4max, Fader4max)
        If Fader5max = Nothing Then
            Fader5max = "00000"
        End If
        If Fader5max.Length = 1 Then
            Fader5max = "0000" & Fader5max
        End If
        If Fader5max.Length = 2 Then
            Fader5max = "000" & Fader5max
        End If
        If Fader5max.Length = 3 Then
            Fader5max = "00" & Fader5max
        End If
        If Fader5max.Length = 4 Then
            Fader5max = "0" & Fader5max
        End If
        AppendMaskedTextBoxes(mtbF5max, Fader5max)
        If Fader6max = Nothing Then
            Fader6max = "00000"
        End If
        If Fader6max.Length = 1 Then
            Fader6max = "0000" & Fader6max
        End If
        If Fader6max.Length = 2 Then
            Fader6max = "000" & Fader6max
        End If
        If Fader6max.Length = 3 Then
            Fader6max = "00" & Fader6max
        End If
        If Fader6max.Length = 4 Then
            Fader6max = "0" & Fader6max
        End If
        AppendMaskedTextBoxes(mtbF6max, Fader6max)
        If Fader7max = Nothing Then
            Fader7max = "00000"
        End If
        If Fader7max.Length = 1 Then
            Fader7max = "0000" & Fader7max
        End If
        If Fader7max.Length = 2 Then
            Fader7max = "000" & Fader7max
        End If
        If Fader7max.Length = 3 Then
            Fader7max = "00" & Fader7max
        End If
        If Fader7max.Length = 4 Then
            Fader7max = "0" & Fader7max
        End If
        AppendMaskedTextBoxes(mtbF7max, Fader7max)
        If Fader8max = Nothing Then
            Fader8max = "00000"
        End If
        If Fader8max.Length = 1 Then
            Fader8max = "0000" & Fader8max
        End If
        If Fader8max.Length = 2 Then
            Fader8max = "000" & Fader8max
        End If
        If Fader8max.Length = 3 Then
            Fader8max = "00" & Fader8max
        End If
        If Fader8max.Length = 4 Then
            Fader8max = "0" & Fader8max
        End If
        AppendMaskedTextBoxes(mtbF8max, Fader8max)
        ' LED and button IDs get only the "0000" default for empty values and no padding, so a
        ' value such as "12" is shown as is.
        If LED1ID = Nothing Then
            LED1ID = "0000"
        End If
        AppendMaskedTextBoxes(mtbLED1ID, LED1ID)
        If LED2ID = Nothing Then
            LED2ID = "0000"
        End If
        AppendMaskedTextBoxes(mtbLED2ID, LED2ID)
        If LED3ID = Nothing Then
            LED3ID = "0000"
        End If
        AppendMaskedTextBoxes(mtbLED3ID, LED3ID)
        If LED4ID = Nothing Then
            LED4ID = "0000"
        End If
        AppendMaskedTextBoxes(mtbLED4ID, LED4ID)
        If Button1ID = Nothing Then
            Button1ID = "0000"
        End If
        AppendMaskedTextBoxes(mtbBtn1ID, Button1ID)
        If Button2ID = Nothing Then
            Button2ID = "0000"
        End If
        AppendMaskedTextBoxes(mtbBtn2ID, Button2ID)
        If Button3ID = Nothing Then
            Button3ID = "0000"
        End If
        AppendMaskedTextBoxes(mtbBtn3ID, Button3ID)
        If Button4ID = Nothing Then
            Button4ID = "0000"
        End If
        AppendMaskedTextBoxes(mtbBtn4ID, Button4ID)

        ' Only an exact "1" or "0" touches the checkbox. Any other leftover text leaves its
        ' current state in place.
        If Button1Preset = "1" Then : AppendCheckBoxes(cbx1, True) : End If
        If Button1Preset = "0" Then : AppendCheckBoxes(cbx1, False) : End If
        If Button2Preset = "1" Then : AppendCheckBoxes(cbx2, True) : End If
        If Button2Preset = "0" Then : AppendCheckBoxes(cbx2, False) : End If
        If Button3Preset = "1" Then : AppendCheckBoxes(cbx3, True) : End If
        If Button3Preset = "0" Then : AppendCheckBoxes(cbx3, False) : End If
        If Button4Preset = "1" Then : AppendCheckBoxes(cbx4, True) : End If
        If Button4Preset = "0" Then : AppendCheckBoxes(cbx4, False) : End If

        ' A direction of "1" or "0" becomes combo box index 1 or 0. Other values leave the
        ' selection unchanged.
        If Button1Dir = "1" Then : AppendComboBoxes(cbDirection1, 1) : End If
        If Button1Dir = "0" Then : AppendComboBoxes(cbDirection1, 0) : End If
        If Button2Dir = "1" Then : AppendComboBoxes(cbDirection2, 1) : End If
        If Button2Dir = "0" Then : AppendComboBoxes(cbDirection2, 0) : End If
        If Button3Dir = "1" Then : AppendComboBoxes(cbDirection3, 1) : End If
        If Button3Dir = "0" Then : AppendComboBoxes(cbDirection3, 0) : End If
        If Button4Dir = "1" Then : AppendComboBoxes(cbDirection4, 1) : End If
        If Button4Dir = "0" Then : AppendComboBoxes(cbDirection4, 0) : End If
        ' A second message pump after all preset and direction controls have been updated.
        Application.DoEvents()

        ' The heartbeat controls are set only when DSP is "1" and the heartbeat is on. In every
        ' other case they are not reset and keep their previous state and text.
        If DSP = "1" Then
            If HeartbeatOn = True Then
                AppendCheckBoxes(cbHeartbeat, True)
                AppendMaskedTextBoxes(mtbHeartbeat, HeartbeatID)
            End If
        End If
        ' The result is True whenever the method gets this far. Any failure in the unguarded
        ' parsing surfaces as an exception rather than a False return.
        Return True
    End Function
End Class
