Imports System.Drawing
Imports Microsoft.Win32

''' <summary>The Register job (btn_validate) and the rules it rests on in poseidon.main.</summary>
Public Class RegisterTests

    ''' <summary>
    ''' The eleven extensions the Register job associates; the test checks each one afterwards and
    ''' deletes their keys at the end.
    ''' </summary>
    Private Shared ReadOnly types As String() = {".sqm", ".sqf", ".sqs", ".ext", ".cpp", ".hpp", ".h", ".cfg", ".xml", ".rpt", ".bio2s"}

    <Fact>
    Public Sub RegisterDoesTheWholeJob()
        Dim folder = ToolsFolder.Make()
        ' Cache-pattern files in three folders plus keep.txt, which must be the only file left in
        ' Extra after Register.
        For Each name In {"Data/Packages/Poseidon/a.cache", "Extra/b.pyc", "Extra/.DS_Store", "Docs & Licences/c.DS_Store", "Extra/keep.txt"}
            File.WriteAllText(Path.Combine(folder, name), "x")
        Next
        ' A running copy of poseidon.exe makes Register ask Terminate?; answered Yes, it ends,
        ' which WaitForExit below checks.
        Dim editor = Process.Start(New ProcessStartInfo(Path.Combine(folder, "poseidon.exe")) With {.UseShellExecute = False})
        ' startEditor answers the final INSTALLATION DONE OR UPDATED box: No on the first run, Yes
        ' on the refresh, which starts the editor again.
        Dim startEditor = DialogResult.No
        ' Terminate? gets Yes, the done box gets startEditor, and every other box, such as Update
        ' and Success, gets OK.
        Dim answer = Function(caption As String) If(caption = "Terminate?", DialogResult.Yes,
                                                    If(caption = "INSTALLATION DONE OR UPDATED", startEditor, DialogResult.OK))
        Using answerer As New DialogAnswerer(answer), window As New install.main
            window.Show()
            Dim register = DirectCast(Find(window, "btn_validate"), Button)
            Dim skip = DirectCast(Find(window, "skip_assoc"), CheckBox)
            ' Ticking Skip file assoc disables GroupBox1 and unticking enables it; the order
            ' False, True, False checks both ways and leaves it unticked.
            For Each tick In {False, True, False}
                skip.Checked = tick
                Assert.Equal(Not tick, Find(window, "GroupBox1").Enabled)
            Next
            ' Every extension is ticked before registering, so all types get associated.
            DirectCast(Find(window, "btn_assoc_all"), Button).PerformClick()
            register.PerformClick()

            Assert.True(editor.WaitForExit(5000))
            ' Captions in order: the Update prompt, the Terminate? question, then the done box.
            Assert.Equal({"Update", "Terminate?", "INSTALLATION DONE OR UPDATED"}, answerer.Captions)
            ' Register writes the edition and version into the Statusbar.py package file.
            Assert.Contains("Standard Edition 1.0.32.5", File.ReadAllText(Path.Combine(folder, "Data/Packages/Poseidon/Statusbar.py")))
            Assert.All(types, Sub(type) Assert.True(poseidon.main.checkFileAssoc(type)))
            ' The open command has the exe and %l each quoted, followed by a trailing space, and
            ' is matched exactly.
            Assert.Equal("""" & folder & "\poseidon.exe"" ""%l"" ", Registry.GetValue("HKEY_CLASSES_ROOT\.sqf\shell\open\command", "", ""))
            Assert.Equal(folder & "\Extra\Icons\script.ico", Registry.GetValue("HKEY_CLASSES_ROOT\.sqf\DefaultIcon", "", ""))
            ' HKCU under regNode holds the version, the program name and the tools path.
            Assert.Equal({"1.0.32.5", "poseidon.exe", folder}, {"version", "gui", "path"}.Select(Function(name) Registry.GetValue(poseidon.env.vars.regNodeFull, name, "")))
            ' Every cache-pattern file is removed while keep.txt stays, and Docs & Licences loses
            ' its c.DS_Store and ends empty.
            Assert.Equal({"keep.txt"}, Directory.GetFiles(Path.Combine(folder, "Extra")).Select(AddressOf Path.GetFileName))
            Assert.Empty(Directory.GetFiles(Path.Combine(folder, "Docs & Licences")))
            Assert.False(File.Exists(Path.Combine(folder, "Data/Packages/Poseidon/a.cache")))
            Assert.True(File.Exists(Path.Combine(folder, "install.lst")))
            Assert.Equal("1.0.32.5", File.ReadAllText(Path.Combine(folder, "version")))
            ' After Register the .sqm box is DarkGreen, marking an existing association, and the
            ' button reads Refresh.
            Assert.Equal(Color.DarkGreen, Find(window, "sqm").ForeColor)
            Assert.Equal("Refresh", register.Text)

            ' The refresh ticked "Skip file assoc": unticked types then stay associated.
            Assert.True(skip.Checked)
            ' Second run: btn_assoc_all is clicked again and the refresh is answered Yes, so the
            ' editor starts.
            DirectCast(Find(window, "btn_assoc_all"), Button).PerformClick()
            startEditor = DialogResult.Yes
            register.PerformClick()

            ' Skip(3) drops the first run's captions; the refresh shows Success, then the done
            ' box.
            Assert.Equal({"Success", "INSTALLATION DONE OR UPDATED"}, answerer.Captions.Skip(3))
            Assert.All(types, Sub(type) Assert.True(poseidon.main.checkFileAssoc(type)))
            ' Answering Yes to the done box closed and disposed the installer window.
            Assert.True(window.IsDisposed)
        End Using
        ' Exactly one poseidon process remains, the one the refresh started; it is killed so later
        ' tests begin without it.
        Dim started = Process.GetProcessesByName("poseidon").Single()
        started.Kill()
        ' Two started lines: one for the process this test launched, one for the launch after the
        ' refresh.
        Assert.Equal({"started", "started"}, File.ReadAllLines(Path.Combine(folder, "poseidon.log")))
        For Each type In types
            ' False lets a missing key pass without an exception.
            Registry.ClassesRoot.DeleteSubKeyTree(type, False)
        Next
    End Sub

    <Fact>
    Public Sub AssociationIsWrittenForCheckedAndRemovedForUncheckedGreenOnly()
        Dim folder = ToolsFolder.Make()
        ' checked is ticked and not yet associated, green is associated, unticked and DarkGreen,
        ' and red is associated, unticked and DarkRed.
        Using checked As New CheckBox With {.Text = ".tst1", .Checked = True},
              green As New CheckBox With {.Text = ".tst2", .ForeColor = Color.DarkGreen},
              red As New CheckBox With {.Text = ".tst3", .ForeColor = Color.DarkRed}
            For Each box In {green, red}
                Registry.ClassesRoot.CreateSubKey(box.Text).SetValue("", "BIStudio Script")
            Next

            ' The asserts below show that a ticked box gets the association, an unticked DarkGreen
            ' one loses its key, and an unticked DarkRed one is left alone.
            For Each box In {checked, green, red}
                poseidon.main.makeFileAssoc(box)
            Next

            Assert.Equal("BIStudio Script", Registry.GetValue("HKEY_CLASSES_ROOT\.tst1", "", ""))
            Assert.Equal("""" & folder & "\poseidon.exe"" ""%l"" ", Registry.GetValue("HKEY_CLASSES_ROOT\.tst1\shell\open\command", "", ""))
            Assert.Null(Registry.ClassesRoot.OpenSubKey(".tst2"))
            Assert.True(poseidon.main.checkFileAssoc(".tst3"))
            Registry.ClassesRoot.DeleteSubKeyTree(".tst1")
            Registry.ClassesRoot.DeleteSubKeyTree(".tst3")
        End Using
    End Sub

    <Fact>
    Public Sub OnlyTheBIStudioScriptValueCountsAsAssociated()
        ' Only a default value of BIStudio Script counts: txtfile and a missing key both give
        ' False.
        Registry.ClassesRoot.CreateSubKey(".tst4").SetValue("", "txtfile")
        Assert.False(poseidon.main.checkFileAssoc(".tst4"))
        Assert.False(poseidon.main.checkFileAssoc(".tst5"))
        Registry.ClassesRoot.CreateSubKey(".tst4").SetValue("", "BIStudio Script")
        Assert.True(poseidon.main.checkFileAssoc(".tst4"))
        Registry.ClassesRoot.DeleteSubKeyTree(".tst4")
    End Sub

    <Fact>
    Public Sub InstallListHasFullPathCommaSizeLines()
        Dim folder = ToolsFolder.Make()
        File.WriteAllText(Path.Combine(folder, "Extra/five.txt"), "12345")
        poseidon.main.listFiles()
        ' Lines are split on CrLf with empties dropped, so a final line break adds no line.
        Dim lines = File.ReadAllText(Path.Combine(folder, "install.lst")).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Each line is the full path, a comma, then the size in bytes; five.txt holds 5.
        Assert.Contains(Path.Combine(folder, "Extra/five.txt") & ",5", lines)
        ' The count is taken after install.lst exists, so the list has one line per file in the
        ' folder, install.lst included.
        Assert.Equal(Directory.GetFiles(folder, "*", SearchOption.AllDirectories).Length, lines.Length)
    End Sub

End Class
