''' <summary>
''' Edits the stress–strain parameters that the Cls object keeps under NC, and the Cls and GestCls
''' values tied to them. The mean strength fcm comes either from a strength class (fck + 8) or from
''' a value typed in the fcmTxt box. It is divided by the confidence factor to give fc, and in
''' automatic mode ParametriClsNC derives fct, Ec, the strains and n from fc for the chosen
''' compression model. Every input handler follows the same order: update a tmp field, then
''' CalcolaParametri, then AttivaParametri. Nothing reaches Cls or GestCls until OK passes
''' validation.
''' </summary>
Public Class CalcestruzzoNcFrm
    Private tmpModClsCom As Integer
    Private tmpModClsTra As Integer
    Private tmpClasseClsIndex As Integer
    Private tmp_FattConf As Single
    Private tmp_fck As Single
    Private tmp_fcm As Single
    Private Sub CalcestruzzoNcFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Inizializzazione del form
        tmpModClsCom = Cls.ModClsCom
        tmpModClsTra = Cls.ModClsTra
        ' A negative stored index means no class was ever saved, so the combo starts at item 2.
        If GestCls.ClasseClsIndex < 0 Then
            tmpClasseClsIndex = 2 'valore di default di classeCls
        Else
            tmpClasseClsIndex = GestCls.ClasseClsIndex
        End If
        ' A stored factor of zero or less falls back to 1, which makes fc equal fcm.
        If GestCls.FattConfCls <= 0 Then
            tmp_FattConf = 1 'Ponderazione limitata nel calcolo classico
        Else
            tmp_FattConf = GestCls.FattConfCls
        End If
        '
        clsCompressoCmb.SelectedIndex = tmpModClsCom
        clsTesoCmb.SelectedIndex = tmpModClsTra
        classeClsCmb.SelectedIndex = tmpClasseClsIndex
        If GestCls.ClsDaValSper Then
            classeClsOpb.Checked = False
            ' The explicit call sets up the combo and box even when setting Checked raises no
            ' event because the value is unchanged.
            ClsDaClasseOSperimentale()
            tmp_fcm = GestCls.fcmSper
            ' The experimental fcm is written after ClsDaClasseOSperimentale, which leaves fcmTxt
            ' untouched in this branch.
            fcmTxt.Text = tmp_fcm
        Else
            classeClsOpb.Checked = True
            ClsDaClasseOSperimentale()
        End If
        fattConfTxt.Text = tmp_FattConf
        AutoClsCkb.Checked = GestCls.AutoClsNC
        If AutoClsCkb.Checked Then
            CalcolaParametri()
        Else
            fcTxt.Text = Val_Null(Cls.NC.fc)
            fctTxt.Text = Val_Null(Cls.fct)
            EcTxt.Text = Val_Null(Cls.Ec)
            epsC0Txt.Text = Val_Null(Cls.NC.EpsC0 * 1000)
            epsCuTxt.Text = Val_Null(Cls.NC.EpsCU * 1000)
            expnTxt.Text = Val_Null(Cls.NC.ExpN)
        End If
        AttivaParametri()
    End Sub
    Private Sub clsCompressoCmb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clsCompressoCmb.SelectedIndexChanged
        ' Changing the model changes the formulas and which fields are relevant, so the values are
        ' recomputed and the enabled state is redone.
        tmpModClsCom = clsCompressoCmb.SelectedIndex
        CalcolaParametri()
        AttivaParametri()
    End Sub
    Private Sub clsTesoCmb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clsTesoCmb.SelectedIndexChanged
        tmpModClsTra = clsTesoCmb.SelectedIndex
        CalcolaParametri()
        AttivaParametri()
    End Sub
    Private Sub classeClsOpb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles classeClsOpb.CheckedChanged
        ClsDaClasseOSperimentale()
    End Sub
    Private Sub fcmOpb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcmOpb.CheckedChanged
        ClsDaClasseOSperimentale()
    End Sub
    Private Sub classeClsCmb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles classeClsCmb.SelectedIndexChanged
        AssegnaValoriClsDaClasse()
        fcmTxt.Text = tmp_fcm 'cambia la resistenza cilindrica media a seconda della classe se non è stata sovrascirtta dal tecnico
        CalcolaParametri()
        AttivaParametri()
    End Sub
    Private Sub fcmTxt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcmTxt.Leave
        ' A value of zero or less only triggers a warning and is kept. CalcolaParametri then
        ' clamps fc to 0, and OK rejects fc ≤ 0.
        tmp_fcm = Val(VirgPunt(fcmTxt.Text))
        If tmp_fcm <= 0 Then
            MsgBox("Inserire un valore maggiore di 0")
        End If
        CalcolaParametri()
        AttivaParametri()
    End Sub
    Private Sub fattConfTxt_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles fattConfTxt.MouseHover
        ClsTlt.SetToolTip(fattConfTxt, "valori di normativa: 1.35 (LC1) - 1.2 (LC2) - 1 (LC3)")
    End Sub
    Private Sub fattConfTxt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fattConfTxt.Leave
        tmp_FattConf = Val(VirgPunt(fattConfTxt.Text))
        ' Values below 1 are reset to 1, so fc never exceeds fcm.
        If tmp_FattConf < 1 Then
            MsgBox("Inserire un valore non inferiore a 1")
            tmp_FattConf = 1
            fattConfTxt.Text = tmp_FattConf
        End If
        CalcolaParametri()
        AttivaParametri()
    End Sub
    Private Sub AutoClsCkb_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoClsCkb.CheckStateChanged
        If AutoClsCkb.Checked Then CalcolaParametri()
        AttivaParametri()
    End Sub
    Private Sub VisualizzaBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisualizzaBtn.Click
        ChiChiedeDiagramma = 1
        MostraLegameFrm.ShowDialog()
    End Sub
    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click
        Dim fc As Single
        Dim fct As Single
        Dim Ec As Single
        Dim EpsC0 As Single
        Dim EpsCU As Single
        Dim ExpN As Single
        Dim fcm As Single
        Dim FattConf As Single
        ' tmpDatiModif is passed to every Assegna call, and afterwards it decides whether
        ' DatiDaSalvare, DatiModificati and the confined update are triggered.
        Dim tmpDatiModif As Boolean = False
        fcm = Val(VirgPunt(fcmTxt.Text))
        FattConf = Val(VirgPunt(fattConfTxt.Text))
        fc = Val(VirgPunt(fcTxt.Text))
        fct = Val(VirgPunt(fctTxt.Text))
        Ec = Val(VirgPunt(EcTxt.Text))
        ' The strain boxes hold per mille values. For example, 3.5 becomes 0.0035, rounded to 6
        ' decimals.
        EpsC0 = Arrotonda(Val(VirgPunt(epsC0Txt.Text)) / 1000, 6)
        EpsCU = Arrotonda(Val(VirgPunt(epsCuTxt.Text)) / 1000, 6)
        ExpN = Val(VirgPunt(expnTxt.Text))
        ' Each check exits before anything is assigned, so a failed OK leaves Cls and GestCls
        ' unchanged.
        If fc <= 0 Then
            MsgBox("Attenzione: indicare per fc un valore maggiore di 0")
            Exit Sub
        End If
        If EpsC0 <= 0 Then
            MsgBox("Attenzione: indicare per epsC0 un valore maggiore di 0")
            Exit Sub
        End If
        If EpsCU <= 0 Then
            MsgBox("Attenzione: indicare per epsCU un valore maggiore di 0")
            Exit Sub
        End If
        ' fct is required only when the tensile model is not NoResTraz.
        If tmpModClsTra <> NoResTraz And fct <= 0 Then
            MsgBox("Attenzione: indicare per fct un valore maggiore di 0")
            Exit Sub
        End If
        ' Ec is not required for KentPark or ParRet, even though ParametriClsNC computes it for
        ' them.
        If (tmpModClsCom <> KentPark And tmpModClsCom <> ParRet) And Ec <= 0 Then
            MsgBox("Attenzione: indicare per Ec un valore maggiore di 0")
            Exit Sub
        End If
        If tmpModClsCom = ParRet And ExpN <= 0 Then
            MsgBox("Attenzione: indicare per n un valore maggiore di 0")
            Exit Sub
        End If
        'assegnazione delle variabili
        Assegna(GestCls.ClsDaValSper, fcmOpb.Checked, tmpDatiModif)
        Assegna(GestCls.ClasseClsIndex, classeClsCmb.SelectedIndex, tmpDatiModif)
        Assegna(GestCls.fcmSper, fcm, tmpDatiModif)
        Assegna(GestCls.FattConfCls, FattConf, tmpDatiModif)
        Assegna(GestCls.AutoClsNC, AutoClsCkb.Checked, tmpDatiModif)
        Assegna(Cls.ModClsCom, tmpModClsCom, tmpDatiModif)
        Assegna(Cls.ModClsTra, tmpModClsTra, tmpDatiModif)
        Assegna(Cls.NC.fc, fc, tmpDatiModif)
        Assegna(Cls.fct, fct, tmpDatiModif)
        Assegna(Cls.Ec, Ec, tmpDatiModif)
        Assegna(Cls.NC.EpsC0, EpsC0, tmpDatiModif)
        Assegna(Cls.NC.EpsCU, EpsCU, tmpDatiModif)
        Assegna(Cls.NC.ExpN, ExpN, tmpDatiModif)
        ' The exponent of Cls.C is kept equal to the one just saved for NC.
        Cls.C.ExpN = Cls.NC.ExpN
        If tmpDatiModif Then DatiDaSalvare = True
        ' The derived values must be computed before DatiLegameRicavatiNC builds the linear pieces
        ' of the curve.
        DatiRicavatiCls(Cls) 'ricavo i parametri secondari per la caretterizzazione meccanicadel calcestruzzo (non confinato e confinato
        DatiLegameRicavatiNC(Cls) 'ricavo le spezzate lineari interpolanti la curva ideale non confinata
        If tmpDatiModif And Assegnato.ClsConf Then AggiornaClsConf("Calcestruzzo", False)
        DatiModificati = tmpDatiModif
        Me.Close()
    End Sub
    Private Sub EscBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EscBtn.Click
        ' Cancelling discards every tmp field and leaves the stored data as it was.
        DatiModificati = False
        Me.Close()
    End Sub
    Private Sub AssegnaValoriClsDaClasse()
        ' An item not listed here leaves tmp_fck at its previous value. The mean is fck + 8, so
        ' C25/30 gives 25 + 8 = 33.
        Select Case classeClsCmb.SelectedItem
            Case "C16/20"
                tmp_fck = 16
            Case "C20/25"
                tmp_fck = 20
            Case "C25/30"
                tmp_fck = 25
            Case "C28/35"
                tmp_fck = 28
            Case "C32/40"
                tmp_fck = 32
        End Select
        tmp_fcm = tmp_fck + 8
    End Sub
    Private Sub AttivaParametri()
        ' Automatic mode locks all derived boxes, since CalcolaParametri overwrites them.
        If AutoClsCkb.Checked Then
            fcTxt.Enabled = False
            fctTxt.Enabled = False
            EcTxt.Enabled = False
            epsC0Txt.Enabled = False
            epsCuTxt.Enabled = False
            expnTxt.Enabled = False
        Else
            fcTxt.Enabled = True
            fctTxt.Enabled = True
            EcTxt.Enabled = True
            epsC0Txt.Enabled = True
            epsCuTxt.Enabled = True
            expnTxt.Enabled = True
        End If
        ' These two overrides run after the auto/manual block, so an unused field stays disabled
        ' in manual mode too.
        If clsCompressoCmb.SelectedIndex <> ParRet Then
            expnTxt.Enabled = False
            expnTxt.Text = "non utilizzato"
        End If
        If clsTesoCmb.SelectedIndex = NoResTraz Then
            fctTxt.Enabled = False
            fctTxt.Text = "non utilizzato"
        End If
        'Sono variabili che non servono nel calcolo 
        If fctTxt.Enabled And fctTxt.Text = "non utilizzato" Then fctTxt.Text = ""
        If EcTxt.Enabled And EcTxt.Text = "non utilizzato" Then EcTxt.Text = ""
        If expnTxt.Enabled And expnTxt.Text = "non utilizzato" Then expnTxt.Text = ""
        'Se sono abilitati tutti i parametri si può visulizzare il digramma
        If Val(VirgPunt(fcTxt.Text)) > 0 And Val(VirgPunt(epsC0Txt.Text)) > 0 And Val(VirgPunt(epsCuTxt.Text)) > 0 And (Val(VirgPunt(EcTxt.Text)) > 0 Or EcTxt.Text = "non utilizzato") And (Val(VirgPunt(expnTxt.Text)) > 0 Or expnTxt.Text = "non utilizzato") Then
            VisualizzaBtn.Enabled = True
        Else
            VisualizzaBtn.Enabled = False
        End If
    End Sub
    Private Sub CalcolaParametri()
        If AutoClsCkb.Checked Then
            Dim fc As Single
            Dim fcm As Single
            Dim fct, Ec, EpsC0, EpsCU, ExpN As Single
            fcm = tmp_fcm
            ' For example, fcm 33 with a factor of 1.2 gives fc = 27.5.
            fc = Math.Max(0, fcm / tmp_FattConf)
            ' ExpN starts at 0 and is set only by the ParRet branch. For other models the 0 shown
            ' is then replaced by "non utilizzato" in AttivaParametri.
            ParametriClsNC(fc, tmpModClsCom, fct, Ec, EpsC0, EpsCU, ExpN)
            fcTxt.Text = Val_Null(Arrotonda(fc, 3))
            fctTxt.Text = Val_Null(Arrotonda(fct, 3))
            EcTxt.Text = Val_Null(Arrotonda(Ec, 0))
            ' The strains are rounded as ratios and then shown in per mille. For example, 0.001956
            ' is shown as 1.956.
            epsC0Txt.Text = Val_Null(Arrotonda(EpsC0, 6) * 1000)
            epsCuTxt.Text = Val_Null(Arrotonda(EpsCU, 6) * 1000)
            expnTxt.Text = Val_Null(Arrotonda(ExpN, 3))
        End If
    End Sub
    Private Sub ClsDaClasseOSperimentale()
        ' The two radio buttons are kept mutually exclusive here. Setting the other one's Checked
        ' can re-enter this method, but the second pass changes nothing and stops.
        If classeClsOpb.Checked Then
            fcmOpb.Checked = False
            classeClsCmb.Visible = True
            ' This restores the class index read at load, not the last one picked in the combo,
            ' because tmpClasseClsIndex is set only in Load.
            classeClsCmb.SelectedIndex = tmpClasseClsIndex
            fcmTxt.Enabled = False
            AssegnaValoriClsDaClasse()
            fcmTxt.Text = tmp_fcm 'cambia la resistenza cilindrica media a seconda della classe se non è stata sovrascirtta dal tecnico
        Else

            fcmOpb.Checked = True
            classeClsCmb.Visible = False
            fcmTxt.Enabled = True

        End If
        CalcolaParametri()
        AttivaParametri()
    End Sub
    Private Sub ParametriClsNC(ByVal fc As Single, ByVal ModCom As Single, ByRef fct As Single, ByRef Ec As Single, ByRef epsC0 As Single, ByRef epsCu As Single, ByRef ExpN As Single)
        ' The tensile strength is 0.3·√fc for every model. For fc = 27.5 it is 0.3·5.244 ≈ 1.573.
        fct = 0.3 * fc ^ (1 / 2) 'Resistenza a fc,t
        Select Case ModCom
            Case Mander
                Ec = 5000 * fc ^ (1 / 2) 'Modulo elastico secante al 40%fc,max
                epsC0 = 0.002 'Deformazione di picco a compressione
                epsCu = 0.004 'Deformazione ultima
            Case KentPark '(Kent e Park)
                Ec = 22000 * (fc / 10) ^ 0.3 'in MPa
                epsC0 = 0.002
                epsCu = 0.0035 'per 20MPa<=fc<=150MPa
            Case SarginTeo '(Sargin teorico)
                Ec = 22000 * (fc / 10) ^ 0.3 'in MPa
                epsC0 = 0.0024 'per 20MPa<=fc<=150MPa
                epsCu = 0.0035 'per 20MPa<=fc<=150MPa
            ' For fc = 27.5, Ec = 22000·2.75^0.3 ≈ 29800 and epsC0 = min(2.8, 0.7·27.5^0.31)/1000
            ' ≈ 0.001956. Above 50, epsCu meets 0.0035 exactly at fc = 50, since 27.34375·0.4^4 =
            ' 0.7.
            Case Sargin, EC2 '(Sargin e EC2)
                Ec = 22000 * (fc / 10) ^ 0.3 'in MPa
                epsC0 = Math.Min(2.8, 0.7 * fc ^ 0.31) / 1000
                If fc <= 50 Then epsCu = 0.0035 Else epsCu = (2.8 + 27.34375 * ((90 - fc) / 100) ^ 4) / 1000
            Case ParRet  '(Parabola-rettangolo)
                Ec = 22000 * (fc / 10) ^ 0.3 'in MPa
                ' The high-strength formulas continue the low branch at fc = 50: 0.4^4 = 0.0256
                ' gives n = 1.4 + 0.6 = 2 and epsCu = 2.6 + 0.9 = 3.5‰. At fc = 70, (0.2)^4 =
                ' 0.0016 gives n ≈ 1.4375, epsCu ≈ 0.002656 and epsC0 ≈ 0.002416.
                If fc <= 50 Then
                    epsC0 = 0.002
                    epsCu = 0.0035
                    ExpN = 2
                Else
                    epsC0 = (2 + 0.085 * (fc - 50) ^ 0.53) / 1000
                    epsCu = (2.6 + 35.15625 * ((90 - fc) / 100) ^ 4) / 1000
                    ExpN = 1.4 + 23.4375 * ((90 - fc) / 100) ^ 4
                End If
        End Select
    End Sub
End Class
