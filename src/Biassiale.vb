''' <summary>
''' Builds moment-curvature diagrams for a section under biaxial bending and axial force. Each
''' neutral-axis angle Alfa is analysed by rebuilding the section geometry, running MomentoCurvatura
''' and then clearing element state. MomCurvBetaDaAlfa then interpolates, step by step, between the
''' diagrams of neighbouring Alfa values to get the diagram for a fixed target Beta. Results go to
''' text files (maximum curvature per angle, or a full curve) or to the shared xPun/yPun point
''' arrays. The routines exchange data through shared module-level values (SforzoNormale, AlfaGradi,
''' PassoChi, nPun and others), so SforzoNormale must be set before any analysis runs.
''' </summary>
Module Biassiale

    ''' <summary>
    ''' Prepares a single analysis at angle Alfa, and the order of steps matters. The geometry and
    ''' element arrays are built first, the initial strip state is applied to those elements second,
    ''' and the sigma-epsilon parameters are computed last from the newly built SezC.
    ''' </summary>
    Sub AnalisiDatiInput(ByVal Alfa As Single, ByRef SezC As SezioneGen, ByRef SezNC As SezioneGen, ByRef EleC() As Elemento, ByRef nEleC As Integer, ByRef EleNC() As Elemento, ByRef nEleNC As Integer, ByRef EleS() As Elemento, ByRef nEleS As Integer, ByRef DiagrMC As DiagrMomCurv)

        '-- 700 - MODELLAZIONE DELLA GEOMETRIA DELLA SEZIONE IN STUDIO ----------------------------------------------------
        Call DiscrSez.PreparaGeometria(
                Definizioni.TipoSez,
                Definizioni.SezClsR,
                Definizioni.SezClsG,
                Definizioni.Copriferro,
                Definizioni.ArmaturaR,
                Definizioni.ArmaturaG,
                Alfa,
                Definizioni.DyMin,
                Definizioni.Esatta,
                SezNC,
                SezC,
                nEleNC,
                EleNC,
                nEleC,
                EleC,
                nEleS,
                EleS
            )
        '----------------------------------------------------------------------------------------------------------

        ' -- 701 - IMPOSIZIONE DELLO STATO INIZIALE DEL CALCESTRUZZO ------------------------------------------------------
        Call DiscrSez.StatoInizialeStrisce(Definizioni.ModClsTra, nEleC, EleC, nEleNC, EleNC)
        '----------------------------------------------------------------------------------------------------------

        ' -- 702 - CALCOLO DEI PARAMETRI NECESSARI PER DEFINIRE LA CURVA SIGMA-EPSILON --------------------------------------
        Call SigmaEpsilon.DatiLegame(Definizioni.ModClsCom, Definizioni.ModClsTra, SezC, Definizioni.Acc, Definizioni.Cls, Definizioni.DatiStaffe)
        '----------------------------------------------------------------------------------------------------------
        DiagrMC.AssAlfa = True
        ' Stores the current shared SforzoNormale with the diagram, so callers must assign it
        ' before calling.
        DiagrMC.Nass = SforzoNormale
        DiagrMC.nMC = 0
        ' With nMC = 0 every diagram array gets a single slot, index 0, which MomentoCurvatura
        ' then fills and extends.
        ReDim DiagrMC.Curv(DiagrMC.nMC), DiagrMC.EpsG(DiagrMC.nMC), DiagrMC.Ntrov(DiagrMC.nMC), DiagrMC.Mom(DiagrMC.nMC), DiagrMC.Alfa(DiagrMC.nMC), DiagrMC.Beta(DiagrMC.nMC), DiagrMC.nIter(DiagrMC.nMC), DiagrMC.z(DiagrMC.nMC), DiagrMC.SigmaSmax(DiagrMC.nMC)

    End Sub

    ''' <summary>
    ''' Sweeps the normalised axial force ni upward from 0 by 0.1 while it stays at or below 1, and
    ''' runs the Beta = 0 analysis of MomCurvDaBeta for each value. The N argument is not read. The
    ''' force comes only from ni.
    ''' </summary>
    Sub CicloN_Beta(ByVal CicloBeta As Boolean, ByVal Acc As Acciaio, ByVal ModCom As Integer, ByVal ModTra As Integer, ByVal ModAcc As Integer, ByVal N As Single, ByRef nEleNC As Integer, ByRef EleNC() As Elemento, ByRef nEleC As Integer, ByRef EleC() As Elemento, ByRef nEleS As Integer, ByRef EleS() As Elemento, ByRef SezC As SezioneGen, ByRef SezNC As SezioneGen, ByRef Cls As Calcestruzzo, ByRef ConfStaffe As Staffe, ByRef DiagrMC_Beta As DiagrMomCurv)

        Dim ni_TEMP As Single

        ni_TEMP = 0

        Do
            ' Converts ni to a force through N = -ni·fc·Area/1000. For example, fc = 30 and Area =
            ' 90000 with ni = 0.1 give N = -270, a negative value for compression.
            SforzoNormale = -ni_TEMP * Cls.NC.fc * SezNC.Prop.Area / 1000

            Call MomCurvDaBeta(0, CicloBeta, Acc, ModCom, ModTra, ModAcc, SforzoNormale, nEleNC, EleNC, nEleC, EleC, nEleS, EleS, SezC, SezNC, Cls, ConfStaffe, DiagrMC_Beta)

            ni_TEMP = ni_TEMP + 0.1
        Loop While ni_TEMP <= 1

    End Sub

    ''' <summary>
    ''' Runs one diagram per Alfa from 0° to 90° in 5° steps, 19 diagrams stored at indices 0 to 18.
    ''' It then either builds a curvature domain over target Beta values from 0° to 90°, or extracts
    ''' the single curve for the Beta argument into xPun/yPun.
    ''' </summary>
    Sub MomCurvDaBeta(ByVal Beta As Double, ByVal CicloBeta As Boolean, ByVal Acc As Acciaio, ByVal ModCom As Integer, ByVal ModTra As Integer, ByVal ModAcc As Integer, ByVal N As Single, ByRef nEleNC As Integer, ByRef EleNC() As Elemento, ByRef nEleC As Integer, ByRef EleC() As Elemento, ByRef nEleS As Integer, ByRef EleS() As Elemento, ByRef SezC As SezioneGen, ByRef SezNC As SezioneGen, ByRef Cls As Calcestruzzo, ByRef ConfStaffe As Staffe, ByRef DiagrMC_Beta As DiagrMomCurv)

        Dim DiagrMC() As DiagrMomCurv
        Dim indAlfa() As Integer
        Dim AlfaDeg_MCBeta(), AlfaRad_MCBeta(), EpsCurtMax(), AlfaRad_chiMax() As Double
        Dim nAlfa, i, j As Integer

        ' Upper bound used only to pre-size the per-angle arrays. It is replaced by the real last
        ' index once the loop ends.
        Dim MAXnIntAlfaBeta As Short = 1000

        ReDim DiagrMC(MAXnIntAlfaBeta)
        ReDim indAlfa(MAXnIntAlfaBeta)

        ' Inverts the relation used by the callers to recover ni from the shared SforzoNormale. It
        ' is used only to label the domain file.
        Dim ni As Single = -SforzoNormale * 1000 / (Cls.NC.fc * SezNC.Prop.Area)

        ' Ciclo sull'alfa
        nAlfa = -1
        For i = 0 To 90 Step 5

            nAlfa = nAlfa + 1
            indAlfa(nAlfa) = i
            AlfaGradi = indAlfa(nAlfa)
            ' AlfaGradi is a shared variable that holds the angle in degrees for this pass. Each
            ' pass rebuilds the geometry from scratch, which is why the counts were cleared at the
            ' end of the previous pass.
            Call AnalisiDatiInput(AlfaGradi, SezC, SezNC, EleC, nEleC, EleNC, nEleNC, EleS, nEleS, DiagrMC(nAlfa))
            Call MomentoCurvatura(PassoChi, ModScarico, PassoCiclo, SforzoNormale, ModCom, ModTra, ModAcc, Cls, Acc, SezC, SezNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, DiagrMC(nAlfa))

            ' False keeps the diagram just computed in DiagrMC(nAlfa) while the element data and
            ' counts are reset for the next angle.
            Dim AssAzzeraMC As Boolean = False
            Call AzzeraAnalisi(AssAzzeraMC, nEleNC, EleNC, nEleC, EleC, nEleS, EleS, SezC, SezNC, DiagrMC(nAlfa))

        Next i

        ' After the loop nAlfa is 18, so DiagrMC ends up with indices 0 to 18. MomCurvBetaDaAlfa
        ' receives this value as the last diagram index.
        MAXnIntAlfaBeta = nAlfa
        ReDim Preserve DiagrMC(MAXnIntAlfaBeta)

        If CicloBeta Then
            nAlfa = -1

            ' Sized to 100 as headroom. The loop below fills only indices 0 to 18, and the ReDim
            ' Preserve after it trims the arrays to that range.
            ReDim AlfaRad_MCBeta(100), AlfaDeg_MCBeta(100), EpsCurtMax(100), AlfaRad_chiMax(100)

            For i = 0 To 90 Step 5

                nAlfa = nAlfa + 1
                AlfaDeg_MCBeta(nAlfa) = i
                AlfaRad_MCBeta(nAlfa) = i * PI / 180
                ' The target Beta is given in radians. The ChiMax and AlfaChiMax of each
                ' interpolated diagram become one row of the domain.
                Call MomCurvBetaDaAlfa(MAXnIntAlfaBeta, DiagrMC, AlfaRad_MCBeta(nAlfa), DiagrMC_Beta)
                EpsCurtMax(nAlfa) = DiagrMC_Beta.ChiMax
                AlfaRad_chiMax(nAlfa) = DiagrMC_Beta.AlfaChiMax

            Next i


            ReDim Preserve AlfaRad_MCBeta(nAlfa), AlfaDeg_MCBeta(nAlfa), EpsCurtMax(nAlfa), AlfaRad_chiMax(nAlfa)

            ' j is the last filled index, 18, and DominioCurvatura_Beta loops from 0 to this bound
            ' inclusive.
            j = nAlfa

            Dim ParBeta As Boolean = True


            ' ParBeta is set to True just above, so the domain file is always written in this
            ' branch.
            If ParBeta Then Call DominioCurvatura_Beta(ni, j, AlfaDeg_MCBeta, EpsCurtMax, AlfaRad_chiMax)

        Else
            ' Here Beta comes straight from the argument, and CicloN_Beta passes 0, which takes
            ' the exact-copy path for Alfa = 0.
            Call MomCurvBetaDaAlfa(MAXnIntAlfaBeta, DiagrMC, Beta, DiagrMC_Beta)

            ' Point 1 is a forced origin, and points 2 to nPun hold Curv(1) to Curv(nMC), so
            ' Curv(0) is replaced by (0,0). For example, nMC = 3 gives nPun = 4 with xPun(2..4)
            ' taken from Curv(1..3).
            nPun = DiagrMC_Beta.nMC + 1
            ReDim xPun(nPun), yPun(nPun)
            xPun(1) = 0
            yPun(1) = 0
            For i = 1 To nPun - 1
                ' Curvature is multiplied by 10^7 before being stored as Single.
                xPun(i + 1) = CSng(DiagrMC_Beta.Curv(i) * 10 ^ 7)
                yPun(i + 1) = CSng(DiagrMC_Beta.Mom(i))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Builds the diagram for a fixed Beta one curve step i at a time. At each i it looks across
    ''' the per-Alfa diagrams for a value at that same step, and it stops at the first step where no
    ''' diagram supplies a point. The final nMC is the last step that was filled.
    ''' </summary>
    Sub MomCurvBetaDaAlfa(ByVal nDiagr As Short, ByVal DiagrMC() As DiagrMomCurv, ByVal Beta As Double, ByRef DiagrMC_Beta As DiagrMomCurv)

        Dim Temp As Single
        Dim i As Integer = -1

        ' --- Azzeramento delle caratteristiche del diagramma --------------------

        DiagrMC_Beta.AssAlfa = False                                            'Not from setting Alpha
        ' Arrays are pre-sized large and trimmed to nMC after the loop. While any step gets
        ' assigned, nMC is overwritten with that step.
        DiagrMC_Beta.nMC = 1400000                                              'Random high value, to be changed in the routine if necessary
        DiagrMC_Beta.MomMax = 0
        DiagrMC_Beta.ChiMax = 0
        ReDim DiagrMC_Beta.Curv(DiagrMC_Beta.nMC), DiagrMC_Beta.EpsG(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.Ntrov(DiagrMC_Beta.nMC), DiagrMC_Beta.Mom(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.Alfa(DiagrMC_Beta.nMC), DiagrMC_Beta.Beta(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.nIter(DiagrMC_Beta.nMC), DiagrMC_Beta.z(DiagrMC_Beta.nMC), DiagrMC_Beta.SigmaSmax(DiagrMC_Beta.nMC)

        Dim k As Short
        Dim Assegnato As Boolean

        Do
            i = i + 1
            Assegnato = False
            ' Beta = 0 and Beta = π/2 are not interpolated. They copy the step-i point from the
            ' first diagram whose Alfa(i) equals 0 or π/2, because these are exact float
            ' comparisons against the given literals.
            If Beta = 0 Then
                For k = 0 To nDiagr
                    If DiagrMC(k).nMC >= i AndAlso DiagrMC(k).Alfa(i) = 0 Then
                        DiagrMC_Beta.Beta(i) = 0
                        DiagrMC_Beta.Curv(i) = DiagrMC(k).Curv(i)
                        DiagrMC_Beta.Mom(i) = DiagrMC(k).Mom(i)
                        DiagrMC_Beta.Alfa(i) = DiagrMC(k).Alfa(i)
                        DiagrMC_Beta.EpsG(i) = DiagrMC(k).EpsG(i)
                        DiagrMC_Beta.Ntrov(i) = DiagrMC(k).Ntrov(i)
                        DiagrMC_Beta.nIter(i) = DiagrMC(k).nIter(i)
                        DiagrMC_Beta.MomMax = DiagrMC(k).MomMax
                        DiagrMC_Beta.CurvMmax = DiagrMC(k).CurvMmax
                        DiagrMC_Beta.ChiMax = DiagrMC(k).ChiMax
                        DiagrMC_Beta.AlfaChiMax = DiagrMC(k).Alfa(i)
                        Assegnato = True
                        DiagrMC_Beta.nMC = i
                        Exit For
                    End If
                Next
            ElseIf Beta = 1.570796327 Then
                ' Same as the Beta = 0 case, but it matches Alfa(i) to the single-precision π/2
                ' literal. The point's Beta and AlfaChiMax are set to that literal instead of
                ' being copied.
                For k = 0 To nDiagr
                    If DiagrMC(k).nMC >= i AndAlso DiagrMC(k).Alfa(i) = 1.570796327F Then
                        DiagrMC_Beta.Beta(i) = 1.570796327F
                        DiagrMC_Beta.Curv(i) = DiagrMC(k).Curv(i)
                        DiagrMC_Beta.Mom(i) = DiagrMC(k).Mom(i)
                        DiagrMC_Beta.Alfa(i) = DiagrMC(k).Alfa(i)
                        DiagrMC_Beta.EpsG(i) = DiagrMC(k).EpsG(i)
                        DiagrMC_Beta.Ntrov(i) = DiagrMC(k).Ntrov(i)
                        DiagrMC_Beta.nIter(i) = DiagrMC(k).nIter(i)
                        DiagrMC_Beta.MomMax = DiagrMC(k).MomMax
                        DiagrMC_Beta.CurvMmax = DiagrMC(k).CurvMmax
                        DiagrMC_Beta.ChiMax = DiagrMC(k).ChiMax
                        DiagrMC_Beta.AlfaChiMax = 1.570796327F
                        Assegnato = True
                        DiagrMC_Beta.nMC = i
                        Exit For
                    End If
                Next
            Else
                ' Pairs run over adjacent diagrams (k-1, k), ordered as they were computed, by
                ' increasing Alfa.
                For k = 1 To nDiagr
                    ' And is evaluated before AndAlso, so the bracket test runs only once both
                    ' diagrams have a point at step i. A product that is zero or negative means
                    ' the target Beta lies between their two Beta(i) values or equals one of them.
                    If DiagrMC(k - 1).nMC >= i And DiagrMC(k).nMC >= i AndAlso (DiagrMC(k - 1).Beta(i) - Beta) * (DiagrMC(k).Beta(i) - Beta) <= 0 Then
                        If i > 1 Then
                            ' Linear interpolation factor. For example, Beta(i) values of 0.30 and
                            ' 0.40 with a target of 0.35 give Temp = 0.5.
                            Temp = (Beta - DiagrMC(k - 1).Beta(i)) / (DiagrMC(k).Beta(i) - DiagrMC(k - 1).Beta(i))
                            DiagrMC_Beta.Alfa(i) = DiagrMC(k - 1).Alfa(i) + Temp * (DiagrMC(k).Alfa(i) - DiagrMC(k - 1).Alfa(i))
                            ' From step 2 onward a candidate is rejected, and the next pair is
                            ' tried, when its interpolated Alfa falls below 98% or above 105% of
                            ' the Alfa accepted at the previous step. This keeps the curve on one
                            ' continuous branch when several pairs bracket Beta.
                            If DiagrMC_Beta.Alfa(i) < 0.98 * DiagrMC_Beta.Alfa(i - 1) Or DiagrMC_Beta.Alfa(i) > 1.05 * DiagrMC_Beta.Alfa(i - 1) Then
                                Continue For
                            End If
                            DiagrMC_Beta.Mom(i) = DiagrMC(k - 1).Mom(i) + Temp * (DiagrMC(k).Mom(i) - DiagrMC(k - 1).Mom(i))
                            ' A second continuity filter rejects a candidate whose moment change
                            ' from the previous step is larger than the first step's change,
                            ' |Mom(1) - Mom(0)|, plus 1.
                            If Math.Abs(DiagrMC_Beta.Mom(i) - DiagrMC_Beta.Mom(i - 1)) > Math.Abs(DiagrMC_Beta.Mom(1) - DiagrMC_Beta.Mom(0)) + 1 Then
                                Continue For
                            End If
                        End If
                        ' Steps 0 and 1 skip both filters, so the first bracketing pair is
                        ' accepted there.
                        Assegnato = True
                        DiagrMC_Beta.nMC = i
                        ' Recomputes the same factor, which also covers steps 0 and 1 where the
                        ' filter block did not run.
                        Temp = (Beta - DiagrMC(k - 1).Beta(i)) / (DiagrMC(k).Beta(i) - DiagrMC(k - 1).Beta(i))
                        DiagrMC_Beta.Curv(i) = DiagrMC(k - 1).Curv(i) + Temp * (DiagrMC(k).Curv(i) - DiagrMC(k - 1).Curv(i))
                        DiagrMC_Beta.EpsG(i) = DiagrMC(k - 1).EpsG(i) + Temp * (DiagrMC(k).EpsG(i) - DiagrMC(k - 1).EpsG(i))
                        DiagrMC_Beta.Ntrov(i) = DiagrMC(k - 1).Ntrov(i) + Temp * (DiagrMC(k).Ntrov(i) - DiagrMC(k - 1).Ntrov(i))
                        DiagrMC_Beta.Mom(i) = DiagrMC(k - 1).Mom(i) + Temp * (DiagrMC(k).Mom(i) - DiagrMC(k - 1).Mom(i))
                        DiagrMC_Beta.Alfa(i) = DiagrMC(k - 1).Alfa(i) + Temp * (DiagrMC(k).Alfa(i) - DiagrMC(k - 1).Alfa(i))
                        DiagrMC_Beta.nIter(i) = DiagrMC(k - 1).nIter(i) + Temp * (DiagrMC(k).nIter(i) - DiagrMC(k - 1).nIter(i))
                        ' MomMax keeps the largest interpolated moment together with the curvature
                        ' at which it occurs.
                        If DiagrMC_Beta.Mom(i) > DiagrMC_Beta.MomMax Then
                            DiagrMC_Beta.MomMax = DiagrMC_Beta.Mom(i)
                            DiagrMC_Beta.CurvMmax = DiagrMC_Beta.Curv(i)
                        End If
                        ' ChiMax counts only points with positive moment. AlfaChiMax records the
                        ' interpolated Alfa at that curvature, and the domain is built from this
                        ' pair.
                        If DiagrMC_Beta.Curv(i) > DiagrMC_Beta.ChiMax And DiagrMC_Beta.Mom(i) > 0 Then
                            DiagrMC_Beta.ChiMax = DiagrMC_Beta.Curv(i)
                            DiagrMC_Beta.AlfaChiMax = DiagrMC_Beta.Alfa(i)
                        End If
                        DiagrMC_Beta.Beta(i) = Beta
                        Exit For
                    End If
                Next
            End If

        Loop While Assegnato

        ' Trims the arrays to the filled steps 0 to nMC. z and SigmaSmax are not trimmed.
        ReDim Preserve DiagrMC_Beta.Curv(DiagrMC_Beta.nMC), DiagrMC_Beta.EpsG(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.Ntrov(DiagrMC_Beta.nMC), DiagrMC_Beta.Mom(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.Alfa(DiagrMC_Beta.nMC), DiagrMC_Beta.Beta(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.nIter(DiagrMC_Beta.nMC)

    End Sub ' End of subroutine 'MomCurvBetaDaAlfa'

    ''' <summary>
    ''' Writes one curvature-domain table for a single ni. Each row holds Beta in degrees, ChiMax
    ''' and the Alfa in radians at ChiMax, for indices 0 to nBeta inclusive.
    ''' </summary>
    Sub DominioCurvatura_Beta(ByVal ni As Single, ByVal nBeta As Integer, ByVal Beta_gradi() As Double, ByVal ChiUlt() As Double, ByVal AlfaUlt_rad() As Double)

        ' The file name embeds ni in its default string form. StampaDominio builds the same name
        ' for a given ni.
        Dim NomeFile As String = "\\psf\Home\Desktop\DominioChi\DominioCurvatura_ni=" & ni & ".txt"
        Dim i As Short
        Dim Riga As String
        Dim OutDominio As Testo
        ' Starts with an empty line buffer, which AggiungiRiga then appends to.
        ReDim OutDominio.a(0)
        OutDominio.NumRighe = 0
        OutDominio.RigaCorr = 0

        Riga = "          ni" & MyFormat("    ##0.0000", ni)
        Call AggiungiRiga(OutDominio, Riga)
        Call AggiungiRiga(OutDominio, "")

        Riga = "        Beta" & "      ChiMax" & "              Alfa"
        Call AggiungiRiga(OutDominio, Riga)
        For i = 0 To nBeta
            Riga = MyFormat("       ####0", Beta_gradi(i)) & MyFormat("#0.000000000", ChiUlt(i)) & MyFormat("#0.000000000000000", AlfaUlt_rad(i))
            Call AggiungiRiga(OutDominio, Riga)
        Next
        ' --- Salvataggio del file Output
        Call SalvaOutput(OutDominio, NomeFile)

    End Sub

    ''' <summary>
    ''' Unlike MomCurvDaBeta, it keeps a single DiagrMC record and reads only its ChiMax for each
    ''' angle. Alfa runs from 0° to 180°, 37 angles, and ni runs upward from 0 by 0.1 while it stays
    ''' at or below 0.6.
    ''' </summary>
    Sub DominioCurvatura(ByVal Acc As Acciaio, ByVal ModCom As Integer, ByVal ModTra As Integer, ByVal ModAcc As Integer, ByVal N As Single, _
    ByRef nEleNC As Integer, ByRef EleNC() As Elemento, ByRef nEleC As Integer, ByRef EleC() As Elemento, ByRef nEleS As Integer, ByRef EleS() As Elemento, _
    ByRef SezC As SezioneGen, ByRef SezNC As SezioneGen, ByRef Cls As Calcestruzzo, ByRef ConfStaffe As Staffe, ByRef DiagrMC As DiagrMomCurv)
        '******************************************************************************
        ' Subroutine Name:  DominioCurvatura
        ' Purpose: Calcola per ogni valore di ni e di Alfa la curvatura massima
        '          e la salva su file.
        '
        '     Version with a for...next cycle on alpha
        '******************************************************************************

        Dim indAlfa(100) As Integer, AlfaDeg_MCBeta As Integer
        Dim nAlfa As Integer
        Dim EpsCurtMax_MCBeta(100) As Double

        Dim ni As Single

        ni = 0

        Do    ' Controllo ciclico su ni
            ' Sets the shared SforzoNormale before the analyses, because AnalisiDatiInput and
            ' MomentoCurvatura both read it.
            SforzoNormale = -ni * Cls.NC.fc * SezNC.Prop.Area / 1000

            nAlfa = 0
            ' Ciclo sull'alfa
            For AlfaDeg_MCBeta = 0 To 180 Step 5

                ' Indices start at 1 here, so slot 0 of indAlfa and EpsCurtMax_MCBeta stays
                ' unused, and StampaDominio also reads them from 1.
                nAlfa = nAlfa + 1
                indAlfa(nAlfa) = AlfaDeg_MCBeta
                Call AnalisiDatiInput(indAlfa(nAlfa), SezC, SezNC, EleC, nEleC, EleNC, nEleNC, EleS, nEleS, DiagrMC)
                Call MomentoCurvatura(PassoChi, ModScarico, PassoCiclo, SforzoNormale, ModCom, ModTra, ModAcc, Cls, Acc, SezC, SezNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, DiagrMC)
                EpsCurtMax_MCBeta(nAlfa) = DiagrMC.ChiMax

                ' True also clears the shared diagram, because the next angle reuses the same
                ' DiagrMC record and ChiMax has already been copied out.
                Dim AssAzzeraMC As Boolean = True
                Call AzzeraAnalisi(AssAzzeraMC, nEleNC, EleNC, nEleC, EleC, nEleS, EleS, SezC, SezNC, DiagrMC)

            Next AlfaDeg_MCBeta

            ' Trims both arrays to nAlfa, which is 37, after the first ni pass. Later passes
            ' refill the same indices 1 to 37.
            ReDim Preserve indAlfa(nAlfa), EpsCurtMax_MCBeta(nAlfa)

            Call StampaDominio(ni, EpsCurtMax_MCBeta, indAlfa, nAlfa)

            ni = ni + 0.1
        Loop While ni <= 0.6

    End Sub

    ''' <summary>
    ''' Writes the table of maximum curvature against Alfa in degrees for one ni, reading indices 1
    ''' to nAlfa.
    ''' </summary>
    Sub StampaDominio(ByVal ni As Single, ByVal CurvMax() As Double, ByVal Alfa() As Integer, ByVal nAlfa As Integer)

        Dim NomeFile As String = "\\psf\Home\Desktop\DominioChi\DominioCurvatura_ni=" & ni & ".txt"
        Dim i As Short
        Dim Riga As String
        Dim OutDominio As Testo
        ReDim OutDominio.a(0)
        OutDominio.NumRighe = 0
        OutDominio.RigaCorr = 0

        Riga = "          ni" & MyFormat("    ##0.0000", ni)
        Call AggiungiRiga(OutDominio, Riga)
        Call AggiungiRiga(OutDominio, "")

        Riga = "        Alfa" & "      ChiMax"
        Call AggiungiRiga(OutDominio, Riga)
        For i = 1 To nAlfa
            Riga = MyFormat("       ####0", Alfa(i)) & MyFormat("#0.000000000", CurvMax(i))
            Call AggiungiRiga(OutDominio, Riga)
        Next
        ' --- Salvataggio del file Output
        Call SalvaOutput(OutDominio, NomeFile)

    End Sub

    ''' <summary>
    ''' Writes one full interpolated moment-curvature curve with N, ni and Beta in its header. Its
    ''' column units are 1/mm, kNm and rad, and it prints every step from 0 to nMC.
    ''' </summary>
    Sub StampaMChiBeta(ByVal N As Single, ByVal ni As Single, ByVal Beta_Gradi As Single, ByVal DiagrMC_Beta As DiagrMomCurv)
        Dim NomeFile As String = "\\psf\Home\Desktop\DominioChi\MChi_ni=" & ni & " Beta=" & Beta_Gradi & ".txt"
        Dim i As Short
        Dim Riga As String
        Dim OutDominio As Testo
        ReDim OutDominio.a(0)
        OutDominio.NumRighe = 0
        OutDominio.RigaCorr = 0

        Riga = "                 N" & MyFormat("            ##0.00", N) & "                kN"
        Call AggiungiRiga(OutDominio, Riga)
        Riga = "                ni" & MyFormat("            ##0.00", ni)
        Call AggiungiRiga(OutDominio, Riga)
        Riga = "              Beta" & MyFormat("            ##0.00", Beta_Gradi) & "                 °"
        Call AggiungiRiga(OutDominio, Riga)
        Call AggiungiRiga(OutDominio, "")

        Riga = "              Curv" & "               Mom" & "              Alfa" & "              Beta"
        Call AggiungiRiga(OutDominio, Riga)
        Riga = "              1/mm" & "               kNm" & "               rad" & "               rad"
        Call AggiungiRiga(OutDominio, Riga)
        For i = 0 To DiagrMC_Beta.nMC
            Riga = MyFormat("      #0.000000000", DiagrMC_Beta.Curv(i)) & MyFormat("          ####0.00", DiagrMC_Beta.Mom(i)) & MyFormat("     #0.0000000000", DiagrMC_Beta.Alfa(i)) & MyFormat("     #0.0000000000", DiagrMC_Beta.Beta(i))
            Call AggiungiRiga(OutDominio, Riga)
        Next

        Call SalvaOutput(OutDominio, NomeFile)

    End Sub

    ''' <summary>
    ''' Returns every element to its initial state and zeroes the three element counts, so the next
    ''' PreparaGeometria call builds the section afresh. When AzzeraMC is set it also clears the
    ''' diagram.
    ''' </summary>
    Sub AzzeraAnalisi(ByVal AzzeraMC As Boolean, ByRef nEleNC As Integer, ByRef EleNC() As Elemento, ByRef nEleC As Integer, ByRef EleC() As Elemento, ByRef nEleS As Integer, ByRef EleS() As Elemento, ByRef SezC As SezioneGen, ByRef SezNC As SezioneGen, ByRef DiagrMC As DiagrMomCurv)
        Dim i, j, k, l As Integer

        '*** Azzeramento delle grandezze caratteristiche della sezione  ******************************

        For i = 1 To nEleNC
            ' Concrete elements, both the non-confined ones (EleNC) and the confined ones (EleC),
            ' are reset to StatoT = 1 and ResC = 1, with every other listed field set to zero.
            EleNC(i).xG = 0
            EleNC(i).yG = 0
            EleNC(i).A = 0
            EleNC(i).t = 0
            EleNC(i).EpsCorr = 0
            EleNC(i).SigCorr = 0
            EleNC(i).Aeff = 0
            EleNC(i).TmpRottoCs = 0
            EleNC(i).TmpRottoCi = 0
            EleNC(i).TmpRottoTs = 0
            EleNC(i).TmpRottoTi = 0
            EleNC(i).EpsCp = 0
            EleNC(i).Ec_scC = 0
            EleNC(i).Ec_scT = 0
            EleNC(i).EpsPrec = 0
            EleNC(i).SigPrec = 0
            EleNC(i).EpsMin = 0
            EleNC(i).EpsMax = 0
            EleNC(i).EpsMaxR = 0
            EleNC(i).StatoC = 0
            EleNC(i).StatoT = 1
            EleNC(i).RottoCs = 0
            EleNC(i).RottoCi = 0
            EleNC(i).RottoTs = 0
            EleNC(i).RottoTi = 0
            EleNC(i).ResC = 1
            EleNC(i).ResT = 0
            EleNC(i).N0 = 0
        Next

        For j = 1 To nEleC
            EleC(j).xG = 0
            EleC(j).yG = 0
            EleC(j).A = 0
            EleC(j).t = 0
            EleC(j).EpsCorr = 0
            EleC(j).SigCorr = 0
            EleC(j).Aeff = 0
            EleC(j).TmpRottoCs = 0
            EleC(j).TmpRottoCi = 0
            EleC(j).TmpRottoTs = 0
            EleC(j).TmpRottoTi = 0
            EleC(j).EpsCp = 0
            EleC(j).Ec_scC = 0
            EleC(j).Ec_scT = 0
            EleC(j).EpsPrec = 0
            EleC(j).SigPrec = 0
            EleC(j).EpsMin = 0
            EleC(j).EpsMax = 0
            EleC(j).EpsMaxR = 0
            EleC(j).StatoC = 0
            EleC(j).StatoT = 1
            EleC(j).RottoCs = 0
            EleC(j).RottoCi = 0
            EleC(j).RottoTs = 0
            EleC(j).RottoTi = 0
            EleC(j).ResC = 1
            EleC(j).ResT = 0
            EleC(j).N0 = 0
        Next

        ' Steel elements keep their area A, and all their state flags, including StatoT and ResC,
        ' are set to zero.
        For k = 1 To nEleS
            EleS(k).xG = 0
            EleS(k).yG = 0
            EleS(k).t = 0
            EleS(k).EpsCorr = 0
            EleS(k).SigCorr = 0
            EleS(k).Aeff = 0
            EleS(k).EpsCp = 0
            EleS(k).Ec_scC = 0
            EleS(k).Ec_scT = 0
            EleS(k).EpsPrec = 0
            EleS(k).SigPrec = 0
            EleS(k).EpsMin = 0
            EleS(k).EpsMax = 0
            EleS(k).EpsMaxR = 0
            EleS(k).StatoC = 0
            EleS(k).StatoT = 0
            EleS(k).ResC = 0
            EleS(k).ResT = 0
            EleS(k).N0 = 0
        Next

        ' Zeroing the counts without shrinking the arrays makes the old entries invisible to loops
        ' that run from 1 to n.
        nEleC = 0
        nEleNC = 0
        nEleS = 0

        ' Clears values only from 0 to nMC and does not shrink the arrays. Alfa and z are not
        ' touched.
        If AzzeraMC Then
            For l = 0 To DiagrMC.nMC
                DiagrMC.EpsG(l) = 0
                DiagrMC.Curv(l) = 0
                DiagrMC.Mom(l) = 0
                DiagrMC.Beta(l) = 0
                DiagrMC.SigmaSmax(l) = 0
                DiagrMC.Ntrov(l) = 0
                DiagrMC.nIter(l) = 0
            Next
            DiagrMC.nMC = 0
            DiagrMC.ChiMax = 0
            DiagrMC.ChiRottCls = 0
            DiagrMC.ChiSnerv = 0
            DiagrMC.CurvMmax = 0
            DiagrMC.AlfaChiMax = 0
            DiagrMC.MomMax = 0
            DiagrMC.MomRottCls = 0
            DiagrMC.MomSnerv = 0
            DiagrMC.Nass = 0
        End If

    End Sub ' End of subroutine 'AzzeraAnalisi'

    ''' <summary>
    ''' Uses the same step-by-step scan as MomCurvBetaDaAlfa, but with a strict bracket (product
    ''' &lt; 0), no exact cases for 0 and π/2, and no continuity filters. ChiMax is neither reset
    ''' nor tracked, and Beta(i) is not written.
    ''' </summary>
    Sub MomCurvBetaDaAlfa_Vecchio(ByVal nDiagr As Short, ByVal DiagrMC() As DiagrMomCurv, ByVal Beta As Double, ByRef DiagrMC_Beta As DiagrMomCurv)

        Dim k As Short
        Dim i As Integer = -1
        Dim Temp As Single
        Dim Assegnato As Boolean


        ' --- Azzeramento delle caratteristiche del diagramma --------------------

        DiagrMC_Beta.AssAlfa = False                                            'Not from setting Alpha
        DiagrMC_Beta.nMC = 1400000                                              'Random high value, to be changed in the routine if necessary
        DiagrMC_Beta.MomMax = 0
        ReDim DiagrMC_Beta.Curv(DiagrMC_Beta.nMC), DiagrMC_Beta.EpsG(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.Ntrov(DiagrMC_Beta.nMC), DiagrMC_Beta.Mom(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.Alfa(DiagrMC_Beta.nMC), DiagrMC_Beta.Beta(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.nIter(DiagrMC_Beta.nMC), DiagrMC_Beta.z(DiagrMC_Beta.nMC), DiagrMC_Beta.SigmaSmax(DiagrMC_Beta.nMC)

        Do
            i = i + 1
            Assegnato = False
            For k = 1 To nDiagr
                If DiagrMC(k - 1).nMC >= i And DiagrMC(k).nMC >= i Then
                    ' With a strict inequality, a Beta that equals a diagram's Beta(i) exactly is
                    ' not bracketed. If no other pair brackets it, the scan stops at that step.
                    If (DiagrMC(k - 1).Beta(i) - Beta) * (DiagrMC(k).Beta(i) - Beta) < 0 Then
                        Assegnato = True
                        DiagrMC_Beta.nMC = i
                        Temp = (Beta - DiagrMC(k - 1).Beta(i)) / (DiagrMC(k).Beta(i) - DiagrMC(k - 1).Beta(i))
                        DiagrMC_Beta.Curv(i) = DiagrMC(k - 1).Curv(i) + Temp * (DiagrMC(k).Curv(i) - DiagrMC(k - 1).Curv(i))
                        DiagrMC_Beta.EpsG(i) = DiagrMC(k - 1).EpsG(i) + Temp * (DiagrMC(k).EpsG(i) - DiagrMC(k - 1).EpsG(i))
                        DiagrMC_Beta.Ntrov(i) = DiagrMC(k - 1).Ntrov(i) + Temp * (DiagrMC(k).Ntrov(i) - DiagrMC(k - 1).Ntrov(i))
                        DiagrMC_Beta.Mom(i) = DiagrMC(k - 1).Mom(i) + Temp * (DiagrMC(k).Mom(i) - DiagrMC(k - 1).Mom(i))
                        DiagrMC_Beta.Alfa(i) = DiagrMC(k - 1).Alfa(i) + Temp * (DiagrMC(k).Alfa(i) - DiagrMC(k - 1).Alfa(i))
                        DiagrMC_Beta.nIter(i) = DiagrMC(k - 1).nIter(i) + Temp * (DiagrMC(k).nIter(i) - DiagrMC(k - 1).nIter(i))
                        ' Only MomMax and CurvMmax are tracked here.
                        If DiagrMC_Beta.Mom(i) > DiagrMC_Beta.MomMax Then
                            DiagrMC_Beta.MomMax = DiagrMC_Beta.Mom(i)
                            DiagrMC_Beta.CurvMmax = DiagrMC_Beta.Curv(i)
                        End If
                        Exit For
                    End If
                End If
            Next

        Loop While Assegnato

        ' Trims to the last filled step, in the same way as MomCurvBetaDaAlfa.
        ReDim Preserve DiagrMC_Beta.Curv(DiagrMC_Beta.nMC), DiagrMC_Beta.EpsG(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.Ntrov(DiagrMC_Beta.nMC), DiagrMC_Beta.Mom(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.Alfa(DiagrMC_Beta.nMC), DiagrMC_Beta.Beta(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.nIter(DiagrMC_Beta.nMC)

    End Sub ' End of subroutine 'MomCurvBetaDaAlfa_Vecchio'

End Module
