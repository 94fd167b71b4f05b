''' <summary>
''' Shows a small fixed-size dialog with the application's title and version, with its one label and
''' all layout set up in the constructor.
''' </summary>
Public Class About
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbTitle As System.Windows.Forms.Label

    Public Sub New()
        lbTitle = New System.Windows.Forms.Label
        lbTitle.AutoSize = True
        lbTitle.Location = New System.Drawing.Point(12, 12)
        lbTitle.Text = My.Application.Info.Title & " " & My.Application.Info.Version.ToString
        Controls.Add(lbTitle)
        ClientSize = New System.Drawing.Size(240, 40)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ' CenterParent takes effect when the form is opened with ShowDialog.
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "About " & My.Application.Info.Title
    End Sub
End Class
