' Runs the installer's main window. On load it checks a mandatory flag, then init fills the status
' labels from a downloaded version file, the registry, the settings ini and files on disk, and
' colours each label green or red by whether it matches this build. Validating stops running
' poseidon processes, rewrites the status-bar plugin, registers the script file class and the file
' associations, records the version, purges caches and rebuilds the file list. It then calls init
' again to redraw the labels. The select-all toggle, checkAssoc and the validate step all share
' the association checkboxes and the assocAll flag.
Imports System.IO
Imports System.Text

Imports poseidon
Imports poseidon.main
Imports poseidon.env.vars

Public Class main

#Region "Vars"
    ''' <summary>
    ''' True after the toggle has checked every box, so the next click unchecks them. Only the
    ''' toggle handlers change it, so init setting boxes from the registry leaves it as it was.
    ''' </summary>
    Private assocAll As Boolean = False ' to track state of general select/deselect

    ' misc
    Private currentPath = env.vars.poseidonPath
    ''' <summary>
    ''' poseidonPath and currentPath above are copied from env.vars once, when the form is built, so
    ''' a later reassignment of env.vars.poseidonPath does not reach them.
    ''' </summary>
    Private poseidonPath As String = env.vars.poseidonPath
    ''' <summary>
    ''' Executable path written into the shell open command when associations are registered.
    ''' </summary>
    Private poseidonExePath As String = env.vars.poseidonExePath
    Private AppCurrentVersion As String = "Undefined"
    ''' <summary>
    ''' Starts as "Undefined", the same sentinel init tests Label5 against, until getPath replaces
    ''' it.
    ''' </summary>
    Private AppCurrentPath As String = AppCurrentVersion

    ' online
    Private Const poseidon_URL As String = "http://poseidon.example"
    ''' <summary>
    ''' Help page opened by the help button.
    ''' </summary>
    Private Const poseidon_biki As String = "https://community.bistudio.com/wiki/Poseidon_Tools"

    ' others

    Private purge As Process
    Private fileTypeList As Object

