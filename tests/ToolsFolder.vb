Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Lays out a stand-in tools folder in a new temporary folder, makes it the current directory and
''' points poseidon.env.vars at it, as the installer sees the folder it is started from. The
''' registered values under HKCU are cleared.
''' </summary>
Friend Module ToolsFolder

    Public Function Make(Optional complete As Boolean = True) As String
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        If complete Then
            For Each name In {"Data/Packages/Poseidon", "data", "Docs & Licences", "Extra"}
                Directory.CreateDirectory(Path.Combine(folder, name))
            Next
            File.Copy(Path.Combine(AppContext.BaseDirectory, "../../../../stubs/out/poseidon.exe"), Path.Combine(folder, "poseidon.exe"))
            File.WriteAllText(Path.Combine(folder, "poseidon.dll"), "")
            File.WriteAllText(Path.Combine(folder, "restoreDefault.exe"), "")
        End If
        Directory.SetCurrentDirectory(folder)
        poseidon.env.vars.poseidonPath = folder
        poseidon.env.vars.poseidonExePath = folder & "\poseidon.exe"
        poseidon.env.vars.poseidonIcoPath = folder & "\Extra\Icons"
        poseidon.env.vars.menusPath = folder & "\Data\Packages\BIS_Common\menus\"
        Registry.CurrentUser.DeleteSubKeyTree(poseidon.env.vars.regNode, False)
        Return folder
    End Function

    ''' <summary>A control of the window by its name.</summary>
    Public Function Find(window As Form, name As String) As Control
        Return window.Controls.Find(name, True).Single()
    End Function

End Module
