''' <summary>
''' Edits the parameters of the confined compressed material law, shown next to a volumetric ratio
''' rho and an alfa-omega value computed from the section area, the stirrups, fc and fy. On load the
''' current law is copied into tmpCls. When automatic parameters are on, CalcolaParametriC fills
''' tmpCls from tmpRho and tmpAlfOm, and VisualizzaParametriC shows tmpCls.C in the text boxes.
''' Until OkBtn_Click only tmpRho, tmpAlfOm, tmpCls and the controls change. OK validates the boxes,
''' writes them through Assegna into GestClsConf and Cls.C, and rebuilds the derived law data; Esc
''' closes with DatiModificati False.
''' </summary>
Public Class CalcestruzzoConfFrm
    Private Const aCapo = vbLf & vbCr       'carattere di ritorno a capo (per i messaggi di errore)
    ''' <summary>
    ''' Ratios that drive the automatic proposal; reset from the labels or the editable boxes
    ''' whenever either source changes.
    ''' </summary>
    Private tmpRho As Single
    Private tmpAlfOm As Single
    ''' <summary>
    ''' Working copy of the law: the automatic proposal is computed into it, not into Cls.
    ''' </summary>
    Private tmpCls As Calcestruzzo

    'CONFIGURAZIONE
    '-----------------------------------------------------------------------------------------------------------------------
    'azioni sul FORM
    '-----------------------------------------------------------------------------------------------------------------------
    Private Sub CalcestruzzoConfFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Calcola e Visualizza il rapporto volumetrico e il rapporto volumetrico meccanico
        Dim AlfaOmega, rho As Single
        ' The call fills rho and AlfaOmega, which are then rounded to six decimals for the
        ' read-only labels.
        Call SigmaEpsilon.PreparaRapportoStaffe(SezAssC.Prop.Area, Staffe.FiStaffe, Staffe.LungStaffe, Staffe.s, Staffe.Alfa, Cls.NC.fc, Acc.fy, rho, AlfaOmega)
        RhoVLbl.Text = Utility.Arrotonda(rho, 6)
        AlfOmVLbl.Text = Utility.Arrotonda(AlfaOmega, 6)

        'lavora su una copia dei dati relativi al legame corrente
        tmpCls.ModClsCom = Cls.ModClsCom
        tmpCls.ModClsTra = Cls.ModClsTra
        tmpCls.Ec = Cls.Ec
        tmpCls.fct = Cls.fct
        tmpCls.Ec0 = Cls.Ec0
        tmpCls.Eps0tra = Cls.Eps0tra
        tmpCls.EpsUtra = Cls.EpsUtra
        tmpCls.NC = Cls.NC
        tmpCls.C = Cls.C

        ' SelectedIndex follows the stored model numbers, so later code can compare it with
        ' KentPark and ParRet.
        clsCompressoCmb.SelectedIndex = Cls.ModClsCom
        clsTesoCmb.SelectedIndex = Cls.ModClsTra

        AutoRappStaffeCkb.Checked = GestClsConf.AutoRappStaffe

        If AutoRappStaffeCkb.Checked = True Then
            'usa i valori di rho e alfa omega appena calcolati        
            tmpRho = Val(InpOut.VirgPunt(RhoVLbl.Text))
            tmpAlfOm = Val(InpOut.VirgPunt(AlfOmVLbl.Text))
        Else
            tmpRho = GestClsConf.Rho
            tmpAlfOm = GestClsConf.AlfaOmega
        End If
        rhoTxt.Text = tmpRho
        alfOmTxt.Text = tmpAlfOm

        'Visualizza il contenuto della finestra
        AutoClsCkb.Checked = GestClsConf.AutoClsC
        ' Automatic mode replaces the copied values with a fresh proposal; otherwise the current
        ' values are only displayed.
        If AutoClsCkb.Checked = True Then
            CalcolaParametriC(tmpRho, tmpAlfOm)
        Else
            VisualizzaParametriC()
        End If

        Call AttivaParametri()

    End Sub


    ''' <summary>
    ''' Switching to automatic discards any typed ratios and reloads the computed ones; switching
    ''' off leaves the last values in the boxes as a starting point for editing.
    ''' </summary>
    Private Sub AutoRappStaffeCkb_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoRappStaffeCkb.CheckStateChanged
        If AutoRappStaffeCkb.Checked Then
            tmpRho = Val(InpOut.VirgPunt(RhoVLbl.Text))
            tmpAlfOm = Val(InpOut.VirgPunt(AlfOmVLbl.Text))
            rhoTxt.Text = tmpRho
            alfOmTxt.Text = tmpAlfOm

            If AutoClsCkb.Checked = True Then
                CalcolaParametriC(tmpRho, tmpAlfOm)
            End If

            rhoTxt.Enabled = False
            alfOmTxt.Enabled = False
        Else
            rhoTxt.Enabled = True
            alfOmTxt.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Recomputed on Leave rather than per keystroke; text Val cannot read gives 0, which is then
    ''' used as rho.
    ''' </summary>
    Private Sub rhoTxt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rhoTxt.Leave
        tmpRho = Val(InpOut.VirgPunt(rhoTxt.Text))

        If AutoClsCkb.Checked = True Then
            CalcolaParametriC(tmpRho, tmpAlfOm)
        End If

    End Sub

    Private Sub alfOmTxt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles alfOmTxt.Leave
        tmpAlfOm = Val(InpOut.VirgPunt(alfOmTxt.Text))

        If AutoClsCkb.Checked = True Then
            CalcolaParametriC(tmpRho, tmpAlfOm)
        End If

    End Sub

    ''' <summary>
    ''' Unchecking keeps the last proposed values in the boxes, now editable.
    ''' </summary>
    Private Sub AutoClsCkb_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoClsCkb.CheckStateChanged
        If AutoClsCkb.Checked = True Then
            CalcolaParametriC(tmpRho, tmpAlfOm)
        End If

        Call AttivaParametri()
    End Sub

    ''' <summary>
    ''' Every edit of a parameter box re-runs AttivaParametri so VisualizzaBtn follows the current
    ''' contents.
    ''' </summary>
    Private Sub fcTxt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcTxt.TextChanged
        Call AttivaParametri()
    End Sub

    Private Sub epsC0Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles epsC0Txt.TextChanged
        Call AttivaParametri()
    End Sub

    Private Sub epsCuTxt_TextChanged(sender As System.Object, e As System.EventArgs) Handles epsCuTxt.TextChanged
        Call AttivaParametri()
    End Sub


    Private Sub eps50hTxt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles eps50hTxt.TextChanged
        Call AttivaParametri()
    End Sub


    '-----------------------------------------------------------------------------------------------------------------------
    'azioni sui BOTTONI
    '-----------------------------------------------------------------------------------------------------------------------

    Private Sub VisualizzaBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisualizzaBtn.Click
        ' Set before the modal dialog opens.
        ChiChiedeDiagramma = 2
        MostraLegameFrm.ShowDialog()
    End Sub


    Private Sub OkBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkBtn.Click
        Dim eps0, epscu, eps50h, fc, expn, rho, AlfaOm As Single
        Dim Dirty As Boolean = False

        'rapporto volumetrico e alfa x omega
        rho = Val(InpOut.VirgPunt(rhoTxt.Text))
        AlfaOm = Val(InpOut.VirgPunt(alfOmTxt.Text))

        'Parametri per la risposta meccanica del materiale
        fc = Val(InpOut.VirgPunt(fcTxt.Text))
        ' The boxes show strains multiplied by 1000, so they are scaled back here, e.g. 3.5
        ' becomes 0.0035.
        eps0 = Val(InpOut.VirgPunt(epsC0Txt.Text)) / 1000
        epscu = Val(InpOut.VirgPunt(epsCuTxt.Text)) / 1000
        eps50h = Val(InpOut.VirgPunt(eps50hTxt.Text)) / 1000
        ' A box showing "non utilizzato" gives 0 from Val, so an unused n or eps50h is stored as
        ' 0.
        expn = Val(InpOut.VirgPunt(expnTxt.Text))

        'Controllo coerenza dati in ingresso
        If fc <= 0 Or eps0 <= 0 Or epscu <= 0 Or expn <= 0 And Not expnTxt.Text = "non utilizzato" Or eps50h <= 0 And eps50hTxt.Enabled Then
            ' And binds tighter than Or, so the "non utilizzato" exemption covers only expn. A
            ' zero or negative fc, eps0 or epscu is always rejected. eps50h is checked only where
            ' the user can type it (Kent e Park, parameters not automatic), and is stored as 0
            ' when unused.
            MsgBox("Attenzione: indicare un valore maggiore di 0")
            Exit Sub
        End If

        'Imposta i parametri rho, alfa omega, fc, eps0, epscu, eps50h e n
        Assegna(GestClsConf.Rho, rho, Dirty)
        Assegna(GestClsConf.AlfaOmega, AlfaOm, Dirty)
        Assegna(GestClsConf.AutoRappStaffe, AutoRappStaffeCkb.Checked, Dirty)
        Assegna(GestClsConf.AutoClsC, AutoClsCkb.Checked, Dirty)

        Assegna(Cls.C.fc, fc, Dirty)
        Assegna(Cls.C.EpsC0, eps0, Dirty)
        Assegna(Cls.C.EpsCU, epscu, Dirty)
        Assegna(Cls.C.Eps50h, eps50h, Dirty)
        Assegna(Cls.C.ExpN, expn, Dirty)

        ' Only ever raised here, never cleared, so earlier unsaved changes stay flagged.
        If Dirty = True Then DatiDaSalvare = True

        'aggiorna i dati per la risposta meccanica del materiale
        Call DatiLegameRicavatiC(Cls)
        DatiModificati = Dirty

        Me.Close()

    End Sub

    Private Sub EscBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EscBtn.Click
        ' Nothing has been written to Cls or GestClsConf at this point, so closing drops all
        ' edits.
        DatiModificati = False
        Me.Close()
    End Sub

    '-----------------------------------------------------------------------------------------------------------------------
    'azioni richiamate DAL FORM STESSO
    '-----------------------------------------------------------------------------------------------------------------------
    'attiva o disattiva i controlli per l'eventuale inserimento dei parametri
    Private Sub AttivaParametri()
        'Disattiva se l'utente non li ha scelti
        If AutoRappStaffeCkb.Checked = True Then
            ' The ratios are editable only when not computed automatically.
            rhoTxt.Enabled = False
            alfOmTxt.Enabled = False
        Else
            rhoTxt.Enabled = True
            alfOmTxt.Enabled = True
        End If
        If AutoClsCkb.Checked = True Then
            ' In automatic mode every parameter is proposed, so none can be typed.
            fcTxt.Enabled = False
            epsC0Txt.Enabled = False
            epsCuTxt.Enabled = False
            eps50hTxt.Enabled = False
            expnTxt.Enabled = False
        Else
            fcTxt.Enabled = True
            epsC0Txt.Enabled = True
            epsCuTxt.Enabled = True
            ' eps50h applies only to the KentPark model and n only to the ParRet model; for other
            ' models their boxes stay disabled.
            If clsCompressoCmb.SelectedIndex = KentPark Then
                eps50hTxt.Enabled = True
            Else
                eps50hTxt.Enabled = False
            End If
            If clsCompressoCmb.SelectedIndex = ParRet Then
                expnTxt.Enabled = True
            Else
                expnTxt.Enabled = False
            End If
        End If

        'Attiva VisualizzaLegame se tutti i dati sono stati inseriti
        If Val(InpOut.VirgPunt(fcTxt.Text)) > 0 And Val(InpOut.VirgPunt(epsC0Txt.Text)) > 0 And Val(InpOut.VirgPunt(epsCuTxt.Text)) > 0 And (Val(InpOut.VirgPunt(expnTxt.Text)) > 0 Or expnTxt.Text = "non utilizzato") Then
            VisualizzaBtn.Enabled = True
        Else
            VisualizzaBtn.Enabled = False
        End If
    End Sub


    Private Sub CalcolaParametriC(ByVal Rho As Single, ByVal AlfaOmega As Single)
        Dim b As Single
        Dim h As Single
        ' A section with no points gives zero width and height and is not measured.
        If SezAssC.nP = 0 Then
            b = 0
            h = 0
        Else
            b = LarghezzaSez(SezAssC)                           'larghezza della sezione
            h = AltezzaSez(SezAssC)                             'Altezza della sezione
        End If

        Dim CalcoloSenzaConvergenza As Boolean
        ' The proposal depends on fy, the stirrup spacing s, EpsSU, the section size and the two
        ' ratios, and is written into tmpCls.
        Call DatiLegamePropostiC(tmpCls, Acc.fy, b, h, Staffe.s, Acc.EpsSU, Rho, AlfaOmega, CalcoloSenzaConvergenza)

        Call VisualizzaParametriC()
    End Sub


    Private Sub VisualizzaParametriC()
        'Calcestruzzo confinato 
        fcTxt.Text = Utility.Arrotonda(tmpCls.C.fc, 3)
        ' Strains are rounded to six decimals and then shown multiplied by 1000, e.g. 0.0035 shows
        ' as 3.5.
        epsC0Txt.Text = Utility.Arrotonda(tmpCls.C.EpsC0, 6) * 1000
        epsCuTxt.Text = Utility.Arrotonda(tmpCls.C.EpsCU, 6) * 1000

        If clsCompressoCmb.SelectedIndex = KentPark Then
            eps50hTxt.Text = Utility.Arrotonda(tmpCls.C.Eps50h, 6) * 1000
            ' Editable only with manual parameters, matching AttivaParametri.
            eps50hTxt.Enabled = Not AutoClsCkb.Checked
        Else
            eps50hTxt.Text = "non utilizzato"
            eps50hTxt.Enabled = False
        End If

        If clsCompressoCmb.SelectedIndex = ParRet Then
            expnTxt.Text = Utility.Arrotonda(tmpCls.C.ExpN, 6)
            expnTxt.Enabled = Not AutoClsCkb.Checked
        Else
            ' This marker text is what OkBtn_Click and AttivaParametri test to skip the n check.
            expnTxt.Text = "non utilizzato"
            expnTxt.Enabled = False
        End If
    End Sub

End Class
