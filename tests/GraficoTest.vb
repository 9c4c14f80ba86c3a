Imports System.Linq

Public Class GraficoTest

    <Fact>
    Public Sub IlDiagrammaMostraIPuntiDelMomentoCurvaturaEPoiLaRigidezza()
        Dim Frm = FinestraConDati("Sezione30x50.txt")
        ' The moment-curvature run must precede the diagram menu, which plots what the run left in
        ' DiagrSez.
        Frm.MnuEseguiMchi.PerformClick()
        Frm.MnuDiagrMCsez.PerformClick()
        Frm.DiagrammaChr.Refresh()
        Dim Punti = Frm.DiagrammaChr.Series("Mchi").Points
        ' There is one point for each step from 0 to nMC, with curvature plotted multiplied by
        ' 10^6.
        Assert.Equal(DiagrSez.nMC + 1, Punti.Count)
        Assert.Equal(DiagrSez.Curv(100) * 1000000, Punti(100).XValue, 6)
        Assert.Equal(DiagrSez.Mom(100), Punti(100).YValues(0), 6)
        Assert.Equal("M [kNm]", Frm.DiagrammaChr.ChartAreas(0).AxisY.Title)

        Frm.SelezioneCmb.SelectedIndex = 1
        ' DoEvents lets the combo change redraw the chart as the stiffness ratio, where every
        ' checked point is at most 1.
        Application.DoEvents()
        Assert.Equal("rigidezza bilatera / teorica", Frm.DiagrammaChr.ChartAreas(0).AxisY.Title)
        Assert.True(Frm.DiagrammaChr.Series("Mchi").Points(100).YValues(0) <= 1)

        'Carico-scarico: le rigidezze sono del solo tratto di carico, 20 passi fino a PassoCiclo
        ParImpo.ModScarico = 1
        ' PassoCiclo / PassoChi = 0.00002 / 0.000001 = 20 steps, and the starting point makes 21.
        ParImpo.PassoCiclo = 0.00002
        ParImpo.PassoChi = 0.000001
        Frm.MnuEseguiMchi.PerformClick()
        Frm.MnuDiagrMCsez.PerformClick()
        Frm.SelezioneCmb.SelectedIndex = 1
        Frm.DiagrammaChr.Refresh()
        Assert.Equal(21, Frm.DiagrammaChr.Series("Mchi").Points.Count)
    End Sub

    <Fact>
    Public Sub IlLegameDellAcciaioMostraLaCurvaDeiDatiAssegnati()
        FinestraConDati("Sezione30x50.txt")
        Dim Forms = Global.RC_NL.My.MyProject.Forms
        Forms.AcciaioFrm.Show()
        Dim Titoli = ChiudendoDialoghi(Sub() Forms.AcciaioFrm.VisualizzaBtn.PerformClick())
        Assert.Equal({"Legame costitutivo dell'acciaio"}, Titoli)
        Dim Punti = Forms.MostraLegameFrm.DiagrammaChr.Series("SigmaS").Points
        ' Max comes from System.Linq. The plotted steel curve starts at zero stress and tops out
        ' at 480.
        Assert.Equal(480.0, Punti.Max(Function(p) p.YValues(0)), 3)
        Assert.Equal(0.0, Punti(0).YValues(0))
        Forms.AcciaioFrm.Close()
    End Sub

End Class
