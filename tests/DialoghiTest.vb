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

    <Fact>
    Public Sub AcciaioIncrudenteRicalcolaEincrLasciandoUnaCasella()
        FinestraConDati("Sezione30x50.txt")
        Dim Frm = Global.RC_NL.My.MyProject.Forms.AcciaioFrm
        Frm.Show()
        Frm.acciaioCmb.SelectedIndex = 1
        Frm.AutoAccCkb.Checked = False
        Dim Scrivi = Sub(Casella As TextBox, Testo As String)
                         Frm.ActiveControl = Casella
                         Casella.Text = Testo
                     End Sub
        Scrivi(Frm.fuTxt, "540")
        Scrivi(Frm.EsmTxt, "200000")
        Scrivi(Frm.epsSuTxt, "75")
        Scrivi(Frm.fyTxt, "450,5")
        Frm.ActiveControl = Frm.fuTxt
        'Eincr = (fu - fy) / (epsSu - fy / Es) = 89,5 / 0,0727475
        Assert.Equal(1230.28, Val(Frm.EincrTxt.Text), 2)
        'Una casella vuota vale 0: Eincr = fu / epsSu
        Scrivi(Frm.fyTxt, "")
        Frm.ActiveControl = Frm.fuTxt
        Assert.Equal(7200.0, Val(Frm.EincrTxt.Text), 2)
        Frm.Close()
    End Sub

    <Fact>
    Public Sub CalcestruzzoConfinatoSiApreConIlLegameATrazioneConSoftening()
        Dim Frm = FinestraConDati("Sezione30x50.txt")
        Dim Forms = Global.RC_NL.My.MyProject.Forms
        Forms.CalcestruzzoNcFrm.Show()
        Forms.CalcestruzzoNcFrm.clsTesoCmb.SelectedIndex = 3
        ChiudendoDialoghi(Sub() Forms.CalcestruzzoNcFrm.OkBtn.PerformClick())
        Assert.Equal(3, Cls.ModClsTra)
        Assert.Equal({"Calcestruzzo confinato"}, ChiudendoDialoghi(Sub() Frm.MnuCalcestruzzoConf.PerformClick()))
        Assert.Equal(3, Forms.CalcestruzzoConfFrm.clsTesoCmb.SelectedIndex)
    End Sub

    <Fact>
    Public Sub AnnullaDelleSezioniGenericheTieneIDati()
        Dim Frm = FinestraConDati("Sezione30x50.txt")
        ParImpo.TipoSez = "G"
        SezClsG.nP = 4
        SezClsG.xP = {0, 0, 300, 300, 0}
        SezClsG.yP = {0, 0, 0, 500, 500}
        ArmaturaG.nBarre = 3
        ArmaturaG.xB = {0, 40, 150, 260}
        ArmaturaG.yB = {0, 40, 40, 40}
        ArmaturaG.fi = {0, 16, 16, 16}
        ArmaturaG.A = {0, 201.06F, 201.06F, 201.06F}
        Assert.Equal({"Sezione generica"}, ChiudendoDialoghi(Sub() Frm.MnuSezione.PerformClick(), Annulla:=True))
        Assert.Equal({"Armature per sezione generica"}, ChiudendoDialoghi(Sub() Frm.MnuArmaturaLongitudinale.PerformClick(), Annulla:=True))
        Assert.Equal(4, SezClsG.nP)
        Assert.Equal(3, ArmaturaG.nBarre)
        Assert.False(DatiModificati)
    End Sub

End Class
