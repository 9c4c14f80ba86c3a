' Edits the steel material settings on a modal form, staging every value in the form-level tmp_
' fields so that nothing is written to Acc or GestAcc until OK is pressed. The event handlers keep
' those staged fields and the text boxes in step: in automatic mode each change of model, steel
' class, strength or factor re-runs CalcolaParametri, which derives fy from the mean strength and
' the factor and then fills in the other parameters through ParametriAcc. AttivaParametri runs
' after most changes to enable or grey out fields for the chosen model. OkBtn_Click re-reads the
' boxes, validates them and commits them one by one, tracking whether fy or epsSU changed.
Option Explicit On
Public Class AcciaioFrm
#Region "Dichiarazioni variabili "
    ''' <summary>
    ''' Staged copies of the material values; strains are kept as plain strains here but shown in
    ''' the text boxes multiplied by 1000.
    ''' </summary>
    Dim tmp_ModAcc As Integer

    Dim tmpClasseAccIndex As Integer
    Dim tmp_fymSper As Single
    Dim tmp_FattConf As Single

    Dim tmp_Es As Single
    Dim tmp_Eincr As Single
    Dim tmp_fy As Single
    Dim tmp_fu As Single
    Dim tmp_EpsY As Single
    Dim tmp_EpsH As Single
    Dim tmp_EpsSU As Single
#End Region

