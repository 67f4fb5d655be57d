Imports System.Drawing
Imports System.Threading

''' <summary>The installer window's start check, status and path labels (install.main).</summary>
Public Class WindowTests

    <Fact>
    Public Sub StartCheckStopsTheWindowWithOneMessageAMissingItem()
        ' Without complete, none of the required folders or program files exist.
        ToolsFolder.Make(complete:=False)
        Using answerer As New DialogAnswerer(), window As New install.main
            window.Show()
            ' DoEvents pumps pending messages, so the start check and the answerer's timer have
            ' run before the asserts.
            Application.DoEvents()
            ' One Critical error box per missing item, six in all, after which the window is
            ' hidden.
            Assert.Equal(Enumerable.Repeat("Critical error", 6), answerer.Captions)
            Assert.False(window.Visible)
        End Using

        ToolsFolder.Make()
        Using answerer As New DialogAnswerer()
            ' With a complete folder, mandatory returns True and opens no box.
            Assert.True(poseidon.main.mandatory())
            Assert.Empty(answerer.Captions)
        End Using

        ' The tools folder checked is the program's own (here poseidon.dll's: the test host has no entry program), whatever the working directory.
        Directory.SetCurrentDirectory(Path.GetTempPath())
        ' Re-running env.vars' static initialiser recomputes poseidonPath from the assembly's
        ' folder, not from the current directory.
        GetType(poseidon.env.vars).TypeInitializer.Invoke(Nothing, Nothing)
        Assert.Equal(Path.GetDirectoryName(GetType(poseidon.main).Assembly.Location), poseidon.env.vars.poseidonPath)
    End Sub

    <Fact>
    Public Sub InitShowsRegisteredVersionAgainstBuiltInAndCache()
        Dim folder = ToolsFolder.Make()
        ' Cache files of 2000 and 1000 bytes total 3000, shown as "3 kb (2 files)".
        File.WriteAllBytes(Path.Combine(folder, "Data/Packages/Poseidon/a.cache"), New Byte(1999) {})
        File.WriteAllBytes(Path.Combine(folder, "Extra/b.pyc"), New Byte(999) {})
        poseidon.main.writeRegistry("1.0.32.5")
        Using answerer As New DialogAnswerer(), window As New install.main
            window.init()
            ' Label8 shows the built-in version; Label7 and Label5 are DarkGreen while the
            ' registered version equals it.
            Assert.Equal("1.0.32.5", Find(window, "Label8").Text)
            Assert.Equal(Color.DarkGreen, Find(window, "Label7").ForeColor)
            Assert.Equal(Color.DarkGreen, Find(window, "Label5").ForeColor)
            ' Label6 shows the tools folder path.
            Assert.Equal(folder, Find(window, "Label6").Text)
            Assert.Equal("3 kb (2 files)", Find(window, "Label10").Text)
            Assert.Equal("Your version is up to date", Find(window, "Label12").Text)

            poseidon.main.writeRegistry("1.0.31")
            File.WriteAllText(Path.Combine(folder, "version"), "1.0.31")
            window.init()
            Assert.Equal("1.0.31", Find(window, "Label7").Text)
            Assert.Equal(Color.DarkRed, Find(window, "Label7").ForeColor)
            Assert.Equal("A new version has been released", Find(window, "Label12").Text)
            ' Only this second init opened the Update box; the first, with equal versions, opened
            ' none.
            Assert.Equal({"Update"}, answerer.Captions)

            ' A server slower than a tenth of a second is still read; one out of reach shows as no network.
            Dim server As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            server.Start()
            Dim proxy = Net.WebRequest.DefaultWebProxy
            ' The default proxy is pointed at the local listener, so the version download reaches
            ' it.
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & DirectCast(server.LocalEndpoint, Net.IPEndPoint).Port)
            Try
                Tasks.Task.Run(Sub()
                                   Using client = server.AcceptTcpClient(), stream = client.GetStream()
                                       stream.Read(New Byte(4095) {}, 0, 4096)
                                       ' The reply comes 300 ms after the request, past a tenth of
                                       ' a second, and its body, 1.0.31, matches the installed
                                       ' version, hence up to date.
                                       Thread.Sleep(300)
                                       Dim reply = System.Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & vbCrLf & "1.0.31")
                                       stream.Write(reply, 0, reply.Length)
                                   End Using
                               End Sub)
                window.init()
                Assert.Equal("Your version is up to date", Find(window, "Label12").Text)
                ' With the listener stopped, the download fails: Label11 shows ":/" and Label7
                ' keeps the registered 1.0.31.
                server.Stop()
                window.init()
                Assert.Equal(":/", Find(window, "Label11").Text)
                Assert.Equal("1.0.31", Find(window, "Label7").Text)
            Finally
                ' Stop runs again here in case an assert threw before the first one.
                Net.WebRequest.DefaultWebProxy = proxy
                server.Stop()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SettingsIniIsReadThroughKernel32()
        Dim folder = ToolsFolder.Make()
        ' Section and key names differ in case from the lookups, and P_DriveUser has spaces around
        ' it, yet both are found; the quotes around P:\work are dropped.
        File.WriteAllText(Path.Combine(folder, "settings.ini"), "[P_Drive]" & vbCrLf & " P_DriveUser = 1" & vbCrLf & "P_DrivePath=""P:\work""" & vbCrLf & "[thirdparty]" & vbCrLf & "poseidonPath=C:\tools" & vbCrLf)
        ' settings.ini is read from app233800Path, set here to the tools folder.
        poseidon.env.vars.app233800Path = folder
        Assert.Equal("P:\work", poseidon.main.readSettingsIniKey("p_drive", "P_DRIVEPATH"))
        Assert.Equal("P:\work", poseidon.main.getPDrivePath())
        ' The integer form returns the number 1, not text.
        Assert.Equal(1, poseidon.main.readSettingsIniKey("P_Drive", "P_DriveUser", "integer"))
        Assert.Equal("C:\tools", poseidon.main.readSettingsIniKey("thirdparty", "poseidonPath"))
        ' A missing key and a missing section both give an empty string.
        Assert.Equal("", poseidon.main.readSettingsIniKey("thirdparty", "missing"))
        Assert.Equal("", poseidon.main.readSettingsIniKey("missing", "poseidonPath"))
    End Sub

    <Fact>
    Public Sub PathLabelOpensExplorerOnlyForAnExistingFolder()
        Dim folder = ToolsFolder.Make()
        Dim log = Path.Combine(folder, "explorer.log")
        Using window As New install.main
            Dim label = Find(window, "Label6")
            ' OnClick is protected, so reflection raises the label's Click as a user click would.
            Dim click = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

            ' The first click names a folder that does not exist and must open nothing; the second
            ' names Extra.
            label.Text = Path.Combine(folder, "missing")
            click.Invoke(label, {EventArgs.Empty})
            label.Text = Path.Combine(folder, "Extra")
            click.Invoke(label, {EventArgs.Empty})
            ' Polls 50 times at 100 ms, five seconds in all, for explorer.log to appear.
            For i = 1 To 50
                If File.Exists(log) Then Exit For
                Thread.Sleep(100)
            Next
            ' A single line, for Extra, shows that the missing folder opened nothing.
            Assert.Equal({Path.Combine(folder, "Extra")}, File.ReadAllLines(log))
        End Using
    End Sub

    <Fact>
    Public Sub QuestionMarkOpensAboutWithProductAndVersionAndOKClosesIt()
        ToolsFolder.Make()
        Dim shown As IEnumerable(Of String) = Nothing
        Dim closedBy = DialogResult.None
        ' Runs when the answerer finds the modal About box: it captures the control texts, clicks
        ' the AcceptButton, records the resulting DialogResult and answers Cancel.
        Dim answer = Function(caption As String)
                         Dim about = Application.OpenForms.OfType(Of install.AboutBox1)().Single()
                         shown = about.Controls.Cast(Of Control).Select(Function(c) c.Text).ToList()
                         ' OKButton_Click only calls Close, which on a modal form sets
                         ' DialogResult to Cancel, the value closedBy must hold.
                         about.AcceptButton.PerformClick()
                         closedBy = about.DialogResult
                         Return DialogResult.Cancel
                     End Function
        Using answerer As New DialogAnswerer(answer), window As New install.main
            ' Clicking Label13 opens AboutBox1 modally.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Find(window, "Label13"), {EventArgs.Empty})
            ' The caption is "About " plus the application title.
            Assert.Equal({"About install"}, answerer.Captions)
        End Using
        ' The captured texts include the product name and the four-part version.
        Assert.Contains("Poseidon Tools", shown)
        Assert.Contains("Version 1.0.32.5", shown)
        Assert.Equal(DialogResult.Cancel, closedBy)
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        ToolsFolder.Make()
        Using answerer As New DialogAnswerer(), window As New install.main
            window.Show()
            ' btn_cancel closes the window, which also disposes it.
            DirectCast(Find(window, "btn_cancel"), Button).PerformClick()
            Assert.True(window.IsDisposed)
        End Using
    End Sub

End Class
