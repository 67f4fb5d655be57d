Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            ' Global resolves install from the root namespace, not from inside My.
            Me.MainForm = Global.install.main
        End Sub

    End Class

End Namespace
