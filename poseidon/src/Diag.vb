''' <summary>
''' Opens a separate console window for trace output and writes messages to it, all gated on
''' env.vars.trivialDebug. Load must run first: it allocates the console, sizes it and prints an
''' application-info header before the trace begins. write then prints each message, prefixed with
''' its type tag unless the type is "NONE". Unload frees the console and clears the shared flag,
''' which silences any later write calls.
''' </summary>
Public Class diag
    <System.Runtime.InteropServices.DllImport("kernel32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> _
    Private Shared Function AllocConsole() As Boolean
    End Function

    Public Shared Sub Load()
        If env.vars.trivialDebug = True Then
            'Open a new konsole
            AllocConsole()
            'Define the base title
            Console.Title = "stdout Poseidon.dll"

            ' The buffer is enlarged before the window because a console window may not be larger
            ' than its buffer, so the window growth below relies on this order.
            Console.BufferHeight = Console.BufferHeight * 2
            Console.BufferWidth = Console.BufferWidth * 2

            ' The window is doubled only as far as the display allows; a larger size would throw.
            Console.WindowHeight = Math.Min(Console.WindowHeight * 2, Console.LargestWindowHeight)
            Console.WindowWidth = Math.Min(Console.WindowWidth * 2, Console.LargestWindowWidth)

            Console.TreatControlCAsInput = False


            'Reset colors, we don't want a black console ;)
            Console.ResetColor()

            'Some basic data
            write("== Application info ==", "NONE")
            write("ProductName: " + vbCrLf + "  " + My.Application.Info.ProductName.ToString, "NONE")
            write("AssemblyName: " + vbCrLf + "  " + My.Application.Info.AssemblyName.ToString, "NONE")
            write("Version: " + vbCrLf + "  " + My.Application.Info.Version.ToString, "NONE")
            write("LoadedAssemblies: " + vbCrLf + "  " + My.Application.Info.LoadedAssemblies.ToString, "NONE")
            write("Mapped Phy Memory: " + vbCrLf + "  " + My.Application.Info.WorkingSet.ToString, "NONE")
            write("DefaultFileLogWriter" + vbCrLf + "  " + My.Application.Log.DefaultFileLogWriter.ToString, "NONE")
            write("===========================", "NONE")
            write("StackTrace" + vbCrLf + My.Application.Info.StackTrace.ToString, "NONE")
            write("===========================", "NONE")
            write("TraceSource" + vbCrLf + My.Application.Log.TraceSource.ToString, "NONE")
            write("", "NONE")
            write("", "NONE")
            write("== Begin of trace ==", "NONE")

        End If
    End Sub

    Public Declare Function AttachConsole Lib "kernel32.dll" (ByVal dwProcessId As Integer) As Boolean
    Public Declare Function FreeConsole Lib "kernel32.dll" () As Boolean

    Public Shared Sub Unload()
        If env.vars.trivialDebug = True Then
            'Free the attached console
            Console.WriteLine("")
            FreeConsole()
            ' Clearing the flag after freeing the console makes later write and Unload calls do
            ' nothing instead of writing to a console that no longer exists.
            env.vars.trivialDebug = False
        End If
    End Sub

    Public Shared Sub write(ByVal content As String, Optional ByVal type As String = "INFO", Optional ByVal writeToFile As Boolean = False)
        If env.vars.trivialDebug = True Then
            ' Messages reach the console only when writeToFile is False; with True this method
            ' prints nothing.
            If writeToFile = False Then

                ' With type "WARN" and content "x" the printed line is "[WARN] x"; with "NONE" it
                ' is just "x".
                If type = "NONE" Then
                    Console.WriteLine(content)
                Else
                    Console.WriteLine("[" + type + "] " + content)
                End If
            End If
        End If
    End Sub

End Class
