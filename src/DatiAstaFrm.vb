' Shows and edits a bar's net length, anchorage type, bond stress and anchorage length. On load,
' the fields are filled from Asta and Cls, with lengths divided by 10 for display. Choosing an
' anchorage type updates the labels and the pending type. OK validates the fields and writes them
' back through Assegna, then sets the change flags from ch.
Imports System.Math

Public Class DatiAstaFrm
    ''' <summary>
    ''' Pending anchorage type; it reaches Asta.CompInNodo only when OK is pressed.
    ''' </summary>
    Dim TmpCompInNodo As Int16

    Private Sub DatiAstaFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'lunghezza netta asta
        lAstaTxt.Text = Val_Null(Asta.Lnetta / 10)

        'ancoraggio barre
        TmpCompInNodo = Asta.CompInNodo
        TipoAncorCmb.SelectedIndex = TmpCompInNodo
        ' Called directly so the labels and TmpCompInNodo match the index even if no change event
        ' fires.
        ChkCompInNodo()
        'tensione di aderenza 0,675 fc^0,5
        If Cls.fb = vbEmpty Then
            ' Default bond stress is 0.675·√fc rounded to 3 decimals, so fc = 25 gives about
            ' 3.375.
            Cls.fb = Arrotonda(0.6749999999999999 * (Cls.NC.fc) ^ 0.5, 3)
        End If
        fbTxt.Text = Val_Null(Cls.fb)
        'Lunghezza dell'ancoraggio
        lNodoTxt.Text = Val_Null(Asta.Lnodo / 10)
    End Sub

    Private Sub TipoAncorCmb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TipoAncorCmb.SelectedIndexChanged
        ChkCompInNodo()
    End Sub

    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click
        Dim ch As Boolean = False
        ' Index 0 is the "select a type" entry.
        If TmpCompInNodo = 0 Then
            MsgBox("Selezionare un tipo di ancoraggio")
            Exit Sub
        ElseIf Val(VirgPunt(lAstaTxt.Text)) <= 0 Or Val(VirgPunt(lNodoTxt.Text)) <= 0 Or Val(VirgPunt(fbTxt.Text)) <= 0 Then
            MsgBox("Attenzione: indicare un valore maggiore di 0")
            Exit Sub
        End If
        With Asta
            ' Lengths are shown divided by 10 and stored multiplied by 10, so 35 typed becomes
            ' 350.
            Assegna(.Lnetta, Val(VirgPunt(lAstaTxt.Text)) * 10, ch)
        End With
        Assegna(Cls.fb, Val(VirgPunt(fbTxt.Text)), ch)
        Assegna(Asta.CompInNodo, TmpCompInNodo, ch)
        Assegna(Asta.Lnodo, Val(VirgPunt(lNodoTxt.Text)) * 10, ch)
        ' DatiDaSalvare is only ever raised here, never cleared.
        If ch = True Then DatiDaSalvare = ch
        DatiModificati = ch
        Me.Close()
    End Sub

    Private Sub EscBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EscBtn.Click
        DatiModificati = False
        Me.Close()
    End Sub

    Private Sub ChkCompInNodo()
        Select Case TipoAncorCmb.SelectedIndex
            Case 0
                DescrizLbl.Text = "selezionare un tipo di ancoraggio"
                lNodoLbl0.Text = "Lunghezza ancoraggio da definire"

            Case 1
                DescrizLbl.Text = "ancoraggio diritto, la barra si può sfilare"
                lNodoLbl0.Text = "Lunghezza tratto diritto"

            Case 2
                DescrizLbl.Text = "la tensione decresce fino ala piega"
                lNodoLbl0.Text = "Lunghezza tratto fino alla piega"

            Case 3
                DescrizLbl.Text = "la tensione decresce fino ad asse nodo"
                lNodoLbl0.Text = "Lunghezza fino all'asse del nodo"

            Case 4
                DescrizLbl.Text = "la tensione si annulla ad asse nodo"
                lNodoLbl0.Text = "Lunghezza fino all'asse del nodo"

        End Select
        ' Index -1 matches no case but is still copied.
        TmpCompInNodo = TipoAncorCmb.SelectedIndex
    End Sub

End Class
