''' <summary>
''' Dialog for editing three parameters of the shared ParImpo, where -1 means unassigned and shows
''' as a blank box. Load copies the stored values into temporaries and fills the boxes. OK reads the
''' boxes back, requires exactly two assigned values, passes each one with ParImpo's field and the
''' DatiModif flag to Assegna, then sets the shared change flags; cancel only clears DatiModificati.
''' </summary>
Public Class ParametriBilateraFrm

    ''' <summary>
    ''' Working copies that hold each value, with -1 for unassigned, between Load and OK.
    ''' </summary>
    Dim TmpParYint, TmpParK2, TmpParY2 As Single

    Private Sub ParametriBilateraFrm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        TmpParYint = ParImpo.ParYint
        TmpParK2 = ParImpo.ParK2
        TmpParY2 = ParImpo.ParY2

        If TmpParYint = -1 Then
            ParYintTxt.Text = ""
        Else
            ParYintTxt.Text = TmpParYint
        End If
        If TmpParK2 = -1 Then
            ParK2Txt.Text = ""
        Else
            ParK2Txt.Text = TmpParK2
        End If
        If TmpParY2 = -1 Then
            ParY2Txt.Text = ""
        Else
            ParY2Txt.Text = TmpParY2
        End If

    End Sub

    Private Sub OkBtn_Click(sender As System.Object, e As System.EventArgs) Handles OkBtn.Click

        Dim DatiModif As Boolean = False

        If ParYintTxt.Text = "" Then
            TmpParYint = -1
        Else
            ' Val stops at the first character it cannot read, so non-numeric text becomes 0 and
            ' passes the range check.
            TmpParYint = Val(VirgPunt(ParYintTxt.Text))
        End If
        If ParK2Txt.Text = "" Then
            TmpParK2 = -1
        Else
            TmpParK2 = Val(VirgPunt(ParK2Txt.Text))
        End If
        If ParY2Txt.Text = "" Then
            TmpParY2 = -1
        Else
            TmpParY2 = Val(VirgPunt(ParY2Txt.Text))
        End If

        ' Only values from 0 to 1 are counted, and the -1 set for a blank field never is, so
        ' exactly two in-range values are required, and the third field must be blank.
        Dim Count As Int16 = 0
        If TmpParYint >= 0 And TmpParYint <= 1 Then Count += 1
        If TmpParK2 >= 0 And TmpParK2 <= 1 Then Count += 1
        If TmpParY2 >= 0 And TmpParY2 <= 1 Then Count += 1
        If TmpParYint <> -1 And TmpParK2 <> -1 And TmpParY2 <> -1 Then Count = 0

        ' Example: Yint 0.3, K2 blank and Y2 0.8 give Count 2 and are accepted; with Yint 1.5,
        ' Count is 1 and OK is refused.
        If Count <> 2 Then
            MsgBox("Attenzione: occorre assegnare due dei parametri")
            Exit Sub
        End If

        Assegna(ParImpo.ParYint, TmpParYint, DatiModif)
        Assegna(ParImpo.ParK2, TmpParK2, DatiModif)
        Assegna(ParImpo.ParY2, TmpParY2, DatiModif)

        ' DatiDaSalvare is only ever set True here, so pending changes from earlier edits survive
        ' an OK that changes nothing.
        If DatiModif Then DatiDaSalvare = DatiModif

        ' Unlike DatiDaSalvare, this flag reports only this dialog's outcome.
        DatiModificati = DatiModif
        Me.Close()

    End Sub

    Private Sub EscBtn_Click(sender As System.Object, e As System.EventArgs) Handles EscBtn.Click

        ' Cancelling leaves ParImpo unchanged.
        DatiModificati = False

        Me.Close()

    End Sub

End Class
