''' <summary>
''' Edits the width and height of the rectangular concrete section, shown divided by 10 and read
''' back multiplied by 10. OK rejects any dimension that is not positive and writes each one through
''' Assegna with its own change flag. When either changes, it rebuilds the assigned section and its
''' generic reinforcement, and refreshes confined concrete if that is assigned. The preview button
''' fills a new local SezioneRett from the text boxes, so the drawn geometry never overwrites
''' SezClsR.
''' </summary>
Public Class SezioneRettFrm

    Private Sub SezioneRettFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bTxt.Text = Val_Null(SezClsR.B / 10)
        hTxt.Text = Val_Null(SezClsR.H / 10)
    End Sub

    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click

        Dim CambioDati As Boolean = False
        Dim ModB, ModH As Boolean
        ModB = False
        ModH = False

        Dim b As Single
        b = Val(VirgPunt(bTxt.Text)) * 10
        Dim h As Single
        h = Val(VirgPunt(hTxt.Text)) * 10

        ' The check runs before either Assegna call, so a bad entry leaves both dimensions
        ' unchanged.
        If b <= 0 Or h <= 0 Then
            MsgBox("Attenzione: indicare un valore maggiore di 0")
            Return
        End If

        Assegna(SezClsR.B, b, ModB)
        Assegna(SezClsR.H, h, ModH)

        If ModB Or ModH Then CambioDati = True

        If CambioDati Then
            DatiDaSalvare = CambioDati

            ' "R" is passed directly rather than ParImpo.TipoSez, so the rebuild always treats the
            ' section as rectangular.
            PreparaSezAss("R", SezClsR, SezClsG, Copriferro, SezAssNC, SezAssC)
            ArmRettToGen(ArmaturaR, SezClsR, Copriferro, ArmAss)

            If Assegnato.ClsConf Then
                Dim ClsModif As Boolean = False
                ' And binds tighter than Or: a width change counts for KentPark or SarginTeo, a
                ' height change only for SarginTeo.
                If ModB And (Cls.ModClsCom = KentPark Or Cls.ModClsCom = SarginTeo) Or ModH And Cls.ModClsCom = SarginTeo Then ClsModif = True
                AggiornaClsConf("Sezione", ClsModif)
            End If

        End If

        DatiModificati = CambioDati
        Me.Close()
    End Sub

    Private Sub EscBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EscBtn.Click
        DatiModificati = False
        Me.Close()
    End Sub

    Private Sub ViewBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewBtn.Click
        Dim SezRettDis As New SezioneRett

        SezRettDis.B = Val(VirgPunt(bTxt.Text)) * 10
        SezRettDis.H = Val(VirgPunt(hTxt.Text)) * 10

        ' Preview uses the current Copriferro and writes into the display-only SezDaDis variables.
        PreparaSezAss("R", SezRettDis, SezClsG, Copriferro, SezDaDisNC, SezDaDisC)

        ArmRettToGen(ArmaturaR, SezRettDis, Copriferro, ArmDaDis)

        ImmaginiFrm.ShowDialog()

    End Sub


End Class
