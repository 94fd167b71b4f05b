Public Class MainWindowTests
    <Fact>
    Public Sub MainWindowComesUpWithMenuAndBothPages()
        WithMain(
            Sub(form)
                Assert.Equal({"ARVIGO setup", "Network setup", "About"},
                             form.MSMenu.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray())
                Assert.True(form.gbARVIGOSetup.Visible)
                Assert.Same(form, form.gbNetworkSetup.Parent)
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
    Public Sub SearchListsBothStandInsWithAddressAndMac()
        WithMain(
            Sub(form)
                form.btnSearchArvigo.PerformClick()
                Dim items = form.lbARVIGO.Items.Cast(Of String).OrderBy(Function(i) i).ToArray()
                Assert.Equal(2, items.Length)
                Assert.StartsWith("10.77.0.11", items(0))
                Assert.EndsWith("MAC: 02:00:0A:4D:00:0B", items(0))
                Assert.StartsWith("10.77.0.12", items(1))
                Assert.EndsWith("MAC: 02:00:0A:4D:00:0C", items(1))
                Assert.True(form.btnConnect.Enabled)
            End Sub)
    End Sub
End Class
