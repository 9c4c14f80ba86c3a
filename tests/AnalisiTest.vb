Imports System.Linq

''' <summary>
''' Runs the analyses through the main window's menus on the Sezione30x50.txt data. It checks the
''' shared result modules and the saved output files against hand estimates.
''' </summary>
Public Class AnalisiTest

    <Fact>
    Public Sub AnalizzaSezioneDaIlMomentoDiSnervamentoAtteso()
        Dim Frm = FinestraConDati("Sezione30x50.txt")
        Frm.MnuEseguiMchi.PerformClick()
        Assert.True(EsisteDiagrSezione)
        Assert.True(Frm.MnuDiagrMCsez.Enabled)
        'Verifica a mano: As fy 0,9 d con 3 Ø16, fy 480 MPa, d = 500 - 40 - 8 mm
        Dim Stima = 3 * Math.PI * 16 ^ 2 / 4 * 480 * 0.9 * 452 / 1000000.0
        Assert.InRange(DiagrSez.MomSnerv, 0.85 * Stima, 1.15 * Stima)
        Assert.True(DiagrSez.MomMax >= DiagrSez.MomSnerv)
        Dim M0 = DiagrSez.MomMax

        Dim Righe = FileScritto(Frm.MnuSalvaRisultMomCurv, "_MCurv.out")
        Dim Inizio = Array.FindIndex(Righe, Function(r) r.StartsWith("Output:                 momento-curvatura"))
        ' Two lines follow the heading before the nMC + 1 data rows, and those rows end the file.
        Assert.Equal(DiagrSez.nMC + 1, Righe.Length - Inizio - 3)
        ' Columns 33 to 48 of the last row hold the last moment, compared to 2 decimals.
        Assert.Equal(DiagrSez.Mom(DiagrSez.nMC), Val(Righe.Last().Substring(32, 16)), 2)
        'Tre parametri della bilatera entro 0-1: nessuna bilatera, ma nessun NaN nel file
        ParImpo.ParY2 = 0.5
        Righe = FileScritto(Frm.MnuSalvaRisultMomCurv, "_MCurv.out")
        Assert.DoesNotContain(Righe, Function(r) r.Contains("NaN"))

        ParCalc.SforzoNormale = -500
        Frm.MnuEseguiMchi.PerformClick()
        ' With compression negative, N = -500 must raise the maximum moment above the N = 0 value
        ' M0.
        Assert.True(DiagrSez.MomMax > M0)

        'Acciaio incrudente: la tensione supera fy, lo snervamento e' registrato lo stesso
        ParCalc.SforzoNormale = 0
        Acc.ModAcc = ElIncrud
        Acc.fu = 540
        Acc.Eincr = 1000
        Frm.MnuEseguiMchi.PerformClick()
        Assert.InRange(DiagrSez.MomSnerv, 0.85 * Stima, 1.15 * Stima)
    End Sub

    <Fact>
    Public Sub SforzoNormaleOltreLaResistenzaERifiutato()
        Dim Frm = FinestraConDati("Sezione30x50.txt")
        ' One dialog must appear, and no diagram may be kept or offered in the menu.
        ParCalc.SforzoNormale = -100000
        Dim Titoli = ChiudendoDialoghi(Sub() Frm.MnuEseguiMchi.PerformClick())
        Assert.Single(Titoli)
        Assert.False(EsisteDiagrSezione)
        Assert.False(Frm.MnuDiagrMCsez.Enabled)
    End Sub

    <Fact>
    Public Sub BilateraPerNCrescenteDaQuindiciValori()
        Dim Frm = FinestraConDati("Sezione30x50.txt")
        Frm.MnuMchiNcresc.PerformClick()
        Assert.True(EsisteBilSezNcresc)
        Assert.Equal(15, BilMC_1.Length)
        ' N0 = -300·500·33/1000 = -4950. Row i must hold ni = 0.05·i and N = ni·N0, so row 14 has
        ' ni = 0.7 and N = -3465.
        Dim N0 = -300 * 500 * 33 / 1000.0
        For i = 0 To 14
            Assert.Equal(i * 0.05, BilMC_1(i).ni, 6)
            Assert.Equal(i * 0.05 * N0, BilMC_1(i).N, 1)
            Assert.True(BilMC_1(i).Y2 > 0 And BilMC_1(i).X2 > BilMC_1(i).X1)
        Next
        'Con la compressione il momento cresce, fino a ni = 0,3 almeno
        Assert.True(BilMC_1(6).Y2 > BilMC_1(0).Y2)
        Dim Righe = FileScritto(Frm.MnuSalvaBilNcresc, "_Ncresc.out")
        Assert.Equal(17, Righe.Length)
        Assert.Equal(FormatPlus("      ######.###      ######.###", 0.7, 0.7 * N0, "", "", "", "", "", ""), Righe(16).Substring(0, 32))
    End Sub

    <Fact>
    Public Sub DominioDa19AngoliPer15ValoriDiNi()
        Dim Frm = FinestraConDati("Sezione30x50.txt")
        Frm.MnuEseguiDominio.PerformClick()
        Assert.True(EsisteDominio)
        Assert.Equal(19, BilMC_2.GetLength(0))
        Assert.Equal(15, BilMC_2.GetLength(1))
        For Each b In BilMC_2
            Assert.True(b.X2 > 0)
        Next
        Frm.MnuVisDominio.PerformClick()
        Frm.SelezioneCmb.SelectedIndex = 3
        Frm.DiagrammaChr.Refresh()
        ' Point 18 is the angle printed as alfa = 90° in the file below, so the sine factor is 1.
        Assert.Equal(BilMC_2(18, 3).X2 * 1000000 * Math.Sin(Math.PI / 2), Frm.DiagrammaChr.Series("ValU").Points(18).YValues(0), 3)
        Dim Righe = FileScritto(Frm.MnuSalvaDominio, "_dominio.out")
        Assert.Equal(19 * (3 + 15 + 1), Righe.Length)
        Assert.Equal("alfa =  90.00°", Righe(18 * 19))
    End Sub

    <Fact>
    Public Sub AnalizzaAstaDaUnaCurvaCheSaleEPoiScende()
        Dim Frm = FinestraConDati("Sezione30x50.txt")
        Frm.MnuEseguiMchi.PerformClick()
        Frm.MnuEseguiAsta.PerformClick()
        Assert.True(EsisteDiagrAsta)
        Assert.Equal(0, DiagrAsta.StatoFin)
        ' The array has nCopAsta + 1 values, at indices 0 to nCopAsta. The maximum must lie
        ' strictly inside the range, so the force rises and then falls.
        Dim F = DiagrAsta.Forza.Take(DiagrAsta.nCopAsta + 1).ToArray()
        Dim iMax = Array.IndexOf(F, F.Max())
        Assert.InRange(iMax, 1, DiagrAsta.nCopAsta - 1)
        Assert.True(F.Last() < F.Max())
        'La forza massima e' il momento massimo della sezione diviso la luce di 3 m
        Assert.InRange(F.Max(), 30.0, 50.0)
        ' The displacement must keep growing past the peak force.
        Assert.True(DiagrAsta.Delta(DiagrAsta.nCopAsta) > DiagrAsta.Delta(iMax))

        Dim Righe = FileScritto(Frm.MnuSalvaRisultForzaSpo, "_FSpo.out")
        Assert.Contains(Righe, Function(r) r.Contains(FormatPlus("######.###", DiagrAsta.Forza(iMax), "", "", "", "", "", "", "")))
        'Lo stato finale stampato e' quello dell'asta, non quello della sezione analizzata prima
        Assert.EndsWith("0=integro", Righe(Array.FindIndex(Righe, Function(r) r.EndsWith("finale")) + 1))

        'Con N = -500 la rotazione si ferma negli ultimi passi: il momento-rotazione ha tutti i punti lo stesso
        ParCalc.SforzoNormale = -500
        Frm.MnuEseguiAsta.PerformClick()
        Frm.MnuDiagrFSasta.PerformClick()
        Frm.SelezioneCmb.SelectedIndex = 2
        Frm.DiagrammaChr.Refresh()
        ' Every step must still give a plotted point, nCopAsta + 1 of them in all.
        Assert.Equal(DiagrAsta.nCopAsta + 1, Frm.DiagrammaChr.Series("Spost").Points.Count)
    End Sub

    <Fact>
    Public Sub BilateraAstaPerNCrescenteAggiungeLeColonneDellAsta()
        Dim Frm = FinestraConDati("Sezione30x50.txt")
        ParCalc.SforzoNormale = -500
        Frm.MnuEseguiMchi.PerformClick()
        Dim Sezione = DiagrSez
        Frm.MnuAstaNcresc.PerformClick()
        'Il diagramma della sezione resta quello di N = -500
        Assert.Equal(Sezione.MomMax, DiagrSez.MomMax)
        Assert.Equal(Sezione.Mom, DiagrSez.Mom)
        Assert.True(EsisteBilAstaNcresc)
        Assert.Equal(15, BilFS_1.Length)
        Assert.All(BilFS_1, Sub(b) Assert.True(b.Y2 > 0 And b.X2 > 0))
        Frm.MnuParBilNcresc.PerformClick()
        Assert.Equal(6, Frm.SelezioneCmb.Items.Count)
        Dim Righe = FileScritto(Frm.MnuSalvaBilNcresc, "_Ncresc.out")
        Assert.Contains("P1 Spo", Righe(0))
        Assert.Contains(FormatPlus("######.###", BilFS_1(14).Y2, "", "", "", "", "", "", ""), Righe(16))
    End Sub

    <Fact>
    Public Sub AnalisiConBetaHaLaRigidezzaTeoricaDellaSezioneInclinata()
        Dim Frm = FinestraConDati("Sezione30x50.txt")
        ParCalc.OperaConAlfa = False
        ParCalc.BetaGradi = 30
        'Un passo di curvatura piu' lungo: undici diagrammi, uno per angolo, restano brevi
        ParImpo.PassoChi = 0.000001
        Frm.MnuEseguiMchi.PerformClick()
        Assert.True(EsisteDiagrSezione)
        'Ec I / 10^6, con I = 300 500³ / 12 cos²30° + 500 300³ / 12 sin²30° = 2,625 10^9 mm^4
        Assert.Equal(1.0, DiagrSez.RigidTeo / (Cls.Ec * 2625.0), 6)
        Dim Righe = FileScritto(Frm.MnuSalvaRisultMomCurv, "_MCurv.out")
        Dim Inizio = Array.FindIndex(Righe, Function(r) r.StartsWith("Output:                 momento-curvatura"))
        ' From column 129 of the second data row, the value must lie between 0.01 and 1.
        Assert.InRange(Val(Righe(Inizio + 4).Substring(128)), 0.01, 1.0)
    End Sub

End Class
