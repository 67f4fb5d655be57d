Imports Microsoft.Win32

''' <summary>poseidon.dll's calls that the example program reaches, and the purge rules.</summary>
Public Class LibraryTests

    <Fact>
    Public Sub PurgeAllRemovesCachePatternsAndSettingsOnlyWhenAsked()
        Dim folder = ToolsFolder.Make()
        ' The first three names match cache patterns (.cache, .pyc, .DS_Store), the next two are
        ' settings under data, and keep.py matches none; the asserts below list presence in this
        ' order.
        Dim files = {"Data/Packages/a.cache", "Extra/b.pyc", "Extra/.DS_Store", "data/Settings/user.sublime-settings", "data/Installed Packages/p.zip", "Extra/keep.py"}
        For Each name In files
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(folder, name)))
            File.WriteAllText(Path.Combine(folder, name), "x")
        Next

        ' With True the settings stay: only the three cache files go, giving presence False,
        ' False, False, True, True, True.
        poseidon.main.purgeAll(True)
        Assert.Equal({False, False, False, True, True, True}, files.Select(Function(name) File.Exists(Path.Combine(folder, name))))

        ' With False the settings folders themselves are removed, yet keep.py still survives.
        poseidon.main.purgeAll(False)
        Assert.False(Directory.Exists(Path.Combine(folder, "data/Settings")))
        Assert.False(Directory.Exists(Path.Combine(folder, "data/Installed Packages")))
        Assert.True(File.Exists(Path.Combine(folder, "Extra/keep.py")))
    End Sub

    <Fact>
    Public Sub VersionHelpersCompareAgainstTheRegisteredVersion()
        Dim folder = ToolsFolder.Make()
        ' With nothing registered under HKCU and neither version file present, the current version
        ' is Undefined, an update counts as needed, and isUpToDate still holds.
        Assert.Equal("Undefined", poseidon.main.getCurrentVersion())
        Assert.True(poseidon.main.isUpdateNeeded("1.0.32.5"))
        Assert.True(poseidon.main.isUpToDate())

        poseidon.main.writeRegistry("1.0.32.5")
        Assert.False(poseidon.main.isUpdateNeeded("1.0.32.5"))
        ' A value that differs from the registered one only by a trailing .0 still counts as
        ' needing an update.
        Assert.True(poseidon.main.isUpdateNeeded("1.0.32.5.0"))

        File.WriteAllText(Path.Combine(folder, "data/curr_version"), "1.0.32.6")
        Assert.False(poseidon.main.isUpToDate())
        ' Surrounding spaces in the version file, and below a trailing line feed in curr_version,
        ' do not break the match.
        File.WriteAllText(Path.Combine(folder, "version"), " 1.0.32.6 ")
        Assert.True(poseidon.main.isUpToDate())
        File.WriteAllText(Path.Combine(folder, "data/curr_version"), "1.0.32.6" & vbLf)
        Assert.True(poseidon.main.isUpToDate())
    End Sub

    <Fact>
    Public Sub RegisteredProgramPrefersGuiThenPathLowerCased()
        ToolsFolder.Make()
        Dim key = poseidon.env.vars.regNode
        Assert.Equal("", poseidon.main.ret_HKCU_key(key))

        ' With only path set, ret_HKCU_key returns it lower-cased; once gui is also set, gui wins,
        ' also lower-cased.
        Registry.CurrentUser.CreateSubKey(key).SetValue("path", "C:\Tools\Poseidon")
        Assert.Equal("c:\tools\poseidon", poseidon.main.ret_HKCU_key(key))

        Registry.CurrentUser.CreateSubKey(key).SetValue("gui", "Poseidon.EXE")
        Assert.Equal("poseidon.exe", poseidon.main.ret_HKCU_key(key))
    End Sub

    <Fact>
    Public Sub RunOtherOnAMissingFileShowsTheCriticalMessage()
        Dim folder = ToolsFolder.Make()
        Using answerer As New DialogAnswerer()
            poseidon.main.runOther(Path.Combine(folder, "missing.exe"))
            ' A missing program gives exactly one modal box, captioned Critical error, which the
            ' answerer closes with No.
            Assert.Equal({"Critical error"}, answerer.Captions)
        End Using
    End Sub

    <Fact>
    Public Sub DiagWriteTagsTypesAndIsSilentAfterUnload()
        ' Console output goes to a StringWriter and is restored in Finally even if a write throws.
        Dim out As New StringWriter()
        Dim stdout = Console.Out
        Console.SetOut(out)
        Try
            poseidon.diag.write("tagged")
            poseidon.diag.write("bare", "NONE")
            poseidon.diag.write("typed", "SYSTEM")
            poseidon.diag.Unload()
            poseidon.diag.write("after unload")
        Finally
            Console.SetOut(stdout)
            ' trivialDebug is set back to True so later tests do not depend on the state Unload
            ' left.
            poseidon.env.vars.trivialDebug = True
        End Try
        ' The expected text ends with two line breaks after the SYSTEM line and holds nothing of
        ' the message written after Unload.
        Assert.Equal(String.Join(Environment.NewLine, "[INFO] tagged", "bare", "[SYSTEM] typed", "", ""), out.ToString())
    End Sub

End Class
