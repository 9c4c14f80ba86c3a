Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.RC_NL.RC_NL
        End Sub

    End Class

End Namespace