#Region "Routines associate agli eventi della interfaccia "
#Region "Routines generali"
    ''' <summary>
    ''' Copies stored values into the staged fields first, so the control assignments below, which
    ''' can raise their change handlers, read the stored data.
    ''' </summary>
    Private Sub AcciaioFrm_Load(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
                                Handles Me.Load
        tmp_ModAcc = Acc.ModAcc
        tmp_Es = Acc.Es
        tmp_Eincr = Acc.Eincr
        tmp_fy = Acc.fy
        tmp_fu = Acc.fu
        tmp_EpsY = Acc.EpsY
        tmp_EpsH = Acc.EpsH
        tmp_EpsSU = Acc.EpsSU

        tmp_fymSper = GestAcc.fymSper
        ' A non-positive stored factor would later divide fy by zero or flip its sign, so it falls
        ' back to 1.
        If GestAcc.FattConfAcc <= 0 Then
            tmp_FattConf = 1
        Else
            tmp_FattConf = GestAcc.FattConfAcc
        End If

        acciaioCmb.SelectedIndex = tmp_ModAcc

        ' An index outside 0 to 4 is replaced by 4 before AggiornaClasse selects it in the class
        ' combo.
        If (GestAcc.ClasseAccIndex < 0 Or GestAcc.ClasseAccIndex > 4) Then
            tmpClasseAccIndex = 4
        Else
            tmpClasseAccIndex = GestAcc.ClasseAccIndex
        End If

        ' tmp_fymSper must be loaded before AggiornaClasse, which may overwrite it with the value
        ' for the selected class.
        fymSperTxt.Text = tmp_fymSper

        If GestAcc.AccDaValSper Then
            classeAccOpb.Checked = False
        Else
            classeAccOpb.Checked = True
        End If
        AggiornaClasse()
        AggiornaValSper()

        fattConfTxt.Text = tmp_FattConf

        AutoAccCkb.Checked = GestAcc.AutoAcc

        ' In manual mode the stored values are shown as they are; strains are scaled by 1000, so
        ' an EpsSU of 0.075 is shown as 75.
        If AutoAccCkb.Checked Then
            CalcolaParametri(tmp_ModAcc, tmp_Es, tmp_Eincr, _
                             tmp_fy, tmp_fu, tmp_EpsY, tmp_EpsH, tmp_EpsSU)
        Else
            fyTxt.Text = Val_Null(tmp_fy)
            fuTxt.Text = Val_Null(tmp_fu)
            EsmTxt.Text = Val_Null(tmp_Es)
            EincrTxt.Text = Val_Null(tmp_Eincr)
            epsSuTxt.Text = Val_Null(tmp_EpsSU * 1000)
            epsShTxt.Text = Val_Null(tmp_EpsH * 1000)
        End If

        AttivaParametri()

    End Sub
    Private Sub acciaioCmb_SelectedIndexChanged(ByVal sender As Object, _
                                                ByVal e As System.EventArgs) _
                                                Handles acciaioCmb.SelectedIndexChanged
        ' The combo index is used directly as the model code compared against ElPlast, ElIncrud
        ' and Priestley.
        tmp_ModAcc = acciaioCmb.SelectedIndex
        If AutoAccCkb.Checked Then
            CalcolaParametri(tmp_ModAcc, tmp_Es, tmp_Eincr, _
                            tmp_fy, tmp_fu, tmp_EpsY, tmp_EpsH, tmp_EpsSU)
        End If
        AttivaParametri()
    End Sub
#End Region

#Region "Frame Val Sper"
    ''' <summary>
    ''' The two option buttons update each other through AggiornaClasse and AggiornaValSper; because
    ''' a change event is raised only when Checked actually changes, the exchange stops after one
    ''' round.
    ''' </summary>
    Private Sub classeAccOpb_CheckedChanged(ByVal sender As Object, _
                                            ByVal e As System.EventArgs) _
                                            Handles classeAccOpb.CheckedChanged
        AggiornaClasse()
        If AutoAccCkb.Checked Then
            CalcolaParametri(tmp_ModAcc, tmp_Es, tmp_Eincr, _
                            tmp_fy, tmp_fu, tmp_EpsY, tmp_EpsH, tmp_EpsSU)
        End If
    End Sub
    Private Sub valSperOpb_CheckedChanged(ByVal sender As Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles valSperOpb.CheckedChanged
        AggiornaValSper()
        If AutoAccCkb.Checked Then
            CalcolaParametri(tmp_ModAcc, tmp_Es, tmp_Eincr, _
                            tmp_fy, tmp_fu, tmp_EpsY, tmp_EpsH, tmp_EpsSU)
        End If
    End Sub
    Private Sub classeAccCmb_SelectedIndexChanged(ByVal sender As Object, _
                                                  ByVal e As System.EventArgs) _
                                                  Handles classeAccCmb.SelectedIndexChanged
        ' Only a recognised class name changes tmp_fymSper; otherwise the previous value is shown
        ' again.
        AssegnaValoriAccDaClasse(tmp_fymSper)
        fymSperTxt.Text = tmp_fymSper
        If AutoAccCkb.Checked Then
            CalcolaParametri(tmp_ModAcc, tmp_Es, tmp_Eincr, _
                            tmp_fy, tmp_fu, tmp_EpsY, tmp_EpsH, tmp_EpsSU)
        End If
        AttivaParametri()
    End Sub
    Private Sub fymSperTxt_Leave(ByVal sender As Object, _
                             ByVal e As System.EventArgs) Handles fymSperTxt.Leave
        tmp_fymSper = Val(VirgPunt(fymSperTxt.Text))

        ' The warning does not reject the value: a zero or negative entry stays staged and, in
        ' automatic mode, Math.Max in CalcolaParametri turns the resulting fy into 0.
        If tmp_fymSper <= 0 Then
            MsgBox("Inserire un valore maggiore di 0")
        End If

        If AutoAccCkb.Checked Then
            CalcolaParametri(tmp_ModAcc, tmp_Es, tmp_Eincr, _
                            tmp_fy, tmp_fu, tmp_EpsY, tmp_EpsH, tmp_EpsSU)
        End If
        AttivaParametri()
    End Sub
    Private Sub fattConfTxt_MouseHover(ByVal sender As Object, _
                                       ByVal e As System.EventArgs) _
                                       Handles fattConfTxt.MouseHover
        AccTlt.SetToolTip(fattConfTxt, "valori di normativa: 1.35 (LC1) - 1.2 (LC2) - 1 (LC3)")
    End Sub
    Private Sub fattConfTxt_Leave(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) _
                                  Handles fattConfTxt.Leave
        tmp_FattConf = Val(VirgPunt(fattConfTxt.Text))
        ' Values below 1 are warned about and reset to 1 in both the field and the box, so fy =
        ' fymSper / factor can never exceed the mean strength.
        If tmp_FattConf < 1 Then
            MsgBox("Inserire un valore non inferiore a 1")
            tmp_FattConf = 1
            fattConfTxt.Text = tmp_FattConf
        End If

        If AutoAccCkb.Checked Then
            CalcolaParametri(tmp_ModAcc, tmp_Es, tmp_Eincr, _
                               tmp_fy, tmp_fu, tmp_EpsY, tmp_EpsH, tmp_EpsSU)
        End If

        AttivaParametri()

    End Sub
#End Region

#Region "Frame Parametri"
    ''' <summary>
    ''' In automatic mode the fields are recomputed at once; AttivaParametri then disables them so
    ''' the derived values cannot be typed over.
    ''' </summary>
    Private Sub AutoAccCkb_CheckStateChanged(ByVal sender As Object, _
                                             ByVal e As System.EventArgs) _
                                             Handles AutoAccCkb.CheckStateChanged

        If AutoAccCkb.Checked Then
            CalcolaParametri(tmp_ModAcc, tmp_Es, tmp_Eincr, _
                            tmp_fy, tmp_fu, tmp_EpsY, tmp_EpsH, tmp_EpsSU)
        End If
        AttivaParametri()
    End Sub
    Private Sub fyTxt_Leave(ByVal sender As Object, _
                   ByVal e As System.EventArgs) Handles fyTxt.Leave
        ' These Leave handlers act only in the hardening model, where Eincr is shown as a value
        ' derived from fy, fu, Es and epsSU.
        If tmp_ModAcc <> ElIncrud Then
            Exit Sub
        End If

        tmp_fy = Val_Null(fyTxt.Text)

        ' Hardening slope between yield and ultimate strain: with fy = 400, fu = 480, EpsSU = 0.14
        ' and Es = 200000, (480 - 400) / (0.14 - 0.002) gives 579.71. A negative result, as when
        ' fu is below fy, is clamped to 0.
        tmp_Eincr = Arrotonda((tmp_fu - tmp_fy) / (tmp_EpsSU - tmp_fy / tmp_Es), 2)
        If tmp_Eincr < 0 Then
            tmp_Eincr = 0
        End If
        EincrTxt.Text = Val_Null(tmp_Eincr)
    End Sub
    Private Sub fuTxt_Leave(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) Handles fuTxt.Leave
        If tmp_ModAcc <> ElIncrud Then
            Exit Sub
        End If

        tmp_fu = Val_Null(fuTxt.Text)

        tmp_Eincr = Arrotonda((tmp_fu - tmp_fy) / (tmp_EpsSU - tmp_fy / tmp_Es), 2)
        If tmp_Eincr < 0 Then
            tmp_Eincr = 0
        End If
        EincrTxt.Text = Val_Null(tmp_Eincr)
    End Sub
    Private Sub EsmTxt_Leave(ByVal sender As Object, _
                   ByVal e As System.EventArgs) Handles EsmTxt.Leave
        If tmp_ModAcc <> ElIncrud Then
            Exit Sub
        End If

        tmp_Es = Val_Null(EsmTxt.Text)

        tmp_Eincr = Arrotonda((tmp_fu - tmp_fy) / (tmp_EpsSU - tmp_fy / tmp_Es), 2)
        If tmp_Eincr < 0 Then
            tmp_Eincr = 0
        End If
        EincrTxt.Text = Val_Null(tmp_Eincr)
    End Sub
    Private Sub epsSuTxt_Leave(ByVal sender As Object, _
                   ByVal e As System.EventArgs) Handles epsSuTxt.Leave
        If tmp_ModAcc <> ElIncrud Then
            Exit Sub
        End If

        ' The box holds the strain times 1000, so an entry of 140 is stored as 0.14 before the
        ' slope is recomputed.
        tmp_EpsSU = Val_Null(epsSuTxt.Text) / 1000


        tmp_Eincr = Arrotonda((tmp_fu - tmp_fy) / (tmp_EpsSU - tmp_fy / tmp_Es), 2)
        If tmp_Eincr < 0 Then
            tmp_Eincr = 0
        End If
        EincrTxt.Text = Val_Null(tmp_Eincr)
    End Sub

    Private Sub VisualizzaBtn_Click(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles VisualizzaBtn.Click
        ' The requester is set before the modal dialog opens.
        ChiChiedeDiagramma = NomiVar.Acciaio

        MostraLegameFrm.ShowDialog()

    End Sub

#End Region


#Region "Routines associate ai pulsanti"
    Private Sub OkBtn_Click(ByVal sender As Object, _
                            ByVal e As System.EventArgs) _
                            Handles OkBtn.Click
        Dim TmpDatiModif As Boolean = False
        Dim TmpfySpecif As Boolean = False
        Dim TmpepsSuSpecif As Boolean = False
        Dim val_fymSper As Single
        Dim val_FattConf As Single
        Dim val_fy As Single
        Dim val_fu As Single
        Dim val_Es As Single
        Dim val_epsY As Single
        Dim val_epsSH As Single
        Dim val_epsSU As Single
        Dim val_Eincr As Single

        Dim ris As DialogResult

        ' Every value is re-read from the boxes, not from the staged fields, so manual edits in
        ' any model are picked up. The strains here stay in thousandths; epsY = fy / Es * 1000, so
        ' 400 / 200000 gives 2.
        val_fymSper = Val(VirgPunt(fymSperTxt.Text))
        val_FattConf = Val(VirgPunt(fattConfTxt.Text))
        val_fy = Val(VirgPunt(fyTxt.Text))
        val_fu = Val(VirgPunt(fuTxt.Text))
        val_Es = Val(VirgPunt(EsmTxt.Text))
        val_Eincr = Val(VirgPunt(EincrTxt.Text))
        val_epsY = val_fy / val_Es * 1000

        val_epsSU = Val(VirgPunt(epsSuTxt.Text))
        val_epsSH = Val(VirgPunt(epsShTxt.Text))

        val_Eincr = Arrotonda(val_Eincr, 2)
        val_epsSU = Arrotonda(val_epsSU, 3)
        val_epsSH = Arrotonda(val_epsSH, 3)

        ' The model overrides the fields it does not use, so whatever number a "non utilizzato"
        ' placeholder yields is replaced here before validation. With fy = 400, epsSH becomes 15 *
        ' 2 = 30. In the hardening model, fu = 480 and epsSU = 140 give Eincr = 80 / 138 * 1000 =
        ' 579.71, the same figure the Leave handlers produce.
        Select Case tmp_ModAcc
            Case ElPlast : val_fu = val_fy : val_Eincr = 0 : val_epsSH = 15 * val_epsY
            Case ElIncrud : val_epsSH = 15 * val_epsY
                val_Eincr = Arrotonda((val_fu - val_fy) / (val_epsSU - val_epsY) * 1000, 2)
                If val_Eincr < 0 Then
                    val_Eincr = 0
                End If
            Case Priestley : val_Eincr = 0
        End Select

        ' Each check leaves the form open and commits nothing; the two Yes/No questions only let
        ' the user confirm an unusual ordering of the strains.
        If val_fy <= 0 Then
            MsgBox("Attenzione: indicare per fy un valore maggiore di 0")
            Exit Sub
        End If

        If val_Es <= 0 Then
            MsgBox("Attenzione: indicare per Es un valore maggiore di 0")
            Exit Sub
        End If

        If val_epsSU <= 0 Then
            MsgBox("Attenzione: indicare per epsSU un valore maggiore di 0")
            Exit Sub
        End If

        If val_epsSU < val_epsY Then
            ris = MsgBox("Attenzione: epsSU è minore di epsY. E' effettivamente quello che vuoi assegnare?", vbYesNo)
            If ris = vbNo Then
                Exit Sub
            End If
        End If

        ' The plastic model is skipped because its fu was just set equal to fy.
        If tmp_ModAcc <> ElPlast And val_fu < val_fy Then
            MsgBox("Attenzione: indicare per fu un valore non minore di fy")
            Exit Sub
        End If

        If tmp_ModAcc = ElIncrud And val_Eincr < 0 Then
            MsgBox("Attenzione: indicare per Eincr un valore maggiore o uguale a 0")
            Exit Sub
        End If

        If tmp_ModAcc = Priestley And val_epsSH < val_epsY Then
            MsgBox("Attenzione: indicare per epsSH un valore non minore di epsY")
            Exit Sub
        End If
        If tmp_ModAcc = Priestley And val_epsSU < val_epsSH Then
            ris = MsgBox("Attenzione: epsSU è minore di epsSH. E' effettivamente quello che vuoi assegnare?", vbYesNo)
            If ris = vbNo Then
                Exit Sub
            End If
        End If

        ' Values are committed one by one through Assegna; fy and epsSU use their own flags so
        ' that a change to either can be detected separately, and each flag is then folded into
        ' TmpDatiModif.
        Assegna(GestAcc.AccDaValSper, _
                  valSperOpb.Checked, _
                  TmpDatiModif)
        Assegna(GestAcc.ClasseAccIndex, _
                  classeAccCmb.SelectedIndex, _
                  TmpDatiModif)
        Assegna(GestAcc.fymSper, _
                  val_fymSper, _
                  TmpDatiModif)
        Assegna(GestAcc.FattConfAcc, _
                  val_FattConf, _
                  TmpDatiModif)
        Assegna(GestAcc.AutoAcc, _
                  AutoAccCkb.Checked, _
                  TmpDatiModif)
        Assegna(Acc.ModAcc, _
                tmp_ModAcc, _
                TmpDatiModif)
        Assegna(Acc.fy, _
                  val_fy, _
                  TmpfySpecif)
        If TmpfySpecif Then
            TmpDatiModif = TmpfySpecif
        End If
        Assegna(Acc.fu, _
                  val_fu, _
                  TmpDatiModif)
        Assegna(Acc.Es, _
                  val_Es, _
                  TmpDatiModif)
        Assegna(Acc.Eincr, _
                  val_Eincr, _
                  TmpDatiModif)
        ' Strains go back to plain strains: 140 becomes 0.14.
        Assegna(Acc.EpsSU, _
                  val_epsSU / 1000, _
                  TmpepsSuSpecif)
        If TmpepsSuSpecif Then
            TmpDatiModif = TmpepsSuSpecif
        End If
        Assegna(Acc.EpsH, _
                  val_epsSH / 1000, _
                  TmpDatiModif)
        ' EpsY is always recomputed from the committed fy and Es, never taken from a box.
        Acc.EpsY = Acc.fy / Acc.Es

        ' DatiDaSalvare is only ever set here, never cleared, so a save already pending from
        ' earlier edits survives an unchanged OK.
        If TmpDatiModif Then
            DatiDaSalvare = TmpDatiModif
        End If

        ' AggiornaClsConf runs only if ClsConf is already assigned, and then only when fy changed,
        ' or when epsSU changed while the concrete model is Mander; whether epsSU changed is
        ' passed on to it.
        If (TmpfySpecif Or (Cls.ModClsCom = Mander And TmpepsSuSpecif)) And
            Assegnato.ClsConf Then
            Call AggiornaClsConf("Acciaio", TmpepsSuSpecif)
        End If

        DatiModificati = TmpDatiModif

        Me.Close()
    End Sub
    Private Sub EscBtn_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) Handles EscBtn.Click
        ' Cancelling drops the staged values; Acc and GestAcc have not been touched by this form.
        DatiModificati = False
        Me.Close()
    End Sub
#End Region
#End Region

#Region "Routines utilizzabili anche all'interno"
    ''' <summary>
    ''' When the class option is on, the class combo shows the staged class and the strength box
    ''' takes that class's value.
    ''' </summary>
    Private Sub AggiornaClasse()
        If classeAccOpb.Checked Then
            classeAccCmb.Visible = True
            classeAccCmb.SelectedIndex = tmpClasseAccIndex
            AssegnaValoriAccDaClasse(tmp_fymSper)
            fymSperTxt.Text = tmp_fymSper
        Else
            classeAccCmb.Visible = False
        End If
        valSperOpb.Checked = Not classeAccOpb.Checked
    End Sub
    ''' <summary>
    ''' The strength box can be typed in only when the option for a given value is on.
    ''' </summary>
    Private Sub AggiornaValSper()
        If valSperOpb.Checked Then
            fymSperTxt.Enabled = True
        Else
            fymSperTxt.Enabled = False
        End If
        classeAccOpb.Checked = Not valSperOpb.Checked
    End Sub
    ''' <summary>
    ''' Maps each class name to a mean yield strength; a name not listed leaves tmp_fym unchanged.
    ''' </summary>
    Private Sub AssegnaValoriAccDaClasse(ByRef tmp_fym As Single)
        Select Case classeAccCmb.SelectedItem
            Case "FeB22k" : tmp_fym = 230
            Case "FeB32k" : tmp_fym = 340
            Case "FeB38k" : tmp_fym = 400
            Case "FeB44k" : tmp_fym = 460
            Case "B450C" : tmp_fym = 480
        End Select
    End Sub
    ''' <summary>
    ''' EincrTxt is always read-only because Eincr is derived; in the plastic model fu, Eincr and
    ''' epsSH are unused, in hardening only epsSH is, and in the remaining model only Eincr is.
    ''' </summary>
    Private Sub AttivaParametri()
        Me.EincrTxt.Enabled = False
        If AutoAccCkb.Checked Then
            fyTxt.Enabled = False
            fuTxt.Enabled = False
            EsmTxt.Enabled = False
            epsSuTxt.Enabled = False
            epsShTxt.Enabled = False
        Else
            fyTxt.Enabled = True
            fuTxt.Enabled = True
            EsmTxt.Enabled = True
            epsSuTxt.Enabled = True
            epsShTxt.Enabled = True
        End If
        If acciaioCmb.SelectedIndex = ElPlast Then
            fuTxt.Enabled = False
            fuTxt.Text = "non utilizzato"
            EincrTxt.Enabled = False
            EincrTxt.Text = "non utilizzato"
            epsShTxt.Enabled = False
            epsShTxt.Text = "non utilizzato"
        ElseIf acciaioCmb.SelectedIndex = ElIncrud Then
            ' Val_Null re-formats the current text, for example to replace a placeholder left by a
            ' model chosen earlier.
            fuTxt.Text = Val_Null(fuTxt.Text)
            EincrTxt.Text = Val_Null(EincrTxt.Text)
            epsShTxt.Enabled = False
            epsShTxt.Text = "non utilizzato"
        Else
            fuTxt.Text = Val_Null(fuTxt.Text)
            EincrTxt.Enabled = False
            EincrTxt.Text = "non utilizzato"
            epsShTxt.Text = Val_Null(epsShTxt.Text)
        End If
    End Sub
    ''' <summary>
    ''' Takes fy as the mean strength divided by the factor, clamped at 0; for example 480 / 1.2
    ''' gives 400. ParametriAcc then fills in the rest, and the results are shown with strains
    ''' scaled by 1000.
    ''' </summary>
    Private Sub CalcolaParametri(ByVal ModAcc As Integer, _
                                ByRef Es As Single, _
                                ByRef Eincr As Single, _
                                ByRef fy As Single, _
                                ByRef fu As Single, _
                                ByRef epsY As Single, _
                                ByRef EpsH As Single, _
                                ByRef EpsSU As Single)
        If AutoAccCkb.Checked = False Then
            Stop
        End If
        fy = Math.Max(0, tmp_fymSper / tmp_FattConf)
        ParametriAcc(ModAcc, fy, fu, Es, Eincr, epsY, EpsSU, EpsH)
        fyTxt.Text = Val_Null(fy)
        fuTxt.Text = Val_Null(fu)
        EsmTxt.Text = Val_Null(Es)
        EincrTxt.Text = Val_Null(Eincr)
        epsSuTxt.Text = Val_Null(EpsSU * 1000)
        epsShTxt.Text = Val_Null(EpsH * 1000)
    End Sub
    ''' <summary>
    ''' Sets defaults from fy with Es = 200000. Four fy bands set fu and epsSu, and they meet at
    ''' each boundary: at 340 both formulas give fu = 527 and epsSu = 0.23, at 400 both give 0.14,
    ''' and at 450 both give 0.12.
    ''' </summary>
    Private Sub ParametriAcc(ByVal ModAcc As Integer, _
                             ByVal fy As Single, _
                             ByRef fu As Single, _
                             ByRef Es As Single, _
                             ByRef Eincr As Single, _
                             ByRef epsY As Single, _
                             ByRef epsSu As Single, _
                             ByRef epsSh As Single)
        Es = 200000
        epsY = fy / Es
        ' Each band gives different values: fy = 300 gives fu = 465 and epsSu = 0.23; fy = 425
        ' gives fu = 510 and epsSu = 0.13; fy = 480 or more gives fu = 1.2 * fy and epsSu = 0.075.
        If fy <= 340 Then
            fu = 1.55 * fy
            epsSu = 0.23
        ElseIf fy <= 400 Then
            fu = (1.2 + 0.35 * (400 - fy) / 60) * fy
            epsSu = 0.14 + 0.09 * (400 - fy) / 60
        ElseIf fy <= 450 Then
            fu = 1.2 * fy
            epsSu = 0.12 + 0.02 * (450 - fy) / 50
        Else
            fu = 1.2 * fy
            ' Math.Max keeps epsSu at 0.075 for fy above 480 instead of letting it fall further.
            epsSu = 0.075 + Math.Max(0.0, 0.045 * (480 - fy) / 30)
        End If
        ' With fy = 400, epsY = 0.002 and epsSh = 0.03.
        epsSh = 15 * epsY
        If ModAcc = ElPlast Then
            fu = fy
        End If
        ' fy = 400 gives fu = 480 and epsSu = 0.14, so Eincr = 80 / 0.138 = 579.71; in the plastic
        ' model fu = fy, which makes Eincr 0.
        Eincr = (fu - fy) / (epsSu - epsY)
        ' fy is passed ByVal, so this rounding stays inside the method and the caller keeps and
        ' shows its own fy.
        fy = Arrotonda(fy, 3)
        fu = Arrotonda(fu, 3)
        Es = Arrotonda(Es, 0)
        Eincr = Arrotonda(Eincr, 2)
        epsSu = Arrotonda(epsSu, 6)
        epsSh = Arrotonda(epsSh, 6)
    End Sub

#End Region

End Class
