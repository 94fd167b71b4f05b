Public Class PanelTests
    <Fact>
    Public Sub OlderUnitConnectsAndDisconnects()
        ' Read before the form connects, so the restored address can be compared after Disconnect.
        Dim before As String = DspAddress(Older)
        WithMain(
            Sub(form)
                SearchAndChoose(form, Older)
                Click(form.btnConnect, form.BWConnect)
                Assert.Equal("ZenroDex2Sym=V1.4", form.tbFWVersion.Text)
                Assert.Equal(ThisComputer, DspAddress(Older))
                ' While connected, the window's control box is hidden.
                Assert.False(form.ControlBox)
                Assert.False(form.btnConnect.Enabled)
                Assert.True(form.lbDisconnectInfo1.Visible)

                Click(form.btnDisconnect, form.BWDisconnect)
                Assert.Equal(before, DspAddress(Older))
                Assert.True(form.ControlBox)
                Assert.True(form.btnConnect.Enabled)
                Assert.True(form.btnSearchArvigo.Enabled)
                Assert.False(form.btnDisconnect.Enabled)
                Assert.False(form.btnGetSettings.Enabled)
                Assert.False(form.lbDisconnectInfo1.Visible)
            End Sub)
    End Sub
End Class

Public Class OlderUnitSettingsTests
    <Fact>
    Public Sub OlderUnitGetsChecksAndSendsSettings()
        ' After a restart the older panel holds F1 0101, B1 0201, L2 0302 and M2 60002, built from
        ' each value's tag number.
        Lan("start", "arvigo1")
        Dim held = PanelValues(Older)
        WithMain(
            Sub(form)
                SearchAndChoose(form, Older)
                Click(form.btnConnect, form.BWConnect)
                Click(form.btnGetSettings, form.BWClient)
                Assert.Equal(held("F1"), form.mtbF1CID.Text)
                Assert.Equal(held("F5"), form.mtbF5CID.Text)
                Assert.Equal(held("B1"), form.mtbBtn1ID.Text)
                Assert.Equal(held("B3"), form.mtbBtn3ID.Text)
                Assert.Equal(held("L2"), form.mtbLED2ID.Text)
                Assert.Equal(held("L4"), form.mtbLED4ID.Text)
                Assert.Equal(held("M2"), form.mtbF2max.Text)
                Assert.Equal(held("M8"), form.mtbF8max.Text)
                Assert.Equal(0, form.cbBelvirixDSP.SelectedIndex)
                Assert.True(form.btnSendSettings.Enabled)

                ' A value out of range empties its box, an incomplete one is marked invalid.
                Type(form.mtbF1max, "70000")
                Assert.Equal("", form.mtbF1max.Text)
                Assert.False(form.btnSendSettings.Enabled)
                Type(form.mtbF1max, "60000")
                Assert.True(form.btnSendSettings.Enabled)
                Type(form.mtbLED2ID, "12")
                ' Four digits are expected, so 12 leaves the form unable to send until 0012 is
                ' typed.
                Assert.False(form.btnSendSettings.Enabled)
                Type(form.mtbLED2ID, "0012")
                Assert.True(form.btnSendSettings.Enabled)

                ' A preset button hides its IDs and takes its own number as both.
                form.cbx4.Checked = True
                Assert.False(form.mtbBtn4ID.Visible)
                Assert.False(form.mtbLED4ID.Visible)
                Assert.True(form.cbPreset4.Visible)
                ' Preset 4 puts its own number, 0004, in the hidden button ID.
                Assert.Equal("0004", form.mtbBtn4ID.Text)
                form.cbx3.Checked = True
                ' Checking and then unchecking brings the IDs and the direction back into view.
                form.cbx3.Checked = False
                Assert.True(form.mtbBtn3ID.Visible)
                Assert.True(form.cbDirection3.Visible)
                form.cbDirection1.SelectedIndex = 1
                form.cbDirection2.SelectedIndex = 1

                Click(form.btnSendSettings, form.BWClientSend)
                Dim sent = PanelValues(Older)
                Assert.Equal("60000", sent("M1"))
                Assert.Equal("0012", sent("L2"))
                ' P4 at 1 records preset 4 as set on the panel.
                Assert.Equal("1", sent("P4"))
                Assert.Equal("0004", sent("B4"))
                ' L3 was 0303 before; the 0003 taken while cbx3 was checked stays after unchecking
                ' and is what gets sent.
                Assert.Equal("0003", sent("L3"))
                ' Direction index 1 is sent as D1 and D2 at 1, the rest staying 0.
                Assert.Equal("1", sent("D1"))
                Assert.Equal("1", sent("D2"))

                ' An overwritten box followed by Get must show the panel's 60000 again, along with
                ' the preset and directions read back.
                Type(form.mtbF1max, "00001")
                Click(form.btnGetSettings, form.BWClient)
                Assert.Equal("60000", form.mtbF1max.Text)
                Assert.True(form.cbx4.Checked)
                Assert.Equal(1, form.cbDirection1.SelectedIndex)
                Assert.Equal(1, form.cbDirection2.SelectedIndex)
                Click(form.btnDisconnect, form.BWDisconnect)
            End Sub)
    End Sub

    <Fact>
    Public Sub ConnectToAnArvigoThatStoppedAnsweringUnlocksTheWindow()
        WithMain(
            Sub(form)
                SearchAndChoose(form, Older)
                ' Stopped after the search, so connecting goes to a unit that no longer answers.
                Lan("stop", "arvigo1")
                Try
                    Dim told = MessageBoxes(Sub() Click(form.btnConnect, form.BWConnect))
                    ' Exactly one message box, and it reports the failed connection.
                    Assert.Equal({"No connection!"}, told)
                Finally
                    Lan("start", "arvigo1")
                End Try
                ' After the failed connect the window must be usable again, with nothing left
                ' locked.
                Assert.True(form.ControlBox)
                Assert.True(form.MSNetworkSetup.Enabled)
                Assert.True(form.btnSearchArvigo.Enabled)
                Assert.True(form.btnConnect.Enabled)
                Assert.False(form.btnDisconnect.Enabled)
                Assert.False(form.lbDisconnectInfo1.Visible)
            End Sub)
    End Sub
