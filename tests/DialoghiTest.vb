''' <summary>
''' Drives the program's dialogs through their controls and checks what they write to the shared
''' module state. Most tests first load Sezione30x50.txt with FinestraConDati. They then type into
''' text boxes or grids, press OK or Esc with PerformClick, and read ParCalc, Cls, ArmaturaR,
''' SezClsG, ArmaturaG and the flags DatiModificati and DatiDaSalvare. Any action that can raise a
''' message or open a dialog is wrapped in ChiudendoDialoghi, and the tests compare the list of
''' titles it returns. Its Annulla argument selects the cancel answer. Forms reached through
''' My.MyProject.Forms are default instances, so values typed into one stay there until it is
''' closed.
''' </summary>
Public Class DialoghiTest

    <Fact>
    Public Sub InformazioniSuMostraIlTestoDelProgramma()
        Dim Frm As New RC_NL.RC_NL
        Frm.Show()
        ' The menu opens the about box, and the single returned title shows that no other window
        ' appeared.
        Dim Titoli = ChiudendoDialoghi(Sub() Frm.MnuInformazioniSu.PerformClick())
        Dim Info = Global.RC_NL.My.MyProject.Forms.InfoFrm
        Assert.Equal({"Informazioni su RC_NL"}, Titoli)
        ' Lines is zero-based, so index 1 is the second line of the text and index 15 the
        ' sixteenth.
        Assert.Equal("RC_NL (Reinforced Concrete Non Linear Analysis)", Info.InfoTxt.Lines(1))
        Assert.StartsWith("La versione 3", Info.InfoTxt.Lines(15))
    End Sub

    <Fact>
    Public Sub AssegnaNConOkAssegnaIValoriEConAnnullaNo()
        FinestraConDati("Sezione30x50.txt")
        Dim Frm As New AssegnaNFrm
        Frm.Show()
        Frm.NTxt.Text = "-500"
        ' Choosing the beta option disables the alfa box, so only BetaTxt needs a value.
        Frm.BetaOpb.Checked = True
        Assert.False(Frm.AlfaTxt.Enabled)
        ' Input uses the decimal comma, and 12,5 must be stored as 12.5F.
        Frm.BetaTxt.Text = "12,5"
        Frm.OkBtn.PerformClick()
        ' OK copies N and beta into ParCalc, takes OperaConAlfa from the option buttons and raises
        ' both change flags.
        Assert.Equal(-500.0F, ParCalc.SforzoNormale)
        Assert.False(ParCalc.OperaConAlfa)
        Assert.Equal(12.5F, ParCalc.BetaGradi)
        Assert.True(DatiModificati)
        Assert.True(DatiDaSalvare)

        ' A new instance fills its boxes from ParCalc, so NTxt shows the -500 stored by the OK
        ' above.
        Frm = New AssegnaNFrm
        Frm.Show()
        Assert.Equal("-500", Frm.NTxt.Text)
        Frm.NTxt.Text = "-800"
        Frm.AlfaOpb.Checked = True
        ' Esc discards both the -800 and the alfa choice. ParCalc keeps the first OK's values, and
        ' DatiModificati, true after that OK, reads false here.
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
        ' ElIncrud selects the hardening law whose EincrTxt is checked below, with AutoAccCkb
        ' cleared before the values are typed.
        Frm.acciaioCmb.SelectedIndex = ElIncrud
        Frm.AutoAccCkb.Checked = False
        ' Each box is made active before it is written, so the focus moves from box to box as it
        ' would for a user.
        Dim Scrivi = Sub(Casella As TextBox, Testo As String)
                         Frm.ActiveControl = Casella
                         Casella.Text = Testo
                     End Sub
        Scrivi(Frm.fuTxt, "540")
        Scrivi(Frm.EsmTxt, "200000")
        Scrivi(Frm.epsSuTxt, "75")
        Scrivi(Frm.fyTxt, "450,5")
        ' Moving the focus back to fuTxt refreshes EincrTxt. EpsSu typed as 75 is used as 0.075,
        ' and fy / Es = 450.5 / 200000 = 0.0022525.
        Frm.ActiveControl = Frm.fuTxt
        'Eincr = (fu - fy) / (epsSu - fy / Es) = 89,5 / 0,0727475
        Assert.Equal(1230.28, Val(Frm.EincrTxt.Text), 2)
        'Una casella vuota vale 0: Eincr = fu / epsSu
        Scrivi(Frm.fyTxt, "")
        ' With fy blank, 540 / 0.075 = 7200.
        Frm.ActiveControl = Frm.fuTxt
        Assert.Equal(7200.0, Val(Frm.EincrTxt.Text), 2)
        ' Closing disposes this default instance, so the next use of AcciaioFrm builds a fresh
        ' one.
        Frm.Close()
    End Sub

    <Fact>
    Public Sub CalcestruzzoConfinatoSiApreConIlLegameATrazioneConSoftening()
        Dim Frm = FinestraConDati("Sezione30x50.txt")
        Dim Forms = Global.RC_NL.My.MyProject.Forms
        Forms.CalcestruzzoNcFrm.Show()
        Forms.CalcestruzzoNcFrm.clsTesoCmb.SelectedIndex = ResTrazLinSoft
        ' OK on CalcestruzzoNcFrm stores the chosen tension law in Cls.ModClsTra.
        ChiudendoDialoghi(Sub() Forms.CalcestruzzoNcFrm.OkBtn.PerformClick())
        Assert.Equal(ResTrazLinSoft, Cls.ModClsTra)
        ' The confined form opened from the menu starts on the same tension law index that the
        ' other form stored.
        Assert.Equal({"Calcestruzzo confinato"}, ChiudendoDialoghi(Sub() Frm.MnuCalcestruzzoConf.PerformClick()))
        Assert.Equal(ResTrazLinSoft, Forms.CalcestruzzoConfFrm.clsTesoCmb.SelectedIndex)
    End Sub

    <Fact>
    Public Sub ArmatureRettangolariLeggonoZeroDaUnNumeroDiBarreNonNumerico()
        FinestraConDati("Sezione30x50.txt")
        Dim Frm = Global.RC_NL.My.MyProject.Forms.ArmatureRettFrm
        Frm.Show()
        ' A non-numeric bar count is read as 0 instead of being refused, and it still marks the
        ' data as modified.
        Frm.NbSupTxt.Text = "due"
        Frm.OkBtn.PerformClick()
        Assert.Equal(0, ArmaturaR.NbSup)
        Assert.True(DatiModificati)
    End Sub

    <Fact>
    Public Sub KentEParkConfinatoChiedeEps50h()
        FinestraConDati("Sezione30x50.txt")
        Cls.ModClsCom = KentPark
        ' KentPark with AutoClsC off is the case where eps50h has to be typed.
        GestClsConf.AutoClsC = False
        Dim Frm = Global.RC_NL.My.MyProject.Forms.CalcestruzzoConfFrm
        Frm.Show()
        Frm.eps50hTxt.Text = ""
        ' An empty eps50h makes OK raise exactly one message and leaves the form open.
        Assert.Single(ChiudendoDialoghi(Sub() Frm.OkBtn.PerformClick()))
        Assert.True(Frm.Visible)
        ' The value is typed per mille, so 1,5 is stored as 0.0015.
        Frm.eps50hTxt.Text = "1,5"
        Frm.OkBtn.PerformClick()
        Assert.Equal(0.0015F, Cls.C.Eps50h)
    End Sub

    <Fact>
    Public Sub ParametriBilateraVoglionoDueParametriSoltanto()
        FinestraConDati("Sezione30x50.txt")
        Dim Frm As New ParametriBilateraFrm
        Frm.Show()
        Frm.ParY2Txt.Text = "5"
        ' With ParY2 filled as well, OK is refused with one message and ParImpo.ParY2 keeps -1.
        Assert.Single(ChiudendoDialoghi(Sub() Frm.OkBtn.PerformClick()))
        Assert.Equal(-1.0F, ParImpo.ParY2)
        ' Once ParY2 is cleared, ParK2 alone is accepted and the data is flagged for saving.
        Frm.ParY2Txt.Text = ""
        Frm.ParK2Txt.Text = "0,1"
        Frm.OkBtn.PerformClick()
        Assert.Equal(0.1F, ParImpo.ParK2)
        Assert.True(DatiDaSalvare)
    End Sub

    'La sezione 30x50 come sezione generica, con tre barre
    Private Function FinestraConSezioneGenerica() As RC_NL.RC_NL
        ' Vertex and bar arrays leave slot 0 at zero, so nP = 4 uses five entries. The points
        ' (0,0), (300,0), (300,500) and (0,500) trace a 300 x 500 rectangle. Each 16 mm bar has
        ' area π·16²/4 ≈ 201.06, and all three lie at y = 40.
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
        Return Frm
    End Function

    <Fact>
    Public Sub AnnullaDelleSezioniGenericheTieneIDati()
        Dim Frm = FinestraConSezioneGenerica()
        ' Since TipoSez is G, both menus open the generic forms, as the titles confirm. Cancelling
        ' them leaves the counts and DatiModificati as they were.
        Assert.Equal({"Sezione generica"}, ChiudendoDialoghi(Sub() Frm.MnuSezione.PerformClick(), Annulla:=True))
        Assert.Equal({"Armature per sezione generica"}, ChiudendoDialoghi(Sub() Frm.MnuArmaturaLongitudinale.PerformClick(), Annulla:=True))
        Assert.Equal(4, SezClsG.nP)
        Assert.Equal(3, ArmaturaG.nBarre)
        Assert.False(DatiModificati)
    End Sub

    <Fact>
    Public Sub OkDelleSezioniGenericheSegnaSoloLeModifiche()
        FinestraConSezioneGenerica()
        Dim Forms = Global.RC_NL.My.MyProject.Forms
        Forms.SezioneGenFrm.Show()
        ' OK with nothing edited raises no message and leaves DatiModificati false.
        Assert.Empty(ChiudendoDialoghi(Sub() Forms.SezioneGenFrm.OkBtn.PerformClick()))
        Assert.False(DatiModificati)
        Forms.SezioneGenFrm.Show()
        ' Column 2 of grid row 3 is the y of vertex 4, so changing 500 to 0 is a real edit and OK
        ' sets DatiModificati.
        Forms.SezioneGenFrm.CoordinateDgv.Item(2, 3).Value = "0"
        ChiudendoDialoghi(Sub() Forms.SezioneGenFrm.OkBtn.PerformClick())
        Assert.True(DatiModificati)
        Assert.Equal(0.0F, SezClsG.yP(4))

        Forms.ArmatureGenFrm.Show()
        ' Grid row 0 is bar 1 and column 1 its x. The typed 4,5 comes back as 45, ten times the
        ' entry.
        Forms.ArmatureGenFrm.CoordinateDgv.Item(1, 0).Value = "4,5"
        Forms.ArmatureGenFrm.OkBtn.PerformClick()
        Assert.Equal(45.0F, ArmaturaG.xB(1))
    End Sub

End Class
