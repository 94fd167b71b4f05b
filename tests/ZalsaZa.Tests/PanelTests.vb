Public Class PanelTests
    <Fact>
    Public Sub OlderUnitConnectsAndDisconnects()
        Dim before As String = DspAddress(Older)
        WithMain(
            Sub(form)
                SearchAndChoose(form, Older)
                Click(form.btnConnect, form.BWConnect)
                Assert.Equal("ZenroDex2Sym=V1.4", form.tbFWVersion.Text)
                Assert.Equal(ThisComputer, DspAddress(Older))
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
