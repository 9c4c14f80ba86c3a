''' <summary>
''' Form that plots a material stress–strain curve on one chart: steel, unconfined concrete, or
''' unconfined and confined concrete together. On load, `Definizioni.ChiChiedeDiagramma` decides
''' which input form or stored data fills the working records `tmpAcc` and `tmpCls`, and which of
''' the three show-flags are set. Resizing the form sizes the chart and hides and reshows it. Each
''' Paint then rebuilds every flagged series from 201 sampled points and refits the axes through
''' `Visualizza_ParteComune`.
''' </summary>
Public Class MostraLegameFrm

    ''' <summary>
    ''' Set only by Resize; `AggiornaDiagramma` uses it to decide whether the chart stays visible.
    ''' </summary>
    Dim VisualizzaDiagramma As Boolean
    Dim tmpCls As Definizioni.Calcestruzzo
    Dim tmpAcc As Definizioni.Acciaio
    ''' <summary>
    ''' The show-flags are set once in Load and read by every Paint, so they choose which series get
    ''' drawn.
    ''' </summary>
    Dim MostraC As Boolean
    Dim MostraNC As Boolean
    Dim MostraS As Boolean

    Private Sub MostraLegame_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Select Case Definizioni.ChiChiedeDiagramma
            Case 0
                ' Strains are typed in per mille, so they are divided by 1000 to get plain strain,
                ' while stresses and moduli are used as typed.
                tmpAcc.ModAcc = AcciaioFrm.acciaioCmb.SelectedIndex
                tmpAcc.fy = Val(VirgPunt(AcciaioFrm.fyTxt.Text))
                tmpAcc.fu = Val(VirgPunt(AcciaioFrm.fuTxt.Text))
                tmpAcc.Es = Val(VirgPunt(AcciaioFrm.EsmTxt.Text))
                tmpAcc.Eincr = Arrotonda(Val(VirgPunt(AcciaioFrm.EincrTxt.Text)), 2)
                tmpAcc.EpsSU = Arrotonda(Val(VirgPunt(AcciaioFrm.epsSuTxt.Text)), 3) / 1000
                tmpAcc.EpsH = Arrotonda(Val(VirgPunt(AcciaioFrm.epsShTxt.Text)), 3) / 1000
                ' Yield strain follows from stress and modulus, e.g. fy = 450 and Es = 210000 give
                ' EpsY ≈ 0.00214.
                tmpAcc.EpsY = tmpAcc.fy / tmpAcc.Es

                Me.Text = "Legame costitutivo dell'acciaio"
                MostraNC = False
                MostraC = False
                MostraS = True

            Case 1
                tmpCls.ModClsCom = CalcestruzzoNcFrm.clsCompressoCmb.SelectedIndex
                tmpCls.ModClsTra = CalcestruzzoNcFrm.clsTesoCmb.SelectedIndex
                tmpCls.fct = Val(VirgPunt(CalcestruzzoNcFrm.fctTxt.Text))
                tmpCls.Ec = Val(VirgPunt(CalcestruzzoNcFrm.EcTxt.Text))
                DatiRicavatiCls(tmpCls)

                tmpCls.NC.fc = Val(VirgPunt(CalcestruzzoNcFrm.fcTxt.Text))
                tmpCls.NC.EpsC0 = Val(VirgPunt(CalcestruzzoNcFrm.epsC0Txt.Text)) / 1000
                tmpCls.NC.EpsCU = Val(VirgPunt(CalcestruzzoNcFrm.epsCuTxt.Text)) / 1000
                tmpCls.NC.ExpN = Val(VirgPunt(CalcestruzzoNcFrm.expnTxt.Text))
                DatiLegameRicavatiNC(tmpCls)

                Me.Text = "Legame costitutivo del calcestruzzo non confinato"
                MostraNC = True
                MostraC = False
                MostraS = False

            Case 2

                ' In case 2 the unconfined data comes from the stored `Definizioni.Cls` rather
                ' than from a form, and only the confined part is read from `CalcestruzzoConfFrm`.
                tmpCls.ModClsCom = Definizioni.Cls.ModClsCom
                tmpCls.ModClsTra = Definizioni.Cls.ModClsTra
                tmpCls.fct = Definizioni.Cls.fct
                tmpCls.Ec = Definizioni.Cls.Ec

                DatiRicavatiCls(tmpCls)

                tmpCls.NC = Definizioni.Cls.NC
                DatiLegameRicavatiNC(tmpCls)

                MostraNC = True
                MostraC = True
                MostraS = False
                Me.Text = "Legame costitutivo del calcestruzzo confinato e non confinato"

                tmpCls.C.fc = Val(VirgPunt(CalcestruzzoConfFrm.fcTxt.Text))
                tmpCls.C.EpsC0 = Val(VirgPunt(CalcestruzzoConfFrm.epsC0Txt.Text)) / 1000
                tmpCls.C.EpsCU = Val(VirgPunt(CalcestruzzoConfFrm.epsCuTxt.Text)) / 1000
                tmpCls.C.Eps50h = Val(VirgPunt(CalcestruzzoConfFrm.eps50hTxt.Text)) / 1000
                tmpCls.C.ExpN = Val(VirgPunt(CalcestruzzoConfFrm.expnTxt.Text))
                DatiLegameRicavatiC(tmpCls)

            ' Any other requester code has no curve to show, so the form closes.
            Case Else
                Me.Close()

        End Select

    End Sub

    Private Sub MostraLegame_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The chart fills the form minus fixed margins for the border and title bar.
        DiagrammaChr.Width = Me.Size.Width - 18
        DiagrammaChr.Height = Me.Size.Height - 41
        VisualizzaDiagramma = True
        AggiornaDiagramma()
    End Sub

    Private Sub DiagrammaChr_Paint(sender As Object, e As PaintEventArgs) Handles DiagrammaChr.Paint

        Dim IndPun As Short
        Dim NP As Short = 200
        Dim EpsU_Trazione As Single

        EpsU_Trazione = Math.Min(tmpCls.EpsUtra, 10 * tmpCls.Eps0tra)

        ' Series are cleared first because Paint runs on every redraw, and adding a series with an
        ' existing name would otherwise collide.
        DiagrammaChr.Series.Clear()

        If MostraNC Then
            Dim xPun(NP) As Double, yPun(NP) As Double
            ValDiagrCls(tmpCls, NP, xPun, yPun)
            DiagrammaChr.Series.Add("SigmaNC")
            For IndPun = 0 To NP
                DiagrammaChr.Series("SigmaNC").Points.AddXY(xPun(IndPun), yPun(IndPun))
            Next
            Visualizza_ParteComune(NP, xPun, yPun, False, False)
            DiagrammaChr.Series("SigmaNC").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        End If

        If MostraC Then
            Dim xPun(NP) As Double, yPun(NP) As Double
            ValDiagrClsConf(tmpCls, NP, xPun, yPun)
            DiagrammaChr.Series.Add("SigmaC")
            For IndPun = 0 To NP
                DiagrammaChr.Series("SigmaC").Points.AddXY(xPun(IndPun), yPun(IndPun))
            Next
            ' Each call resets the shared axes, so in case 2 the axes fitted to the confined curve
            ' replace those of the unconfined one.
            Visualizza_ParteComune(NP, xPun, yPun, False, False)
            DiagrammaChr.Series("SigmaC").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        End If

        If MostraS Then
            Dim xPun(NP) As Double, yPun(NP) As Double
            ValDiagrAcc(tmpAcc, NP, xPun, yPun)
            DiagrammaChr.Series.Add("SigmaS")
            For IndPun = 0 To NP
                DiagrammaChr.Series("SigmaS").Points.AddXY(xPun(IndPun), yPun(IndPun))
            Next
            Visualizza_ParteComune(NP, xPun, yPun, False, False)
            DiagrammaChr.Series("SigmaS").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        End If

    End Sub

    Public Sub AggiornaDiagramma()
        ' Hiding and then showing the chart makes it repaint, which reruns Paint with the current
        ' size.
        DiagrammaChr.Visible = False
        DiagrammaChr.Visible = VisualizzaDiagramma
    End Sub

    Private Sub ValDiagrAcc(ByVal Acc As Definizioni.Acciaio, ByRef nPun As Short, ByRef xPun() As Double, ByRef yPun() As Double)

        Dim IndPun As Short

        ' Sets the count for the caller too, since `nPun` is ByRef, and the arrays are reallocated
        ' to nPun + 1 entries, indices 0 to 200.
        nPun = 200

        ReDim xPun(nPun)
        ReDim yPun(nPun)

        For IndPun = 0 To nPun
            ' Strain runs evenly from 0 to EpsSU and is turned into per mille for the x axis only
            ' after the stress is taken. For example, with EpsSU = 0.075, point 100 is at strain
            ' 0.0375 and is plotted at 37.5.
            xPun(IndPun) = Acc.EpsSU * IndPun / nPun
            yPun(IndPun) = SigmaS_Carico(xPun(IndPun), Acc)
            xPun(IndPun) = xPun(IndPun) * 1000
        Next

    End Sub


    Private Sub ValDiagrCls(ByVal Cls As Definizioni.Calcestruzzo, ByRef nPun As Short, ByRef xPun() As Double, ByRef yPun() As Double)

        Dim IndPun As Short
        Dim EpsU_Trazione As Single

        ' Tension is cut at ten times `Eps0tra` when `EpsUtra` is larger, so a long tensile tail
        ' does not stretch the axis.
        EpsU_Trazione = Math.Min(Cls.EpsUtra, 10 * Cls.Eps0tra)

        nPun = 200

        ReDim xPun(nPun)
        ReDim yPun(nPun)

        For IndPun = 0 To nPun
            ' Strain runs from +EpsU_Trazione in tension down to −EpsCU in compression. With 0.001
            ' and 0.0035, each step is 0.0000225 and the last point is −0.0035.
            xPun(IndPun) = EpsU_Trazione - (EpsU_Trazione + Cls.NC.EpsCU) * IndPun / nPun
            yPun(IndPun) = -SigmaC_Monotona(0, 0, xPun(IndPun), Cls, Cls.NC)
            ' Both strain and stress are negated, so compression is plotted on the positive side,
            ' and the last point above appears at x = 3.5.
            xPun(IndPun) = -xPun(IndPun) * 1000
        Next

    End Sub

    Private Sub ValDiagrClsConf(ByVal Cls As Definizioni.Calcestruzzo, ByRef nPun As Short, ByRef xPun() As Double, ByRef yPun() As Double)

        Dim IndPun As Short
        Dim EpsU_Trazione As Single

        EpsU_Trazione = Math.Min(Cls.EpsUtra, 10 * Cls.Eps0tra)

        nPun = 200

        ReDim xPun(nPun)
        ReDim yPun(nPun)

        For IndPun = 0 To nPun
            ' Same sampling as `ValDiagrCls`, but ending at the confined ultimate strain
            ' `C.EpsCU`, which uses the confined parameters `Cls.C`.
            xPun(IndPun) = EpsU_Trazione - (EpsU_Trazione + Cls.C.EpsCU) * IndPun / nPun
            yPun(IndPun) = -SigmaC_Monotona(0, 0, xPun(IndPun), Cls, Cls.C)
            xPun(IndPun) = -xPun(IndPun) * 1000
        Next

    End Sub

    Public Sub Visualizza_ParteComune(ByVal nPun As Integer, ByVal xPun() As Double, ByVal yPun() As Double, ByVal Ysimm As Boolean, ByVal SoloPos As Boolean)

        Dim tmpNumCar As String = ""
        Dim tmpMinimo As Single, tmpMassimo As Single, tmpIntervallo As Single

        ' The x axis is always fitted without symmetry, while only the y axis honours `Ysimm`.
        ' `ValoriAsse_2` returns the minimum, maximum, interval and label format through its ByRef
        ' arguments.
        My.Forms.RC_NL.ValoriAsse_2(nPun, xPun, False, SoloPos, tmpMinimo, tmpMassimo, tmpIntervallo, tmpNumCar)
        DiagrammaChr.ChartAreas(0).AxisX.Minimum = tmpMinimo
        DiagrammaChr.ChartAreas(0).AxisX.Maximum = tmpMassimo
        DiagrammaChr.ChartAreas(0).AxisX.Interval = tmpIntervallo
        DiagrammaChr.ChartAreas(0).AxisX.LabelStyle.Format = tmpNumCar

        My.Forms.RC_NL.ValoriAsse_2(nPun, yPun, Ysimm, SoloPos, tmpMinimo, tmpMassimo, tmpIntervallo, tmpNumCar)
        DiagrammaChr.ChartAreas(0).AxisY.Minimum = tmpMinimo
        DiagrammaChr.ChartAreas(0).AxisY.Maximum = tmpMassimo
        DiagrammaChr.ChartAreas(0).AxisY.Interval = tmpIntervallo
        DiagrammaChr.ChartAreas(0).AxisY.LabelStyle.Format = tmpNumCar

    End Sub

End Class
