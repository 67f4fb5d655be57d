Namespace env
Public Class vars
    Public Const biki = "https://community.bistudio.com/wiki/Poseidon_Tools"
    Public Const url = "http://tools.example"

    Public Const regNode = "SOFTWARE\Bohemia Interactive\Poseidon Tools"
    Public Const regNodeFull = "HKEY_CURRENT_USER\SOFTWARE\Bohemia Interactive\Poseidon Tools"

    Public Const masterFileType = "BIStudio Script"

    ''' <summary>
    ''' Read once from the running program's own folder, whatever the working directory; the paths
    ''' below derive from it in declaration order, so it must stay first.
    ''' </summary>
    Public Shared poseidonPath As String = My.Application.Info.DirectoryPath
    Public Shared poseidonExePath As String = poseidonPath + "\poseidon.exe"
    Public Shared poseidonIcoPath As String = poseidonPath + "\Extra\Icons"

    ''' <summary>
    ''' These two end with a backslash so file names can be appended directly.
    ''' </summary>
    Public Shared BinPath As String = poseidonPath + "\Data\Packages\Bin\"
    Public Shared menusPath As String = poseidonPath + "\Data\Packages\BIS_Common\menus\"

    Public Shared trivialDebug As Boolean = True

    Public Shared app233800Path As String = ""
    Public Shared app107410Path As String = ""
    Public Shared pathToPDrive As String = ""
    Public Shared poseidonPathFromA3Tools As String = ""

    Public Shared mikeroPath As String = "C:\Program Files (x86)\Mikero\DePboTools\bin"

End Class

Public Class functions
    Public Declare Sub Sleep Lib "kernel32.dll" (ByVal Milliseconds As Integer)

End Class
End Namespace
