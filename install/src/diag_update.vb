''' <summary>
''' Dialog that, on load, shows the released version kept in data\curr_version beside the installed
''' one from the version file. When the version file is absent, it falls back to
''' poseidon.main.getCurrentVersion. OK closes it.
''' </summary>
Public Class diag_update

    ''' <summary>
    ''' Shows the released version that init downloaded beside the installed one, read as
    ''' poseidon.main.isUpToDate reads them.
    ''' </summary>
    Private Sub diag_update_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim release_ver_path As String = poseidon.env.vars.poseidonPath & "\data\curr_version"
        Dim local_ver_path As String = poseidon.env.vars.poseidonPath & "\version"

        Me.LabelRelease.Text = "Released version: " & If(My.Computer.FileSystem.FileExists(release_ver_path), My.Computer.FileSystem.ReadAllText(release_ver_path).Trim(), "Undefined")
        Me.LabelInstalled.Text = "Installed version: " & If(My.Computer.FileSystem.FileExists(local_ver_path), My.Computer.FileSystem.ReadAllText(local_ver_path).Trim(), poseidon.main.getCurrentVersion().Trim())

    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
