''' <summary>
''' Opens the main window with no data loaded and checks its first menu state: section undefined,
''' analysis disabled, rectangular shape checked.
''' </summary>
Public Class AvvioTest

    <Fact>
    Public Sub LaFinestraPrincipaleSiCaricaConIMenuAggiornati()
        Dim Frm As New RC_NL.RC_NL
        Frm.Show()
        Application.DoEvents()
        Assert.Equal("Sezione   (da definire)", Frm.MnuSezione.Text)
        Assert.False(Frm.MnuEseguiMchi.Enabled)
        Assert.Equal(CheckState.Checked, Frm.MnuRettangolare.CheckState)
        Frm.Hide()
    End Sub

End Class
