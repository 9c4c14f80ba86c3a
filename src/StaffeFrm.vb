''' <summary>
''' Dialog that edits four values held in Staffe. It copies them into working fields on load and
''' shows them in four text boxes. It checks each box when focus leaves it, and on OK it re-reads
''' and validates all four before writing them back through Assegna. Length and spacing are shown
''' divided by 10 and multiplied by 10 when read back, so a stored 250 appears as 25 and a typed 2.5
''' becomes 25.
''' </summary>
Public Class StaffeFrm

    Const aCapo = vbLf & vbCr
    Dim tmpFiStaffe As Single
    Dim tmpLungStaffe As Single
    Dim tmpPassoStaffe As Single
    Dim tmpAlfa As Single

    Private Sub StaffeFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        tmpFiStaffe = Staffe.FiStaffe
        tmpLungStaffe = Staffe.LungStaffe
        tmpPassoStaffe = Staffe.s
        tmpAlfa = Staffe.Alfa


        fiTxt.Text = tmpFiStaffe
        lStTxt.Text = tmpLungStaffe / 10

        sTxt.Text = tmpPassoStaffe / 10
        AlfaTxt.Text = tmpAlfa

    End Sub

    Private Sub fiTxt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fiTxt.Leave
        ' Val reads only a leading number, so empty or non-numeric text gives 0, which fails the
        ' check and is written back into the box.
        tmpFiStaffe = Val(VirgPunt(fiTxt.Text))
        If tmpFiStaffe <= 0 Then
            MsgBox("Inserire un valore maggiore di 0")
            tmpFiStaffe = 0
            fiTxt.Text = tmpFiStaffe
        End If
    End Sub

    Private Sub lStTxt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lStTxt.Leave
        tmpLungStaffe = Val(VirgPunt(lStTxt.Text)) * 10
        If tmpLungStaffe <= 0 Then
            MsgBox("Inserire un valore maggiore di 0")
            tmpLungStaffe = 0
            lStTxt.Text = tmpLungStaffe
        End If
    End Sub

    Private Sub sTxt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles sTxt.Leave
        tmpPassoStaffe = Val(VirgPunt(sTxt.Text)) * 10
        If tmpPassoStaffe <= 0 Then
            MsgBox("Inserire un valore maggiore di 0")
            tmpPassoStaffe = 0
            sTxt.Text = tmpPassoStaffe
        End If
    End Sub

    Private Sub AlfaTxt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles AlfaTxt.Leave
        ' Alfa must lie in 0 to 1, and an entry outside that range is clamped to the nearer bound:
        ' 1.2 becomes 1 and -0.1 becomes 0.
        tmpAlfa = Val(VirgPunt(AlfaTxt.Text))
        If tmpAlfa < 0 Then
            MsgBox("Inserire un valore non inferiore a 0")
            tmpAlfa = 0
            AlfaTxt.Text = tmpAlfa
        ElseIf tmpAlfa > 1 Then
            MsgBox("Inserire un valore non superiore a 1")
            tmpAlfa = 1
            AlfaTxt.Text = tmpAlfa
        End If
    End Sub

    Private Sub AlfaTxt_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles AlfaTxt.MouseHover
        AlfaTlt.SetToolTip(AlfaTxt, "da calcolo, oppure usare valore suggerito da Priestley: 0.75-0.85")
    End Sub

    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click
        Dim DaAggiornare As Boolean = False
        Dim AggiornataLuce As Boolean = False
        Dim ClsModif As Boolean

        ' All four boxes are parsed again here, so these values are the ones checked and written,
        ' not those left by the Leave handlers.
        tmpFiStaffe = Val(VirgPunt(fiTxt.Text))
        tmpLungStaffe = Val(VirgPunt(lStTxt.Text)) * 10
        tmpPassoStaffe = Val(VirgPunt(sTxt.Text)) * 10
        tmpAlfa = Val(VirgPunt(AlfaTxt.Text))


        ' A failing check exits before any Assegna call, so Staffe is unchanged and the form stays
        ' open.
        If tmpFiStaffe <= 0 Or tmpLungStaffe <= 0 Or tmpPassoStaffe <= 0 Or tmpAlfa < 0 Or tmpAlfa > 1 Then
            MsgBox("Attenzione: valori non accettabili")
            Exit Sub
        End If

        'aggiornamento del diametro delle staffe
        Assegna(Staffe.FiStaffe, tmpFiStaffe, DaAggiornare)

        'aggiornamento della lunghezza delle staffe
        Assegna(Staffe.LungStaffe, tmpLungStaffe, DaAggiornare)

        ' Spacing has its own flag because only a spacing change sends ClsModif to
        ' AggiornaClsConf, and only when Cls.ModClsCom is 1 or 2.
        Assegna(Staffe.s, tmpPassoStaffe, AggiornataLuce)
        If AggiornataLuce Then DaAggiornare = True

        'aggiornamento del parametro alfa
        Assegna(Staffe.Alfa, tmpAlfa, DaAggiornare)

        ' DatiDaSalvare is only raised here, never cleared, so an earlier pending save survives an
        ' OK that changes nothing.
        If DaAggiornare Then DatiDaSalvare = DaAggiornare

        If DaAggiornare And Assegnato.ClsConf Then
            ClsModif = False
            If AggiornataLuce And (Cls.ModClsCom = KentPark Or Cls.ModClsCom = SarginTeo) Then ClsModif = True
            AggiornaClsConf("Staffe", ClsModif)
        End If

        ' DatiModificati is overwritten, so it reports only this OK's outcome.
        DatiModificati = DaAggiornare


        Me.Close()


    End Sub

    Private Sub EscBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EscBtn.Click

        ' Staffe keeps its values because only OkBtn_Click writes the working fields back.
        DatiModificati = False
        Me.Close()

    End Sub

End Class