#End Region

    Private Sub btn_about_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Hands the URL to the system, which opens it with the default handler.
        Process.Start(poseidon_URL)

    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        ExitApplication()
    End Sub

    Sub ExitApplication()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds every status label and setting field from current state. It runs on load, at the
    ''' end of validation and from Button1, so each call repeats the version download and the
    ''' association checks. isUpToDate is reached only after the download succeeds.
    ''' </summary>
    Public Sub init()

        ' version
        If My.Computer.Network.IsAvailable Then
            Me.Label11.Text = ":)"
            ' Overwrites the previous curr_version file, waits 5 s before timing out, and shows
            ' a progress dialog. Cancelling that dialog throws out of init, so the labels below
            ' are left unset. A server that fails or times out is shown as no network, and the
            ' version check is skipped.
            Try
                My.Computer.Network.DownloadFile("http://updates.example/app/poseidon_tools/version",
                                                 env.vars.poseidonPath & "\data\curr_version",
                                                 "", "", True, 5000, True, FileIO.UICancelOption.ThrowException)
                diag.write("DownloadFile('http://updates.example/app/poseidon_tools/version', '\data\curr_version')",
                           "SYSTEM", False)
                If poseidon.main.isUpToDate() = False Then
                    diag.write("UPDATE NEEDED", "SYSTEM", False)
                    Me.Label12.Text = "A new version has been released"
                    diag_update.ShowDialog()
                Else
                    Me.Label12.Text = "Your version is up to date"
                    Me.btn_update.Text = "Check"
                End If
            Catch ex As Net.WebException
                Me.Label11.Text = ":/"
            End Try
        Else
            Me.Label11.Text = ":/"
        End If

        ' assign env.vars
        env.vars.app233800Path = getArma3ToolsPath()
        env.vars.app107410Path = getArma3Path()
        env.vars.pathToPDrive = getPDrivePath()
        env.vars.poseidonPathFromA3Tools = readSettingsIniKey("thirdparty", "poseidonPath", "string")
        Me.Label6.Text = currentPath

        ' ReadConfig
        AppCurrentPath = getPath()

        ' read INI
        Me.Label5.Text = AppCurrentPath ' Poseidon currently pointed
        If Me.Label5.Text = "Undefined" Then
            Me.Label5.ForeColor = Drawing.Color.DarkRed
        End If

        ' compare installation path with current path
        If currentPath = AppCurrentPath Then
            Me.Label5.ForeColor = Drawing.Color.DarkGreen
            Me.Label6.ForeColor = Drawing.Color.DarkGreen
            Me.skip_assoc.Checked = True
        End If

        ' read version
        AppCurrentVersion = getCurrentVersion()
        Me.Label7.Text = AppCurrentVersion
        If Me.Label7.Text = "Undefined" Then
            Me.Label7.ForeColor = Drawing.Color.DarkRed
        End If

        ' The final colour depends only on whether the installed version equals the bundled
        ' str_version. Equal turns both labels green; anything else, including "Undefined", leaves
        ' Label7 red.
        If AppCurrentVersion = My.Resources.str_version Then
            Me.Label7.ForeColor = Drawing.Color.DarkGreen
            Me.Label8.ForeColor = Drawing.Color.DarkGreen
        Else
            ' update needed
            Me.Label7.ForeColor = Drawing.Color.DarkRed
        End If
        Me.Label8.Text = My.Resources.str_version

        ' cache size
        Dim cacheSize = byteToKiloByte(getCacheSize())
        Dim cacheCount = getCacheFilesCount()
        Me.Label10.Text = cacheSize & " kb (" & cacheCount & " files)"

        ' file assoc
        For Each fileType In {sqm, sqf, sqs, ext, cpp, hpp, h, cfg, xml, rpt, bio2s}
            checkAssoc(fileType)
        Next

        ' lang support
        If My.Computer.FileSystem.FileExists(menusPath & "lang") Then
            Dim gui_lang = My.Computer.FileSystem.ReadAllText(menusPath & "lang")
            If gui_lang = "0409" Then
                lang_sel.SelectedIndex = 0
            Else
                lang_sel.SelectedIndex = 1
            End If
        Else
            lang_sel.SelectedIndex = 0
        End If

        ' settings
        a3InstPath.Text = env.vars.app107410Path
        a3TInstPath.Text = env.vars.app233800Path
        pathToP.Text = env.vars.pathToPDrive
        PathToPoseidon.Text = env.vars.poseidonPathFromA3Tools

        ' mikero
        If My.Computer.FileSystem.DirectoryExists(mikeroPath) Then
            PathToMikero.Text = mikeroPath
            PathToMikero.ForeColor = Drawing.Color.DarkGreen
        Else
            PathToMikero.Text = "NO DETECTED"
            PathToMikero.ForeColor = Drawing.Color.DarkRed
        End If

        ' Green only when the poseidonPath key read from the settings ini points at this install.
        If currentPath = env.vars.poseidonPathFromA3Tools Then
            PathToPoseidon.ForeColor = Drawing.Color.DarkGreen
        Else
            PathToPoseidon.ForeColor = Drawing.Color.DarkRed
        End If

        ' Checking skip_lang fires its handler, which disables the language group. Disabling the
        ' box keeps the user from unchecking it, so after every init the language choice cannot be
        ' edited.
        Me.skip_lang.Checked = True
        Me.skip_lang.Enabled = False

    End Sub

    ''' <summary>
    ''' diag.Load is called before the first diag.write. If mandatory is False, the form closes
    ''' during load and init never runs.
    ''' </summary>
    Sub main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        diag.Load()

        diag.write("initialisation", "INFO", False)

        If poseidon.main.mandatory Then
            init()
            stateDisp.Text = "READY TO PROCEED"
            stateDisp.ForeColor = Drawing.Color.DarkRed
        Else
            Me.Close()
        End If

    End Sub

    Private Sub btn_assoc_all_Click(sender As Object, e As EventArgs)

        Dim array = {sqm, sqf, sqs, ext, cpp, hpp, h, cfg, xml, rpt, bio2s}

        If assocAll = False Then
            For Each i In array
                i.CheckState = CheckState.Checked
            Next
            btn_assoc_all.Text = "Deselect All"
            assocAll = True
        Else
            For Each i In array
                i.CheckState = CheckState.Unchecked
            Next
            btn_assoc_all.Text = "Select All"
            assocAll = False
        End If

    End Sub

    ''' <summary>
    ''' fileType has no declared type, so it is Object and .Text, .ForeColor and .checkState resolve
    ''' by late binding at run time; any control passed in must expose them.
    ''' </summary>
    Private Sub checkAssoc(fileType)

        If poseidon.main.checkFileAssoc(fileType.Text) Then
            fileType.ForeColor = Drawing.Color.DarkGreen
            fileType.checkState = CheckState.Checked
        Else
            fileType.ForeColor = Drawing.Color.DarkRed
            fileType.checkState = CheckState.Unchecked
        End If

    End Sub

    ''' <summary>
    ''' Passes the whole control, not its text, to makeFileAssoc. Each call adds 2 to the progress
    ''' bar, so the 11 types take it from 10 to 32.
    ''' </summary>
    Private Sub assocFileType(fileType)

        Me.stateDisp.Text = "check " + fileType.text
        poseidon.main.makeFileAssoc(fileType)
        ProgressBar1.Value += 2

    End Sub

    ''' <summary>
    ''' Runs the install in a fixed order: stop running processes, rewrite the plugin, do the
    ''' registry work, purge, list files, then call init to redraw. The version file is written only
    ''' after all of these finish, so a run that throws partway leaves the earlier version file on
    ''' disk.
    ''' </summary>
    Private Sub btn_validate_Click(sender As Object, e As EventArgs) Handles btn_validate.Click

        ' check if poseidon.exe is running
        Dim processes = Process.GetProcessesByName("poseidon")
        For Each proc As Process In processes
            diag.write(proc.ProcessName, "INFO", False)
            If MsgBox("Recommended action: terminate " + proc.ProcessName + "?",
                      MsgBoxStyle.YesNo,
                      "Terminate?") = MsgBoxResult.Yes Then
                proc.Kill()
            End If
        Next

        ' status bar plugin
        My.Computer.FileSystem.WriteAllText(env.vars.poseidonPath & "\Data\Packages\Poseidon\Statusbar.py",
                                            vbCrLf & "import sublime" & vbCrLf &
                                            "import sublime_plugin" & vbCrLf &
                                            "class CurrentPathStatusCommand(sublime_plugin.EventListener):" & vbCrLf &
                                            vbTab & "def on_activated(self, view):" & vbCrLf &
                                            vbTab & vbTab & "filename = view.file_name()" & vbCrLf &
                                            vbTab & vbTab & "if filename:" & vbCrLf &
                                            vbTab & vbTab & vbTab & "encode=view.encoding()" & vbCrLf &
                                            vbTab & vbTab & vbTab & "encodeF=''+view.encoding()+''" & vbCrLf &
                                            vbTab & vbTab & vbTab & "view.set_status('zPath',  '[ Poseidon Tools - Standard Edition " & My.Resources.str_version & " ] [ ENCODE: '+encodeF+' ] [ POS:')" & vbCrLf &
                                            vbTab & vbTab & "else:" & vbCrLf &
                                            vbTab & vbTab & vbTab & "view.set_status('zPath',  '[ Poseidon Tools - Standard Edition " & My.Resources.str_version & " ] [ POS:')",
                                            False)
        ' The plugin file written above is overwritten on each run (append False), so the version
        ' in its status text follows this build. The Python listener sets the 'zPath' status each
        ' time a view is activated, and adds the encoding only when the view has a file name.
        ProgressBar1.Value = 10

        ' FILE ASSOC
        If Not skip_assoc.Checked Then

            ' delete old key if exist
            Dim oldKey = My.Computer.Registry.ClassesRoot.OpenSubKey("Arma File", True)
            ' The old key is opened writable only to test that it exists. It is closed before
            ' DeleteSubKeyTree, which is reached only when the key was found.
            If oldKey IsNot Nothing Then
                oldKey.Close()
                My.Computer.Registry.ClassesRoot.DeleteSubKeyTree("Arma File")
            End If

            ' register new one
            Dim key = My.Computer.Registry.ClassesRoot.CreateSubKey("BIStudio Script\shell\open\command")
            ' The command goes in the key's default value. The quotes around poseidonExePath and %l
            ' keep paths with spaces whole.
            key.SetValue("", """" & poseidonExePath & """ ""%l"" ", Microsoft.Win32.RegistryValueKind.String)
            key.Close()

            Dim array = {sqm, sqf, sqs, ext, cpp, hpp, h, cfg, xml, rpt, bio2s}
            For Each i In array
                assocFileType(i)
            Next

        End If ' skip_assoc

        ' register version
        writeRegistry(My.Resources.str_version)
        ' Worked total: 10 after the plugin, 32 after 11 associations (22 when associations are
        ' skipped), then 44 after this step. The purge calls then receive the bar itself, 15 more
        ' is added after init, and the bar is finally set to 100.
        ProgressBar1.Value += 12

        ' kill poseidon.exe process gracefully
        stateDisp.Text = "Waiting for user"
        killPoseidon()

        ' startup FS Purge
        stateDisp.Text = "purge cache"
        ' Each purge gets True and the progress bar so it can advance the bar itself.
        purgeCache(True, ProgressBar1)
        stateDisp.Text = "purge Compiled scripts"
        purgeCompiled(True, ProgressBar1)
        stateDisp.Text = "purge DS_Store"
        purgeDS_Store(True, ProgressBar1)

        ' generate file list
        stateDisp.Text = "Generating file list"
        listFiles()

        ' refresh gui state
        init()
        ' init runs again here so the labels show the state after the registry writes, purges and
        ' file listing.
        ProgressBar1.Value += 15

        ' notice we're done with the update
        Me.stateDisp.Text = "DONE"
        Me.stateDisp.ForeColor = Drawing.Color.DarkGreen
        ProgressBar1.Value = 100
        My.Computer.FileSystem.WriteAllText(poseidon.env.vars.poseidonPath & "\version",
                                            My.Resources.str_version, False)

        ' The text is set to "Refresh" at the end of a run in which runPoseidon returned False.
        ' When the button already holds that text, this run shows the confirmation message.
        If Me.btn_validate.Text = "Refresh" Then
            MsgBox("Job done ;-)", MsgBoxStyle.Information, "Success")
            stateDisp.Text = "REFRESHED"
        End If

        ' A True result closes the installer. Otherwise the form stays open, the button becomes
        ' Refresh and focus moves to cancel.
        If poseidon.main.runPoseidon() Then
            Me.Close()
        Else
            Me.btn_validate.Text = "Refresh"
            btn_cancel.Select()
        End If

    End Sub

    Private Sub btn_help_Click(sender As Object, e As EventArgs) Handles btn_help.Click

        Process.Start(poseidon_biki)

    End Sub

    ''' <summary>
    ''' Handles the select-all button. It flips all eleven checkboxes together, choosing the
    ''' direction from assocAll, then logs the new flag.
    ''' </summary>
    Private Sub btn_assoc_all_Click_1(sender As Object, e As EventArgs) Handles btn_assoc_all.Click

        If assocAll = False Then
            sqm.CheckState = CheckState.Checked
            sqf.CheckState = CheckState.Checked
            sqs.CheckState = CheckState.Checked
            ext.CheckState = CheckState.Checked
            cpp.CheckState = CheckState.Checked
            hpp.CheckState = CheckState.Checked
            h.CheckState = CheckState.Checked
            cfg.CheckState = CheckState.Checked
            xml.CheckState = CheckState.Checked
            rpt.CheckState = CheckState.Checked
            bio2s.CheckState = CheckState.Checked
            btn_assoc_all.Text = "Deselect All"
            assocAll = True
        Else
            sqm.CheckState = CheckState.Unchecked
            sqf.CheckState = CheckState.Unchecked
            sqs.CheckState = CheckState.Unchecked
            ext.CheckState = CheckState.Unchecked
            cpp.CheckState = CheckState.Unchecked
            hpp.CheckState = CheckState.Unchecked
            h.CheckState = CheckState.Unchecked
            cfg.CheckState = CheckState.Unchecked
            xml.CheckState = CheckState.Unchecked
            rpt.CheckState = CheckState.Unchecked
            bio2s.CheckState = CheckState.Unchecked

            btn_assoc_all.Text = "Select All"
            assocAll = False
        End If

        diag.write("btn_assoc_all_Click: " & assocAll.ToString, "INFO", False)

    End Sub

    ''' <summary>
    ''' sender is late-bound to read Checked. Checking skip disables GroupBox1, so the association
    ''' boxes cannot be edited and the validate step skips registration.
    ''' </summary>
    Private Sub skip_assoc_CheckedChanged(sender As Object, e As EventArgs) Handles skip_assoc.CheckedChanged

        If sender.Checked = True Then
            Me.GroupBox1.Enabled = False
        Else
            Me.GroupBox1.Enabled = True
        End If

        diag.write("skip_assoc_CheckedChanged: " & Me.GroupBox1.Enabled.ToString, "INFO", False)

    End Sub

    Private Sub skip_lang_CheckedChanged(sender As Object, e As EventArgs) Handles skip_lang.CheckedChanged

        If sender.Checked = True Then
            Me.groupBox_lang.Enabled = False
        Else
            Me.groupBox_lang.Enabled = True
        End If
        diag.write("skip_lang_CheckedChanged " & Me.groupBox_lang.Enabled.ToString, "INFO", False)

    End Sub

    ''' <summary>
    ''' Opens Explorer at the label's text when it names an existing directory; the quotes keep a
    ''' path with spaces as one argument. The path handlers below work the same way.
    ''' </summary>
    Private Sub a3InstPath_Click(sender As Object, e As EventArgs) Handles a3InstPath.Click

        If My.Computer.FileSystem.DirectoryExists(sender.text) Then
            diag.write("explore " + sender.text, "INFO", False)
            Process.Start("explorer.exe", """" & CStr(sender.text) & """")
        End If

    End Sub

    Private Sub a3TInstPath_Click(sender As Object, e As EventArgs) Handles a3TInstPath.Click

        If My.Computer.FileSystem.DirectoryExists(sender.text) Then
            diag.write("explore " + sender.text, "INFO", False)
            Process.Start("explorer.exe", """" & CStr(sender.text) & """")
        End If

    End Sub

    Private Sub pathToP_Click(sender As Object, e As EventArgs) Handles pathToP.Click

        If My.Computer.FileSystem.DirectoryExists(sender.text) Then
            diag.write("explore " + sender.text, "INFO", False)
            Process.Start("explorer.exe", """" & CStr(sender.text) & """")
        End If

    End Sub

    Private Sub PathToPoseidon_Click(sender As Object, e As EventArgs) Handles PathToPoseidon.Click

        If My.Computer.FileSystem.DirectoryExists(sender.text) Then
            diag.write("explore " + sender.text, "INFO", False)
            Process.Start("explorer.exe", """" & CStr(sender.text) & """")
        End If

    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click

        If My.Computer.FileSystem.DirectoryExists(sender.text) Then
            diag.write("explore " + sender.text, "INFO", False)
            Process.Start("explorer.exe", """" & CStr(sender.text) & """")
        End If

    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click

        If My.Computer.FileSystem.DirectoryExists(sender.text) Then
            diag.write("explore " + sender.text, "INFO", False)
            Process.Start("explorer.exe", """" & CStr(sender.text) & """")
        End If

    End Sub

    Private Sub Label7_Click(sender As Object, e As EventArgs) Handles Label7.Click

        If My.Computer.FileSystem.DirectoryExists(sender.text) Then
            diag.write("explore " + sender.text, "INFO", False)
            Process.Start("explorer.exe", """" & CStr(sender.text) & """")
        End If

    End Sub

    Private Sub Label13_Click(sender As Object, e As EventArgs) Handles Label13.Click

        AboutBox1.ShowDialog()

    End Sub

    Private Sub btn_update_Click(sender As Object, e As EventArgs) Handles btn_update.Click

        diag_update.ShowDialog()

    End Sub

    ''' <summary>
    ''' Re-runs init, which repeats the network version check and every registry and disk read.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.init()
    End Sub

    ''' <summary>
    ''' Unlike the other path labels, this opens Explorer with the label text as it stands, without
    ''' checking that the directory exists.
    ''' </summary>
    Private Sub PathToMikero_Click(sender As Object, e As EventArgs) Handles PathToMikero.Click
        diag.write("explore " + sender.text, "INFO", False)
        Process.Start("explorer.exe", """" & CStr(sender.text) & """")
    End Sub
End Class
