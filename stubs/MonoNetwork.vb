' Stand-in for one member of Visual Basic's run-time library, built into install.exe on non-Windows
' builds only: Mono's My.Computer.Network.DownloadFile with showUI throws NullReferenceException
' (its progress dialog never builds its controls). This one downloads without the dialog.
Namespace My

    Partial Friend Class MyComputer

        Private ReadOnly monoNetwork As New MonoNetwork

        Public Shadows ReadOnly Property Network As MonoNetwork
            Get
                Return monoNetwork
            End Get
        End Property

    End Class

    Friend Class MonoNetwork
        Inherits Microsoft.VisualBasic.Devices.Network

        Public Overloads Sub DownloadFile(address As String, destinationFileName As String, userName As String, password As String,
                                          showUI As Boolean, connectionTimeout As Integer, overwrite As Boolean,
                                          onUserCancel As FileIO.UICancelOption)
            MyBase.DownloadFile(address, destinationFileName, userName, password, False, connectionTimeout, overwrite, onUserCancel)
        End Sub

    End Class

End Namespace
