Public Class InfoFrm

    ' The text, title, label visibility and height are set by the caller before ShowDialog.
    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click
        Me.Close()
    End Sub

End Class
