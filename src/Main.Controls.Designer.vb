Partial Class Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents tbIPDSPSet As System.Windows.Forms.TextBox
    Friend WithEvents btnGetDSPIP As System.Windows.Forms.Button
    Friend WithEvents lbDSPIPaddress As System.Windows.Forms.Label
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents btnDisconnect As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbDSPortNr As System.Windows.Forms.Label
    Friend WithEvents tbPortDSPSet As System.Windows.Forms.TextBox
    Friend WithEvents lbDSPPortNew As System.Windows.Forms.Label
    Public WithEvents cbPortNew As System.Windows.Forms.ComboBox
    Friend WithEvents tbCommandTest As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents tbOut As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents mtbF5max As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbF4max As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbF3max As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbF2max As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbF1max As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbF8max As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbF7max As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbF6max As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbF8CID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbF7CID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbF6CID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbF5CID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbF4CID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbF3CID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbF2CID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbF1CID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbCtrId As System.Windows.Forms.Label
    Friend WithEvents mtbLED4ID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbLED3ID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbLED2ID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbLED1ID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbBtn4ID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbBtn3ID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbBtn2ID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbBtn1ID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbBtnPreset2 As System.Windows.Forms.Label
    Friend WithEvents lbBtnPreset1 As System.Windows.Forms.Label
End Class
