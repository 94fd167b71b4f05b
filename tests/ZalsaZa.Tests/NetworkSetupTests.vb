Public Class NetworkSetupTests
    <Fact>
    Public Sub GetDspIpShowsTheAddressTheConsoleHolds()
        WithMain(
            Sub(form)
                SearchAndChoose(form, Older)
                form.MSNetworkSetup.PerformClick()
                Click(form.btnGetDSPIP, form.BWGetIPDSP)
                Assert.Equal(DspAddress(Older), form.tbIPDSPSet.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub SetDspIpWritesTheTypedAddressToEitherUnit()
        WithMain(
            Sub(form)
                form.btnSearchArvigo.PerformClick()
                form.MSNetworkSetup.PerformClick()
                For Each unitAndAddress In {({Older, "21"}), ({Newer, "22"})}
                    form.lbARVIGO.SelectedIndex = form.lbARVIGO.Items.Cast(Of String).ToList().FindIndex(Function(i) i.StartsWith(unitAndAddress(0) & " "))
                    Type(form.mtbIPDSPNew, "010.077.000.0" & unitAndAddress(1))
                    Click(form.btnSetIPDSPnew, form.BWSetDSPIP)
                    Assert.Equal("10.77.0." & unitAndAddress(1), DspAddress(unitAndAddress(0)))
                    Click(form.btnGetDSPIP, form.BWGetIPDSP)
                    Assert.Equal("10.77.0." & unitAndAddress(1), form.tbIPDSPSet.Text)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub ConsoleThatAnswersLateIsAskedAgainOnANewConnection()
        Environment.SetEnvironmentVariable("ARVIGO_LATE", "1")
        Try
            Lan("start")
            WithMain(
                Sub(form)
                    SearchAndChoose(form, Older)
                    Click(form.btnConnect, form.BWConnect)
                    Assert.True(form.btnDisconnect.Enabled)
                    ' While connected, the unit's DSP address points at this computer.
                    Assert.Equal(ThisComputer, DspAddress(Older))
                    Click(form.btnDisconnect, form.BWDisconnect)

                    SearchAndChoose(form, Newer)
                    form.MSNetworkSetup.PerformClick()
                    Type(form.mtbIPDSPNew, "010.077.000.023")
                    Click(form.btnSetIPDSPnew, form.BWSetDSPIP)
                    Assert.Equal("10.77.0.23", DspAddress(Newer))
                End Sub)
        Finally
            Environment.SetEnvironmentVariable("ARVIGO_LATE", Nothing)
            Lan("start")
        End Try
    End Sub

    <Fact>
    Public Sub SetArvigoIpGoesToTheChosenStandInOnly()
        Try
            WithMain(
                Sub(form)
                    SearchAndChoose(form, Newer)
                    form.MSNetworkSetup.PerformClick()
                    Type(form.mtbIPxPicoNew, "010.077.000.099")
                    form.btnSetxPicoIP.PerformClick()
                    ' The set-address packet is taken only by the unit whose MAC ends in its bytes
                    ' 14 and 15, 00:0C here, so the older unit at 00:0B keeps 10.77.0.11.
                    Assert.Contains("IP addr 10.77.0.99,", ConsoleSummary(Newer))
                    Assert.Contains("IP addr 10.77.0.11,", ConsoleSummary(Older))
                End Sub)
        Finally
            ' Restarting arvigo2 gives the newer unit back its first address.
            Lan("start", "arvigo2")
        End Try
    End Sub

    <Fact>
    Public Sub IncompleteOrOutOfRangeAddressKeepsItsSetButtonDisabled()
        WithMain(
            Sub(form)
                SearchAndChoose(form, Older)
                form.MSNetworkSetup.PerformClick()
                Type(form.mtbIPDSPNew, "010.077")
                Type(form.mtbIPxPicoNew, "010.077.000")
                Assert.False(form.btnSetIPDSPnew.Enabled)
                Assert.False(form.btnSetxPicoIP.Enabled)
                ' 300 does not fit an octet, so the button stays disabled even though all four
                ' parts are typed.
                Type(form.mtbIPxPicoNew, "010.077.000.300")
                Assert.False(form.btnSetxPicoIP.Enabled)
                Type(form.mtbIPxPicoNew, "010.077.000.011")
                Assert.True(form.btnSetxPicoIP.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub AnArvigoThatStoppedAnsweringGivesTheButtonsBackAndKeepsItsDspAddress()
        WithMain(
            Sub(form)
                SearchAndChoose(form, Older)
                form.MSNetworkSetup.PerformClick()
                ' Stopped only after it was found and chosen, so the form still thinks it is
                ' reachable.
                Lan("stop", "arvigo1")
                Try
                    Click(form.btnGetDSPIP, form.BWGetIPDSP)
                    Assert.True(form.btnGetDSPIP.Enabled)
                    Assert.True(form.btnSearchArvigo.Enabled)
                    Assert.True(form.MSARVIGOSetup.Enabled)
                    Assert.Equal("", form.tbIPDSPSet.Text)
                    Type(form.mtbIPDSPNew, "010.077.000.099")
                    Click(form.btnSetIPDSPnew, form.BWSetDSPIP)
                Finally
                    Lan("start", "arvigo1")
                End Try
                ' The failed write is not the address given back at Disconnect.
                Dim held As String = DspAddress(Older)
                form.MSARVIGOSetup.PerformClick()
                Click(form.btnConnect, form.BWConnect)
                Click(form.btnDisconnect, form.BWDisconnect)
                Assert.Equal(held, DspAddress(Older))
            End Sub)
    End Sub
End Class
