''' <summary>
''' Edits the shared cover value through a text box that shows it divided by 10 and reads it back
''' multiplied by 10. On OK, a positive entry is written through Assegna. Only when Assegna reports
''' a change are the assigned section, the rectangular reinforcement and, if assigned, the confined
''' concrete rebuilt. DatiModificati tells the caller whether anything changed. The preview button
''' builds the same geometry from the typed value into the separate display variables, leaving the
''' assigned data untouched.
''' </summary>
Public Class SezioneConfFrm

    Private Sub SezioneConfFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The preview button is offered only once a section has been assigned.
        If Assegnato.Sezione Then ViewBtn.Visible = True Else ViewBtn.Visible = False
        cTxt.Text = Val_Null(Copriferro / 10)
    End Sub

    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click

        Dim CambioDati As Boolean = False

        Dim c As Single
        ' Example: an entry of 2.5 becomes c = 25, the same scale as Copriferro.
        c = Val(VirgPunt(cTxt.Text)) * 10
        If c <= 0 Then
            MsgBox("Attenzione: indicare un valore maggiore di 0")
            Return
        End If

        Assegna(Copriferro, c, CambioDati)

        If CambioDati Then
            DatiDaSalvare = CambioDati
            PreparaSezAss(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, SezAssNC, SezAssC)
            If ParImpo.TipoSez = "R" Then
                ArmRettToGen(ArmaturaR, SezClsR, Copriferro, ArmAss)
            End If

            If Assegnato.ClsConf Then
                Dim ClsModif As Boolean = False
                ' Only the KentPark and SarginTeo models are marked as affected by a cover change.
                If Cls.ModClsCom = KentPark Or Cls.ModClsCom = SarginTeo Then ClsModif = True
                AggiornaClsConf("Sezione confinata", ClsModif)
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
        ' CoprDaDis is filled without the positive-value check that OK applies.
        CoprDaDis = Val(VirgPunt(cTxt.Text)) * 10
        PreparaSezAss(ParImpo.TipoSez, SezClsR, SezClsG, CoprDaDis, SezDaDisNC, SezDaDisC)
        If ParImpo.TipoSez = "R" Then
            ArmRettToGen(ArmaturaR, SezClsR, CoprDaDis, ArmDaDis)
        Else
            DuplicaArmGen(ArmaturaG, ArmDaDis)
        End If
        ImmaginiFrm.ShowDialog()
    End Sub

End Class
