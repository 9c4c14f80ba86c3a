Public Class InfoFrm

    ' The text, title, label visibility and height are set by the caller before ShowDialog.
    Private Sub InfoFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mono gives a multiline TextBox back its designer height when the handle is created,
        ' undoing the anchoring to the Height set by the caller, so the box is fitted again above
        ' OkBtn.
        InfoTxt.Height = OkBtn.Top - InfoTxt.Top - 18
    End Sub

    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click
        Me.Close()
    End Sub

End Class
