''' <summary>
''' Checks that data files survive a write and a reread through LeggiScriviDati, that older layouts
''' still load, and how FormatPlus lays out numbers. LeggiScriviDati works on the path held in
''' FileDati. Salva points FileDati at a temp file and writes it, so any later Leggi rereads that
''' temp file rather than the file loaded first. Round trips compare the text of two saves and check
''' single fields after they have been reset.
''' </summary>
Public Class InpOutTest

    Private Function Salva(NomeFile As String) As String
        ' FileDati must be set first, because LeggiScriviDati takes its path from it.
        FileDati = IO.Path.Combine(IO.Path.GetTempPath(), NomeFile)
        LeggiScriviDati(Scrivi)
        Return IO.File.ReadAllText(FileDati)
    End Function

    <Fact>
    Public Sub SezioneRettangolareSalvataERilettaUguale()
        Dim Frm = FinestraConDati("Sezione30x50.txt")
        Dim Testo = Salva("rcnl_rett.txt")
        Assert.Equal(IO.File.ReadAllText(PercorsoDati("Sezione30x50.txt")), Testo)
        ' Resetting to defaults and zeroing Lnetta means the values asserted below must come back
        ' from the temp file.
        Frm.AssegnaValoriDefault()
        Asta.Lnetta = 0
        LeggiScriviDati(Leggi)
        Assert.Equal(500.0F, SezClsR.H)
        Assert.Equal(16, ArmaturaR.DbSpiInf)
        Assert.Equal(0.002069F, Cls.NC.EpsC0)
        Assert.Equal(0.0000001F, ParImpo.PassoChi)
        Assert.Equal(3000.0F, Asta.Lnetta)
        ' A second save of the reread data must match the first text exactly.
        Assert.Equal(Testo, Salva("rcnl_rett.txt"))
    End Sub

    <Fact>
    Public Sub SezioneGenericaSalvataERilettaUguale()
        FinestraConDati("Sezione30x50.txt")
        ParImpo.TipoSez = "G"
        SezClsG.nP = 4
        SezClsG.xP = {0, 0, 300, 300, 0}
        ' The values 500.5 and 40.25 check that fractional coordinates keep their decimals through
        ' the file.
        SezClsG.yP = {0, 0, 0, 500.5, 500.5}
        ArmaturaG.nBarre = 2
        ArmaturaG.xB = {0, 40, 260}
        ArmaturaG.yB = {0, 40.25, 40.25}
        ArmaturaG.fi = {0, 16, 20}
        ArmaturaG.A = {0, 201.06F, 314.16F}
        Dim Testo = Salva("rcnl_gen.txt")
        SezClsG.nP = 0
        ArmaturaG.nBarre = 0
        LeggiScriviDati(Leggi)
        Assert.Equal("G", ParImpo.TipoSez)
        Assert.Equal({0, 0, 300, 300, 0}, SezClsG.xP)
        Assert.Equal({0, 0, 0, 500.5F, 500.5F}, SezClsG.yP)
        Assert.Equal({0, 40.25F, 40.25F}, ArmaturaG.yB)
        Assert.Equal({0, 16, 20}, ArmaturaG.fi)
        Assert.Equal({0, 201.06F, 314.16F}, ArmaturaG.A)
        Assert.Equal(Testo, Salva("rcnl_gen.txt"))
    End Sub

    <Fact>
    Public Sub FileVersione27LettoConIlSuoTracciato()
        FinestraConDati("Sezione30x50_v27.txt")
        Assert.Equal(30, ParImpo.nConci)
        Assert.Equal(3000.0F, Asta.Lnetta)
        Assert.Equal(3.878F, Cls.fb)
        Assert.Equal(1280.0F, Staffe.LungStaffe)
        Assert.Equal(39.684F, Cls.C.fc)
        ' EpsY is derived on reading as fy / Es, here 480 / 200000 = 0.0024.
        Assert.Equal(480.0F / 200000, Acc.EpsY)
        Assert.True(Assegnato.Asta And Assegnato.Cls And Assegnato.ClsConf And Assegnato.Acc)
    End Sub

    <Fact>
    Public Sub Versione30ConESenzaIFlagDiRottura()
        Dim Righe = IO.File.ReadAllLines(PercorsoDati("Sezione30x50.txt"))
        ' If the line is absent, i is -1 and the assignment below throws, which fails the test.
        Dim i = Array.IndexOf(Righe, "10 False 30 1E-07 0 True 0.8 True True")
        ' The two trailing fields are read into StopPerCrV and SegnalaRott, and False also
        ' unchecks MnuSegnalaRottAsta.
        Righe(i) = "10 False 30 1E-07 0 True 0.8 False False"
        IO.File.WriteAllLines(IO.Path.Combine(IO.Path.GetTempPath(), "rcnl_flag.txt"), Righe)
        Dim Frm = FinestraConDati(IO.Path.Combine(IO.Path.GetTempPath(), "rcnl_flag.txt"))
        Assert.False(ParImpo.StopPerCrV)
        Assert.False(ParImpo.SegnalaRott)
        Assert.False(Frm.MnuSegnalaRottAsta.Checked)
        Assert.Equal(0.6F, ParImpo.ParYint)

        ' Without the two flags both default to True and ParY2 to -1, while the rest of the file
        ' still reads, with B = 300.
        Righe(i) = "10 False 30 1E-07 0 True 0.8"
        IO.File.WriteAllLines(IO.Path.Combine(IO.Path.GetTempPath(), "rcnl_flag.txt"), Righe)
        LeggiScriviDati(Leggi)
        Assert.True(ParImpo.StopPerCrV)
        Assert.True(ParImpo.SegnalaRott)
        Assert.Equal(0.6F, ParImpo.ParYint)
        Assert.Equal(-1.0F, ParImpo.ParY2)
        Assert.Equal(300.0F, SezClsR.B)
    End Sub

    <Fact>
    Public Sub FormatPlusFormattaOgniCampoComeNumFormat()
        ' Each run of # is a right-aligned field, so ###.## gives " 45.00". Unused arguments are
        ' passed as empty strings.
        Assert.Equal("alfa =  45.00°", FormatPlus("alfa = ###.##°", 45, "", "", "", "", "", "", ""))
        Assert.Equal("     12.346  -0.001235", FormatPlus("    ###.###  ##.######", 12.3456, -0.00123456, "", "", "", "", "", ""))
        ' ^^^^ adds an exponent, and 0 is written as 0.00E+00.
        Assert.Equal("  x 1.50E+03 y", FormatPlus("  x #.##^^^^ y", 1500, "", "", "", "", "", "", ""))
        Assert.Equal("  x 0.00E+00 y", FormatPlus("  x #.##^^^^ y", 0, "", "", "", "", "", "", ""))
        ' Here 123.4 needs more than the six characters of ##.###, so the field is filled with +.
        Assert.Equal("Rigidezza bilatera / teorica =++++++", FormatPlus("Rigidezza bilatera / teorica =##.###", 123.4, "", "", "", "", "", "", ""))
        ' Arguments beyond the number of fields, here 9, are dropped.
        Assert.Equal("    7    -8", FormatPlus("    #    ##", 7, -8, 9, "", "", "", "", ""))
    End Sub

End Class
