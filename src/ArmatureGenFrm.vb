''' <summary>
''' Lets the user edit a set of bars, each with x and y coordinates and a diameter, working on a
''' private copy (TmpArm) of the shared ArmaturaG so nothing changes until OK is pressed. Load
''' copies ArmaturaG into TmpArm and builds the grid. Changing the bar count rebuilds the grid and
''' keeps the values already typed. OK validates the grid and writes it back into ArmaturaG, then
''' ArmAss. Cancel and closing only delete the grid rows. RigheDaEliminare records whether grid rows
''' still exist, so they are deleted exactly once.
''' </summary>
Public Class ArmatureGenFrm
    Public RigheDaEliminare As Boolean
    Private TmpArm As ArmaturaGenerica

    Private Sub ArmatureGenFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Int16

        ' The count is set before the text box is filled, so the TextChanged it raises sees no
        ' difference and does not rebuild anything.
        TmpArm.nBarre = ArmaturaG.nBarre
        nBarreTxt.Text = InpOut.Val_Null(TmpArm.nBarre)

        ' The arrays are 1-based, so index 0 is unused and bar i sits in grid row i-1.
        ReDim TmpArm.xB(TmpArm.nBarre)
        ReDim TmpArm.yB(TmpArm.nBarre)
        ReDim TmpArm.A(TmpArm.nBarre)
        ReDim TmpArm.fi(TmpArm.nBarre)

        For i = 1 To TmpArm.nBarre
            TmpArm.xB(i) = ArmaturaG.xB(i)
            TmpArm.yB(i) = ArmaturaG.yB(i)
            TmpArm.A(i) = ArmaturaG.A(i)
            TmpArm.fi(i) = ArmaturaG.fi(i)
            ' When only an area is known, the diameter is derived from it as sqrt(4A/π), rounded
            ' to 2 places. For example, A = 314.16 gives 4A/π ≈ 400, so fi = 20.
            If ArmaturaG.A(i) <> 0 And ArmaturaG.fi(i) = 0 Then
                TmpArm.fi(i) = Arrotonda((ArmaturaG.A(i) * 4 / Math.PI) ^ 0.5, 2)
            End If
        Next i

        If TmpArm.nBarre > 0 Then
            VisualizzaXY()
            CoordinateDgv.Visible = True
            RigheDaEliminare = True
        Else
            CoordinateDgv.Visible = False
        End If

        If Assegnato.Sezione Then
            ViewBtn.Visible = True
        Else
            ViewBtn.Visible = False
        End If

    End Sub

    Private Sub nBarreTxt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nBarreTxt.TextChanged
        Dim i As Int16, nNew As Int16

        nNew = Val(nBarreTxt.Text)
        ' Only a positive count that differs from the current one starts a rebuild. Zero, blank or
        ' unchanged input leaves the grid as it is.
        If nNew <> TmpArm.nBarre And nNew > 0 Then

            ' The grid's current contents are read back into TmpArm before its rows are deleted,
            ' so the values typed so far survive the resize.
            For i = 1 To TmpArm.nBarre
                TmpArm.xB(i) = Val(VirgPunt(CoordinateDgv.Rows(i - 1).Cells(1).Value)) * 10
                TmpArm.yB(i) = Val(VirgPunt(CoordinateDgv.Rows(i - 1).Cells(2).Value)) * 10
                TmpArm.fi(i) = Val(VirgPunt(CoordinateDgv.Rows(i - 1).Cells(3).Value))
                TmpArm.A(i) = Math.PI * TmpArm.fi(i) ^ 2 / 4
            Next i

            EliminaRighe(CoordinateDgv, TmpArm.nBarre)
            RigheDaEliminare = False

            TmpArm.nBarre = nNew
            ' With Preserve, existing bars are kept. Growing adds zeroed entries and shrinking
            ' drops the highest-numbered bars.
            ReDim Preserve TmpArm.xB(TmpArm.nBarre)
            ReDim Preserve TmpArm.yB(TmpArm.nBarre)
            ReDim Preserve TmpArm.A(TmpArm.nBarre)
            ReDim Preserve TmpArm.fi(TmpArm.nBarre)

            If TmpArm.nBarre > 0 Then
                VisualizzaXY()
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
        Dim CambioDati As Boolean = False
        Dim i As Int16

        For i = 1 To TmpArm.nBarre
            ' Coordinates are shown divided by 10 and stored multiplied by 10. The area is always
            ' recomputed from the diameter, so any area entered elsewhere is replaced.
            TmpArm.xB(i) = Val(VirgPunt(CoordinateDgv.Rows(i - 1).Cells(1).Value)) * 10
            TmpArm.yB(i) = Val(VirgPunt(CoordinateDgv.Rows(i - 1).Cells(2).Value)) * 10
            TmpArm.fi(i) = Val(VirgPunt(CoordinateDgv.Rows(i - 1).Cells(3).Value))
            TmpArm.A(i) = Math.PI * TmpArm.fi(i) ^ 2 / 4
            ' A negative diameter aborts before anything is written to ArmaturaG, and the form
            ' stays open.
            If TmpArm.fi(i) < 0 Then
                MsgBox("Attenzione: non è possibile indicare diametri minori di 0")
                Exit Sub
            End If
        Next i

        ' Each value passes through Assegna together with CambioDati, which afterwards says
        ' whether anything was modified.
        Assegna(ArmaturaG.nBarre, TmpArm.nBarre, CambioDati)
        ReDim Preserve ArmaturaG.xB(ArmaturaG.nBarre)
        ReDim Preserve ArmaturaG.yB(ArmaturaG.nBarre)
        ReDim Preserve ArmaturaG.A(ArmaturaG.nBarre)
        ReDim Preserve ArmaturaG.fi(ArmaturaG.nBarre)
        For i = 1 To ArmaturaG.nBarre
            Assegna(ArmaturaG.xB(i), TmpArm.xB(i), CambioDati)
            Assegna(ArmaturaG.yB(i), TmpArm.yB(i), CambioDati)
            Assegna(ArmaturaG.A(i), TmpArm.A(i), CambioDati)
            Assegna(ArmaturaG.fi(i), TmpArm.fi(i), CambioDati)
        Next i

        ' DatiDaSalvare is only ever raised here, never cleared, so an earlier pending save is not
        ' lost.
        If CambioDati Then
            DatiDaSalvare = CambioDati
        End If

        EliminaRighe(CoordinateDgv, TmpArm.nBarre)
        RigheDaEliminare = False

        ' ArmAss gets a copy of the committed ArmaturaG, not of TmpArm.
        DuplicaArmGen(ArmaturaG, ArmAss)

        DatiModificati = CambioDati
        Me.Close()

    End Sub

    Private Sub EscBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EscBtn.Click
        If RigheDaEliminare Then EliminaRighe(CoordinateDgv, TmpArm.nBarre)
        RigheDaEliminare = False

        DatiModificati = False
        Me.Close()

    End Sub

    Private Sub ViewBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewBtn.Click
        Dim i As Int32

        For i = 1 To TmpArm.nBarre
            ' The preview uses the unvalidated grid values and changes only TmpArm and ArmDaDis.
            ' ArmaturaG is left untouched.
            TmpArm.xB(i) = Val(VirgPunt(CoordinateDgv.Rows(i - 1).Cells(1).Value)) * 10
            TmpArm.yB(i) = Val(VirgPunt(CoordinateDgv.Rows(i - 1).Cells(2).Value)) * 10
            TmpArm.fi(i) = Val(VirgPunt(CoordinateDgv.Rows(i - 1).Cells(3).Value))
            TmpArm.A(i) = Math.PI * TmpArm.fi(i) ^ 2 / 4
        Next i

        PreparaSezAss("G", SezClsR, SezClsG, Copriferro, SezDaDisNC, SezDaDisC)
        DuplicaArmGen(TmpArm, ArmDaDis)

        ImmaginiFrm.ShowDialog()

    End Sub

    Private Sub ArmatureGenFrm_FormClosing(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        ' Cleans up the grid when the form is closed some other way. OK and Cancel clear the flag
        ' first, so the rows are not deleted twice.
        If RigheDaEliminare Then EliminaRighe(CoordinateDgv, TmpArm.nBarre)
        RigheDaEliminare = False
    End Sub

    Private Sub VisualizzaXY()
        Dim AltezzaDgv As Int16, j As Int16
        Dim VertScrollBarWidth As Int16, SpostaMargineDx As Int16
        Dim AltezzaFormMax As Int16

        Dim PuntoDestra As Point

        Dim x As String, y As String, fi As String
        Dim i As Int16

        AltezzaFormMax = 435
        ' The row height is 22 plus 38 for the header, capped at 435, minus 13. For example, 5
        ' bars give 148 - 13 = 135, while 20 bars give 478, which is capped to 422.
        AltezzaDgv = Math.Min(22 * TmpArm.nBarre + 38, AltezzaFormMax) - 13

        With CoordinateDgv

            ' Only the capped height needs a vertical scroll bar, so only then is its width taken
            ' from the columns.
            If AltezzaDgv = AltezzaFormMax - 13 Then
                VertScrollBarWidth = SystemInformation.VerticalScrollBarWidth
            Else
                VertScrollBarWidth = 0
            End If

            ' The scroll bar width is spread over the three value columns. For a width of 17, the
            ' shift is Int(5.67) = 5, so columns 1 and 2 become 77 and column 3 becomes 100 - 7 =
            ' 93, removing 17 in total.
            SpostaMargineDx = Int(VertScrollBarWidth / 3)

            .Width = 328
            .Columns(1).Width = 82 - SpostaMargineDx
            .Columns(2).Width = 82 - SpostaMargineDx
            .Columns(3).Width = 100 - (VertScrollBarWidth - 2 * SpostaMargineDx)
            .Height = AltezzaDgv
            For j = 1 To TmpArm.nBarre
                ' Column 0 holds the bar number. Coordinates and diameter are filled in by the
                ' loop below.
                .Rows.Insert(j - 1, Str(j), "", "")
            Next j
            .AllowUserToAddRows = False
        End With

        PuntoDestra.X = 15
        ' The buttons and the form height follow the grid height, so the form grows with the bar
        ' count up to the cap.
        PuntoDestra.Y = AltezzaDgv + 140
        OkBtn.Location = PuntoDestra
        PuntoDestra.X = 131
        ViewBtn.Location = PuntoDestra
        PuntoDestra.X = 280
        EscBtn.Location = PuntoDestra

        Me.Height = AltezzaDgv + 210

        For i = 1 To TmpArm.nBarre
            If TmpArm.xB(i) = 0 Then
                x = "0"
            Else
                x = Str(TmpArm.xB(i) / 10)
            End If
            If TmpArm.yB(i) = 0 Then
                y = "0"
            Else
                y = Str(TmpArm.yB(i) / 10)
            End If
            If TmpArm.fi(i) = 0 Then
                fi = "0"
            Else
                fi = Str(TmpArm.fi(i))
            End If

            CoordinateDgv.Item(1, i - 1).Value = x
            CoordinateDgv.Item(2, i - 1).Value = y
            CoordinateDgv.Item(3, i - 1).Value = fi
        Next i

    End Sub

End Class
