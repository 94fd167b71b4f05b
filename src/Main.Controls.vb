' Declares the Main form's controls as WithEvents fields, so methods with Handles clauses are
' attached to their events whenever a control is assigned to a field.
Partial Class Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents gbQUALALIOSetup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Public, unlike the Friend fields, so code outside this assembly can read or reassign it.
    ''' </summary>
    Public WithEvents cbDirection1 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Protected keeps this shape visible only to Main and forms that inherit from it.
    ''' </summary>
    Protected WithEvents LineShape4 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents cbBelvirixDSP As System.Windows.Forms.ComboBox
    Friend WithEvents gbQualalioSetIP As System.Windows.Forms.GroupBox
    Friend WithEvents mtbIPQualalioNew As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbIPQualalioNew As System.Windows.Forms.Label
    Friend WithEvents btnSetIPQualalio As System.Windows.Forms.Button
    Friend WithEvents mtbIPQualalio As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbIPQualalio As System.Windows.Forms.Label
    Friend WithEvents gbFindQualalio As System.Windows.Forms.GroupBox
    Friend WithEvents btnSearchQualalio As System.Windows.Forms.Button
    Friend WithEvents lbQUALALIO As System.Windows.Forms.ListBox
    Public WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
