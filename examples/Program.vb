''' <summary>
''' The library's one example: reaches the calls of poseidon.dll that the installer does not. Run it
''' from a tools folder as: example.exe VERSION PROGRAM KEEP_SETTINGS
''' (for instance: example.exe 1.0.32.5 poseidon.exe True, as the README runs it).
''' </summary>
Module Program

    Sub Main(ByVal args As String())
        poseidon.diag.Load()
        poseidon.main.printArma()
        Console.WriteLine("Update needed for " & args(0) & ": " & poseidon.main.isUpdateNeeded(args(0)))
        Console.WriteLine("Registered program: " & poseidon.main.ret_HKCU_key(poseidon.env.vars.regNode))
        poseidon.main.runOther(args(1))
        poseidon.main.purgeAll(CBool(args(2)))
        poseidon.diag.Unload()
    End Sub

End Module
