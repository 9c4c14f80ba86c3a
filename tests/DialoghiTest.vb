Public Class DialoghiTest

    <Fact>
    Public Sub InformazioniSuMostraIlTestoDelProgramma()
        Dim Frm As New RC_NL.RC_NL
        Frm.Show()
        Dim Titoli = ChiudendoDialoghi(Sub() Frm.MnuInformazioniSu.PerformClick())
        Dim Info = Global.RC_NL.My.MyProject.Forms.InfoFrm
        Assert.Equal({"Informazioni su RC_NL"}, Titoli)
        Assert.Equal("RC_NL (Reinforced Concrete Non Linear Analysis)", Info.InfoTxt.Lines(1))
        Assert.StartsWith("La versione 3", Info.InfoTxt.Lines(15))
    End Sub

    <Fact>
    Public Sub AssegnaNConOkAssegnaIValoriEConAnnullaNo()
        FinestraConDati("Sezione30x50.txt")
        Dim Frm As New AssegnaNFrm
        Frm.Show()
        Frm.NTxt.Text = "-500"
        Frm.BetaOpb.Checked = True
        Assert.False(Frm.AlfaTxt.Enabled)
        Frm.BetaTxt.Text = "12,5"
        Frm.OkBtn.PerformClick()
        Assert.Equal(-500.0F, ParCalc.SforzoNormale)
        Assert.False(ParCalc.OperaConAlfa)
        Assert.Equal(12.5F, ParCalc.BetaGradi)
        Assert.True(DatiModificati)
        Assert.True(DatiDaSalvare)

        Frm = New AssegnaNFrm
        Frm.Show()
        Assert.Equal("-500", Frm.NTxt.Text)
        Frm.NTxt.Text = "-800"
        Frm.AlfaOpb.Checked = True
        Frm.EscBtn.PerformClick()
        Assert.Equal(-500.0F, ParCalc.SforzoNormale)
        Assert.False(ParCalc.OperaConAlfa)
        Assert.False(DatiModificati)
    End Sub

End Class
