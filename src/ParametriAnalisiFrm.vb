Public Class ParametriAnalisiFrm
    Private tmpDy As Single
    Private tmpEsatta As Boolean
    Private tmpnConci As Integer
    Private tmpModScarico As Integer
    Private tmpPassoCiclo As Single
    Private tmpPassoChi As Single
    Private tmpInterrompiPerc As Boolean
    Private tmpPercRiduzMmax As Single
    Private tmpStopPerCrV As Boolean

    Private Sub ParametriAnalisiFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'salva i valori da modificare
        'dy
        dyTxt.Text = Val_Null(ParImpo.DyMin)
        'Esatta
        If ParImpo.Esatta Then
            ' The stored flag is the inverse of the answer: Esatta True means the minimum height
            ' is not adapted, so it shows "No".
            EsattaCbox.SelectedItem = "No"
        Else
            EsattaCbox.SelectedItem = "Si"
        End If
        'nConci
        tmpnConci = ParImpo.nConci
        nConciTxt.Text = Val_Null(tmpnConci)
        'PassoChi
        tmpPassoChi = ParImpo.PassoChi * 1000000
        PassoChiTxt.Text = Val_Null(tmpPassoChi)
        'Mod scarico
        ScarCbox.SelectedIndex = ParImpo.ModScarico
        'PassoCiclo
        tmpPassoCiclo = ParImpo.PassoCiclo * 1000000
        PassoTxt.Text = Val_Null(tmpPassoCiclo)
        'InterrompiPerc
        tmpInterrompiPerc = ParImpo.InterrompiPerc
        PercRidChk.Checked = tmpInterrompiPerc
        'PercRiduzMmax
        tmpPercRiduzMmax = ParImpo.PercRiduzMmax
        ' PercRiduzMmax is stored as a fraction and shown as a percentage, e.g. 0.8 is shown as
        ' 80.
        PercRidTxt.Text = tmpPercRiduzMmax * 100
        'StopPerCrV
        tmpStopPerCrV = ParImpo.StopPerCrV
        StopCrVChk.Checked = tmpStopPerCrV

        ' Called explicitly because the handlers fire only when a value actually changes, e.g.
        ' PercRidChk is already checked by default.
        MostraNascondiPasso()
        MostraNascondiPercRid()
    End Sub
    'Nasconde il passo se monotono, lo mostra se con scarico e ne cambia il testo secondo la modalità
    Private Sub MostraNascondiPasso()
        ' Index 0 is "Monotono", which has no unloading step. The index order must match
        ' ParImpo.ModScarico.
        If ScarCbox.SelectedIndex = 0 Then
            PassoLbl1.Visible = False
            PassoLbl2.Visible = False
            PassoLbl3.Visible = False
            PassoLbl4.Visible = False
            PassoLbl5.Visible = False
            PassoLbl6.Visible = False
            PassoTxt.Visible = False
        Else
            If ScarCbox.SelectedIndex = 1 Then
                ' With "Carico-scarico" the field holds the curvature at which to unload, not a
                ' cycle step.
                PassoLbl1.Text = "Valore della curvatura a cui scaricare"
                PassoLbl2.Text = "c =" 'Il font è symbol perciò c = chi
            Else
                PassoLbl1.Text = "Passo del ciclo di carico-scarico (come curvatura)"
                PassoLbl2.Text = "Dc=" 'Il font è symbol perciò Dc = delta chi
            End If
            PassoLbl1.Visible = True
            PassoLbl2.Visible = True
            PassoLbl3.Visible = True
            PassoLbl4.Visible = True
            PassoLbl5.Visible = True
            PassoLbl6.Visible = True
            PassoTxt.Visible = True
        End If
    End Sub
    Private Sub MostraNascondiPercRid()
        If PercRidChk.Checked Then
            PercRidLbl1.Visible = True
            PercRidLbl2.Visible = True
            PercRidTxt.Visible = True
        Else
            PercRidLbl1.Visible = False
            PercRidLbl2.Visible = False
            PercRidTxt.Visible = False
        End If
    End Sub


    Private Sub ScarCbox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScarCbox.SelectedIndexChanged
        MostraNascondiPasso()
    End Sub

    Private Sub PercRidChk_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles PercRidChk.CheckedChanged
        MostraNascondiPercRid()
    End Sub

    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click
        'SETTAGGIO PRELIMINARE DELLE VARIABILI
        Dim NuovaAnalisi As Boolean = False
        'dy
        tmpDy = Val(VirgPunt(dyTxt.Text))
        'Esatta
        Select Case EsattaCbox.SelectedItem
            Case "Si"
                ' "Si" (adapt the height) maps to Esatta False, mirroring the load.
                tmpEsatta = False
            Case "No"
                tmpEsatta = True
        End Select
        'nConci
        tmpnConci = Val(VirgPunt(nConciTxt.Text))
        'PassoChi
        tmpPassoChi = Val(VirgPunt(PassoChiTxt.Text)) / (10 ^ 6)
        'Mod scarico
        tmpModScarico = ScarCbox.SelectedIndex
        'PassoCiclo
        If tmpModScarico > 0 Then
            tmpPassoCiclo = Val(VirgPunt(PassoTxt.Text)) / (10 ^ 6)
        Else
            ' Monotonic loading stores 0 so that the step check below does not apply.
            tmpPassoCiclo = 0
        End If
        'Interrompi al raggiungimento di una percentuale del momento massimo
        tmpInterrompiPerc = PercRidChk.Checked
        If tmpInterrompiPerc Then
            ' When unchecked, the percentage is neither read nor assigned, so the stored value is
            ' kept.
            tmpPercRiduzMmax = Val(VirgPunt(PercRidTxt.Text)) / 100
        End If

        'Controlla che sia indicato un numero maggiore di 0
        If tmpDy <= 0 Then
            MsgBox("Attenzione: indicare un'altezza minima maggiore di 0")
            Exit Sub
        End If
        'Controlla che sia indicato un numero di conci di almeno 10
        If tmpnConci < 10 Then
            MsgBox("Attenzione: il numero di conci deve essere almeno 10")
            Exit Sub
        End If
        'Controlla che sia indicato un incremento di curvatura diverso da 0
        If tmpPassoChi = 0 Then
            MsgBox("Attenzione: indicare un incremento di curvatura nel passo diversi da 0")
            Exit Sub
        End If
        'Controlla che sia indicato un passo ciclo maggiore di 0
        If tmpPassoCiclo <= 0 And tmpModScarico > 0 Then
            MsgBox("Attenzione: indicare una passo del ciclo maggiore di 0")
            Exit Sub
        End If
        'Controlla che la percentuale del momento massimo sia tra 0 e 100
        If tmpInterrompiPerc And (tmpPercRiduzMmax < 0 Or tmpPercRiduzMmax > 1) Then
            MsgBox("Attenzione: la percentuale deve essere tra 0 e 100")
            Exit Sub
        End If
        'StopPerCrV
        tmpStopPerCrV = StopCrVChk.Checked
        'ASSEGNAZIONE ED RICALCOLI
        Assegna(ParImpo.DyMin, tmpDy, NuovaAnalisi)
        Assegna(ParImpo.Esatta, tmpEsatta, NuovaAnalisi)
        Assegna(ParImpo.nConci, tmpnConci, NuovaAnalisi)
        Assegna(ParImpo.PassoChi, tmpPassoChi, NuovaAnalisi)
        Assegna(ParImpo.ModScarico, tmpModScarico, NuovaAnalisi)
        Assegna(ParImpo.PassoCiclo, tmpPassoCiclo, NuovaAnalisi)
        Assegna(ParImpo.InterrompiPerc, tmpInterrompiPerc, NuovaAnalisi)
        If tmpInterrompiPerc Then
            Assegna(ParImpo.PercRiduzMmax, tmpPercRiduzMmax, NuovaAnalisi)
        End If
        Assegna(ParImpo.StopPerCrV, tmpStopPerCrV, NuovaAnalisi)
        ' Only ever set here, never cleared, so earlier unsaved changes stay flagged.
        If NuovaAnalisi Then 'Se la nuova analisi è true aggiorna lo stato generale
            DatiDaSalvare = NuovaAnalisi
        End If
        DatiModificati = NuovaAnalisi
        Close()
    End Sub

    Private Sub EscBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EscBtn.Click
        'imposta la variabile modificati su false
        DatiModificati = False
        'chiude il form
        Close()
    End Sub


End Class
