''' <summary>
''' Edits the node count and X/Y coordinates of a general section on a working copy (TmpSez), loaded
''' from SezClsG and written back only by OK. Grid cells show values divided by 10, while the arrays
''' hold them multiplied by 10. Each node-count change reads the grid into TmpSez, deletes the rows
''' and rebuilds them through VisualizzaXY. RigheDaEliminare records that rows exist, so every exit
''' path removes them exactly once. OK rebuilds the assembled section and flags a concrete update
''' when width or height changed.
''' </summary>
Public Class SezioneGenFrm
    Public RigheDaEliminare As Boolean
    Dim TmpSez As SezioneGen
    Private Sub SezioneGenFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Arrays are 1-based: ReDim to nP gives nP+1 slots, and index 0 is unused.
        TmpSez.nP = SezClsG.nP
        nNodiTxt.Text = Val_Null(TmpSez.nP)
        ReDim TmpSez.xP(TmpSez.nP)
        ReDim TmpSez.yP(TmpSez.nP)
        For j As Short = 1 To TmpSez.nP
            TmpSez.xP(j) = SezClsG.xP(j)
            TmpSez.yP(j) = SezClsG.yP(j)
        Next

        ' With two nodes or fewer the grid stays hidden and no rows are built.
        If TmpSez.nP > 2 Then
            Call VisualizzaXY()
            CoordinateDgv.Visible = True
            RigheDaEliminare = True
            ViewBtn.Enabled = True
        Else
            CoordinateDgv.Visible = False
            ViewBtn.Enabled = False
        End If

    End Sub
    Private Sub nNodiTxt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nNodiTxt.TextChanged

        Dim j, nP As Short

        ' Val gives 0 for empty or non-numeric text, so the nP > 2 test ignores it and keeps the
        ' current rows.
        nP = Val(nNodiTxt.Text)

        ' Example: with 4 nodes, typing 6 saves rows 1..4, deletes them, and grows the arrays
        ' keeping 1..4. The new nodes 5 and 6 start at 0 and show as "0".
        If nP <> TmpSez.nP And nP > 2 Then
            'memorizza le coordinate nella maglia di appoggio
            For j = 1 To TmpSez.nP
                TmpSez.xP(j) = Val(VirgPunt(CoordinateDgv.Item(1, j - 1).Value)) * 10
                TmpSez.yP(j) = Val(VirgPunt(CoordinateDgv.Item(2, j - 1).Value)) * 10
            Next
            Call EliminaRighe(CoordinateDgv, TmpSez.nP)
            RigheDaEliminare = False

            'Aggiorna temporanee
            TmpSez.nP = nP
            ReDim Preserve TmpSez.xP(TmpSez.nP)
            ReDim Preserve TmpSez.yP(TmpSez.nP)

            If TmpSez.nP > 2 Then
                Call VisualizzaXY()
                CoordinateDgv.Visible = True
                RigheDaEliminare = True
                ViewBtn.Enabled = True
            Else
                CoordinateDgv.Visible = False
                ViewBtn.Enabled = False
            End If
        End If


    End Sub
    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click

        Dim j As Short
        Dim Mod_SezCls, Variaz, VariazL, VariazH As Boolean
        Dim L, H As Double

        Variaz = False
        VariazL = False
        VariazH = False

        ' Variaz passes through every Assegna call below, then decides whether the section is
        ' rebuilt, marked for saving and reported as modified.
        Call Assegna(SezClsG.nP, TmpSez.nP, Variaz)
        ReDim Preserve SezClsG.xP(TmpSez.nP)
        ReDim Preserve SezClsG.yP(TmpSez.nP)

        For j = 1 To TmpSez.nP
            TmpSez.xP(j) = Val(VirgPunt(CoordinateDgv.Item(1, j - 1).Value)) * 10
            TmpSez.yP(j) = Val(VirgPunt(CoordinateDgv.Item(2, j - 1).Value)) * 10
            Call Assegna(SezClsG.xP(j), TmpSez.xP(j), Variaz)
            Call Assegna(SezClsG.yP(j), TmpSez.yP(j), Variaz)
        Next
        If Variaz Then
            DatiDaSalvare = Variaz  'Le modifiche saranno salvate
            ' Width and height are captured before PreparaSezAss so that a change can be detected
            ' afterwards.
            L = SezAssC.Prop.Larghezza
            H = SezAssC.Prop.Altezza
            Call PreparaSezAss("G", SezClsR, SezClsG, Copriferro, SezAssNC, SezAssC)
            If L <> SezAssC.Prop.Larghezza Then VariazL = True
            If H <> SezAssC.Prop.Altezza Then VariazH = True
        End If

        Call EliminaRighe(CoordinateDgv, TmpSez.nP)
        RigheDaEliminare = False

        'Aggiorna i file di testo delle caratteristiche del calcestruzzo
        If Variaz And Assegnato.ClsConf Then
            Mod_SezCls = False
            ' And binds tighter than Or. A width change counts under KentPark or SarginTeo, and a
            ' height change only under SarginTeo.
            If VariazL And (Cls.ModClsCom = KentPark Or Cls.ModClsCom = SarginTeo) Or _
               VariazH And Cls.ModClsCom = SarginTeo Then Mod_SezCls = True
            Call AggiornaClsConf("Sezione", Mod_SezCls)
        End If
        'Delle variazioni di Cls terrà conto la routine chiamante

        DatiModificati = Variaz
        Me.Close()

    End Sub
    Private Sub EscBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EscBtn.Click

        ' Cancel leaves SezClsG untouched. The edits in TmpSez are simply dropped.
        If RigheDaEliminare Then Call EliminaRighe(CoordinateDgv, TmpSez.nP)
        RigheDaEliminare = False

        DatiModificati = False
        Me.Close()

    End Sub
    Private Sub ViewBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewBtn.Click

        Dim j As Integer
        'memorizza le coordinate nella maglia di appoggio
        For j = 1 To TmpSez.nP
            TmpSez.xP(j) = Val(VirgPunt(CoordinateDgv.Item(1, j - 1).Value)) * 10
            TmpSez.yP(j) = Val(VirgPunt(CoordinateDgv.Item(2, j - 1).Value)) * 10
        Next
        ' The preview is built from TmpSez into the drawing sections, not SezClsG, so unsaved
        ' edits can be viewed without committing them.
        Call PreparaSezAss("G", SezClsR, TmpSez, Copriferro, SezDaDisNC, SezDaDisC)
        Call DuplicaArmGen(ArmaturaG, ArmDaDis)
        ImmaginiFrm.ShowDialog()

    End Sub
    Private Sub SezioneGenFrm_FormClosing(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FormClosing

        ' This also runs after Me.Close in OK and Esc. RigheDaEliminare is already False there, so
        ' the rows are not deleted twice.
        If RigheDaEliminare Then Call EliminaRighe(CoordinateDgv, TmpSez.nP)
        RigheDaEliminare = False

    End Sub
    Private Sub VisualizzaXY()

        Dim RH, Wtot, W0, j As Short
        Dim RHmax As Short = 435
        Dim Point As Point
        Dim SX, SY As String

        ' Each row takes 22 px plus 38 for the header, capped at 435. Example: 5 nodes give 148,
        ' and 20 nodes give 478, which is capped to 435. The cap adds a scrollbar, whose width is
        ' split between the two coordinate columns.
        RH = Math.Min(22 * TmpSez.nP + 38, RHmax)
        If RH = RHmax Then
            Wtot = SystemInformation.VerticalScrollBarWidth
        Else
            Wtot = 0
        End If
        W0 = Int(Wtot / 2)

        With CoordinateDgv
            .Width = 328
            ' With a 17 px scrollbar, W0 = 8, so column 1 gets 132-9 = 123 and column 2 gets 124.
            .Columns(1).Width = 132 - (Wtot - W0)
            .Columns(2).Width = 132 - W0
            .Height = RH
            For j = 1 To TmpSez.nP
                .Rows.Insert(j - 1, Str(j), "", "")
            Next
            .AllowUserToAddRows = False

        End With

        ' The buttons and form height follow RH, so the layout grows with the grid.
        Point.X = 15 : Point.Y = RH + 140 : OkBtn.Location = Point
        Point.X = 131 : ViewBtn.Location = Point
        Point.X = 280 : EscBtn.Location = Point
        Me.Height = RH + 210

        For j = 1 To TmpSez.nP
            ' Dividing by 10 undoes the multiplication by 10 applied when cells are read back.
            If TmpSez.xP(j) = 0 Then
                SX = "0"
            Else
                SX = Str(TmpSez.xP(j) / 10)
            End If
            If TmpSez.yP(j) = 0 Then
                SY = "0"
            Else
                SY = Str(TmpSez.yP(j) / 10)
            End If

            CoordinateDgv.Item(1, j - 1).Value = SX
            CoordinateDgv.Item(2, j - 1).Value = SY
        Next
    End Sub
End Class