End Class

Public Class NewerUnitTests
    <Fact>
    Public Sub NewerUnitConnectsAndDisconnects()
        WithMain(
            Sub(form)
                SearchAndChoose(form, Newer)
                Click(form.btnConnect, form.BWConnect)
                Assert.Equal("ZenroDex3Sym=V2.1", form.tbFWVersion.Text)
                Assert.True(form.btnDisconnect.Enabled)
                Assert.True(form.btnGetSettings.Enabled)
                ' The network page stays locked while a unit is connected.
                Assert.False(form.MSNetworkSetup.Enabled)

                Click(form.btnDisconnect, form.BWDisconnect)
                Assert.True(form.ControlBox)
                Assert.True(form.MSNetworkSetup.Enabled)
                Assert.True(form.lbARVIGO.Enabled)
                Assert.False(form.btnSendSettings.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub NewerUnitWhoseFirmwareIsNotAcceptedFailsToConnect()
        Environment.SetEnvironmentVariable("ARVIGO_FIRMWARE", "ZenroDex3Sym")
        Try
            Lan("start", "arvigo2")
            WithMain(
                Sub(form)
                    SearchAndChoose(form, Newer)
                    Dim told = MessageBoxes(Sub() Click(form.btnConnect, form.BWConnect))
                    Assert.Equal({"No connection!"}, told)
                    Assert.True(form.btnConnect.Enabled)
                    Assert.True(form.MSNetworkSetup.Enabled)
                End Sub)
        Finally
            Environment.SetEnvironmentVariable("ARVIGO_FIRMWARE", Nothing)
            ' Clearing the variable before the restart gives the newer unit its default firmware
            ' for later tests.
            Lan("start", "arvigo2")
        End Try
    End Sub

    <Fact>
    Public Sub NewerUnitGetsAndSendsSettings()
        ' Restarted so the newer panel starts from its first values, whatever earlier tests sent.
        Lan("start", "arvigo2")
        Dim held = PanelValues(Newer)
        WithMain(
            Sub(form)
                SearchAndChoose(form, Newer)
                Click(form.btnConnect, form.BWConnect)
                Click(form.btnGetSettings, form.BWClient)
                Assert.Equal(held("F1"), form.mtbF1CID.Text)
                Assert.Equal(held("F8"), form.mtbF8CID.Text)
                Assert.Equal(held("B2"), form.mtbBtn2ID.Text)
                Assert.Equal(held("L4"), form.mtbLED4ID.Text)
                Assert.Equal(held("M3"), form.mtbF3max.Text)
                Assert.Equal(1, form.cbBelvirixDSP.SelectedIndex)
                Assert.True(form.btnSendSettings.Enabled)

                Type(form.mtbF2CID, "0777")
                Type(form.mtbF6max, "01234")
                Type(form.mtbLED1ID, "0456")
                form.cbHeartbeat.Checked = True
                Type(form.mtbHeartbeat, "4321")
                Click(form.btnSendSettings, form.BWClientSend)
                Dim sent = PanelValues(Newer)
                Assert.Equal("0777", sent("F2"))
                Assert.Equal("01234", sent("M6"))
                Assert.Equal("0456", sent("L1"))
                ' The newer unit sends the heartbeat flag and ID with no separator, so flag 1 and
                ' ID 4321 read as H with 14321; the older unit would give 1:4321.
                Assert.Equal("14321", sent("H"))

                form.mtbF2CID.Text = ""
                Click(form.btnGetSettings, form.BWClient)
                ' Get refills the cleared box and the heartbeat ID from the panel.
                Assert.Equal("0777", form.mtbF2CID.Text)
                Assert.Equal("4321", form.mtbHeartbeat.Text)

                ' The series chosen is the one sent, with the commands that belong to it.
                form.cbBelvirixDSP.SelectedIndex = 0
                form.cbDirection3.SelectedIndex = 1
                Click(form.btnSendSettings, form.BWClientSend)
                sent = PanelValues(Newer)
                ' Choosing the first series again sends DSP 0, and direction 3 goes out as D3 in
                ' the same send.
                Assert.Equal("0", sent("DSP"))
                Assert.Equal("1", sent("D3"))
                Click(form.btnGetSettings, form.BWClient)
                Assert.Equal(0, form.cbBelvirixDSP.SelectedIndex)
                Click(form.btnDisconnect, form.BWDisconnect)
            End Sub)
    End Sub
End Class
