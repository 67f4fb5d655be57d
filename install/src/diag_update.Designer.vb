<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class diag_update
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelRelease = New System.Windows.Forms.Label()
        Me.LabelInstalled = New System.Windows.Forms.Label()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelRelease
        '
        Me.LabelRelease.Location = New System.Drawing.Point(12, 12)
        Me.LabelRelease.Name = "LabelRelease"
        Me.LabelRelease.Size = New System.Drawing.Size(260, 17)
        '
        'LabelInstalled
        '
        Me.LabelInstalled.Location = New System.Drawing.Point(12, 34)
        Me.LabelInstalled.Name = "LabelInstalled"
        Me.LabelInstalled.Size = New System.Drawing.Size(260, 17)
        '
        'OKButton
        '
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKButton.Location = New System.Drawing.Point(197, 62)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.Text = "&OK"
        '
        'diag_update
        '
        Me.AcceptButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(284, 97)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LabelRelease, Me.LabelInstalled, Me.OKButton})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "diag_update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Update"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelRelease As System.Windows.Forms.Label
    Friend WithEvents LabelInstalled As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button

End Class
