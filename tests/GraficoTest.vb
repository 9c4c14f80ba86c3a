Public Class GraficoTest

    <Fact>
    Public Sub IlDiagrammaMostraIPuntiDelMomentoCurvaturaEPoiLaRigidezza()
        Dim Frm = FinestraConDati("Sezione30x50.txt")
        Frm.MnuEseguiMchi.PerformClick()
        Frm.MnuDiagrMCsez.PerformClick()
        Frm.DiagrammaChr.Refresh()
        Dim Punti = Frm.DiagrammaChr.Series("Mchi").Points
        Assert.Equal(DiagrSez.nMC + 1, Punti.Count)
        Assert.Equal(DiagrSez.Curv(100) * 1000000, Punti(100).X, 6)
        Assert.Equal(DiagrSez.Mom(100), Punti(100).Y, 6)
        Assert.Equal("M [kNm]", Frm.DiagrammaChr.ChartAreas(0).AxisY.Title)

        Frm.SelezioneCmb.SelectedIndex = 1
        Application.DoEvents()
        Assert.Equal("rigidezza bilatera / teorica", Frm.DiagrammaChr.ChartAreas(0).AxisY.Title)
        Assert.True(Frm.DiagrammaChr.Series("Mchi").Points(100).Y <= 1)
    End Sub

End Class
