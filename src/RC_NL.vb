''' <summary>
''' Main window of the reinforced-concrete nonlinear analysis: it holds the menus that load and save
''' data, edit the input through modal dialogs, run the analyses and show or save their results.
''' Each analysis handler discretises the section with DiscrSez.PreparaGeometria and passes the
''' elements to MomCurv or GestioneAsta. Those routines fill the shared results DiagrSez, DiagrAsta,
''' BilMC_1, BilFS_1 or BilMC_2, and the handler then sets the matching Esiste flag. AggiornaMenu
''' enables the save and view items from those flags and the run items from Assegnato, and
''' AnnullaEsiste clears the flags whenever input changes. A view item sets DiagrammaDaMostrare and
''' fills SelezioneCmb; a change of selection invalidates the chart, whose Paint handler picks one
''' of four plotting routines. Those routines size the axes through ValoriAsse_2 and ValoriAsse_1.
''' </summary>
Public Class RC_NL
    Private Curv(0) As Double
    Private Mom(0) As Double
    Private EpsG(0) As Single
    Private Ang(0) As Single
    Private IndiceSelezionato As Short

    Private Sub RC_NL_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        'ha scopo di preparare tutte le condizioni in partenza

        Me.Text = "RC_NL - Comportamento non lineare di sezioni e aste, versione " & Mid(VersioneProgramma, 1, Len(VersioneProgramma) - 2)

        ' Defaults go in before AnnullaEsiste and AggiornaMenu, because AggiornaMenu reads ParImpo
        ' and refreshes Assegnato from the data that AssegnaValoriDefault has just reset.
        AssegnaValoriDefault()
        DatiDaSalvare = False
        ' With every Esiste flag cleared, AggiornaMenu disables all save and view items until an
        ' analysis has run.
        AnnullaEsiste()
        ' The member items are hidden, not just disabled, so while AttivaAsta is False the Enabled
        ' values that AggiornaMenu sets on them have no visible effect.
        MnuDatiAsta.Visible = AttivaAsta
        SepDatiAsta.Visible = AttivaAsta
        MnuEseguiAsta.Visible = AttivaAsta
        MnuAstaNcresc.Visible = AttivaAsta
        SepEseguiAsta.Visible = AttivaAsta
        MnuSalvaRisultForzaSpo.Visible = AttivaAsta
        ' Only the domain run item follows AttivaDominio; its view and save items stay visible and
        ' depend on EsisteDominio through AggiornaMenu.
        MnuEseguiDominio.Visible = AttivaDominio
        ' The chart, selector and stiffness label are hidden before layout, and AggiornaImmagine
        ' inside AggiornaAreaGrafico shows the chart again only if some result exists.
        NascondiImmagine()
        AggiornaMenu()
        AggiornaAreaGrafico()

    End Sub

    'resize della finestra
    Private Sub RC_NL_SizeChanged(sender As System.Object, e As System.EventArgs) Handles Me.SizeChanged
        ' Every resize re-anchors the chart, the selector and the stiffness label to the new
        ' client size, using the offsets in AggiornaAreaGrafico.
        AggiornaAreaGrafico()
    End Sub

    'inizio menu File
    Private Sub MnuNuovoFileDati_Click(sender As System.Object, e As System.EventArgs) Handles MnuNuovoFileDati.Click
        ' Risposta holds the MsgBox result compared with vbYes, vbNo and vbCancel, and Continua
        ' becomes False only on Cancel.
        Dim Risposta As Short
        Dim Continua As Boolean

        NascondiImmagine()

        Continua = True
        ' The prompt repeats as long as DatiDaSalvare stays True, so a Yes whose save leaves the
        ' flag set asks again. No clears the flag and so ends the loop. Cancel ends it with
        ' Continua False, which skips the reset below and keeps the current data.
        Do While DatiDaSalvare And Continua
            Risposta = MsgBox("ATTENZIONE: i dati non sono stati salvati. Vuoi farlo?", MsgBoxStyle.YesNoCancel)
            If Risposta = vbYes Then
                GestioneScriviDati()
            ElseIf Risposta = vbNo Then
                DatiDaSalvare = False
            ElseIf Risposta = vbCancel Then
                Continua = False
            End If
        Loop

        If Continua Then
            ' The new data set keeps this file name. Output names are cleared, so the dialogs
            ' derive their suggested names from FileDati.
            FileDati = "Dati.txt"
            FileOut_MCurv = ""
            FileOut_FSpo = ""
            ' The reset mirrors the Load sequence: defaults, no pending save, no results, then
            ' hidden chart and refreshed menus.
            AssegnaValoriDefault()
            DatiDaSalvare = False
            AnnullaEsiste()
            NascondiImmagine()
            AggiornaMenu()
        End If
    End Sub
    Private Sub MnuApriFileDati_Click(sender As System.Object, e As System.EventArgs) Handles MnuApriFileDati.Click
        Dim Risposta As Short
        Dim Continua As Boolean
        Dim FileOpenDlg As OpenFileDialog

        NascondiImmagine()

        Continua = True
        ' Same save prompt as for a new file: opening proceeds only if the user did not choose
        ' Cancel.
        Do While DatiDaSalvare And Continua
            Risposta = MsgBox("ATTENZIONE: i dati non sono stati salvati. Vuoi farlo?", MsgBoxStyle.YesNoCancel)
            If Risposta = vbYes Then
                GestioneScriviDati()
            ElseIf Risposta = vbNo Then
                DatiDaSalvare = False
            ElseIf Risposta = vbCancel Then
                Continua = False
            End If
        Loop

        If Continua Then
            FileOpenDlg = New OpenFileDialog
            FileOpenDlg.Filter = "File di input per RC_NL (*.txt)|*.txt"
            ' The dialog result is not tested here; after a cancelled dialog FileName is still
            ' empty, so the test below skips loading.
            FileOpenDlg.ShowDialog()
            If FileOpenDlg.FileName <> "" Then
                FileDati = FileOpenDlg.FileName
                ' Both output names are cleared, so the next save dialogs propose names built from
                ' the newly opened FileDati.
                FileOut_MCurv = ""
                FileOut_FSpo = ""
                ' The read replaces all input data, so the result flags are cleared after it;
                ' results from the previous data set could otherwise still be saved or shown.
                LeggiScriviDati(Leggi)
                AnnullaEsiste()
                NascondiImmagine()
                AggiornaMenu()
            End If
        End If
    End Sub
    Private Sub MnuSalvaFileDati_Click(sender As System.Object, e As System.EventArgs) Handles MnuSalvaFileDati.Click
        NascondiImmagine()
        ' GestioneScriviDati handles the saving of input data; the same routine is used when the
        ' unsaved-data prompt is answered Yes.
        GestioneScriviDati()
    End Sub
    Private Sub MnuSalvaRisultMomCurv_Click(sender As System.Object, e As System.EventArgs) Handles MnuSalvaRisultMomCurv.Click
        Dim FileSaveDlg As SaveFileDialog
        Dim NomeFile As String

        FileSaveDlg = New SaveFileDialog

        NascondiImmagine()

        ' The first save proposes a name built from FileDati through NomeFileSenzaEst plus the
        ' suffix _MCurv.out. Later saves start from the name chosen last time, passed through
        ' NomeFileConEst.
        If FileOut_MCurv = "" Then
            NomeFile = NomeFileSenzaEst(FileDati) & "_MCurv.out"
        Else
            NomeFile = NomeFileConEst(FileOut_MCurv)
        End If
        FileSaveDlg.FileName = NomeFile

        FileSaveDlg.Filter = "File di output per RC_NL (*.out)|*.out"
        ' Cancel leaves before FileOut_MCurv changes, so the previous output name is kept for the
        ' next proposal.
        If FileSaveDlg.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If FileSaveDlg.FileName <> "" Then
            FileOut_MCurv = FileSaveDlg.FileName
            ' DiagrSez is written as the last section run left it; AggiornaMenu enables this item
            ' only while EsisteDiagrSezione is True.
            SalvaRisultati_MCurv(FileOut_MCurv, ParImpo, DiagrSez)
        End If
    End Sub
    Private Sub MnuSalvaRisultForzaSpo_Click(sender As System.Object, e As System.EventArgs) Handles MnuSalvaRisultForzaSpo.Click
        Dim FileSaveDlg As SaveFileDialog
        Dim NomeFile As String

        FileSaveDlg = New SaveFileDialog

        NascondiImmagine()

        ' As for the moment-curvature output, the first proposal comes from FileDati with the
        ' suffix _FSpo.out, and later proposals reuse FileOut_FSpo as stored.
        If FileOut_FSpo = "" Then
            NomeFile = NomeFileSenzaEst(FileDati) & "_FSpo.out"
        Else
            NomeFile = FileOut_FSpo
        End If
        FileSaveDlg.FileName = NomeFile

        FileSaveDlg.Filter = "File di output per RC_NL (*.out)|*.out"
        If FileSaveDlg.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If FileSaveDlg.FileName <> "" Then
            FileOut_FSpo = FileSaveDlg.FileName
            ' DiagrAsta comes from the last single-member run; this item is enabled only while
            ' EsisteDiagrAsta is True.
            SalvaRisultati_FSpo(FileOut_FSpo, ParImpo, DiagrAsta)
        End If
    End Sub
    Private Sub MnuSalvaBilNcresc_Click(sender As System.Object, e As System.EventArgs) Handles MnuSalvaBilNcresc.Click
        Dim FileSaveDlg As SaveFileDialog
        Dim NomeFile As String
        Dim NomeFileO As String

        FileSaveDlg = New SaveFileDialog

        NascondiImmagine()

        ' Unlike the moment-curvature and force-displacement outputs, this name is not remembered:
        ' each save proposes the name derived from FileDati again.
        NomeFile = NomeFileSenzaEst(FileDati) & "_Ncresc.out"
        FileSaveDlg.FileName = NomeFile

        FileSaveDlg.Filter = "File di output per RC_NL (*.out)|*.out"
        If FileSaveDlg.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If FileSaveDlg.FileName <> "" Then
            NomeFileO = FileSaveDlg.FileName
            Dim ni As Integer
            Dim Riga1, Riga2 As String
            Dim Testo As Testo
            ReDim Testo.a(0)
            ResetTesto(Testo)
            ' The two header lines use 16-character columns, the same width as each field of the
            ' row masks below, so headings line up with the numbers.
            Riga1 = "              ni               N         P1 Curv          P1 Mom         P2 Curv          P2 Mom     rapp.rigid.           stato"
            Riga2 = "                              kN            1/mm             kNm            1/mm             kNm                          finale"
            ' Member columns are appended only when the member run for increasing axial force
            ' exists; each row then reads BilFS_1 at the same index as BilMC_1.
            If EsisteBilAstaNcresc Then
                Riga1 = Riga1 & "          P1 Spo          P1 For          P2 Spo          P2 For     rapp.rigid.           stato"
                Riga2 = Riga2 & "              mm              kN              mm              kN                          finale"
            End If
            AggiungiRiga(Testo, Riga1)
            AggiungiRiga(Testo, Riga2)
            ' BilMC_1 is sized by ReDim to nPuntiNi, so Length - 1 is nPuntiNi. With DefinisciNi
            ' that is 14, which gives 15 rows for ni from 0 to 0.70.
            For ni = 0 To BilMC_1.Length - 1
                ' FormatPlus takes a mask and eight values; here all eight are used: ni, N, then
                ' curvature and moment at the two bilinear points, the stiffness ratio and the
                ' final state.
                Riga1 = FormatPlus("      ######.###      ######.###    ##.#########      ######.###    ##.#########      ######.###      ######.###            ####", BilMC_1(ni).ni, BilMC_1(ni).N, BilMC_1(ni).X1, BilMC_1(ni).Y1, BilMC_1(ni).X2, BilMC_1(ni).Y2, BilMC_1(ni).RappRig, BilMC_1(ni).StatoFin)
                If EsisteBilAstaNcresc Then
                    ' Only six member values exist, so two empty strings fill the remaining
                    ' argument positions of FormatPlus.
                    Riga1 = Riga1 & FormatPlus("    ########.###      ######.###    ########.###      ######.###      ######.###            ####", BilFS_1(ni).X1, BilFS_1(ni).Y1, BilFS_1(ni).X2, BilFS_1(ni).Y2, BilFS_1(ni).RappRig, BilFS_1(ni).StatoFin, "", "")
                End If

                AggiungiRiga(Testo, Riga1)
            Next ni
            ' The whole text is built in memory first and written in one call, after the dialog
            ' has confirmed the name.
            SalvaOutput(Testo, NomeFileO)

        End If
    End Sub
    Private Sub MnuSalvaDominio_Click(sender As System.Object, e As System.EventArgs) Handles MnuSalvaDominio.Click
        Dim FileSaveDlg As SaveFileDialog
        Dim NomeFile As String
        Dim NomeFileO As String

        FileSaveDlg = New SaveFileDialog

        NascondiImmagine()

        ' The domain file name is always derived from FileDati with the suffix _dominio.out.
        NomeFile = NomeFileSenzaEst(FileDati) & "_dominio.out"
        FileSaveDlg.FileName = NomeFile

        FileSaveDlg.Filter = "File di output per RC_NL (*.out)|*.out"
        If FileSaveDlg.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If FileSaveDlg.FileName <> "" Then
            NomeFileO = FileSaveDlg.FileName
            Dim alfa As Single
            Dim i, ni As Integer
            Dim Tit_alfa, Riga1, Riga2 As String
            Dim Testo As Testo
            ReDim Testo.a(0)
            ResetTesto(Testo)
            ' Nineteen blocks, alfa 0 to 90 degrees in steps of 5, matching the first dimension of
            ' BilMC_2 filled by the domain run.
            For i = 0 To 18
                alfa = i * 5
                Tit_alfa = FormatPlus("alfa = ###.##°", alfa, "", "", "", "", "", "", "")
                Riga1 = "              ni               N         P1 Curv          P1 Mom         P2 Curv          P2 Mom"
                Riga2 = "                              kN            1/mm             kNm            1/mm             kNm"
                AggiungiRiga(Testo, Tit_alfa)
                AggiungiRiga(Testo, Riga1)
                AggiungiRiga(Testo, Riga2)
                ' BilMC_2 is dimensioned (18, nPuntiNi), so Length is 19 × (nPuntiNi + 1).
                ' Dividing by 19 and subtracting 1 gives back nPuntiNi, for example 285 / 19 - 1 =
                ' 14.
                For ni = 0 To BilMC_2.Length / 19 - 1
                    ' The two spare argument positions of FormatPlus get empty strings, because
                    ' the domain rows have only six values.
                    Riga1 = FormatPlus("      ######.###      ######.###    ##.#########      ######.###    ##.#########      ######.###", BilMC_2(i, ni).ni, BilMC_2(i, ni).N, BilMC_2(i, ni).X1, BilMC_2(i, ni).Y1, BilMC_2(i, ni).X2, BilMC_2(i, ni).Y2, "", "")
                    AggiungiRiga(Testo, Riga1)
                Next ni
                ' A blank line separates the block of one alfa from the next.
                AggiungiRiga(Testo, "")
            Next i
            SalvaOutput(Testo, NomeFileO)
        End If
    End Sub
    Private Sub MnuEsci_Click(sender As System.Object, e As System.EventArgs) Handles MnuEsci.Click
        NascondiImmagine()
        ' End terminates the whole program, and only when EffettuaChiusura reports that the user
        ' did not cancel.
        If EffettuaChiusura(True) Then End
    End Sub

    ''' <summary>
    ''' The argument is declared as EventArgs, so this handler cannot cancel the closing; it only
    ''' offers the save before ending the program.
    ''' </summary>
    Private Sub RC_NL_FormClosing(sender As System.Object, e As System.EventArgs) Handles Me.FormClosing
        NascondiImmagine()
        ' False asks EffettuaChiusura for a Yes/No prompt, so closing the window always ends in
        ' End once the save question is answered.
        If EffettuaChiusura(False) Then End
    End Sub

    ''' <summary>
    ''' Returns True when the program may close and False when the user chose Cancel. With Canc
    ''' False only Yes and No are offered, so the result can only be True. A Yes whose save leaves
    ''' DatiDaSalvare set repeats the question.
    ''' </summary>
    Private Function EffettuaChiusura(Canc As Boolean) As Boolean
        Dim Risposta As Short
        Dim Continua As Boolean

        Continua = True
        Do While DatiDaSalvare And Continua
            If Canc Then
                Risposta = MsgBox("ATTENZIONE: i dati non sono stati salvati. Vuoi farlo?", MsgBoxStyle.YesNoCancel)
            Else
                Risposta = MsgBox("ATTENZIONE: i dati non sono stati salvati. Vuoi farlo?", MsgBoxStyle.YesNo)
            End If
            If Risposta = vbYes Then
                GestioneScriviDati()
            ElseIf Risposta = vbCancel Then
                Continua = False
            ElseIf Risposta = vbNo Then
                DatiDaSalvare = False
            End If
        Loop
        EffettuaChiusura = Continua
    End Function
    'fine menu File

    'inizio menu impostazioni
    Private Sub MnuRettangolare_Click(sender As System.Object, e As System.EventArgs) Handles MnuRettangolare.Click
        NascondiImmagine()
        ' Switching between rectangular and generic section changes which geometry
        ' PreparaGeometria reads (SezClsR or SezClsG), so existing results are discarded. Choosing
        ' the type already active changes nothing.
        If ParImpo.TipoSez <> "R" Then
            ParImpo.TipoSez = "R"
            AnnullaEsiste()
            AggiornaMenu()
        End If
    End Sub

    Private Sub MnuGenerica_Click(sender As System.Object, e As System.EventArgs) Handles MnuGenerica.Click
        NascondiImmagine()
        If ParImpo.TipoSez <> "G" Then
            ParImpo.TipoSez = "G"
            AnnullaEsiste()
            AggiornaMenu()
        End If
    End Sub

    Private Sub MnuParametriAnalisi_Click(sender As System.Object, e As System.EventArgs) Handles MnuParametriAnalisi.Click
        NascondiImmagine()
        ParametriAnalisiFrm.ShowDialog()
        ' Results are discarded only if the dialog left DatiModificati True. AggiornaMenu runs in
        ' any case, so the labels and enabled items follow the current Assegnato.
        If DatiModificati Then AnnullaEsiste()
        AggiornaMenu()
    End Sub
    'fine menu impostazioni

    'inizio menu bilatera
    Private Sub MnuParametriBil_Click(sender As System.Object, e As System.EventArgs) Handles MnuParametriBil.Click
        NascondiImmagine()
        ' No results are cleared here: the section and member views refit the bilinear curve from
        ' ParImpo every time they paint.
        ParametriBilateraFrm.ShowDialog()
    End Sub
    Private Sub MnuSegnalaRottAsta_Click(sender As System.Object, e As System.EventArgs) Handles MnuSegnalaRottAsta.Click
        NascondiImmagine()
        ' The menu check mark and ParImpo.SegnalaRott are flipped together; AggiornaMenu also
        ' copies the flag back to the check mark, so the two stay in step.
        If Me.MnuSegnalaRottAsta.Checked = False Then
            Me.MnuSegnalaRottAsta.Checked = True
            ParImpo.SegnalaRott = True
        Else
            Me.MnuSegnalaRottAsta.Checked = False
            ParImpo.SegnalaRott = False
        End If
    End Sub
    Private Sub MnuVisualizzaBil_Click(sender As System.Object, e As System.EventArgs) Handles MnuVisualizzaBil.Click
        NascondiImmagine()
        ' ParImpo.Visualizza decides whether DiagrammaSezione and DiagrammaAsta overlay the
        ' bilinear curve and show the stiffness label; the change takes effect at the next paint.
        If Me.MnuVisualizzaBil.Checked = False Then
            Me.MnuVisualizzaBil.Checked = True
            ParImpo.Visualizza = True
        Else
            Me.MnuVisualizzaBil.Checked = False
            ParImpo.Visualizza = False
        End If
    End Sub
    'fine menu bilatera

    'inizio menu inserimento dati
    Private Sub MnuSezione_Click(sender As System.Object, e As System.EventArgs) Handles MnuSezione.Click
        NascondiImmagine()
        ' The section dialog is chosen by the current section type, the same choice that
        ' PreparaGeometria makes from ParImpo.TipoSez.
        If ParImpo.TipoSez = "R" Then
            SezioneRettFrm.ShowDialog()
        Else
            SezioneGenFrm.ShowDialog()
        End If
        If DatiModificati Then AnnullaEsiste()
        AggiornaMenu()
    End Sub
    Private Sub MnuSezioneConf_Click(sender As System.Object, e As System.EventArgs) Handles MnuSezioneConf.Click
        NascondiImmagine()
        SezioneConfFrm.ShowDialog()
        If DatiModificati Then AnnullaEsiste()
        AggiornaMenu()
    End Sub

    Private Sub MnuArmaturaLongitudinale_Click(sender As System.Object, e As System.EventArgs) Handles MnuArmaturaLongitudinale.Click
        NascondiImmagine()
        ' The reinforcement dialog also follows the section type, ArmaturaR for rectangular and
        ' ArmaturaG otherwise.
        If ParImpo.TipoSez = "R" Then
            ArmatureRettFrm.ShowDialog()
        Else
            ArmatureGenFrm.ShowDialog()
        End If
        If DatiModificati Then AnnullaEsiste()
        AggiornaMenu()
    End Sub
    Private Sub MnuStaffe_Click(sender As System.Object, e As System.EventArgs) Handles MnuStaffe.Click
        NascondiImmagine()
        ' Each input dialog follows the same pattern: a modal dialog, results dropped if
        ' DatiModificati, then menu refresh.
        StaffeFrm.ShowDialog()
        If DatiModificati Then AnnullaEsiste()
        AggiornaMenu()
    End Sub

    Private Sub MnuCalcestruzzoNC_Click(sender As System.Object, e As System.EventArgs) Handles MnuCalcestruzzoNC.Click
        NascondiImmagine()
        CalcestruzzoNcFrm.ShowDialog()
        If DatiModificati Then AnnullaEsiste()
        AggiornaMenu()
    End Sub
    Private Sub MnuAcciaio_Click(sender As System.Object, e As System.EventArgs) Handles MnuAcciaio.Click
        NascondiImmagine()
        AcciaioFrm.ShowDialog()
        If DatiModificati Then AnnullaEsiste()
        AggiornaMenu()
    End Sub
    Private Sub MnuCalcestruzzoConf_Click(sender As System.Object, e As System.EventArgs) Handles MnuCalcestruzzoConf.Click
        NascondiImmagine()
        CalcestruzzoConfFrm.ShowDialog()
        If DatiModificati Then AnnullaEsiste()
        AggiornaMenu()
    End Sub

    Private Sub MnuDatiAsta_Click(sender As System.Object, e As System.EventArgs) Handles MnuDatiAsta.Click
        NascondiImmagine()
        DatiAstaFrm.ShowDialog()
        If DatiModificati Then AnnullaEsiste()
        AggiornaMenu()
    End Sub

    Private Sub MnuAssegnaSforzoNormale_Click(sender As System.Object, e As System.EventArgs) Handles MnuAssegnaSforzoNormale.Click
        NascondiImmagine()
        AssegnaNFrm.ShowDialog()
        If DatiModificati Then AnnullaEsiste()
        AggiornaMenu()
    End Sub
    'fine menu inserimento dati

    'inizio menu analisi
    Private Sub MnuEseguiMchi_Click(sender As System.Object, e As System.EventArgs) Handles MnuEseguiMchi.Click
        Dim EleNC() As Elemento
        Dim EleC() As Elemento
        Dim EleS() As Elemento
        Dim Errore As Boolean
        Dim nEleNC, nEleC, nEleS As Integer
        Dim SezNC, SezC As SezioneGen

        NascondiImmagine()
        StoCalcLbl.Text = "Sto calcolando ..."
        StoCalcLbl.Visible = True
        ' The calculation runs on the UI thread, so Update forces the label to paint before the
        ' form is blocked.
        Me.Update()

        ' The geometry and element arrays get a first size before being handed to
        ' PreparaGeometria, which fills them from the section and reinforcement data.
        ReDim SezNC.xP(0)
        ReDim SezNC.yP(0)
        ReDim SezC.xP(0)
        ReDim SezC.yP(0)
        ReDim EleNC(0)
        ReDim EleC(0)
        ReDim EleS(0)

        ' The section is discretised at the angle ParCalc.AlfaGradi, with ParImpo.DyMin and
        ' ParImpo.Esatta controlling the subdivision.
        DiscrSez.PreparaGeometria(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, ArmaturaR, ArmaturaG, ParCalc.AlfaGradi, ParImpo.DyMin, ParImpo.Esatta, _
        SezNC, SezC, nEleNC, EleNC, nEleC, EleC, nEleS, EleS)

        ' ControllaNEd sets Errore. When True, the method leaves before DiagrSez is reset, so the
        ' previous diagram and the Esiste flags stay as they were.
        MomCurv.ControllaNEd(ParCalc.SforzoNormale, Cls, Acc, SezNC.Prop, nEleNC, EleNC, nEleC, EleC, nEleS, EleS, Errore)

        If Errore Then
            StoCalcLbl.Visible = False
            Exit Sub
        End If

        ' From here on the previous section diagram is discarded: nMC goes to 0 and each result
        ' array is reset to a single element before the new curve is built.
        DiagrSez.Nass = ParCalc.SforzoNormale
        DiagrSez.nMC = 0
        ReDim DiagrSez.Curv(0)
        ReDim DiagrSez.EpsG(0)
        ReDim DiagrSez.Ntrov(0)
        ReDim DiagrSez.Mom(0)
        ReDim DiagrSez.Alfa(0)
        ReDim DiagrSez.Beta(0)
        ReDim DiagrSez.nIter(0)
        ReDim DiagrSez.z(0)
        ReDim DiagrSez.SigmaSmax(0)

        ' With an assigned alfa, MomentoCurvatura works on the elements prepared above. With an
        ' assigned beta, MomCurvBetaAssegnato receives the raw section, reinforcement and ParImpo
        ' data and does not use those elements.
        If ParCalc.OperaConAlfa Then
            DiagrSez.AssAlfa = True
            MomCurv.MomentoCurvatura(ParImpo.PassoChi, ParImpo.ModScarico, ParImpo.PassoCiclo, ParImpo.InterrompiPerc, ParImpo.PercRiduzMmax, _
            ParCalc.SforzoNormale, ParCalc.AlfaGradi, Cls, Acc, SezC, SezNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, DiagrSez)
            ' The alfa path marks the diagram as existing without checking nMC, whereas the beta
            ' path below accepts it only when at least one point was found.
            EsisteDiagrSezione = True
        Else
            DiagrSez.AssAlfa = False
            MomCurv.MomCurvBetaAssegnato(ParImpo, ParCalc.BetaGradi, ParCalc.SforzoNormale, SezClsR, SezClsG, Copriferro, ArmaturaR, ArmaturaG, Acc, Cls, DiagrSez)
            If DiagrSez.nMC > 0 Then
                EsisteDiagrSezione = True
            Else
                EsisteDiagrSezione = False
                ' An empty beta result leaves EsisteDiagrSezione False, so the view and save items
                ' stay disabled after AggiornaMenu.
                MsgBox("Non sono riuscito a calcolarlo (per autore programma: aumentare ParImpo.BiAssDeltaAng)")
            End If
        End If

        StoCalcLbl.Visible = False
        ' AggiornaMenu enables the moment-curvature view and save items when EsisteDiagrSezione is
        ' True.
        AggiornaMenu()
    End Sub
    Private Sub MnuMchiNcresc_Click(sender As System.Object, e As System.EventArgs) Handles MnuMchiNcresc.Click
        Dim Diagr As DiagrammaSezione
        Dim EleNC(), EleC(), EleS() As Elemento
        Dim nEleC, nEleNC, pp, nEleS As Integer
        Dim PuntiNi() As Double
        Dim N, NCorrente As Single
        Dim nPuntiNi As Integer
        Dim SezNC, SezC As SezioneGen

        NascondiImmagine()

        ReDim SezNC.xP(0)
        ReDim SezNC.yP(0)
        ReDim SezC.xP(0)
        ReDim SezC.yP(0)
        ReDim EleNC(0)
        ReDim EleC(0)
        ReDim EleS(0)
        ReDim PuntiNi(0)

        DiscrSez.PreparaGeometria(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, ArmaturaR, ArmaturaG, ParCalc.AlfaGradi, ParImpo.DyMin, ParImpo.Esatta, _
        SezNC, SezC, nEleNC, EleNC, nEleC, EleC, nEleS, EleS)

        ' N is the section area times the unconfined concrete strength, negative in sign and
        ' converted to kN. For example 150000 mm² × 25 N/mm² / 1000 = 3750 kN, so N = -3750.
        N = -SezNC.Prop.Area * Cls.NC.fc / 1000

        'definisce i valori di ni
        DefinisciNi(nPuntiNi, PuntiNi)

        'dimensiona il vettore dove salvare i risultati e lo annulla
        ReDim BilMC_1(nPuntiNi)

        ' Diagr is a local work area handed to MomCurvBilin at every step, so DiagrSez and the
        ' single-section view are not affected.
        ReDim Diagr.Curv(0)
        ReDim Diagr.EpsG(0)
        ReDim Diagr.Ntrov(0)
        ReDim Diagr.Mom(0)
        ReDim Diagr.MomX(0)
        ReDim Diagr.MomY(0)
        ReDim Diagr.Alfa(0)
        ReDim Diagr.Beta(0)
        ReDim Diagr.nIter(0)
        ReDim Diagr.z(0)
        ReDim Diagr.SigmaSmax(0)

        For pp = 0 To nPuntiNi
            'disegna l'avanzamento del calcolo: questo procedimento si e' rivelato necessario dopo aver aumentato il numero di termini
            StoCalcLbl.Text = "Sto calcolando ...    ni =" & PuntiNi(pp)
            StoCalcLbl.Visible = True
            Me.Update()

            ' The axial force of each step is the ratio times N, for example 0.20 × -3750 = -750
            ' kN.
            NCorrente = PuntiNi(pp) * N

            ' MomCurvBilin computes the curve for this axial force and stores its bilinear summary
            ' in BilMC_1(pp), which is then read by DiagrammaFdiN and by the output file.
            MomCurv.MomCurvBilin(ParImpo, ParCalc.AlfaGradi, PuntiNi(pp), NCorrente, Cls, Acc, nEleNC, EleNC, nEleC, EleC, nEleS, EleS, SezC, SezNC, Diagr, BilMC_1(pp))

            StoCalcLbl.Visible = False

        Next pp

        ' EsisteBilSezNcresc enables the parameter view and its save item in AggiornaMenu.
        EsisteBilSezNcresc = True

        AggiornaMenu()
    End Sub
    Private Sub MnuEseguiDominio_Click(sender As System.Object, e As System.EventArgs) Handles MnuEseguiDominio.Click
        Dim Diagr As DiagrammaSezione
        Dim EleNC(), EleC(), EleS() As Elemento
        Dim i, nEleC, nEleNC, pp, nEleS As Integer
        Dim PuntiNi() As Double
        Dim alfa, N, NCorrente As Single
        Dim nPuntiNi As Integer
        Dim SezNC, SezC As SezioneGen

        NascondiImmagine()

        ReDim SezNC.xP(0)
        ReDim SezNC.yP(0)
        ReDim SezC.xP(0)
        ReDim SezC.yP(0)
        ReDim EleNC(0)
        ReDim EleC(0)
        ReDim EleS(0)
        ReDim PuntiNi(0)

        ' This first discretisation is used only for the area in N below; the loop prepares the
        ' geometry again for each alfa.
        DiscrSez.PreparaGeometria(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, ArmaturaR, ArmaturaG, ParCalc.AlfaGradi, ParImpo.DyMin, ParImpo.Esatta, _
        SezNC, SezC, nEleNC, EleNC, nEleC, EleC, nEleS, EleS)

        'calcola il rapporto N/Nc. In questa formula non include il coefficiente di sicurezza sul calcestruzzo
        N = -SezNC.Prop.Area * Cls.NC.fc / 1000

        'definisce i valori di ni
        DefinisciNi(nPuntiNi, PuntiNi)

        'dimensiona il vettore dove salvare i risultati e lo annulla
        ReDim BilMC_2(18, nPuntiNi)

        ReDim Diagr.Curv(0)
        ReDim Diagr.EpsG(0)
        ReDim Diagr.Ntrov(0)
        ReDim Diagr.Mom(0)
        ReDim Diagr.MomX(0)
        ReDim Diagr.MomY(0)
        ReDim Diagr.Alfa(0)
        ReDim Diagr.Beta(0)
        ReDim Diagr.nIter(0)
        ReDim Diagr.z(0)
        ReDim Diagr.SigmaSmax(0)

        'inizio ciclo per assegnati valori di alfa ****
        For i = 0 To 18

            ' alfa is in degrees, the same unit as ParCalc.AlfaGradi elsewhere; i × 5 gives 0, 5,
            ' … 90.
            alfa = i * 5

            ' PreparaGeometria is called again with the current alfa instead of ParCalc.AlfaGradi,
            ' so every block of results uses geometry built for its own angle.
            DiscrSez.PreparaGeometria(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, ArmaturaR, ArmaturaG, alfa, ParImpo.DyMin, ParImpo.Esatta, _
            SezNC, SezC, nEleNC, EleNC, nEleC, EleC, nEleS, EleS)


            For pp = 0 To nPuntiNi
                'disegna l'avanzamento del calcolo
                StoCalcLbl.Text = "Sto calcolando ...  alfa =" & alfa & "°  ni =" & PuntiNi(pp)
                StoCalcLbl.Visible = True
                Me.Update()

                NCorrente = PuntiNi(pp) * N

                ' Each result lands in BilMC_2(i, pp): row for the angle, column for the ni value,
                ' the layout that DominioFdiAlfa and the domain file expect.
                MomCurv.MomCurvBilin(ParImpo, alfa, PuntiNi(pp), NCorrente, Cls, Acc, nEleNC, EleNC, nEleC, EleC, nEleS, EleS, SezC, SezNC, Diagr, BilMC_2(i, pp))

                StoCalcLbl.Visible = False

            Next pp
            'fine ciclo per assegnati valori di alfa ****

        Next i

        ' EsisteDominio enables the domain view and save items in AggiornaMenu.
        EsisteDominio = True

        AggiornaMenu()
    End Sub

    Private Sub MnuEseguiAsta_Click(sender As System.Object, e As System.EventArgs) Handles MnuEseguiAsta.Click
        Dim EleNC(), EleC(), EleS() As Elemento
        Dim Errore As Boolean
        Dim nEleNC, nEleC, nEleS As Integer
        Dim SezNC, SezC As SezioneGen

        NascondiImmagine()
        StoCalcLbl.Text = "Sto calcolando ..."
        StoCalcLbl.Visible = True
        Me.Update()

        ReDim SezNC.xP(0)
        ReDim SezNC.yP(0)
        ReDim SezC.xP(0)
        ReDim SezC.yP(0)
        ReDim EleNC(0)
        ReDim EleC(0)
        ReDim EleS(0)

        DiscrSez.PreparaGeometria(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, ArmaturaR, ArmaturaG, ParCalc.AlfaGradi, ParImpo.DyMin, ParImpo.Esatta, _
        SezNC, SezC, nEleNC, EleNC, nEleC, EleC, nEleS, EleS)

        ' When ControllaNEd reports an error, the member calculation is skipped, but the label is
        ' still hidden and the menus refreshed below.
        MomCurv.ControllaNEd(ParCalc.SforzoNormale, Cls, Acc, SezNC.Prop, nEleNC, EleNC, nEleC, EleC, nEleS, EleS, Errore)

        If Not Errore Then
            Dim PassoChiAbs As Single
            ' The member run always uses a positive curvature step, whatever sign ParImpo.PassoChi
            ' has.
            PassoChiAbs = Math.Abs(ParImpo.PassoChi)

            Dim ModScarico As Integer
            ' ModScarico 2 is passed on as 0; every other value is passed unchanged.
            If ParImpo.ModScarico = 2 Then
                ModScarico = 0
            Else
                ModScarico = ParImpo.ModScarico
            End If

            Dim alfa As Single
            ' With an assigned beta the section diagram for the member is built at alfa 0, not at
            ' ParCalc.BetaGradi.
            If ParCalc.OperaConAlfa Then
                alfa = ParCalc.AlfaGradi
            Else
                alfa = 0
            End If

            ' Diagr is local to this run, so the moment-curvature diagram of the member never
            ' replaces DiagrSez or the section view.
            Dim Diagr As DiagrammaSezione
            Diagr.AssAlfa = True
            Diagr.Nass = ParCalc.SforzoNormale
            Diagr.nMC = 0
            ReDim Diagr.Curv(Diagr.nMC)
            ReDim Diagr.EpsG(Diagr.nMC)
            ReDim Diagr.Ntrov(Diagr.nMC)
            ReDim Diagr.Mom(Diagr.nMC)
            ReDim Diagr.MomX(Diagr.nMC)
            ReDim Diagr.MomY(Diagr.nMC)
            ReDim Diagr.Alfa(Diagr.nMC)
            ReDim Diagr.Beta(Diagr.nMC)
            ReDim Diagr.nIter(Diagr.nMC)
            ReDim Diagr.z(Diagr.nMC)
            ReDim Diagr.SigmaSmax(Diagr.nMC)

            ' The moment-curvature curve must exist before EseguiAsta, which receives it in Diagr
            ' along with the section data and ParImpo.nConci.
            MomCurv.MomentoCurvatura(PassoChiAbs, ModScarico, ParImpo.PassoCiclo, ParImpo.InterrompiPerc, ParImpo.PercRiduzMmax, _
                    ParCalc.SforzoNormale, alfa, Cls, Acc, SezC, SezNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, Diagr)

            ' EseguiAsta writes the member response into the shared DiagrAsta, which DiagrammaAsta
            ' plots and SalvaRisultati_FSpo writes.
            GestioneAsta.EseguiAsta(PassoChiAbs, ParImpo.InterrompiPerc, ParImpo.PercRiduzMmax, ParImpo.StopPerCrV, _
            ParImpo.SegnalaRott, ParImpo.DyMin, ParImpo.Esatta, ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, ArmaturaR, _
            ArmaturaG, Staffe, Acc, Cls, SezNC, nEleS, EleS, ParCalc.SforzoNormale, _
            ParCalc.AlfaGradi, Diagr, ParImpo.nConci, Asta, DiagrAsta)

            EsisteDiagrAsta = True
        End If

        StoCalcLbl.Visible = False
        AggiornaMenu()
    End Sub

    Private Sub MnuAstaNcresc_Click(sender As System.Object, e As System.EventArgs) Handles MnuAstaNcresc.Click
        Dim EleNC(), EleC(), EleS() As Elemento
        Dim nEleC, nEleNC, pp, nEleS As Integer
        Dim PuntiNi() As Double
        Dim N, NCorrente As Single
        Dim nPuntiNi As Integer
        Dim SezNC, SezC As SezioneGen
        Dim Bil As Bilatera
        Dim DiagrA As DiagrammaAsta
        Dim Diagr As DiagrammaSezione

        NascondiImmagine()

        ReDim SezNC.xP(0)
        ReDim SezNC.yP(0)
        ReDim SezC.xP(0)
        ReDim SezC.yP(0)
        ReDim EleNC(0)
        ReDim EleC(0)
        ReDim EleS(0)
        ReDim Bil.X1(0)
        ReDim Bil.Y1(0)
        ReDim Bil.X2(0)
        ReDim Bil.Y2(0)
        ReDim Bil.RappRig(0)
        ReDim PuntiNi(0)

        DiscrSez.PreparaGeometria(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, ArmaturaR, ArmaturaG, ParCalc.AlfaGradi, ParImpo.DyMin, ParImpo.Esatta, _
        SezNC, SezC, nEleNC, EleNC, nEleC, EleC, nEleS, EleS)

        ' Same reference force as in the section run: -area × fc / 1000 in kN, and each step uses
        ' ni times this value.
        N = -SezNC.Prop.Area * Cls.NC.fc / 1000

        'definisce i valori di ni
        DefinisciNi(nPuntiNi, PuntiNi)

        'dimensiona il vettore dove salvare i risultati e lo annulla
        ReDim BilMC_1(nPuntiNi)
        ReDim BilFS_1(nPuntiNi)

        Dim PassoChiAbs As Single
        ' Step size and unloading mode are prepared as in the single-member run and stay the same
        ' for every ni.
        PassoChiAbs = Math.Abs(ParImpo.PassoChi)

        Dim ModScarico As Integer
        If ParImpo.ModScarico = 2 Then
            ModScarico = 0
        Else
            ModScarico = ParImpo.ModScarico
        End If

        Dim alfa As Single
        ' This alfa is computed but, in this loop, MomCurvBilin and EseguiAsta both receive
        ' ParCalc.AlfaGradi.
        If ParCalc.OperaConAlfa Then
            alfa = ParCalc.AlfaGradi
        Else
            alfa = 0
        End If

        ' DiagrA is local, so the member diagram of each step does not replace DiagrAsta or the
        ' single-member view.
        ReDim DiagrA.Mestr(0)
        ReDim DiagrA.Forza(0)
        ReDim DiagrA.Delta(0)
        ReDim DiagrA.FiIni(0)
        ReDim DiagrA.FiFin(0)
        ReDim DiagrA.DeltaZ(0)
        ReDim DiagrA.LbEq(0)

        ReDim Diagr.Curv(0)
        ReDim Diagr.EpsG(0)
        ReDim Diagr.Ntrov(0)
        ReDim Diagr.Mom(0)
        ReDim Diagr.MomX(0)
        ReDim Diagr.MomY(0)
        ReDim Diagr.Alfa(0)
        ReDim Diagr.Beta(0)
        ReDim Diagr.nIter(0)
        ReDim Diagr.z(0)
        ReDim Diagr.SigmaSmax(0)

        For pp = 0 To nPuntiNi
            'disegna l'avanzamento del calcolo: questo procedimento si e' rivelato necessario dopo aver aumentato il numero di termini
            StoCalcLbl.Text = "Sto calcolando ...    ni =" & PuntiNi(pp)
            StoCalcLbl.Visible = True
            Me.Update()

            NCorrente = PuntiNi(pp) * N

            ' Diagr is local, a work area that MomCurvBilin refills each pass, so DiagrSez and the
            ' section view are left untouched.
            MomCurv.MomCurvBilin(ParImpo, ParCalc.AlfaGradi, PuntiNi(pp), NCorrente, Cls, Acc, nEleNC, EleNC, nEleC, EleC, nEleS, EleS, SezC, SezNC, Diagr, BilMC_1(pp))

            ' EseguiAsta receives NCorrente instead of ParCalc.SforzoNormale and the Diagr that
            ' MomCurvBilin has just filled for the same force, and it writes the member response
            ' into DiagrA.
            GestioneAsta.EseguiAsta(PassoChiAbs, ParImpo.InterrompiPerc, ParImpo.PercRiduzMmax, ParImpo.StopPerCrV, _
                ParImpo.SegnalaRott, ParImpo.DyMin, ParImpo.Esatta, ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, ArmaturaR, _
                ArmaturaG, Staffe, Acc, Cls, SezNC, nEleS, EleS, NCorrente, ParCalc.AlfaGradi, Diagr, ParImpo.nConci, Asta, DiagrA)

            ' Bilineare fits the displacement-force curve of this step with the ParImpo
            ' parameters; the entries at index nBil of the Bil arrays are the ones kept.
            Call MomCurv.Bilineare(ParImpo.ParYint, ParImpo.ParK2, ParImpo.ParY2, DiagrA.nCopAsta, DiagrA.Delta, _
                DiagrA.Forza, DiagrA.RigidTeoFS, DiagrA.StatoFin, Bil.nBil, Bil.X1, Bil.Y1, Bil.X2, Bil.Y2, _
                Bil.RappRig, Bil.StatoFin)

            BilFS_1(pp).alfa = ParCalc.AlfaGradi
            BilFS_1(pp).ni = PuntiNi(pp)
            ' PuntiNi(pp) × N repeats the value already in NCorrente, so the stored N matches the
            ' force the member was computed with.
            BilFS_1(pp).N = PuntiNi(pp) * N
            BilFS_1(pp).X1 = Bil.X1(Bil.nBil)
            BilFS_1(pp).Y1 = Bil.Y1(Bil.nBil)
            BilFS_1(pp).X2 = Bil.X2(Bil.nBil)
            BilFS_1(pp).Y2 = Bil.Y2(Bil.nBil)
            BilFS_1(pp).RappRig = Bil.RappRig(Bil.nBil)
            ' StatoFin is a single value in Bil, unlike the point arrays that are read at index
            ' nBil.
            BilFS_1(pp).StatoFin = Bil.StatoFin

            StoCalcLbl.Visible = False
        Next pp

        ' Both flags used by the parameter view are now set: this run filled BilMC_1 as well as
        ' BilFS_1.
        EsisteBilAstaNcresc = True

        AggiornaMenu()
    End Sub
    'fine menu analisi

    'inizio menu visualizza
    Private Sub MnuDiagrMCsez_Click(sender As System.Object, e As System.EventArgs) Handles MnuDiagrMCsez.Click
        ' The code 1 to 4 stored in DiagrammaDaMostrare is the one that DiagrammaChr_Paint
        ' dispatches on.
        DiagrammaDaMostrare = 1
        SelezioneCmb.Visible = True
        SelezioneCmb.Items.Clear()
        SelezioneCmb.Items.Add("momento-curvatura")
        SelezioneCmb.Items.Add("rigidezza-curvatura")
        ' After Clear the index is -1, so setting it to 0 raises SelectedIndexChanged, which
        ' invalidates the chart and draws the first curve.
        SelezioneCmb.SelectedIndex = 0
        DiagrammaChr.Visible = True
        DiagrammaChr.Update()
    End Sub

    Private Sub MnuDiagrFSasta_Click(sender As System.Object, e As System.EventArgs) Handles MnuDiagrFSasta.Click
        DiagrammaDaMostrare = 2
        SelezioneCmb.Visible = True
        SelezioneCmb.Items.Clear()
        ' Items 0 and 1 use displacement on the x axis and items 2 and 3 rotation, the split that
        ' DiagrammaAsta makes on SelectedIndex.
        SelezioneCmb.Items.Add("forza-spostamento")
        SelezioneCmb.Items.Add("rigidezza-spostamento")
        SelezioneCmb.Items.Add("momento-rotazione")
        SelezioneCmb.Items.Add("rigidezza-rotazione")
        SelezioneCmb.SelectedIndex = 0
        DiagrammaChr.Visible = True
        DiagrammaChr.Update()
    End Sub

    Private Sub MnuParBilNcresc_Click(sender As System.Object, e As System.EventArgs) Handles MnuParBilNcresc.Click
        DiagrammaDaMostrare = 3
        SelezioneCmb.Visible = True
        SelezioneCmb.Items.Clear()
        SelezioneCmb.Items.Add("curvatura sezione")
        SelezioneCmb.Items.Add("momento sezione")
        SelezioneCmb.Items.Add("rigidezza sezione")
        ' Items 3 to 5 exist only after a member run, and DiagrammaFdiN reads BilFS_1 only for
        ' those indices.
        If EsisteBilAstaNcresc Then
            SelezioneCmb.Items.Add("spostamento asta")
            SelezioneCmb.Items.Add("forza asta")
            SelezioneCmb.Items.Add("rigidezza asta")
        End If
        SelezioneCmb.SelectedIndex = 0
        DiagrammaChr.Visible = True
        DiagrammaChr.Update()
    End Sub
    Private Sub MnuVisDominio_Click(sender As System.Object, e As System.EventArgs) Handles MnuVisDominio.Click
        DiagrammaDaMostrare = 4
        SelezioneCmb.Visible = True
        SelezioneCmb.Items.Clear()
        ' The 15 labels match the ratios produced by DefinisciNi, and the selected index is used
        ' directly as the ni column of BilMC_2.
        SelezioneCmb.Items.Add("ni = 0.00")
        SelezioneCmb.Items.Add("ni = 0.05")
        SelezioneCmb.Items.Add("ni = 0.10")
        SelezioneCmb.Items.Add("ni = 0.15")
        SelezioneCmb.Items.Add("ni = 0.20")
        SelezioneCmb.Items.Add("ni = 0.25")
        SelezioneCmb.Items.Add("ni = 0.30")
        SelezioneCmb.Items.Add("ni = 0.35")
        SelezioneCmb.Items.Add("ni = 0.40")
        SelezioneCmb.Items.Add("ni = 0.45")
        SelezioneCmb.Items.Add("ni = 0.50")
        SelezioneCmb.Items.Add("ni = 0.55")
        SelezioneCmb.Items.Add("ni = 0.60")
        SelezioneCmb.Items.Add("ni = 0.65")
        SelezioneCmb.Items.Add("ni = 0.70")
        SelezioneCmb.SelectedIndex = 0
        DiagrammaChr.Visible = True
        DiagrammaChr.Update()
    End Sub
    'fine menu visualizza

    'inizio menu help
    Private Sub MnuInformazioniSu_Click(sender As System.Object, e As System.EventArgs) Handles MnuInformazioniSu.Click
        Dim Txt(18) As String
        NascondiImmagine()
        Txt(1) = "RC_NL (Reinforced Concrete Non Linear Analysis)"
        Txt(2) = "versione " & VersioneProgramma & " del " & DataVersione
        Txt(3) = ""
        Txt(4) = "Il programma analizza il comportamento non lineare (legame momento curvatura e forza spostamento) di sezioni e aste in cemento armato"
        Txt(5) = ""
        Txt(6) = "Evoluzione del programma:"
        Txt(7) = ""
        Txt(8) = "Una versione preliminare, cui non era stato assegnato nome, è stata preparata nel 2008 da Mario Rossi, Laura Bianchi e Giulia Verdi, per la tesi di laurea di quest'ultima."
        Txt(9) = ""
        Txt(10) = "La versione 1 è stata sviluppata nel 2012 da Mario Rossi e Anna Neri, per la tesi di laurea di quest'ultima."
        Txt(11) = ""
        Txt(12) = "La versione 2 è stata sviluppata a partire dal novembre 2013."
        Txt(13) = "Mario Rossi ha curato in maniera particolare l’input interattivo, la gestione dati e strutture dati e l’output della parte relativa alla sezione. In collaborazione con Anna Neri e Sara Gialli si è implementata la parte relativa a domini ed aste, non attivata nella versione diffusa pubblicamente. Ulteriori contributi sono stati dati da Elena Russo e Paolo Ferri."
        Txt(14) = ""
        Txt(15) = "La versione 3 è stata sviluppata a partire dal maggio 2016 da Mario Rossi. In questa versione è stata attivata anche la parte relativa a domini ed aste."
        Txt(16) = ""
        Txt(17) = "La presente versione è stata sviluppata nell'ambito della convenzione tra l'Ente Alfa e il Gruppo Beta ""Valutazione e mitigazione della vulnerabilità di edifici esistenti in c.a."""
        Txt(18) = ""

        ' InfoFrm is shared by the three help items; each one loads its own lines, title and
        ' height before showing it modally.
        CaricaBoxOutput(InfoFrm.InfoTxt, Txt)
        InfoFrm.Text = "Informazioni su RC_NL"
        InfoFrm.InfoLbl.Visible = False
        InfoFrm.Height = 508
        InfoFrm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Loads the lines into the text box and makes it visible; BoxOutput is only modified through
    ''' its properties.
    ''' </summary>
    Private Sub CaricaBoxOutput(ByRef BoxOutput As TextBox, Txt() As String)
        BoxOutput.Lines = Txt
        BoxOutput.Visible = True
        ' The caret is placed at character 100 of the text instead of at the start.
        BoxOutput.SelectionStart = 100
    End Sub

    Private Sub MnuManualeUso_Click(sender As System.Object, e As System.EventArgs) Handles MnuManualeUso.Click
        Dim Txt(9) As String

        NascondiImmagine()

        Txt(1) = "RC_NL (Reinforced Concrete Non Linear Analysis)"
        Txt(2) = "versione " & VersioneProgramma & " del " & DataVersione
        Txt(3) = ""
        Txt(4) = "Le spiegazioni per l'uso del programma sono contenute nel file RC_NL-30a"
        Txt(5) = ""
        Txt(6) = "La documentazione scientifica è descritta nell'articolo:"
        Txt(7) = "Laura Bianchi, Anna Neri, Mario Rossi, Luca B. Conti, ""A model for the analysis of reinforced concrete cross-sections and members under biaxial bending and axial force"", proposto per la pubblicazionie su Computers and Structures, 2015."
        Txt(8) = ""
        Txt(9) = ""

        CaricaBoxOutput(InfoFrm.InfoTxt, Txt)
        InfoFrm.Text = "Manuale d'uso di RC_NL"
        InfoFrm.InfoLbl.Visible = False
        InfoFrm.Height = 300
        InfoFrm.ShowDialog()
    End Sub

    Private Sub MnuCondizioniUso_Click(sender As System.Object, e As System.EventArgs) Handles MnuCondizioniUso.Click
        Dim Txt(9) As String

        NascondiImmagine()

        Txt(1) = "RC_NL (Reinforced Concrete Non Linear Analysis)"
        Txt(2) = "versione " & VersioneProgramma & " del " & DataVersione
        Txt(3) = ""
        Txt(4) = "Il programma può essere utilizzato liberamente per attività di ricerca, purché ne vengano citati gli autori."
        Txt(5) = ""
        Txt(6) = "Il programma può essere usato liberamente anche per attività professionale."
        Txt(7) = ""
        Txt(8) = "La scelta dei legami costitutivi ed in generale di tutti i parametri del programma, che condizionano i risultati, è responsabilità di chi utilizza il programma."
        Txt(9) = ""

        CaricaBoxOutput(InfoFrm.InfoTxt, Txt)
        InfoFrm.Text = "Condizioni d'uso di RC_NL"
        InfoFrm.InfoLbl.Visible = False
        InfoFrm.Height = 300
        InfoFrm.ShowDialog()
    End Sub
    'fine menu help

    Private Sub SelezioneCmb_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles SelezioneCmb.SelectedIndexChanged
        ' Invalidate does not redraw at once: it schedules Paint, which reads the new
        ' SelectedIndex and rebuilds the series.
        DiagrammaChr.Invalidate()
    End Sub

    Private Sub DiagrammaChr_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles DiagrammaChr.Paint
        ' Only codes 1 to 4 draw anything; any other value leaves the chart unchanged.
        Select Case DiagrammaDaMostrare
            Case 1
                DiagrammaSezione()
            Case 2
                DiagrammaAsta()
            Case 3
                DiagrammaFdiN()
            Case 4
                DominioFdiAlfa()
        End Select
    End Sub

    Private Sub DiagrammaAsta()
        Dim nPun As Integer
        Dim Bil As Bilatera

        ReDim Bil.X1(0)
        ReDim Bil.Y1(0)
        ReDim Bil.X2(0)
        ReDim Bil.Y2(0)
        ReDim Bil.RappRig(0)

        DiagrammaChr.Visible = True

        ' Items 0 and 1 fit the displacement-force curve with RigidTeoFS, items 2 and 3 fit the
        ' rotation-moment curve with RigidTeoMR; the stiffness items need the fit for their y
        ' values.
        If SelezioneCmb.SelectedIndex <= 1 Then
            Call MomCurv.Bilineare(ParImpo.ParYint, ParImpo.ParK2, ParImpo.ParY2, DiagrAsta.nCopAsta, DiagrAsta.Delta, _
            DiagrAsta.Forza, DiagrAsta.RigidTeoFS, DiagrAsta.StatoFin, Bil.nBil, Bil.X1, Bil.Y1, Bil.X2, Bil.Y2, _
                Bil.RappRig, Bil.StatoFin)
        Else
            Call MomCurv.Bilineare(ParImpo.ParYint, ParImpo.ParK2, ParImpo.ParY2, DiagrAsta.nCopAsta, DiagrAsta.FiIni, _
                DiagrAsta.Mestr, DiagrAsta.RigidTeoMR, DiagrAsta.StatoFin, Bil.nBil, Bil.X1, Bil.Y1, Bil.X2, Bil.Y2, _
                Bil.RappRig, Bil.StatoFin)
        End If

        ' Force and moment curves plot all nCopAsta points, while the stiffness curves stop at
        ' Bil.nBil, the last point with a stiffness ratio.
        If SelezioneCmb.SelectedIndex = 0 Or SelezioneCmb.SelectedIndex = 2 Then
            nPun = DiagrAsta.nCopAsta
        Else
            nPun = Bil.nBil
        End If

        ' With no points the previous series remain on the chart and only the arrays sized by
        ' earlier paints are kept.
        If nPun <= 0 Then Exit Sub

        ' xPun and yPun are fields shared with PicGrafico_Paint and the other plotting routines,
        ' so each plot resizes them before use.
        ReDim xPun(nPun)
        ReDim yPun(nPun)


        DiagrammaChr.Series.Clear()
        DiagrammaChr.Series.Add("Spost")
        If SelezioneCmb.SelectedIndex <= 1 Then
            DiagrammaChr.ChartAreas(0).AxisX.Title = "spostamento [mm]"
        Else
            DiagrammaChr.ChartAreas(0).AxisX.Title = "rotazione x 10^3"
        End If
        Select Case SelezioneCmb.SelectedIndex
            Case 0
                DiagrammaChr.ChartAreas(0).AxisY.Title = "forza [kN]"
            Case 1, 3
                DiagrammaChr.ChartAreas(0).AxisY.Title = "rigidezza bilatera / teorica"
            Case 2
                DiagrammaChr.ChartAreas(0).AxisY.Title = "momento [kNm]"
        End Select
        ' The loop is inclusive, so nPun + 1 points from index 0 are added.
        For i As Integer = 0 To nPun
            If SelezioneCmb.SelectedIndex <= 1 Then
                xPun(i) = DiagrAsta.Delta(i)
            Else
                ' Rotations are multiplied by 1000 to match the axis title in units of 10^-3.
                xPun(i) = DiagrAsta.FiIni(i) * 1000
            End If
            Select Case SelezioneCmb.SelectedIndex
                Case 0
                    yPun(i) = DiagrAsta.Forza(i)
                Case 1, 3
                    yPun(i) = Bil.RappRig(i)
                Case 2
                    yPun(i) = DiagrAsta.Mestr(i)
            End Select
            DiagrammaChr.Series("Spost").Points.AddXY(xPun(i), yPun(i))
        Next i
        ' The axes are sized from the first series only, with the x range not forced symmetric and
        ' small negative dips trimmed by SoloPos.
        Call Visualizza_ParteComune(nPun, xPun, yPun, False, True)
        DiagrammaChr.Series("Spost").ChartType = DataVisualization.Charting.SeriesChartType.FastLine

        ' The bilinear overlay and its label appear only on the force or moment curve, never on
        ' the stiffness curves.
        If ParImpo.Visualizza And (SelezioneCmb.SelectedIndex = 0 Or SelezioneCmb.SelectedIndex = 2) Then
            Dim X1, X2 As Double
            X1 = Bil.X1(Bil.nBil)
            X2 = Bil.X2(Bil.nBil)
            ' On the moment-rotation curve the fitted x values are scaled by 1000, like the
            ' plotted rotations.
            If SelezioneCmb.SelectedIndex = 2 Then
                X1 = X1 * 1000
                X2 = X2 * 1000
            End If
            RappRigLbl.Visible = True
            RappRigLbl.Text = FormatPlus("Rigidezza bilatera / teorica =##.###", Bil.RappRig(Bil.nBil), "", "", "", "", "", "", "")
            DiagrammaChr.Series.Add("Bil")
            ' The bilinear curve is drawn through three points: x = 0 with the first y value of
            ' the curve, the first fitted point and the second fitted point.
            DiagrammaChr.Series("Bil").Points.AddXY(0, yPun(0))
            DiagrammaChr.Series("Bil").Points.AddXY(X1, Bil.Y1(Bil.nBil))
            DiagrammaChr.Series("Bil").Points.AddXY(X2, Bil.Y2(Bil.nBil))
            DiagrammaChr.Series("Bil").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        Else
            RappRigLbl.Visible = False
        End If

    End Sub

    Private Sub DiagrammaSezione()
        Dim nPun As Integer
        Dim Bil As Bilatera

        ReDim Bil.X1(0)
        ReDim Bil.Y1(0)
        ReDim Bil.X2(0)
        ReDim Bil.Y2(0)
        ReDim Bil.RappRig(0)

        DiagrammaChr.Visible = True
        ' nMC is the index of the last point of DiagrSez, so indices 0 to nMC are plotted.
        nPun = DiagrSez.nMC

        ReDim xPun(nPun)
        ReDim yPun(nPun)

        ' The arrays are resized before this test, so an empty diagram still leaves one-element
        ' arrays for PicGrafico_Paint.
        If nPun <= 0 Then Exit Sub

        ' The bilinear fit is computed on every paint from the current ParImpo parameters, so
        ' changes in the bilinear settings show without rerunning the analysis.
        Call MomCurv.Bilineare(ParImpo.ParYint, ParImpo.ParK2, ParImpo.ParY2, DiagrSez.nMC, DiagrSez.Curv, DiagrSez.Mom, _
               DiagrSez.RigidTeo, DiagrSez.StatoFin, Bil.nBil, Bil.X1, Bil.Y1, Bil.X2, Bil.Y2, Bil.RappRig, Bil.StatoFin)
        ' Stiffness ratios exist only up to nBil (the loading branch), as in the member's views.
        If SelezioneCmb.SelectedIndex = 1 Then nPun = Bil.nBil

        DiagrammaChr.Series.Clear()
        DiagrammaChr.Series.Add("Mchi")
        DiagrammaChr.ChartAreas(0).AxisX.Title = "1/r [mm] x 10^6"
        Select Case SelezioneCmb.SelectedIndex
            Case 0
                DiagrammaChr.ChartAreas(0).AxisY.Title = "M [kNm]"
            Case 1
                DiagrammaChr.ChartAreas(0).AxisY.Title = "rigidezza bilatera / teorica"
        End Select
        For i As Integer = 0 To nPun
            ' Curvature in 1/mm is multiplied by 10^6 for the axis, for example 2.5e-6 becomes
            ' 2.5.
            xPun(i) = DiagrSez.Curv(i) * 1000000
            Select Case SelezioneCmb.SelectedIndex
                Case 0
                    yPun(i) = DiagrSez.Mom(i)
                Case 1
                    yPun(i) = Bil.RappRig(i)
            End Select
            DiagrammaChr.Series("Mchi").Points.AddXY(xPun(i), yPun(i))
        Next i
        Call Visualizza_ParteComune(nPun, xPun, yPun, False, True)
        DiagrammaChr.Series("Mchi").ChartType = DataVisualization.Charting.SeriesChartType.FastLine

        ' As in the member view, the overlay and label are shown only on the moment curve and only
        ' when ParImpo.Visualizza is set.
        If ParImpo.Visualizza And SelezioneCmb.SelectedIndex = 0 Then 'momento
            RappRigLbl.Visible = True
            RappRigLbl.Text = FormatPlus("Rigidezza bilatera / teorica =##.###", Bil.RappRig(Bil.nBil), "", "", "", "", "", "", "")
            DiagrammaChr.Series.Add("Bil")
            DiagrammaChr.Series("Bil").Points.AddXY(0, yPun(0))
            ' The fitted curvatures get the same 10^6 scale as the plotted points so the overlay
            ' sits on the curve.
            DiagrammaChr.Series("Bil").Points.AddXY(Bil.X1(Bil.nBil) * 1000000, Bil.Y1(Bil.nBil))
            DiagrammaChr.Series("Bil").Points.AddXY(Bil.X2(Bil.nBil) * 1000000, Bil.Y2(Bil.nBil))
            DiagrammaChr.Series("Bil").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        Else
            RappRigLbl.Visible = False
        End If

    End Sub

    Private Sub DiagrammaFdiN()
        Dim nPun As Integer

        DiagrammaChr.Visible = True
        RappRigLbl.Visible = False

        ' With DefinisciNi this is 14, so 15 ni values from 0 to 0.70 are plotted on the x axis.
        nPun = BilMC_1.Length - 1
        ReDim xPun(nPun)
        ReDim yPun(nPun)

        If nPun <= 0 Then Exit Sub

        DiagrammaChr.Series.Clear()
        DiagrammaChr.Series.Add("ValU-ni")
        DiagrammaChr.ChartAreas(0).AxisX.Title = "ni"

        ' Items 0 to 2 read the section summary BilMC_1 and items 3 to 5 the member summary
        ' BilFS_1, in the order of the selector list.
        Select Case SelezioneCmb.SelectedIndex
            Case 0
                DiagrammaChr.ChartAreas(0).AxisY.Title = "1/r [mm] x 10^6"
            Case 1
                DiagrammaChr.ChartAreas(0).AxisY.Title = "momento [kNm]"
            Case 2
                DiagrammaChr.ChartAreas(0).AxisY.Title = "rapp.rig. sezione"
            Case 3
                DiagrammaChr.ChartAreas(0).AxisY.Title = "spostamento [mm]"
            Case 4
                DiagrammaChr.ChartAreas(0).AxisY.Title = "forza [kN]"
            Case 5
                DiagrammaChr.ChartAreas(0).AxisY.Title = "rapp.rig. asta"
        End Select

        For i As Integer = 0 To nPun

            xPun(i) = BilMC_1(i).ni

            Select Case SelezioneCmb.SelectedIndex
                Case 0
                    ' The first series uses the second bilinear point (X2, Y2) of each result.
                    yPun(i) = BilMC_1(i).X2 * 1000000
                Case 1
                    yPun(i) = BilMC_1(i).Y2
                Case 2
                    yPun(i) = BilMC_1(i).RappRig
                Case 3
                    yPun(i) = BilFS_1(i).X2
                Case 4
                    yPun(i) = BilFS_1(i).Y2
                Case 5
                    yPun(i) = BilFS_1(i).RappRig
            End Select
            DiagrammaChr.Series("ValU-ni").Points.AddXY(xPun(i), yPun(i))
        Next i
        ' The axes are sized from the first series only; the second series is drawn on the same
        ' axes.
        Call Visualizza_ParteComune(nPun, xPun, yPun, False, True)
        DiagrammaChr.Series("ValU-ni").ChartType = DataVisualization.Charting.SeriesChartType.FastLine

        ' The stiffness items have one value per ni, so the second series, built from the first
        ' bilinear point (X1, Y1), is added only for curvature, moment, displacement and force.
        If SelezioneCmb.SelectedIndex <> 2 And SelezioneCmb.SelectedIndex <> 5 Then
            DiagrammaChr.Series.Add("ValY-ni")
            For i As Integer = 0 To nPun
                Select Case SelezioneCmb.SelectedIndex
                    Case 0
                        yPun(i) = BilMC_1(i).X1 * 1000000
                    Case 1
                        yPun(i) = BilMC_1(i).Y1
                    Case 3
                        yPun(i) = BilFS_1(i).X1
                    Case 4
                        yPun(i) = BilFS_1(i).Y1
                End Select
                DiagrammaChr.Series("ValY-ni").Points.AddXY(xPun(i), yPun(i))
            Next i
            DiagrammaChr.Series("ValY-ni").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        End If
    End Sub

    Private Sub DominioFdiAlfa()
        Dim Fi, xp As Single
        Dim i, nPun As Integer

        DiagrammaChr.Visible = True
        ' 18 is the last angle index: 19 points for alfa 0 to 90 degrees, the same rows as
        ' BilMC_2.
        nPun = 18
        ReDim xPun(nPun)
        ReDim yPun(nPun)

        DiagrammaChr.Series.Clear()
        DiagrammaChr.Series.Add("ValU")
        DiagrammaChr.ChartAreas(0).AxisX.Title = "1/r [mm] x 10^6"
        DiagrammaChr.ChartAreas(0).AxisY.Title = "1/r [mm] x 10^6"

        For i = 0 To nPun

            ' Each point is placed in the direction of its angle at a distance equal to the scaled
            ' curvature. For example i = 6 gives 30 degrees, so a radius of 10 becomes (8.66,
            ' 5.0).
            Fi = i * 5 * Math.PI / 180

            ' SelectedIndex picks the ni column; the outer curve uses the second bilinear point
            ' X2.
            xp = BilMC_2(i, SelezioneCmb.SelectedIndex).X2 * 1000000

            xPun(i) = (xp * Math.Cos(Fi))
            yPun(i) = (xp * Math.Sin(Fi))
            DiagrammaChr.Series("ValU").Points.AddXY(xPun(i), yPun(i))
        Next i
        ' The axes come from the X2 curve; the X1 curve drawn next shares them.
        Call Visualizza_ParteComune(nPun, xPun, yPun, False, True)
        DiagrammaChr.Series("ValU").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        DiagrammaChr.Series.Add("ValY")
        For i = 0 To nPun
            Fi = i * 5 * Math.PI / 180

            ' The second curve uses the first bilinear point X1 for the same ni.
            xp = BilMC_2(i, SelezioneCmb.SelectedIndex).X1 * 1000000

            xPun(i) = (xp * Math.Cos(Fi))
            yPun(i) = (xp * Math.Sin(Fi))
            DiagrammaChr.Series("ValY").Points.AddXY(xPun(i), yPun(i))
        Next i
        DiagrammaChr.Series("ValY").ChartType = DataVisualization.Charting.SeriesChartType.FastLine

    End Sub

    ''' <summary>
    ''' Sizes both chart axes from the point arrays. The x axis is never symmetric, while Ysimm asks
    ''' for a y axis symmetric about zero. SoloPos applies to both.
    ''' </summary>
    Public Sub Visualizza_ParteComune(nPun As Integer, xPun() As Double, yPun() As Double, Ysimm As Boolean, SoloPos As Boolean)
        Dim xMin, xMax, xTic As Single
        Dim xForm As String

        'definizione parametri grafico
        xForm = ""
        ' ValoriAsse_2 returns the range, tick spacing and label format in one call; the format is
        ' then used by the axis labels.
        ValoriAsse_2(nPun, xPun, False, SoloPos, xMin, xMax, xTic, xForm)
        DiagrammaChr.ChartAreas(0).AxisX.Minimum = xMin
        DiagrammaChr.ChartAreas(0).AxisX.Maximum = xMax
        DiagrammaChr.ChartAreas(0).AxisX.Interval = xTic
        DiagrammaChr.ChartAreas(0).AxisX.LabelStyle.Format = xForm

        Dim yMin, yMax, yTic As Single
        Dim yForm As String

        yForm = ""

        ValoriAsse_2(nPun, yPun, Ysimm, SoloPos, yMin, yMax, yTic, yForm)

        DiagrammaChr.ChartAreas(0).AxisY.Minimum = yMin
        DiagrammaChr.ChartAreas(0).AxisY.Maximum = yMax
        DiagrammaChr.ChartAreas(0).AxisY.Interval = yTic
        DiagrammaChr.ChartAreas(0).AxisY.LabelStyle.Format = yForm
    End Sub

    ''' <summary>
    ''' Turns a positive value into an axis maximum, tick spacing and label format; ValP must be
    ''' positive for Log10. For example 37 gives Pot10 1 and ValI 4, so ticks of 10 and maximum 40.
    ''' As another example, 0.072 gives Pot10 -2 and ValI 8, so ticks of 0.02, maximum 0.08 and
    ''' format " #0.#0".
    ''' </summary>
    Public Sub ValoriAssi(ByVal ValP As Single, ByRef ValMax As Single, ByRef ValTic As Single, ByRef ValForm As String)
        Dim ValI, ValR As Integer
        Dim Pot10 As Integer
        Dim N, Ii As Integer

        ' Int rounds toward minus infinity, so for values below 1 Pot10 is negative, for example
        ' Log10(0.072) = -1.14 gives -2.
        Pot10 = Int(Math.Log10(ValP))

        ValI = Int(ValP / 10 ^ Pot10) + 1

        If ValI <= 5 Then
            N = ValI
            ValTic = 10 ^ Pot10
        Else
            ' An odd count is raised by one so that ticks of twice the power fit it exactly, for
            ' example 7 becomes 8 and four ticks.
            Math.DivRem(ValI, 2, ValR)
            If ValR = 1 Then ValI = ValI + 1
            N = ValI / 2
            ValTic = 2 * 10 ^ Pot10
        End If

        ValMax = ValI * 10 ^ Pot10

        If Pot10 > 0 Then

            ValForm = " #####0"

        Else
            ' For Pot10 at or below zero the format carries max(1, -Pot10) decimals: Pot10 0 gives
            ' " #0.0" and Pot10 -2 gives " #0.#0".
            ValForm = " #0."
            For Ii = 1 To -Pot10 - 1
                ValForm = ValForm & "#"
            Next Ii
            ValForm = ValForm & "0"
        End If

    End Sub

    ''' <summary>
    ''' Returns the number of ticks and the tick size needed to reach ValP, with the same format
    ''' rules as ValoriAssi. For example 780 gives xQ 7.8, r 8, so 4 ticks of 200, and 140 gives xQ
    ''' 1.4, so 3 ticks of 50. ValP must be positive.
    ''' </summary>
    Public Sub ValoriAsse_1(ByVal ValP As Single, ByRef nTic As Short, ByRef ValTic As Single, ByRef ValForm As String)
        Dim Pot10 As Integer
        Dim Ii As Integer
        Dim xQ As Single
        Dim ValR As Integer

        Pot10 = Int(Math.Log10(ValP))

        xQ = ValP / 10 ^ Pot10

        ' An exact power of ten is treated as 10 of the power below, so 100 becomes 5 ticks of 20
        ' instead of 3 ticks of 50 reaching 150.
        If xQ = 1 Then
            Pot10 = Pot10 - 1
            xQ = 10
        End If

        Dim r As Integer
        ' r is the leading value rounded up: 7.8 gives 8, while an exact 3 stays 3.
        If Int(xQ) < xQ Then
            r = Int(xQ) + 1
        Else
            r = Int(xQ)
        End If

        ' For leading values up to 2, ticks of half a power are used: up to 1.5 three ticks (1.5),
        ' otherwise four (2.0). For example 180 gives 4 ticks of 50.
        If r <= 2 Then
            Pot10 = Pot10 - 1
            If xQ <= 1.5 Then
                nTic = 3
            Else
                nTic = 4
            End If
            ValTic = 5 * 10 ^ Pot10
        ElseIf r <= 5 Then
            nTic = r
            ValTic = 10 ^ Pot10
        Else
            ' As in ValoriAssi, an odd r is raised by one and halved, so 9 gives 5 ticks of twice
            ' the power.
            Math.DivRem(r, 2, ValR)
            If ValR = 1 Then r = r + 1
            nTic = r / 2
            ValTic = 2 * 10 ^ Pot10
        End If

        ' Pot10 here has already been lowered by the cases above, so the decimals follow the tick
        ' size actually chosen.
        If Pot10 > 0 Then

            ValForm = " #####0"

        Else
            ValForm = " #0."

            For Ii = 1 To -Pot10 - 1
                ValForm = ValForm & "#"
            Next Ii
            ValForm = ValForm & "0"
        End If

    End Sub

    ''' <summary>
    ''' Builds an axis for the chart. ValMaxN receives the smallest value and ValMaxP the largest.
    ''' The side above zero is built from ValMaxP, nMaxP and TicP, the side below zero from ValMaxN,
    ''' nMaxN and TicN. ValMin is -nMaxN ticks and nMaxN is never negative, so the axis always
    ''' contains zero.
    ''' </summary>
    Public Sub ValoriAsse_2(ByVal nPun As Integer, ByVal ValPun() As Double, ByVal Simm As Boolean, ByVal SoloPos As Boolean, ByRef ValMin As Single, ByRef ValMax As Single, _
    ByRef ValTic As Single, ByRef ValForm As String)
        Dim nMaxN, nMaxP As Short
        Dim FormN, FormP As String
        Dim ValMaxN, ValMaxP As Single
        Dim TicN, TicP As Single

        ' Zero tick counts and sizes stand for a side with no data, so the comparison below picks
        ' the other side's tick.
        nMaxP = 0
        nMaxN = 0
        TicN = 0
        TicP = 0
        FormN = ""
        FormP = ""

        ValMaxN = Min1D(0, nPun, ValPun)


        ValMaxP = Max1D(0, nPun, ValPun)

        ' Simm mirrors the larger extent: a minimum of -3 and a maximum of 2 become -3 and 3.
        If Simm Then
            ValMaxP = Math.Max(ValMaxP, -ValMaxN)
            ValMaxN = -ValMaxP
        Else
            If SoloPos Then
                ' With SoloPos, a negative minimum smaller than a thousandth of the maximum is
                ' treated as zero, for example -0.3 with a maximum of 500, so the axis starts at
                ' 0.
                If Math.Abs(ValMaxN) <= 0.001 * ValMaxP Then ValMaxN = 0
            End If
        End If

        ' All-zero data would give no ticks at all. Setting both ends to 1 leaves ValMaxN
        ' positive, so the axis runs from 0 to 1 in 5 ticks of 0.2.
        If ValMaxP = 0 And ValMaxN = 0 Then
            ValMaxP = 1
            ValMaxN = 1
        End If

        ' Each side gets ticks only if it has data; with all values negative nMaxP stays 0 and the
        ' negative tick is used.
        If ValMaxP > 0 Then ValoriAsse_1(ValMaxP, nMaxP, TicP, FormP)
        If ValMaxN < 0 Then ValoriAsse_1(-ValMaxN, nMaxN, TicN, FormN)

        ' Both sides must share one tick size, so the larger tick wins. The other side's tick
        ' count is rescaled and rounded up, so its data stay inside the axis. Example: max 780
        ' gives 4 ticks of 200, and min -140 gives 3 ticks of 50. nMaxN becomes RoundInt(3*50/200
        ' = 0.75) = 1, so the axis runs from -200 to 800.
        If TicN > TicP Then
            ValTic = TicN
            nMaxP = RoundInt(nMaxP * TicP / ValTic)
            ValForm = FormN
        ElseIf TicN = TicP Then
            ValTic = TicP
            ValForm = FormP
        Else
            ValTic = TicP
            nMaxN = RoundInt(nMaxN * TicN / ValTic)
            ValForm = FormP
        End If

        ' The maximum lies a thousandth of a tick above the last tick nMaxP × ValTic, so that tick
        ' stays inside the axis range.
        ValMin = -nMaxN * ValTic
        ValMax = (nMaxP + 0.001) * ValTic

    End Sub

    ''' <summary>
    ''' Rounds up any value with a fractional part and keeps whole values: 0.75 gives 1, 2.0 gives 2
    ''' and -0.5 gives 0.
    ''' </summary>
    Public Function RoundInt(ByVal V As Double) As Integer
        Dim Deci As Single
        Dim Vi, Vi1 As Integer

        Vi1 = Int(V)
        Deci = V - Vi1
        If Deci = 0 Then
            Vi = Vi1
        Else
            Vi = Vi1 + 1
        End If
        RoundInt = Vi

    End Function

    Private Sub PicGrafico_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PicGrafico.Paint
        Dim PosAss As Point
        Dim xG0, yG0, LMinX, LMaxX, LMinY, LMaxY As Double
        Dim MiaMatita As Pen

        'il controllo deve essere fatto anche qui perche', se si cambia dimensione della finestra, 
        'viene richiamato Paint, anche se il metodo chiamante non e' Paint
        If nPun <= 0 Then Exit Sub

        ' PixW, PixH, ScalaLx, ScalaLy, ScalaPx and ScalaPy are shared fields set here for
        ' DisegnaUnDiagramma.
        PixW = PicGrafico.Width
        PixH = PicGrafico.Height
        ' The extremes are taken from index 1 to nPun.
        LMinX = Min1D(1, nPun, xPun)
        LMaxX = Max1D(1, nPun, xPun)
        LMinY = Min1D(1, nPun, yPun)
        LMaxY = Max1D(1, nPun, yPun)
        MiaMatita = Pens.Black
        ' xG0 and yG0 are the centre of the data range, which is placed at the centre of the
        ' picture.
        xG0 = (LMaxX + LMinX) / 2
        yG0 = (LMaxY + LMinY) / 2

        ScalaLx = AutoScaleL1(LMinX, LMaxX, PixW, ScalaPx)
        ScalaLy = AutoScaleL1(LMinY, LMaxY, PixH, ScalaPy)

        ' The origin pixel is shifted so the data centre lands at mid-width and mid-height; y has
        ' the opposite sign because screen y grows downward.
        PosAss.X = -xG0 / ScalaLx / ScalaPx + PixW / 2
        PosAss.Y = yG0 / ScalaLy / ScalaPy + PixH / 2

        DisegnaUnDiagramma(e, nPun, xPun, yPun, PosAss, MiaMatita)

    End Sub

    Public Sub AggiornaImmagine()
        DiagrammaChr.Visible = False
        ' The chart is shown only when at least one analysis result exists; otherwise it stays
        ' hidden after resizing.
        If EsisteDiagrSezione Or EsisteDiagrAsta Or EsisteBilSezNcresc Or EsisteBilAstaNcresc Or EsisteDominio Then
            DiagrammaChr.Visible = True
            DiagrammaChr.Update()
        End If
    End Sub

    ''' <summary>
    ''' Called at the start of almost every menu action, so no dialog or calculation runs with an
    ''' old chart, selector or stiffness label on screen.
    ''' </summary>
    Public Sub NascondiImmagine()

        SelezioneCmb.Visible = False
        DiagrammaChr.Visible = False
        RappRigLbl.Visible = False
    End Sub

    Public Sub AggiornaAreaGrafico()
        Dim Pos As Point

        ' The chart starts 24 pixels from the top and is 20 pixels narrower and 60 pixels shorter
        ' than the window.
        Pos.X = 0
        Pos.Y = 24
        DiagrammaChr.Location = Pos
        DiagrammaChr.Width = Me.Size.Width - 20
        DiagrammaChr.Height = Me.Size.Height - 60

        ' The selector sits 175 pixels left of the window's right edge, at the chart's top, and
        ' the stiffness label at the chart's bottom left.
        Pos.X = Me.Size.Width - 175
        SelezioneCmb.Location = Pos
        Pos.X = 3
        Pos.Y = Me.Size.Height - 60
        RappRigLbl.Location = Pos

        AggiornaImmagine()

    End Sub

    Public Sub AggiornaMenu()

        ' ControllaDati refreshes Assegnato from the current data before the checks below read it.
        ControllaDati(Assegnato)

        If EsisteDiagrSezione Then
            MnuSalvaRisultMomCurv.Enabled = True
        Else
            MnuSalvaRisultMomCurv.Enabled = False
        End If

        If EsisteDiagrAsta Then
            MnuSalvaRisultForzaSpo.Enabled = True
        Else
            MnuSalvaRisultForzaSpo.Enabled = False
        End If

        If EsisteBilSezNcresc Or EsisteBilAstaNcresc Then
            MnuSalvaBilNcresc.Enabled = True
        Else
            MnuSalvaBilNcresc.Enabled = False
        End If

        If EsisteDominio Then
            MnuSalvaDominio.Enabled = True
        Else
            MnuSalvaDominio.Enabled = False
        End If

        If ParImpo.TipoSez = "R" Then
            MnuRettangolare.CheckState = CheckState.Checked
            MnuGenerica.CheckState = CheckState.Unchecked
        Else
            MnuRettangolare.CheckState = CheckState.Unchecked
            MnuGenerica.CheckState = CheckState.Checked
        End If

        MnuVisualizzaBil.Checked = ParImpo.Visualizza
        MnuSegnalaRottAsta.Checked = ParImpo.SegnalaRott

        If Assegnato.Sezione Then
            MnuSezione.Text = "Sezione"
        Else
            MnuSezione.Text = "Sezione   (da definire)"
        End If

        If Assegnato.SezConf Then
            MnuSezioneConf.Text = "Sezione confinata"
        Else
            MnuSezioneConf.Text = "Sezione confinata   (da definire)"
        End If

        If Assegnato.Armature Then
            MnuArmaturaLongitudinale.Text = "Armatura longitudinale"
        Else
            MnuArmaturaLongitudinale.Text = "Armatura longitudinale   (non assegnata)"
        End If

        If Assegnato.Staffe Then
            MnuStaffe.Text = "Staffe"
        Else
            MnuStaffe.Text = "Staffe   (non assegnate)"
        End If

        If Assegnato.Acc Then
            MnuAcciaio.Text = "Acciaio"
        Else
            MnuAcciaio.Text = "Acciaio   (da definire)"
        End If

        If Assegnato.Cls Then
            MnuCalcestruzzoNC.Text = "Calcestruzzo"
            ' Confined concrete can be edited only after the unconfined concrete has been defined.
            MnuCalcestruzzoConf.Enabled = True
        Else
            MnuCalcestruzzoNC.Text = "Calcestruzzo   (da definire)"
            MnuCalcestruzzoConf.Enabled = False
        End If

        If Assegnato.ClsConf Then
            MnuCalcestruzzoConf.Text = "Calcestruzzo confinato"
        Else
            MnuCalcestruzzoConf.Text = "Calcestruzzo confinato   (da definire)"
        End If

        If Assegnato.Asta Then
            MnuDatiAsta.Text = "Asta"
        Else
            MnuDatiAsta.Text = "Asta   (da definire)"
        End If

        ' The section runs need section, confined section, steel, concrete and confined concrete;
        ' longitudinal reinforcement and stirrups are not tested here.
        If Assegnato.Sezione And Assegnato.SezConf And Assegnato.Acc And Assegnato.Cls And Assegnato.ClsConf Then
            MnuEseguiMchi.Enabled = True
            MnuMchiNcresc.Enabled = True
            MnuEseguiDominio.Enabled = True
            ' The member runs additionally need the member data.
            If Assegnato.Asta Then
                MnuEseguiAsta.Enabled = True
                MnuAstaNcresc.Enabled = True
            Else
                MnuEseguiAsta.Enabled = False
                MnuAstaNcresc.Enabled = False
            End If
        Else
            MnuEseguiMchi.Enabled = False
            MnuMchiNcresc.Enabled = False
            MnuEseguiDominio.Enabled = False
            MnuEseguiAsta.Enabled = False
            MnuAstaNcresc.Enabled = False
        End If

        If EsisteDiagrSezione Then
            MnuDiagrMCsez.Enabled = True
        Else
            MnuDiagrMCsez.Enabled = False
        End If

        If EsisteDiagrAsta Then
            MnuDiagrFSasta.Enabled = True
        Else
            MnuDiagrFSasta.Enabled = False
        End If

        If EsisteBilSezNcresc Or EsisteBilAstaNcresc Then
            MnuParBilNcresc.Enabled = True
        Else
            MnuParBilNcresc.Enabled = False
        End If

        If EsisteDominio Then
            MnuVisDominio.Enabled = True
        Else
            MnuVisDominio.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Resets the steel values to zero without changing the steel model, which AssegnaValoriDefault
    ''' sets separately.
    ''' </summary>
    Public Sub AnnullaAcc()
        Acc.Es = 0
        Acc.fy = 0
        Acc.EpsSU = 0
        Acc.Eincr = 0
        Acc.fu = 0
        Acc.EpsH = 0
    End Sub

    Public Sub AnnullaArmatureRett()
        ArmaturaR.DbSpiSup = 0
        ArmaturaR.NbSup = 0
        ArmaturaR.DbSup = 0
        ArmaturaR.DbSpiInf = 0
        ArmaturaR.NbInf = 0
        ArmaturaR.DbInf = 0
        ArmaturaR.NbPar = 0
        ArmaturaR.DbPar = 0
    End Sub
    Public Sub AnnullaCls()
        Cls.fct = 0
        Cls.Ec = 0
        Cls.NC.fc = 0
        Cls.NC.EpsC0 = 0
        Cls.NC.EpsCU = 0
        Cls.NC.Eps50h = 0
        Cls.NC.ExpN = 0
        Cls.C.fc = 0
        Cls.C.EpsC0 = 0
        Cls.C.EpsCU = 0
        Cls.C.Eps50h = 0
        Cls.C.ExpN = 0
    End Sub
    Public Sub AnnullaSezRett()
        SezClsR.B = 0
        SezClsR.H = 0
        Copriferro = 0
    End Sub
    Public Sub AnnullaStaffe()
        Staffe.FiStaffe = 0
        Staffe.LungStaffe = 0
        Staffe.s = 0
        Staffe.Alfa = 0
        ' Along with the stirrup sizes, the confinement settings return to automatic computation
        ' of the stirrup ratio.
        GestClsConf.AutoRappStaffe = True
        GestClsConf.Rho = 0
        GestClsConf.AlfaOmega = 0
    End Sub
    ''' <summary>
    ''' Only the flags are cleared; DiagrSez, DiagrAsta and the summary arrays keep their contents,
    ''' but AggiornaMenu disables every item that would show or save them.
    ''' </summary>
    Public Sub AnnullaEsiste()
        EsisteDiagrSezione = False
        EsisteDiagrAsta = False
        EsisteBilSezNcresc = False
        EsisteBilAstaNcresc = False
        EsisteDominio = False
    End Sub
    ''' <summary>
    ''' Sets the starting state used on load and for a new file: analysis settings, material
    ''' helpers, load data, the Assegnato flags and zeroed materials and geometry.
    ''' </summary>
    Public Sub AssegnaValoriDefault()
        ParImpo.TipoSez = "R"
        ParImpo.DyMin = 10
        ParImpo.Esatta = False
        ParImpo.nConci = 30
        ' The ! suffix makes the step a Single literal, matching the Single step taken by the
        ' member runs.
        ParImpo.PassoChi = 0.0000001!
        ParImpo.ModScarico = 0
        ParImpo.PassoCiclo = 0
        ParImpo.InterrompiPerc = True
        ParImpo.PercRiduzMmax = 0.8
        ParImpo.StopPerCrV = True
        ParImpo.SegnalaRott = True
        ParImpo.BiAssDeltaAng = 40
        ParImpo.BiassPassoAng = 4
        ParImpo.Visualizza = True
        ParImpo.ParYint = 0.6
        ParImpo.ParK2 = 0
        ParImpo.ParY2 = -1

        GestAcc.AccDaValSper = False
        GestAcc.ClasseAccIndex = -1
        GestAcc.FattConfAcc = 1
        GestAcc.AutoAcc = True

        GestCls.ClsDaValSper = False
        GestCls.ClasseClsIndex = -1
        GestCls.FattConfCls = 1
        GestCls.AutoClsNC = True
        GestClsConf.AutoClsC = True
        GestClsConf.AutoRappStaffe = True

        ParCalc.SforzoNormale = 0
        ParCalc.OperaConAlfa = True
        ParCalc.AlfaGradi = 0
        ParCalc.BetaGradi = 0

        ' All Assegnato flags start False; AggiornaMenu then recomputes them through ControllaDati
        ' before using them.
        Assegnato.Sezione = False
        Assegnato.SezConf = False
        Assegnato.Armature = False
        Assegnato.Staffe = False
        Assegnato.Cls = False
        Assegnato.Acc = False
        Assegnato.ClsConf = False
        Assegnato.Asta = False

        ' The concrete values are zeroed first and the compression and tension models assigned
        ' after.
        AnnullaCls()

        Cls.ModClsCom = EC2
        Cls.ModClsTra = NoResTraz

        AnnullaAcc()

        Acc.ModAcc = ElPlast

        AnnullaSezRett()
        AnnullaArmatureRett()
        AnnullaStaffe()

    End Sub

    ''' <summary>
    ''' Fills ni with the ratios 0 to Val_ni_max / 100 in steps of Ni_Step / 100 and returns the
    ''' last index in NumNi. With 5 and 70 that gives NumNi = 14 and the values 0, 0.05, … 0.70. The
    ''' domain view lists these 15 values in its selector.
    ''' </summary>
    Public Sub DefinisciNi(ByRef NumNi As Integer, ByRef ni() As Double)
        Dim Ni_Step, Val_ni_max, i As Integer

        Ni_Step = 5
        Val_ni_max = 70

        NumNi = Val_ni_max / Ni_Step
        ReDim ni(NumNi)
        For i = 0 To NumNi
            ' i × Ni_Step / 100 uses floating division, so i = 3 gives 0.15 rather than an integer
            ' result.
            ni(i) = i * Ni_Step / 100
        Next i
    End Sub


End Class
