''' <summary>
''' Dialog that edits the axial force and the angle mode of the shared ParCalc parameters. Load
''' copies ParCalc into the boxes, and OkBtn parses the boxes back and writes them through Assegna.
''' Both buttons set DatiModificati before closing: OK sets it to whether any assignment reported a
''' change, and Esc sets it to False. Only the angle box of the selected mode can be edited.
''' </summary>
Public Class AssegnaNFrm

    Private Sub AssegnaNFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Val_Null turns a zero into Nothing, so a zero value shows as an empty box rather than as
        ' "0".
        NTxt.Text = Val_Null(ParCalc.SforzoNormale)
        AlfaTxt.Text = Val_Null(ParCalc.AlfaGradi)
        BetaTxt.Text = Val_Null(ParCalc.BetaGradi)
        If ParCalc.OperaConAlfa Then
            AlfaOpb.Checked = True
        Else
            BetaOpb.Checked = True
        End If
        ' Called explicitly because CheckedChanged fires only when the choice actually changes.
        AttivaAngoli()
    End Sub

    'Abilita solo l'angolo della modalità scelta
    Private Sub AttivaAngoli()
        If AlfaOpb.Checked Then
            AlfaTxt.Enabled = True
            BetaTxt.Enabled = False
        Else
            AlfaTxt.Enabled = False
            BetaTxt.Enabled = True
        End If
    End Sub

    Private Sub AlfaBetaOpb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlfaOpb.CheckedChanged, BetaOpb.CheckedChanged
        AttivaAngoli()
    End Sub

    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click

        Dim DatiModif As Boolean = False

        Dim tmpN, tmpAlfa, tmpBeta As Single
        Dim tmpOperaConAlfa As Boolean
        ' kN, compression negative.
        tmpN = Val(VirgPunt(NTxt.Text))
        tmpOperaConAlfa = AlfaOpb.Checked
        ' Both angles are read and stored whatever the mode, so the disabled box writes back the
        ' value it was loaded with. An empty box becomes 0 through VirgPunt.
        tmpAlfa = Val(VirgPunt(AlfaTxt.Text))
        tmpBeta = Val(VirgPunt(BetaTxt.Text))

        ' Each Assegna call gets DatiModif by reference, and the value it ends with decides
        ' DatiDaSalvare and DatiModificati below.
        Assegna(ParCalc.SforzoNormale, tmpN, DatiModif)
        Assegna(ParCalc.OperaConAlfa, tmpOperaConAlfa, DatiModif)
        Assegna(ParCalc.AlfaGradi, tmpAlfa, DatiModif)
        Assegna(ParCalc.BetaGradi, tmpBeta, DatiModif)

        ' Only raises the unsaved-changes flag and never clears changes pending from elsewhere.
        If DatiModif Then DatiDaSalvare = DatiModif

        DatiModificati = DatiModif
        Me.Close()

    End Sub

    Private Sub EscBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EscBtn.Click
        ' Cancel leaves ParCalc untouched, so anything typed in the boxes is dropped.
        DatiModificati = False
        Me.Close()
    End Sub

End Class
