' Shared helpers for installing and maintaining the program: they check that its required files
' and folders exist, start or end its processes, and read and write its per-user registry key,
' file associations and INI settings. Install paths all come from env.vars, and almost every step
' writes a line through diag.write. writeRegistry stores the version, executable name and folder
' that getCurrentVersion, isUpdateNeeded, getPath and ret_HKCU_key read back later, so their
' results depend on whether it has run. Cache counting and purging both scan the install folder
' recursively by extension. INI reads share one buffer field across calls.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports System.Environment


Public Class main

#Region "var & methods"


	Private Shared Result As MsgBoxResult
	Private Shared MessageBox, fileType As Object

	''' <summary>
	''' Holds the character count returned by the most recent GetPrivateProfileString call in
	''' readSettingsIniKey.
	''' </summary>
	Public Shared res As Integer

	Private Shared Property MessageBoxButtons
	Private Shared Property MessageBoxIcon

	''' <summary>
	''' AllocConsole gives the process a new console and AttachConsole joins an existing one. The
	''' Console.Write output of killPoseidon, listFiles and printArma needs a console for it to be
	''' seen.
	''' </summary>
	<DllImport("kernel32.dll", EntryPoint:="AllocConsole", CharSet:=CharSet.Auto, SetLastError:=True)>
	Private Shared Function AllocConsole() As Boolean
	End Function
	Public Declare Function AttachConsole Lib "kernel32.dll" (ByVal dwProcessId As Integer) As Boolean
	Public Declare Function FreeConsole Lib "kernel32.dll" () As Boolean

	<DllImport("kernel32.dll", EntryPoint:="GetPrivateProfileString", SetLastError:=True)>
	Public Shared Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String,
		 ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer,
		 ByVal lpFileName As String) As Integer
	End Function

	''' <summary>
	''' Shared buffer that receives every INI value. Its capacity of 500 is passed as nSize, so the
	''' API cuts longer values to fit, and each call overwrites what the last one left.
	''' </summary>
	Public Shared sb As New StringBuilder(500)

	Private Declare Function RegCreateKey Lib "advapi32.dll" Alias "RegCreateKeyA" _
	(ByVal hKey As Long, ByVal lpSubKey As String, ByVal phkResult As Long) As Long
	Private Declare Function RegCloseKey Lib "advapi32.dll" _
										 (ByVal hKey As Long) As Long
	Private Declare Function SHChangeNotify Lib "shell32.dll" _
	(ByVal wEventID As Long, ByVal uFlags As Long, _
	ByVal dwItem1 As String, ByVal dwItems As String) As Long

	' mandatory consistency check
	Public Shared Function mandatory() As Boolean
		' Starts True and is cleared by any missing item. Both loops run to the end, so every
		' missing file and folder gets its own message before the result is returned.
		Dim flag As Boolean = True
		Dim necessary_files() As String = New String() {env.vars.poseidonExePath, env.vars.poseidonPath & "\poseidon.dll", env.vars.poseidonPath & "\restoreDefault.exe"}
		Dim necessary_folders As String() = New String() {env.vars.poseidonPath & "\Data\Packages", env.vars.poseidonPath & "\Docs & Licences", env.vars.poseidonPath & "\Extra"}

		For Each sCurrentFile As String In necessary_files
			If (Not System.IO.File.Exists(sCurrentFile)) Then
				MsgBox("Cannot proceed, missing file: " & sCurrentFile, MsgBoxStyle.Critical, "Critical error")
				flag = False
			End If
		Next

		For Each sCurrentDirectory As String In necessary_folders
			If (Not System.IO.Directory.Exists(sCurrentDirectory)) Then
				MsgBox("Cannot proceed, missing folder: " & sCurrentDirectory, MsgBoxStyle.Critical, "Critical error")
				flag = False
			End If
		Next
		Return flag
	End Function

	' to check if poseidon is still running
	Public Shared Function killPoseidon() As Boolean
		Dim procList As String() = New String() {"poseidon", "poseidon.exe", "poseidonTools", "poseidonTools.exe"}
		Dim flag As Boolean = True
		' GetProcessesByName takes the name without ".exe", so this matches only processes
		' named exactly "poseidon". Each match is offered for termination separately, and a
		' "No" leaves that process running and makes the result False.
		Dim processes() As Process = Process.GetProcessesByName("poseidon")
		For Each proc As Process In processes
			Console.Write(proc.ProcessName)
			If MsgBox("Recommended action: terminate " & proc.ProcessName & "?",
					  MsgBoxStyle.YesNo, "Terminate?") =
				MsgBoxResult.Yes Then

				' Kill asks the process to end and returns without waiting for it to exit.
				proc.Kill()
			Else
				flag = False
			End If

		Next
		Return flag
	End Function

	Public Shared Function runPoseidon() As Boolean
		Dim answer As MsgBoxResult = MsgBox("Do you want to start Poseidon now?", MsgBoxStyle.YesNo, "INSTALLATION DONE OR UPDATED")

		If answer = MsgBoxResult.Yes Then
			' Process.Start is given the stored executable path, and the returned Process is only
			' used for the log line.
			Dim proc As Process = Process.Start(env.vars.poseidonExePath)
			diag.write("Function runPoseidon() = " & proc.ToString, "INFO", False)
			Return True
		Else
			Return False
		End If
	End Function

	' new forked process for start poseidon
	Public Shared Sub runOther(ByVal applicationExePath As String)
		Dim procInfo As New ProcessStartInfo
		If File.Exists(applicationExePath) Then
			' The program is started with no arguments. If the file is missing, a message box is
			' shown and the event is logged, but no exception is thrown.
			procInfo.Arguments = ""
			procInfo.FileName = applicationExePath
			diag.write(applicationExePath, "INFO", False)
			Dim proc As Process = Process.Start(procInfo)
			diag.write("Sub runOther(ByVal applicationExePath As String): " & proc.ToString, "INFO", False)
		Else
			MsgBox("Cannot proceed: " & applicationExePath & " executable is missing", MsgBoxStyle.Critical, "Critical error")
			diag.write("Sub runOther(ByVal applicationExePath As String): Cannot proceed: " & applicationExePath & " executable is missing", "INFO", False)
		End If
	End Sub

	' returns registry path for Poseidon
	Public Shared Function getPath() As String
		Dim igPath As String = String.Empty
		' Reading with a Nothing default first tells an absent key or value apart from a
		' stored empty string. Only when neither exists does the program's folder stand in.
		If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Bohemia Interactive\Poseidon Tools",
										 "path",
										 Nothing) IsNot Nothing Then
			' The key and value are now known to exist, so the stored object is converted to
			' String here. A stored empty string comes back as "" instead of falling back to the
			' program folder.
			igPath =
				My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Bohemia Interactive\Poseidon Tools",
											  "path",
											  "")
		Else
			' returning the program's folder if path do not exist in registry
			igPath = env.vars.poseidonPath
		End If
		diag.write("Function getPath() As String = " & igPath, "INFO", False)
		Return igPath
	End Function

	' returns registry value for Poseidon version
	Public Shared Function getCurrentVersion() As String
		Dim verString As String = String.Empty
		If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Bohemia Interactive\Poseidon Tools",
										 "version",
										 Nothing) IsNot Nothing Then
			verString =
				My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Bohemia Interactive\Poseidon Tools",
												"version",
												"")
		Else
			' "Undefined" is returned when no version has been stored. It differs from any real
			' target version, so isUpdateNeeded then reports True.
			verString = "Undefined"
		End If
		diag.write("Function getCurrentVersion() As String = " & verString, "INFO", False)
		Return verString
	End Function

	' check for update
	Public Shared Function isUpdateNeeded(ByVal targetVersion As String) As Boolean
		Dim flag As Boolean = False
		Dim currentVersion As String = getCurrentVersion()
		' Plain string inequality with no ordering. For example, "1.2" against "1.10" gives True
		' just as an older version would, and only an exact match gives False.
		If currentVersion <> targetVersion Then flag = True
		Return flag
	End Function

	' get total cache filesize
	Public Shared Function getCacheSize() As Integer
		' Sizes of the .cache and .pyc files under getPath are summed into an Integer. A total
		' above Integer.MaxValue (about 2 GB) raises an OverflowException.
		Dim totalBytes As Integer = 0
		'by file extension
		For Each fi In My.Computer.FileSystem.GetFiles(getPath, FileIO.SearchOption.SearchAllSubDirectories, "*.cache")
			totalBytes += My.Computer.FileSystem.GetFileInfo(fi).Length
		Next
		For Each fi In My.Computer.FileSystem.GetFiles(getPath, FileIO.SearchOption.SearchAllSubDirectories, "*.pyc")
			totalBytes += My.Computer.FileSystem.GetFileInfo(fi).Length
		Next
		diag.write("getCacheSize() As Integer = " & totalBytes.ToString, "INFO", False)
		Return totalBytes
	End Function

	'get cache files count
	Public Shared Function getCacheFilesCount() As Integer
		Dim AllFiles As Integer = 0
		' Counts the same two extensions that getCacheSize sums. It scans the folder from getPath,
		' while the purge subs scan env.vars.poseidonPath, so the two can differ when the registry
		' path points elsewhere.
		AllFiles = My.Computer.FileSystem.GetFiles(getPath, FileIO.SearchOption.SearchAllSubDirectories, "*.pyc").Count
		AllFiles = AllFiles + My.Computer.FileSystem.GetFiles(getPath, FileIO.SearchOption.SearchAllSubDirectories, "*.cache").Count
		diag.write("Function getCacheFilesCount() As Integer = " & AllFiles.ToString, "INFO", False)
		Return AllFiles
	End Function

	' check file association
	Public Shared Function checkFileAssoc(ByVal fileType As String) As Boolean
		' The default value of the extension key holds the name of its file type. GetValue returns
		' "none" when that value is absent, and Nothing when the key itself is missing. Neither
		' equals the expected type name, so both give False.
		Dim assocString As Object = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\" + fileType, "", "none")
		If assocString = "BIStudio Script" Then
			diag.write("Function checkFileAssoc(" & fileType & " As String) As Boolean = TRUE", "INFO", False)
			Return True
		Else
			diag.write("Function checkFileAssoc(" & fileType & " As String) As Boolean = FALSE", "INFO", False)
			Return False
		End If
	End Function

	' Byte converter
	Public Shared Function byteToKiloByte(ByVal value As Integer) As Integer
		diag.write("Function byteToKiloByte(ByVal " & value & " As Integer) As Integer = " & value / 1000, "INFO", False)
		' The Double quotient is rounded back to Integer with banker's rounding. For example, 1500
		' gives 1.5, which becomes 2, and 2500 gives 2.5, which also becomes 2.
		Return value / 1000
	End Function

	''' <summary>
	''' fileType is late-bound and must expose Checked, text and ForeColor, as a check-box control
	''' does. Checked writes the association. Unchecked with a DarkGreen foreground removes the
	''' whole extension key. Any other state changes nothing.
	''' </summary>
	Public Shared Sub makeFileAssoc(ByVal fileType)
		diag.write("Sub makeFileAssoc(fileType As Object)", "INFO", False)
		If fileType.Checked = True Then
			' The extension key's default value names the file type that checkFileAssoc tests for.
			' It must match that string exactly, or the association reads as absent.
			My.Computer.Registry.ClassesRoot.CreateSubKey(fileType.text.ToString).SetValue("", "BIStudio Script", RegistryValueKind.String)
			' "%l" is passed on by the shell as the long path of the opened file. It and the
			' program's path are quoted so paths with spaces stay whole.
			My.Computer.Registry.ClassesRoot.CreateSubKey(fileType.text.ToString & "\shell\open\command").SetValue("", """" & env.vars.poseidonExePath & """ ""%l"" ", RegistryValueKind.String)

			If fileType.text.ToString = ".sqf" Then
				My.Computer.Registry.ClassesRoot.CreateSubKey(fileType.text.ToString & "\DefaultIcon").SetValue("", env.vars.poseidonIcoPath & "\script.ico", RegistryValueKind.String)
				Dim iconCache As String = ExpandEnvironmentVariables("%userprofile%\AppData\Local\IconCache.db")
				' Deleting the per-user icon cache makes the shell rebuild it, so the new .sqf
				' icon shows up without stale entries.
				If My.Computer.FileSystem.FileExists(iconCache) Then My.Computer.FileSystem.DeleteFile(iconCache)
			End If
		ElseIf fileType.ForeColor = Color.DarkGreen Then
			My.Computer.Registry.ClassesRoot.DeleteSubKeyTree(fileType.Text, False)
		End If
	End Sub

	Public Shared Sub writeRegistry(ByVal version As String)
		diag.write("Sub writeRegistry(ByVal version As String)", "INFO", False)
		' The key is created first, then the three values are written. getCurrentVersion, getPath
		' and ret_HKCU_key read these values back.
		My.Computer.Registry.CurrentUser.CreateSubKey("SOFTWARE\Bohemia Interactive\Poseidon Tools", RegistryKeyPermissionCheck.Default)
		My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Bohemia Interactive\Poseidon Tools", "version", version)
		My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Bohemia Interactive\Poseidon Tools", "gui", "poseidon.exe")
		My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Bohemia Interactive\Poseidon Tools", "path", env.vars.poseidonPath)
	End Sub

	' remove all CACHE files
	Public Shared Sub purgeCache(Optional ByVal bool As Boolean = False, Optional ByRef progressBar As Object = Nothing)
		diag.write("Sub purgeCache(Optional ByVal bool As Boolean = False, Optional ByRef progressBar As Object = Nothing)", "INFO", False)
		For Each f In My.Computer.FileSystem.GetFiles(env.vars.poseidonPath, FileIO.SearchOption.SearchAllSubDirectories, "*.cache")
			' Files are deleted for good, not sent to the recycle bin. Cancelling the error dialog
			' throws, which stops the loop and leaves the rest of the files in place.
			My.Computer.FileSystem.DeleteFile(f, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)
			If bool = True Then
				' Each deleted file adds 0.25 to the late-bound progress bar's value, so for
				' example eight files move it by 2. The bar is touched only when bool is True.
				progressBar.value += 0.25
			End If
			diag.write("removed: " & f, "FILE_OPERATION", False)
		Next
	End Sub

	' remove all DS_Store
	Public Shared Sub purgeDS_Store(Optional ByVal bool As Boolean = False, Optional ByRef progressBar As Object = Nothing)
		diag.write("Sub DS_Store(Optional ByVal bool As Boolean = False, Optional ByRef progressBar As Object = Nothing)", "INFO", False)
		diag.write("For OSx systems", "INFO", False)
		For Each f In My.Computer.FileSystem.GetFiles(env.vars.poseidonPath, FileIO.SearchOption.SearchAllSubDirectories, "*.DS_Store")
			My.Computer.FileSystem.DeleteFile(f, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)
			If bool = True Then
				progressBar.value += 0.25
			End If
			diag.write("removed: " & f, "FILE_OPERATION", False)
		Next
		diag.write("OSx system files removed", "INFO", False)
	End Sub

	' remove all .compiled
	Public Shared Sub purgeCompiled(Optional ByVal bool As Boolean = False, Optional ByRef progressBar As Object = Nothing)
		diag.write("Sub purgeCompiled(Optional ByVal bool As Boolean = False, Optional ByRef progressBar As Object = Nothing)", "INFO", False)
		For Each f In My.Computer.FileSystem.GetFiles(env.vars.poseidonPath, FileIO.SearchOption.SearchAllSubDirectories, "*.pyc")
			My.Computer.FileSystem.DeleteFile(f, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)
			If bool = True Then
				progressBar.value += 0.25
			End If
			diag.write("removed: " & f, "FILE_OPERATION", False)
		Next
	End Sub

	' remove all settings
	Public Shared Sub purgeSettings()
		diag.write("Sub purgeSettings()", "INFO", False)
		If Directory.Exists(env.vars.poseidonPath & "\data\Settings") Then
			My.Computer.FileSystem.DeleteDirectory(env.vars.poseidonPath & "\data\Settings", FileIO.DeleteDirectoryOption.DeleteAllContents)
		End If
		If Directory.Exists(env.vars.poseidonPath & "\data\Installed Packages") Then
			My.Computer.FileSystem.DeleteDirectory(env.vars.poseidonPath & "\data\Installed Packages", FileIO.DeleteDirectoryOption.DeleteAllContents)
		End If
	End Sub

	' clear all pyc (SL, except Settings)
	Public Shared Sub purgeAll(Optional ByVal keepSetting As Boolean = True)
		diag.write("Sub purgeAll(Optional ByVal keepSetting As Boolean = " & keepSetting.ToString & ")", "INFO", False)
		' Every purge here runs without a progress bar. Settings and installed packages are
		' removed only when keepSetting is False.
		Dim FALSE_NOPROGRESSBAR As Boolean = False
		purgeCache(FALSE_NOPROGRESSBAR)
		purgeCompiled(FALSE_NOPROGRESSBAR)
		If keepSetting = False Then purgeSettings()
		purgeDS_Store(FALSE_NOPROGRESSBAR)
	End Sub

	Public Shared Sub listFiles()
		diag.write("Sub listFiles()", "INFO", False)
		Console.Write("[")
		' Empties install.lst first, then appends one "path,length" line per file. The list file
		' already exists when the folder is scanned, so it appears in its own listing with its
		' length at that moment.
		My.Computer.FileSystem.WriteAllText(env.vars.poseidonPath & "\install.lst", "", False)
		For Each f In My.Computer.FileSystem.GetFiles(env.vars.poseidonPath, FileIO.SearchOption.SearchAllSubDirectories, "*")
			Console.Write(".")
			My.Computer.FileSystem.WriteAllText(env.vars.poseidonPath & "\install.lst", f, True)
			My.Computer.FileSystem.WriteAllText(env.vars.poseidonPath & "\install.lst", "," & My.Computer.FileSystem.GetFileInfo(f).Length, True)
			My.Computer.FileSystem.WriteAllText(env.vars.poseidonPath & "\install.lst", vbCrLf, True)
		Next
		Console.Write("] OK")
		Console.Write(vbCrLf)
	End Sub

	' return the path (string) for Arma 3
	Public Shared Function getArma3Path() As String
		' Starts from "UNDEFINED" and tries the 32-bit registry view of the key first, then the
		' native one. The first key that exists wins, and its MAIN value is returned, or "" if
		' that value is absent.
		diag.write("Function getArma3Path() As String", "INFO", False)
		Dim reg_string As String = "UNDEFINED"
		Dim check_reg As Object
		Dim reg_key As String = ""
		Try
			reg_key = "SOFTWARE\Wow6432Node\Bohemia Interactive\Arma 3"
			If (My.Computer.Registry.LocalMachine.OpenSubKey(reg_key) IsNot Nothing) Then
				diag.write(reg_key, "INFO", False)
				check_reg = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & reg_key, "MAIN", "")
				Return check_reg.ToString
			End If

			reg_key = "SOFTWARE\Bohemia Interactive\Arma 3"
			If (My.Computer.Registry.LocalMachine.OpenSubKey(reg_key) IsNot Nothing) Then
				check_reg = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & reg_key, "MAIN", "")
				diag.write(reg_key, "INFO", False)
				Return check_reg.ToString
			End If

			reg_key = "SOFTWARE\Wow6432Node\Bohemia Interactive\Arma 3"
			If (My.Computer.Registry.LocalMachine.OpenSubKey(reg_key) IsNot Nothing) Then
				check_reg = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & reg_key, "MAIN", "")
				diag.write(reg_key, "INFO", False)
				Return check_reg.ToString
			End If

			reg_key = "SOFTWARE\Bohemia Interactive\Arma 3"
			If (My.Computer.Registry.LocalMachine.OpenSubKey(reg_key) IsNot Nothing) Then
				check_reg = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & reg_key, "MAIN", "")
				diag.write(reg_key, "INFO", False)
				Return check_reg.ToString
			End If
		Finally
			' The Finally block also runs on each early Return inside the Try, so the END line is
			' logged on every path out of the method.
			diag.write("getArma3Path: END", "INFO", False)
			My.Computer.Registry.CurrentUser.Close()
		End Try

		Return reg_string
	End Function

	' return the path (string) for Arma 3 Tools
	Public Shared Function getArma3ToolsPath() As String
		Dim reg_string As String = "UNDEFINED"
		' Looked up in HKCU only. The result is "UNDEFINED" both when the key is missing and when
		' it has no Path value.
		Dim reg_key As String = "Software\bohemia interactive\arma 3 tools"
		Dim check_reg As Object

		If My.Computer.Registry.CurrentUser.OpenSubKey(reg_key) IsNot Nothing Then
			diag.write(reg_key, "INFO", False)
			check_reg = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & reg_key, "Path", "UNDEFINED")
			reg_string = check_reg.ToString
		End If
		diag.write("Function getArma3ToolsPath() As String = " & reg_string, "INFO", False)
		Return reg_string
	End Function

	' return the path (string) for P Drive
	Public Shared Function getPDrivePath() As String
		diag.write("Function getPDrivePath() As String", "INFO", False)
		Dim reg_string As String = "UNDEFINED"
		Dim check_reg As Object = main.readSettingsIniKey("P_Drive", "P_DriveUser")
		' A setting of "0" means the path is read from the HKCU registry key. Any other value,
		' including "" when the INI file is missing, means the path comes from P_DrivePath in the
		' INI. That read gives "" when the file is absent.
		If check_reg = "0" Then
			Try
				If My.Computer.Registry.CurrentUser.OpenSubKey("Software\bohemia interactive\P Drive") IsNot Nothing Then
					Dim path_reg As Object = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\bohemia interactive\P Drive", "Path", "UNDEFINED")
					reg_string = path_reg.ToString
				End If
			Finally
				My.Computer.Registry.CurrentUser.Close()
			End Try
		Else
			reg_string = main.readSettingsIniKey("P_Drive", "P_DrivePath")
		End If
		diag.write("getPDrivePath() As String =" & reg_string, "INFO", False)
		Return reg_string
	End Function

	' returns the value (variant:string default) from the settings.ini
	Public Shared Function readSettingsIniKey(ByVal appName As String, ByVal keyName As String, Optional ByVal returnType As String = "string")
		diag.write("readSettingsIniKey: appName='" & appName & "' keyName='" & keyName & "' returnType='" & returnType & "'", "INFO", False)
		' Returns "" when the folder or settings.ini is missing. The return type is Object, so
		' callers get either a String or an Integer.
		If My.Computer.FileSystem.DirectoryExists(env.vars.app233800Path) Then
			If My.Computer.FileSystem.FileExists(env.vars.app233800Path & "\settings.ini") Then
				Try
					res = GetPrivateProfileString(appName, keyName, "", sb, sb.Capacity, env.vars.app233800Path & "\settings.ini")
					' The missing-key default is "", which is not numeric. For example, "12" with
					' returnType "integer" gives 12, "abc" or a missing key gives 0, and without
					' "integer" the raw text comes back.
					If IsNumeric(sb.ToString()) Then
						If returnType = "integer" Then
							Return CInt(sb.ToString())
						Else
							Return sb.ToString()
						End If
					Else
						If returnType = "integer" Then
							Return 0
						Else
							Return sb.ToString()
						End If
					End If
				Catch err As ArgumentException
					Throw New ArgumentException("fnc.readIniKey: " & appName & "/" & keyName & " < Exception Occured")
				End Try
			Else
				Return ""
			End If
		Else
			Return ""
		End If
	End Function

	' check the current version with the release version
	Public Shared Function isUpToDate() As Boolean
		' Left at its default of 0 when the data\curr_version file is absent, so the method then
		' reports up to date.
		Dim flag As Integer
		If My.Computer.FileSystem.FileExists(env.vars.poseidonPath & "\data\curr_version") Then
			Dim release_ver_path As String = env.vars.poseidonPath & "\data\curr_version"
			Dim release_ver As String = My.Computer.FileSystem.ReadAllText(release_ver_path).Trim()

			Dim local_ver As String = getCurrentVersion().Trim()
			If My.Computer.FileSystem.FileExists(env.vars.poseidonPath & "\version") Then
				' A version file in the install folder takes priority over the version stored in
				' the registry.
				local_ver = My.Computer.FileSystem.ReadAllText(env.vars.poseidonPath & "\version").Trim()
			End If

			' Only equality matters here. Any nonzero CompareTo result, whether the release is
			' older or newer, counts as not up to date.
			flag = release_ver.CompareTo(local_ver)
			diag.write("local As String = " & local_ver, "SYSTEM", False)
			diag.write("release As String = " & release_ver, "SYSTEM", False)
			diag.write("CompareTo As Integer = " & flag, "SYSTEM", False)
		End If

		If flag = 0 Then
			diag.write("Function isUpToDate() As Boolean = TRUE", "INFO", False)
			Return True
		Else
			diag.write("Function isUpToDate() As Boolean = FALSE", "INFO", False)
			Return False
		End If
	End Function

	' armaPrint Function
	Public Shared Sub printArma()
		' Writes a fixed text banner to the console, one line per call.
		Console.WriteLine(". . . . .          .....   ..Z.MMMM.        ..8MMMM=.. ....        .         ..")
		Console.WriteLine(".         . . . . ..........8MMMMMMM..........MMMMMM........................... ")
		Console.WriteLine("..        . ..... ..:,.=8MMM.,MMMMMMM.........OMMMM............................ ")
		Console.WriteLine("..  .   . ..MMMMMMMMMMMMMMMMMMMMMMMMMMMM...MMMMMMMMMMM........~................ ")
		Console.WriteLine("... .............MM...MMMMMMMMMMMMMMMMMM.MMMMMMMMMMMMMM.....:...................")
		Console.WriteLine("... .  ..........MMI....MMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMM....................... ")
		Console.WriteLine("  ......=M~MMMMMM..M.......M..MMMMMMMMMMMMMMMMMMMMMMMMMM. .MM ...  .        ..  ")
		Console.WriteLine("    ......MMMMMMM...,.,,,.....MMMMMMMMMM:MMMMMMMMMMMMMMMMNMMMMMM.  .        :.  ")
		Console.WriteLine("  ..........DMMMMMMM=..........MMMMMMM ...MMMMMMMMMMMM ~MMMMMMMM.        .. ..  ")
		Console.WriteLine("    ........MMMMMMMMMM........OMMMMMMMM.  ,MMMMMMMMMM ..MMMMMMMMMMMMM=:~....    ")
		Console.WriteLine("    .......MMMMMMMMMMMMM......MMMMMMMMM.  MMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMM...OM.")
		Console.WriteLine(" ........MMMMMMMMMMMMMMM+...8MMMMMMMMM...MMMMMMMMMMMMMMMMMMMMMMMMMMMMM..   .....")
		Console.WriteLine(" . . ....MMM..MMMMMMMMMMMMMMMMMMMMMMM=..MMMMMMM...MMMMMMMMMMMMMMMMMMMM. ... ....")
		Console.WriteLine("  .......MMMMMMMMMMMMMMMMMMMMMM .MMMM...MMMMMM.. ...MMMMMMMMMMMM..MMMMMO.       ")
		Console.WriteLine("  ......8MM.8MMMMMMMMMMMMMMMMMM...MMMMM,MMMMM.......MMMMMMMMMMMMMMMMMMMM~.......")
		Console.WriteLine(". .... .8....MMMM.M.MMMMMM. MMM.....MMMMMMMM........ MMMMMMMMMMMMMMMMMM.........")
		Console.WriteLine(". ...........MMMM. MMMMM=...MMM......MMMMMM.  .   . .MMMMMMMMMMM~.MMMM..  .     ")
		Console.WriteLine(". ...........MMMM..MMMMMMMMMMMMMMM....MMM...... ... ..MMMMMMMM. .MMMM.. ... ...:")
		Console.WriteLine("  . .... ....OMM~..MMMMMI+ZMMMMMM7.MMMMMMMMMMMZZ: .   =MMMMMMMMZMMM   .   .   .:")
		Console.WriteLine("  ....   .MMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMNMMMMMNMM.")
		Console.WriteLine("MMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMM")
		Console.WriteLine("MMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMM")
		Console.WriteLine("MMMMMMMMMMM.............MMMMMMMMMMMMMMMMMMMMMMMMMMMMMM.............MMMMMMMMMMMMM")
		Console.WriteLine("MMMMMMMMMM......................  MM........ MMM=...................MMMMMMMMMMMM")
		Console.WriteLine("MMMMMMMMM ......8........................... MMM............ .......7MMMMMMMMMMM")
		Console.WriteLine("MMMMMMMM=.      M  ... ....M~. ... M.. ...... M..............M.......MMMMMMMMMMM")
		Console.WriteLine("MMMMMMMM.      MM  . . . . . . . MMM . .....................8M .......MMMMMMMMMM")
		Console.WriteLine("MMMMMMM .           ......MM=......M......M ......M....................MMMMMMMMM")
		Console.WriteLine("MMMMMM.... .   ,.  . . . . M~. . . . . ...M ......M....................MMMMMMMMM")
		Console.WriteLine("MMMMM+...    ?MMM         MM~          ...MM.....MM.........8MMM........MMMMMMMM")
		Console.WriteLine("MMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMARUK")
	End Sub

	' check the existence of an HKCU registry key
	Public Shared Function check_HKCU_key(ByVal key As String) As Boolean
		Dim retval As Boolean = False
		Try
			' Using disposes the opened subkey. The result only records whether OpenSubKey found
			' the key.
			Using subKey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey(key)
				If Not subKey Is Nothing Then
					retval = True
				End If
			End Using
		Finally
			My.Computer.Registry.CurrentUser.Close()
		End Try
		Return retval
	End Function

	' return the value - return false if nothing (need to be tested with check_HKCU_key)
	Public Shared Function ret_HKCU_key(ByVal key As String) As String
		If check_HKCU_key(key) Then
			' The gui value is preferred, and path is used when gui is missing or empty. The
			' result is lower-cased, so for example a stored "Poseidon.exe" comes back as
			' "poseidon.exe". A missing key gives "".
			Dim gui As Object = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & key, "gui", "")
			If gui = "" Then gui = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & key, "path", "")
			Return gui.ToString.ToLower
		Else
			Return ""
		End If
	End Function

#End Region
End Class
