Public Class MainWindowTests
    <Fact>
    Public Sub MainWindowComesUpWithMenuAndBothPages()
        WithMain(
            Sub(form)
                Assert.Equal({"ARVIGO setup", "Network setup", "About"},
                             form.MSMenu.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray())
                Assert.True(form.gbARVIGOSetup.Visible)
                Assert.False(form.gbNetworkSetup.Visible)
                Assert.True(form.mtbBtn1ID.Visible)
                Assert.False(form.cbPreset1.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub AboutOpensFromTheMenu()
        WithMain(
            Sub(form)
                form.MSAbout.PerformClick()
                Dim about = Application.OpenForms.OfType(Of ZalsaZa.About).Single()
                Assert.True(about.Visible)
                Assert.Contains("ZalsaZa", about.Text)
                about.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub MenuItemsSwitchPages()
        WithMain(
            Sub(form)
                form.MSNetworkSetup.PerformClick()
                Assert.True(form.gbNetworkSetup.Visible)
                Assert.False(form.gbARVIGOSetup.Visible)
                ' Both pages sit at the same place, so only their visibility decides which one
                ' shows.
                Assert.Equal(form.gbARVIGOSetup.Location, form.gbNetworkSetup.Location)
                form.MSARVIGOSetup.PerformClick()
                Assert.True(form.gbARVIGOSetup.Visible)
                Assert.False(form.gbNetworkSetup.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub CalculatorGivesTheLevelOfTheDb()
        WithMain(
            Sub(form)
                ' Button.PerformClick raises Click only on a button that can be selected, which
                ' needs it to be visible and enabled.
                form.Button1.Visible = True
                ' The three pairs fit one linear scale from -72 dB at 0 to +12 dB at 65535; -30 dB
                ' is 42 of those 84 dB, half of 65535, which rounds to 32768.
                For Each dBAndLevel In {({"-72", "00000"}), ({"+12", "65535"}), ({"-30", "32768"})}
                    Type(form.mtbCalc, dBAndLevel(0))
                    form.Button1.PerformClick()
                    Assert.Equal(dBAndLevel(1), form.tbCalcResult.Text)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub SearchListsBothStandInsWithAddressAndMac()
        WithMain(
            Sub(form)
                form.btnSearchArvigo.PerformClick()
                ' Sorting puts the older unit at .11 ahead of the newer one at .12.
                Dim items = form.lbARVIGO.Items.Cast(Of String).OrderBy(Function(i) i).ToArray()
                Assert.Equal(2, items.Length)
                Assert.StartsWith("10.77.0.11", items(0))
                Assert.EndsWith("MAC: 02:00:0A:4D:00:0B", items(0))
                Assert.StartsWith("10.77.0.12", items(1))
                Assert.EndsWith("MAC: 02:00:0A:4D:00:0C", items(1))
                Assert.True(form.btnConnect.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub SearchWithNoStandInUpReportsNone()
        Lan("stop")
        Try
            WithMain(
                Sub(form)
                    Dim told = MessageBoxes(Sub() form.btnSearchArvigo.PerformClick())
                    Assert.Equal({"No ARVIGO found"}, told)
                    Assert.Equal(0, form.lbARVIGO.Items.Count)
                    Assert.False(form.btnConnect.Enabled)
                End Sub)
        Finally
            Lan("start")
        End Try
    End Sub
End Class
