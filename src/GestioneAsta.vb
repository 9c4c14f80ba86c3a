' Builds the force-displacement curve of a member whose section at z = 0 carries moment
' V·Lnetta/1000 under a transverse force V. It steps through the section moment-curvature diagram.
' At each step it shifts the moment along the member by the shear length DeltaZ and gives every
' segment a curvature from its own moment-curvature law, switching to an unloading law once that
' curvature falls below the segment's peak. It then adds the rotation from bar anchorage in the
' joint and integrates curvatures into the tip displacement. The call chain is EseguiAsta, then
' DividiInConci and ForzaSpostamento, which calls CalcolaMChiConci and then CalcolaDFi at every
' step; the EleConcio array and the status code DiagrFS.StatoFin are shared along it, and
' SalvaRisultati_FSpo writes the finished DiagrammaAsta.
Option Explicit On
Imports System.Math
Module GestioneAsta
    ''' <summary>
    ''' Writes only indices 1 to nConci, so EleConcio needs an upper bound of at least nConci;
    ''' element 0 is left for CalcolaDFi as the integration start at z = 0.
    ''' </summary>
    Sub DividiInConci(Asta As DatiAsta, nConci As Integer, ByRef EleConcio() As StrConcio)
        'ogni concio ha la stessa lunghezza, un nconci-esimo della lunghezza dell'asta
        Dim DL As Double = Asta.Lnetta / nConci
        For i = 1 To nConci
            EleConcio(i).DL = DL
            ' z is the segment midpoint measured from z = 0, e.g. Lnetta 1000 and nConci 4 give DL
            ' 250 and z = 125, 375, 625, 875.
            EleConcio(i).z = (i - 0.5) * DL
            ' Clearing the flag makes CurvaScaricoConcio rebuild each segment's unloading law for
            ' this run.
            EleConcio(i).CalcolatoScarico = False
        Next i
    End Sub
    ''' <summary>
    ''' Reads the Tratto and ChiCorr values that CalcolaMChiConci has just set for the same step, so
    ''' the two calls must stay in that order.
    ''' </summary>
    Sub CalcolaDFi(ByVal Chi As Double, ByVal LbEq As Double, ByVal Lp As Double, ByVal Asta As DatiAsta, EleConcio() As StrConcio, ByVal nConci As Integer, Dprec As Double,
                   ByRef D As Double, ByRef FiIni As Double, ByRef FiFin As Double)
        'Calcola, per il passo assegnato
        '   D, *mm*, lo spostamento trasversale dell'asta
        '   FiIni, *RAD*, la Rot sulla sez iniziale dell'asta
        '   FiFin, *RAD*, la Rot sulla sez finale
        '   EleConcio.fiCorr (...), la rot cumulata fino al concio
        '   EleConcio.DCorr (...), lo spostamento cumulato fino al concio
        Dim LungoMolleConc As Single, CortoConc As Single, i As Integer
        For i = 1 To nConci
            ' Zeroing indices 1 to nConci keeps values from the previous step out of the running
            ' sums.
            EleConcio(i).fiCorr = 0
            EleConcio(i).DCorr = 0
        Next i
        ' Integration starts with a rotation equal to the section curvature times the equivalent
        ' anchorage length, and with zero displacement.
        EleConcio(0).fiCorr = Chi * LbEq
        EleConcio(0).DCorr = 0
        'in ogni concio la parte corta ha la curvatura Chi, la parte restante la curvatura ChiCorr
        For i = 1 To nConci
            ' Tratto is the fraction of the segment past DeltaZ, so it splits the segment into a
            ' part with curvature ChiCorr and a part with Chi, e.g. DL 250 and Tratto 0.4 give 100
            ' and 150; both lengths are held as Single.
            LungoMolleConc = EleConcio(i).DL * EleConcio(i).Tratto
            CortoConc = EleConcio(i).DL - LungoMolleConc
            ' The short part is taken first, then the long part, each adding curvature times
            ' length to the rotation.
            EleConcio(i).fiCorr = EleConcio(i - 1).fiCorr + Chi * CortoConc + EleConcio(i).ChiCorr * LungoMolleConc
            ' Each part adds the rotation at its start times its length plus curvature times
            ' length squared over 2, e.g. start rotation 0.001, Chi 1e-5 and 100 mm of short part
            ' add 0.1 + 0.05 = 0.15.
            EleConcio(i).DCorr = EleConcio(i - 1).DCorr + EleConcio(i - 1).fiCorr * CortoConc + Chi * CortoConc ^ 2 / 2 + (EleConcio(i - 1).fiCorr + Chi * CortoConc) * LungoMolleConc +
                                EleConcio(i).ChiCorr * LungoMolleConc ^ 2 / 2
        Next i
        'ora ho calcolato tutte le deformazioni lungo l'asta
        D = EleConcio(nConci).DCorr
        ' FiIni is the chord rotation D/Lnetta, and FiFin subtracts the total rotation accumulated
        ' to the last segment.
        FiIni = D / Asta.Lnetta
        FiFin = FiIni - EleConcio(nConci).fiCorr
    End Sub
    Sub CalcolaDeltaZ(ByVal VEd As Double, ByVal AsuS As Single, ByVal fy As Single, ByVal z As Single,
                        ByRef DeltaZ As Double, ByRef cotTeta As Single)
        'Calcola il DeltaZ, trascinamento del momento dovuto al taglio secondo EC8
        '    VEd, taglio agente
        '    AsuS, rapporto Asw/s
        '    fy, snervamento staffe
        '    z braccio coppia
        '    DeltaZ, distanza trascinamento
        '    cotTeta, cotangente direzione puntoni compressi
        Dim V1 As Single
        ' V1 is the stirrup capacity with cotTeta = 1, scaled by 1/1000.
        V1 = AsuS * z * fy / 1000
        ' With no stirrups cotTeta takes the cap 2.5; otherwise it grows with VEd/V1, and any VEd
        ' up to V1, negative values included, gives 1.
        If V1 = 0 Then
            cotTeta = 2.5
        ElseIf VEd <= V1 Then
            cotTeta = 1
        Else
            ' E.g. V1 = 100 and VEd = 180 give cotTeta 1.8, and z = 450 then gives DeltaZ = 405.
            cotTeta = VEd / V1
            cotTeta = Min(cotTeta, 2.5)
        End If
        ' Since cotTeta stays between 1 and 2.5, DeltaZ stays between 0.5·z and 1.25·z.
        DeltaZ = 0.5 * z * cotTeta
    End Sub
    ''' <summary>
    ''' Runs once per step of the section diagram: shear check, then anchorage, then the moment and
    ''' curvature of every segment. An exit through StatoFin 1, 2 or 12 leaves the segments
    ''' unchanged for this step.
    ''' </summary>
    Sub CalcolaMChiConci(ByVal PassoChi As Single, ByVal InterrompiPerc As Boolean, ByVal PercRiduzMmax As Single,
                         ByVal StopPerCrV As Boolean, ByVal DyMin As Single, ByVal Esatta As Boolean,
                         ByVal TipoSez As String, ByVal SezClsR As SezioneRett, ByVal SezClsG As SezioneGen,
                         ByVal Copriferro As Single,
                         ByVal ArmaturaR As ArmaturaRettangolo, ByVal ArmaturaG As ArmaturaGenerica, ByVal Staffe As DatiStaffe,
                         ByVal Acc As Acciaio, ByVal Cls As Calcestruzzo,
                         ByVal iCurv As Integer, ByVal ChiInc As Double, ByVal Minc As Double, ByVal V As Double, 'valori incrementali
                         ByVal SigmaS As Single, ByVal SigmaS0 As Single, ByVal SforzoNormale As Single, ByVal AlfaGradi As Single,
                         ByVal nConci As Integer,
                         ByRef Asta As DatiAsta,
                         ByRef EleConcio() As StrConcio, ByRef StatoFin As Short, ByRef DeltaZ As Double, ByRef LbEq As Single)
        'StatoFin:  0 procede correttamente
        'StatoFin:  1 Rottura a taglio con interruzione del calcolo
        'StatoFin:  2 Slittamento delle barre nel nodo
        'StatoFin: 10 Rottura a taglio trascurata, il calcolo prosegue
        'StatoFin: 12 barra sfilata dopo che l'asta si è rotta a taglio
        '   DeltaZ, lunghezza di trascinamento del momento dovuta al taglio
        '   Lbeq, lunghezza equivalente dell'ancoraggio delle armature nel nodo
        '       EleConcio.Chi (icurv), la curvatura data al concio
        '       EleConcio.M(icurv), il Momento associato
        '       EleConcio.CurvSez(....), .MomSez(....), le leggi per estrapolare Chi e M associati
        Dim AlfaC As Single, AsStaff As Single, cotTeta As Single
        ' Two stirrup legs of diameter FiStaffe per spacing s give the steel area per unit length.
        AsStaff = PI * Staffe.FiStaffe ^ 2 / 4 * 2 / Staffe.s
        '   Calcola DeltaZ e, indirettamente, cotTeta
        CalcolaDeltaZ(V, AsStaff, Acc.fy, Asta.z, DeltaZ, cotTeta)
        Dim Lnecc As Double, i As Integer
        Dim kd As Single, Lb As Single, LbTot As Single
        Dim DeltaZcorr As Double = DeltaZ
        '   coefficiente alfa_c in funzione della compressione media
        Dim SigcpRel As Single = -Asta.N / Asta.Area * 1000 / Cls.NC.fc
        ' E.g. SigcpRel 0.2 gives 1.2, 0.3 gives 1.25 and 0.8 gives 0.5; tension, zero or values
        ' above 1 give 1.
        If SigcpRel > 0 And SigcpRel <= 0.25 Then
            AlfaC = 1 + SigcpRel
        ElseIf SigcpRel > 0.25 And SigcpRel <= 0.5 Then
            AlfaC = 1.25
        ElseIf SigcpRel > 0.5 And SigcpRel <= 1 Then
            AlfaC = 2.5 * (1 - SigcpRel)
        Else
            AlfaC = 1
        End If
        Dim RhoL As Single, Sigcp As Single
        Dim VRdc As Double
        '''Resistenze a taglio: bielle compresse, staffe e sezione senza armatura a taglio
        Dim VRdmax As Double = AlfaC * 0.5 * Cls.NC.fc * Asta.B * Asta.z * cotTeta / (1 + cotTeta ^ 2) / 1000
        Dim VRds As Double = AsStaff * Asta.z * Acc.fy * cotTeta / 1000 * 1.00001
        ' kd is capped at 2 and RhoL at 0.02, and Sigcp is only capped from above, so tension
        ' makes it negative and lowers VRdc.
        kd = Min(1 + 200 / Asta.d, 2.0F)
        RhoL = Min(Asta.AsTesa / Asta.B / Asta.d, 0.02)
        Sigcp = Min(-Asta.N * 1000 / Asta.Area, 0.2 * Cls.NC.fc)
        VRdc = (Max(0.18 * kd * (100 * RhoL * Cls.NC.fc) ^ (1 / 3), 0.035 * (kd ^ 3 * Cls.NC.fc) ^ 0.5) + 0.15 * Sigcp) * Asta.B * Asta.d / 1000
        ' Failure needs |V| above VRdmax, or above both the stirrup and the concrete resistance.
        If Abs(V) > VRdmax Or Abs(V) > Max(VRds, VRdc) Then
            If StopPerCrV Then
                StatoFin = 1
                Exit Sub
            Else
                ' Adding 10 only to codes 0 to 9 marks the ignored failure once, so later steps do
                ' not add 10 again.
                If (StatoFin >= 0 And StatoFin < 10) Then
                    StatoFin = StatoFin + 10
                End If
            End If
        End If

        '''Lunghezze di ancoraggio delle barre tese
        Lb = Abs(SigmaS) * Asta.fi / (4 * Cls.fb)
        LbTot = Max(SigmaS + SigmaS0, 0.0F) * Asta.fi / (4 * Cls.fb)
        ' Only case 1 checks slip; any CompInNodo other than 1 to 4 leaves LbEq as the caller
        ' passed it.
        Select Case Asta.CompInNodo
            Case 1
                If LbTot > Asta.Lnodo Then
                    'la barra si sfila dal nodo
                    If StatoFin = 0 Then
                        StatoFin = 2
                        Exit Sub
                    End If
                    StatoFin = 12
                    Exit Sub
                End If
                If Lb <= Asta.Lnodo Then
                    LbEq = 0.5 * Lb
                Else
                    ' Beyond the joint length the equivalent length grows more slowly. It meets
                    ' 0.5*Lb at Lb = Lnodo, so the two branches join. Example:
                    ' Lnodo=300, Lb=600 gives 300*(1-0.25) = 225 mm.
                    LbEq = Asta.Lnodo * (1 - Asta.Lnodo / (2 * Lb))
                End If
            Case 2, 3
                If Lb <= Asta.Lnodo Then
                    LbEq = 0.5 * Lb
                Else
                    ' Same formula as case 1, without the slip check.
                    LbEq = Asta.Lnodo * (1 - Asta.Lnodo / (2 * Lb))
                End If
            Case 4
                If Lb <= Asta.Lnodo Then
                    LbEq = 0.5 * Lb
                Else
                    ' Case 4 caps LbEq at half the joint length instead of letting it grow.
                    LbEq = 0.5 * Asta.Lnodo
                End If
        End Select
        ' A segment is fully inside DeltaZ, fully beyond it, or straddles it, judged from its two
        ' ends z ± DL/2.
        For i = 1 To nConci
            If ((EleConcio(i).z + EleConcio(i).DL / 2) <= DeltaZcorr) Then
                'concio interamente entro la distanza di trascinamento
                EleConcio(i).MCorr = Minc
                EleConcio(i).Tratto = 0
            ElseIf ((EleConcio(i).z - EleConcio(i).DL / 2) >= DeltaZcorr) Then
                'concio interamente oltre la distanza di trascinamento
                EleConcio(i).MCorr = V * (Asta.Lnetta - EleConcio(i).z + DeltaZ) / 1000
                EleConcio(i).Tratto = 1
            Else
                'concio a cavallo della distanza di trascinamento
                Lnecc = EleConcio(i).z + EleConcio(i).DL / 2 - DeltaZcorr
                EleConcio(i).MCorr = V * (Asta.Lnetta - (EleConcio(i).z + EleConcio(i).DL / 2 - Lnecc / 2) + DeltaZ) / 1000
                EleConcio(i).Tratto = Lnecc / EleConcio(i).DL
            End If
            ' Segments wholly inside DeltaZ follow the section curvature directly.
            If (EleConcio(i).Tratto = 0) Then
                'Chi incrementale
                EleConcio(i).ChiCorr = ChiInc
            Else
                'Chi ricavata dal diagramma momento-curvatura del concio
                EleConcio(i).ChiCorr = ValChi(EleConcio(i).MCorr, EleConcio(i).CurvSez, EleConcio(i).MomSez)
                ' A curvature below the recorded peak means the segment is unloading, so its law
                ' is swapped once for the unloading curve and read again.
                If EleConcio(i).ChiCorr < EleConcio(i).ChiMax And Not EleConcio(i).CalcolatoScarico Then
                    CurvaScaricoConcio(PassoChi, InterrompiPerc, PercRiduzMmax, DyMin, Esatta, TipoSez, SezClsR, SezClsG, Copriferro,
                                       ArmaturaR, ArmaturaG, Acc, Cls, SforzoNormale, AlfaGradi, EleConcio(i))
                    'calcolo la legge MomChi(Chi), se già non lo avevo calcolato
                    EleConcio(i).ChiCorr = ValChi(EleConcio(i).MCorr, EleConcio(i).CurvSez, EleConcio(i).MomSez)
                End If
            End If
            ' Stores the step's values at index iCurv, which ForzaSpostamento sizes to nPassi.
            EleConcio(i).M(iCurv) = EleConcio(i).MCorr ' il momento corrente
            EleConcio(i).Chi(iCurv) = EleConcio(i).ChiCorr 'la Chi corrente
            ' ChiMax, iChiMax and Mmax track the peak that later triggers the unloading law.
            If EleConcio(i).Chi(iCurv) > EleConcio(i).ChiMax Then
                EleConcio(i).iChiMax = iCurv
                EleConcio(i).ChiMax = EleConcio(i).ChiCorr
                EleConcio(i).Mmax = EleConcio(i).MCorr
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Replaces the segment's MomSez and CurvSez with an unloading law built from a new
    ''' moment-curvature run up to the segment's ChiMax; it runs at most once per segment while
    ''' CalcolatoScarico stays true.
    ''' </summary>
    Sub CurvaScaricoConcio(ByVal PassoChi As Single, ByVal InterrompiPerc As Boolean, ByVal PercRiduzMmax As Single, ByVal DyMin As Single,
                              ByVal Esatta As Boolean, ByVal TipoSez As String,
                              ByVal SezClsR As SezioneRett, ByVal SezClsG As SezioneGen, ByVal Copriferro As Single,
                              ByVal ArmaturaR As ArmaturaRettangolo, ByVal ArmaturaG As ArmaturaGenerica, ByVal Acc As Acciaio, ByVal Cls As Calcestruzzo,
                              ByVal SforzoNormale As Single, ByVal AlfaGradi As Single,
                              ByRef EleConcio As StrConcio)
        'legge momento-curvatura di scarico per il concio
        If EleConcio.CalcolatoScarico Then Exit Sub
        Dim DiagrSez As DiagrammaSezione
        Dim EleC() As Elemento, EleNC() As Elemento, EleS() As Elemento
        Dim nPunti As Integer, nEleC As Integer, nEleNC As Integer, nEleS As Integer
        Dim SezC As SezioneGen, SezNC As SezioneGen
        ' One-element arrays are created before PreparaGeometria fills them.
        SezNC.xP = New Single(0) {}
        SezNC.yP = New Single(0) {}
        SezC.xP = New Single(0) {}
        SezC.yP = New Single(0) {}
        EleC = New Elemento(0) {}
        EleNC = New Elemento(0) {}
        EleS = New Elemento(0) {}
        'preparazione della geometria
        PreparaGeometria(TipoSez, SezClsR, SezClsG, Copriferro, ArmaturaR, ArmaturaG,
                         AlfaGradi, DyMin, Esatta, SezNC, SezC, nEleNC, EleNC, nEleC, EleC, nEleS, EleS)
        ' The diagram starts with single-element arrays; DiagrSez.nMC then gives the last index of
        ' the filled diagram read below.
        DiagrSez.nMC = 0
        ReDim DiagrSez.Curv(DiagrSez.nMC)
        ReDim DiagrSez.EpsG(DiagrSez.nMC)
        ReDim DiagrSez.Ntrov(DiagrSez.nMC)
        ReDim DiagrSez.Mom(DiagrSez.nMC)
        ReDim DiagrSez.MomX(DiagrSez.nMC)
        ReDim DiagrSez.MomY(DiagrSez.nMC)
        ReDim DiagrSez.Alfa(DiagrSez.nMC)
        ReDim DiagrSez.Beta(DiagrSez.nMC)
        ReDim DiagrSez.nIter(DiagrSez.nMC)
        ReDim DiagrSez.z(DiagrSez.nMC)
        ReDim DiagrSez.SigmaSmax(DiagrSez.nMC)
        DiagrSez.AssAlfa = True
        DiagrSez.Nass = SforzoNormale
        ' The run keeps SforzoNormale fixed through Nass and the angle through AssAlfa, and stops
        ' at the segment's ChiMax.
        MomentoCurvatura(PassoChi, 1, EleConcio.ChiMax, InterrompiPerc, PercRiduzMmax, SforzoNormale, AlfaGradi,
                       Cls, Acc, SezC, SezNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, DiagrSez)
        ' Point 0 is left at zero moment and curvature by the ReDim, so every law starts at the
        ' origin.
        nPunti = 0
        ReDim EleConcio.MomSez(nPunti)
        ReDim EleConcio.CurvSez(nPunti)
        ' Walks the diagram from its last point back to the first, skipping negative moments, so
        ' the kept points form a law of increasing curvature.
        For i = 0 To DiagrSez.nMC
            If DiagrSez.Mom(DiagrSez.nMC - i) >= 0 Then
                'entro con tutti i valori di momento postivo
                'appena la curvatura scende rispetto al valore precedente mi arresto
                If DiagrSez.Curv(DiagrSez.nMC - i) < EleConcio.CurvSez(nPunti) Then
                    Exit For
                End If
                nPunti = nPunti + 1
                ReDim Preserve EleConcio.MomSez(nPunti)
                ReDim Preserve EleConcio.CurvSez(nPunti)
                EleConcio.CurvSez(nPunti) = DiagrSez.Curv(DiagrSez.nMC - i)
                EleConcio.MomSez(nPunti) = DiagrSez.Mom(DiagrSez.nMC - i)
            End If
        Next i
        EleConcio.CalcolatoScarico = True
    End Sub
    ''' <summary>
    ''' Checks that the section diagram starts at zero curvature with a rising moment, cuts it to
    ''' its usable part, then computes force, deflection and rotations for each kept step.
    ''' </summary>
    Sub ForzaSpostamento(ByVal PassoChi As Single, ByVal InterrompiPerc As Boolean, ByVal PercRiduzMmax As Single, ByVal StopPerCrV As Boolean, ByVal DyMin As Single,
                         ByVal Esatta As Boolean, ByVal TipoSez As String, ByVal SezClsR As SezioneRett, ByVal SezClsG As SezioneGen,
        ByVal Copriferro As Single, ByVal ArmaturaR As ArmaturaRettangolo, ByVal ArmaturaG As ArmaturaGenerica,
            ByVal Staffe As DatiStaffe, ByVal Acc As Acciaio, ByVal Cls As Calcestruzzo, ByVal SforzoNormale As Single, ByVal AlfaGradi As Single,
                         ByVal nConci As Integer,
                         ByVal Asta As DatiAsta,
                         ByVal nMC As Integer, ByVal Curv() As Double, ByVal Mom() As Double, ByVal SigmaSmax() As Single, ByVal SigmaS0 As Single,
                         ByRef EleConcio() As StrConcio, ByRef DiagrFS As DiagrammaAsta)
        'StatoFin: 0 procede correttamente
        'StatoFin: 1 Rottura a taglio con interruzione del calcolo
        'StatoFin: 2 Slittamento delle barre nel nodo
        'StatoFin:-1 Curv iniziale diversa da zero
        'StatoFin:-2 Curvatura del secondo punto minore di zero
        'StatoFin:-3 Momento del secondo punto più basso di quello iniziale
        DiagrFS.StatoFin = 0
        ' Each check exits with a negative code before any array is resized.
        If Curv(0) <> 0 Then
            DiagrFS.StatoFin = -1
            Exit Sub
        End If
        If Curv(1) < 0 Then
            DiagrFS.StatoFin = -2
            Exit Sub
        End If
        If Mom(1) < Mom(0) Then
            DiagrFS.StatoFin = -3
            Exit Sub
        End If
        Dim Chi As Double, CurvaMax As Boolean = True, DeltaPrec As Double
        Dim k As Integer, i As Integer
        Dim MomCorr As Double, MomMax As Boolean, nPassi As Integer = nMC
        Dim SigmaSCorr As Single, ForzaCorr As Double
        ' Curvature may rise and then fall, but the part ends just before it rises again, e.g.
        ' Curv 0, 1, 2, 3, 2.5, 2.8 gives nPassi 4.
        For k = 1 To nMC
            '   scrutina il diagramma sez alla ricerca del tratto utile
            If CurvaMax And Curv(k) < Curv(k - 1) Then
                'la curvatura comincia a diminuire
                CurvaMax = False
            ElseIf (Not CurvaMax) And Curv(k) > Curv(k - 1) Then
                'la curvatura torna a crescere: il tratto utile finisce qui
                nPassi = k - 1
                Exit For
            End If
            ' This check also runs on the step where the curvature first falls.
            If Mom(k) < Mom(0) Then
                'il momento scende sotto quello iniziale: fine dello scrutinio
                nPassi = k - 1
                Exit For
            End If
        Next k
        ReDim DiagrFS.Mestr(nPassi), DiagrFS.Forza(nPassi), DiagrFS.Delta(nPassi), DiagrFS.FiIni(nPassi),
            DiagrFS.FiFin(nPassi), DiagrFS.LbEq(nPassi), DiagrFS.DeltaZ(nPassi)
        ' Each segment starts with the section diagram as its law until CurvaScaricoConcio
        ' replaces it.
        For i = 1 To nConci
            ReDim EleConcio(i).M(nPassi), EleConcio(i).Chi(nPassi), EleConcio(i).fi(nPassi), EleConcio(i).D(nPassi),
                EleConcio(i).MomSez(nPassi), EleConcio(i).CurvSez(nPassi)
            For k = 0 To nPassi
                EleConcio(i).MomSez(k) = Mom(k)
                EleConcio(i).CurvSez(k) = Curv(k)
            Next k
        Next i
        CurvaMax = True
        MomMax = True
        For k = 0 To nPassi
            '   Curva nel diagramma
            Chi = Curv(k)
            MomCorr = Mom(k)
            SigmaSCorr = SigmaSmax(k)
            '   Forza
            ForzaCorr = MomCorr / (Asta.Lnetta / 1000)
            If k > 0 Then
                If CurvaMax And Curv(k) < Curv(k - 1) Then
                    CurvaMax = False
                End If
                If MomMax And Mom(k) < Mom(k - 1) Then
                    MomMax = False
                End If
            End If
            ' DeltaZ(k) and LbEq(k) are filled here and then fed to CalcolaDFi, which relies on
            ' this call's segment state.
            CalcolaMChiConci(PassoChi, InterrompiPerc, PercRiduzMmax, StopPerCrV, DyMin, Esatta, TipoSez, SezClsR, SezClsG,
                             Copriferro, ArmaturaR, ArmaturaG, Staffe,
                             Acc, Cls, k, Chi, MomCorr, ForzaCorr, SigmaSCorr, SigmaS0, SforzoNormale, AlfaGradi, nConci, Asta,
                             EleConcio, DiagrFS.StatoFin, DiagrFS.DeltaZ(k), DiagrFS.LbEq(k))
            ' A stop drops step k and keeps k steps (indices 0 to k−1); code 10 does not stop the
            ' loop.
            If DiagrFS.StatoFin = 1 Or DiagrFS.StatoFin = 2 Or DiagrFS.StatoFin = 12 Then
                nPassi = k - 1
                Exit For
            End If
            '   Memorizza la deflessione del passo precedente
            If k = 0 Then
                DeltaPrec = 0
            Else
                DeltaPrec = DiagrFS.Delta(k - 1)
            End If
            '   Calcola la deflessione corrente
            CalcolaDFi(Chi, DiagrFS.LbEq(k), DiagrFS.DeltaZ(k), Asta, EleConcio, nConci, DeltaPrec,
                       DiagrFS.Delta(k), DiagrFS.FiIni(k), DiagrFS.FiFin(k))
            DiagrFS.Mestr(k) = ForzaCorr * Asta.Lnetta / 1000
            DiagrFS.Forza(k) = ForzaCorr
        Next k
        ' nCopAsta is the last kept index, and the ReDim Preserve cuts every output array to it.
        DiagrFS.nCopAsta = nPassi
        ReDim Preserve DiagrFS.Mestr(nPassi), DiagrFS.Forza(nPassi), DiagrFS.Delta(nPassi), DiagrFS.FiIni(nPassi),
            DiagrFS.FiFin(nPassi), DiagrFS.LbEq(nPassi), DiagrFS.DeltaZ(nPassi)
    End Sub
    ''' <summary>
    ''' Sets the member's width, height, area, axial force, tension steel, depth and lever arm from
    ''' the section, then builds the force-displacement diagram and the theoretical stiffnesses.
    ''' </summary>
    Sub EseguiAsta(ByVal PassoChi As Single, ByVal InterrompiPerc As Boolean, ByVal PercRiduzMmax As Single, ByVal StopPerCrV As Boolean, ByVal SegnalaRott As Boolean,
                   ByVal DyMin As Single, ByVal Esatta As Boolean,
                   ByVal TipoSez As String, ByVal SezClsR As SezioneRett, ByVal SezClsG As SezioneGen, ByVal Copriferro As Single,
                   ByVal ArmaturaR As ArmaturaRettangolo, ByVal ArmaturaG As ArmaturaGenerica,
                   ByVal Staffe As DatiStaffe, ByVal Acc As Acciaio, ByVal Cls As Calcestruzzo,
                   ByVal SezNC As SezioneGen, ByVal nEleS As Integer, ByVal EleS() As Elemento, ByVal SforzoNormale As Single, ByVal AlfaGradi As Single,
                   ByVal DiagrMC_car As DiagrammaSezione,
                   ByVal nConci As Integer, ByRef Asta As DatiAsta,
                   ByRef DiagrFS As DiagrammaAsta)
        'Trova il diagramma Forza Spostamento dell'asta
        'DiagrFS.StatoFin = 0 procede correttamente
        'DiagrFS.StatoFin = 1 Rottura a taglio con interruzione del calcolo
        'DiagrFS.StatoFin = 2 Slittamento delle barre nel nodo
        'DiagrFS.StatoFin < 0 Errore non previsto in calcolo
        Dim EleConcio() As StrConcio
        ' Indices 0 to nConci; DividiInConci fills 1 to nConci.
        ReDim EleConcio(nConci)
        Call DividiInConci(Asta, nConci, EleConcio)
        DiagrFS.StatoFin = 0
        Asta.B = SezNC.Prop.Larghezza
        Asta.H = SezNC.Prop.Altezza
        Asta.Area = SezNC.Prop.Area
        Asta.N = SforzoNormale
        '   Valuta altezza utile asta e fi traz
        Dim iDisp As Integer, nAsTesa As Integer, SumAy As Single
        nAsTesa = 0
        SumAy = 0
        Asta.AsTesa = 0
        ' A bar counts as tension steel when its centroid lies in the top quarter of the height,
        ' from yMax − H/4 up.
        For iDisp = 1 To nEleS
            If EleS(iDisp).yG >= SezNC.yMax - Asta.H / 4 Then
                '   Barra tesa
                nAsTesa = nAsTesa + 1
                Asta.AsTesa = Asta.AsTesa + EleS(iDisp).A
                SumAy = SumAy + EleS(iDisp).A * EleS(iDisp).yG
            End If
        Next iDisp
        ' fi is the diameter of one average bar, e.g. 3 bars with 603 mm² total give 201 each and
        ' about 16.
        Asta.fi = (4 * Asta.AsTesa / nAsTesa / PI) ^ 0.5
        ' d runs from yMin to the area-weighted centroid of the tension bars.
        Asta.d = SumAy / Asta.AsTesa - SezNC.yMin
        ' The lever arm is taken as 0.9·d.
        Asta.z = 0.9 * Asta.d
        ForzaSpostamento(PassoChi, InterrompiPerc, PercRiduzMmax, StopPerCrV, DyMin, Esatta, TipoSez, SezClsR, SezClsG,
                         Copriferro, ArmaturaR, ArmaturaG, Staffe, Acc, Cls, SforzoNormale, AlfaGradi, nConci, Asta,
                         DiagrMC_car.nMC, DiagrMC_car.Curv, DiagrMC_car.Mom, DiagrMC_car.SigmaSmax, DiagrMC_car.SigmaS0, EleConcio, DiagrFS)

        '   Calcola rigidezze teoriche
        DiagrFS.RigidTeoFS = 3 * Cls.Ec * SezNC.Prop.InerzX / Asta.Lnetta ^ 3 / 1000
        ' Alongside the tip stiffness 3·Ec·I/L³ above, this gives 3·Ec·I/L, divided by 1000²
        ' rather than 1000.
        DiagrFS.RigidTeoMR = 3 * Cls.Ec * SezNC.Prop.InerzX / Asta.Lnetta / 1000 ^ 2
        ' Messages appear only when SegnalaRott is set; the negative-code check below always runs.
        If SegnalaRott Then
            If DiagrFS.StatoFin = 1 Then
                MsgBox("L'asta si è rotta a taglio")
            ElseIf DiagrFS.StatoFin = 2 Then
                MsgBox("La barra si è sfilata")
            ElseIf DiagrFS.StatoFin = 10 Then
                MsgBox("L'asta si è rotta a taglio, ma il calcolo non è stato interrotto")
            ElseIf DiagrFS.StatoFin = 12 Then
                MsgBox("L'asta si è rotta a taglio, il calcolo non è stato interrotto, ma poi la barra si è sfilata")
            End If
        End If
        If DiagrFS.StatoFin < 0 Then
            MsgBox("Errore non previsto in EseguiAsta")
            Debugger.Break()
        End If
    End Sub
    ''' <summary>
    ''' Writes the input data, the final point of the equivalent bilinear, the status label and one
    ''' row per kept step, then saves to DiagOut.
    ''' </summary>
    Sub SalvaRisultati_FSpo(ByVal DiagOut As String,
            ByVal ParImpo As ParametriImpostazione, ByVal DiagrFS As DiagrammaAsta)
        Dim Ris As Testo, riga1 As String
        Dim noriga As Integer
        Dim pt As Bilatera
        ReDim Ris.a(0), pt.X1(0), pt.Y1(0), pt.X2(0), pt.Y2(0), pt.RappRig(0)
        ' The first pass only counts the input lines; noriga = NumRighe + 6 is then the line
        ' number of the first output line.
        ResetTesto(Ris)
        ScriviDettaglioDati(Ris)
        noriga = Ris.NumRighe + 6
        ResetTesto(Ris)
        AggiungiRiga(Ris, "---------------- --------------- --------------- --------------- " +
                     "--------------- --------------- --------------- --------------- ---------------")
        AggiungiRiga(Ris, "' se non si è interessati ai dati di input, " +
                     "iniziare ad importare dalla riga" & Str(noriga))
        AggiungiRiga(Ris, "---------------- --------------- --------------- --------------- " +
                     "--------------- --------------- --------------- --------------- ---------------")
        AggiungiRiga(Ris, "' Dati di input")
        ScriviDettaglioDati(Ris)
        AggiungiRiga(Ris, "---------------- --------------- --------------- " +
                     "--------------- --------------- --------------- --------------- --------------- ---------------")
        AggiungiRiga(Ris, "Output:    punti  della bilatera  equivalente")
        ' Bilineare fits the equivalent bilinear to Delta and Forza and returns nBil along with
        ' the point arrays.
        Bilineare(ParImpo.ParYint, ParImpo.ParK2,
                  ParImpo.ParY2, DiagrFS.nCopAsta,
                  DiagrFS.Delta, DiagrFS.Forza, DiagrFS.RigidTeoFS, DiagrFS.StatoFin,
                  pt.nBil, pt.X1, pt.Y1, pt.X2, pt.Y2, pt.RappRig, pt.StatoFin)
        'Scrive
        AggiungiRiga(Ris, "         P1 Delt          P1 For         P2 Delt          P2 For" +
                     "                           stato")
        AggiungiRiga(Ris, "              mm              kN              mm              kN" +
                     "                          finale")
        ' Only point nBil of the bilinear is printed.
        riga1 = FormatPlus("    ########.###      ######.###    ########.###      ######.###",
                            pt.X1(pt.nBil), pt.Y1(pt.nBil), pt.X2(pt.nBil), pt.Y2(pt.nBil), "", "", "", "")
        ' Codes not listed here add no label.
        Select Case DiagrFS.StatoFin
            Case 0
                riga1 += "                       0=integro"
            Case 1
                riga1 += "              1=rottura a taglio"
            Case 2
                riga1 += "                 2=barra sfilata"
            Case 10
                riga1 += "       10=rott.taglio trascurata"
            Case 12
                riga1 += "  12=barra sfil. dopo rott.V tr."
            Case Is < 0
                riga1 += "                          errore"
        End Select
        AggiungiRiga(Ris, riga1)
        AggiungiRiga(Ris, "")
        AggiungiRiga(Ris, "Output:                   forza-spostamento     ")
        AggiungiRiga(Ris, "         Spostam           Forza          RotIni         " +
                     "Momento          RotFin          DeltaZ           Lb,eq     rapp.rigid.")
        AggiungiRiga(Ris, "            [mm]            [kN]           [rad]      " +
                     "     [kNm]           [rad]            [mm]            [mm]")
        ' One row per kept step, since Forza was trimmed to nCopAsta + 1 entries.
        For noriga = 0 To DiagrFS.Forza.Length - 1
            riga1 = FormatPlus("        ####.###        ####.###       ##.######       #####.###     " +
                               "####.######        ####.###        ####.###",
                               DiagrFS.Delta(noriga), DiagrFS.Forza(noriga), DiagrFS.FiIni(noriga),
                               DiagrFS.Mestr(noriga), DiagrFS.FiFin(noriga), DiagrFS.DeltaZ(noriga),
                               DiagrFS.LbEq(noriga), "")
            ' The stiffness ratio column appears only on rows up to nBil.
            If noriga <= pt.nBil Then
                riga1 += FormatPlus("      ######.###", pt.RappRig(noriga), "", "", "", "", "", "", "")
            End If
            AggiungiRiga(Ris, riga1)
        Next noriga
        SalvaOutput(Ris, DiagOut)
    End Sub
    ''' <summary>
    ''' Finds the first interval of Mom that brackets M and interpolates between its ends, e.g. Mom
    ''' 0, 50, 80 with Curv 0, 1e-5, 4e-5 gives 2.5e-5 for M = 65.
    ''' </summary>
    Function ValChi(ByVal M As Double, ByVal Curv() As Double, ByVal Mom() As Double) As Object
        'Interpola linearmente nel diagramma Mom-Curv la Chi corrispondente al momento M assegnato
        Dim iDispX As Integer
        Dim iFor As Integer
        ValChi = 0
        ' Moments at or below the first point give zero curvature.
        If M <= Mom(0) Then Exit Function
        iFor = Mom.Length - 1
        For iDispX = 1 To iFor
            If M >= Mom(iDispX - 1) And M <= Mom(iDispX) Then
                ValChi = ValInterpol(Mom(iDispX - 1), Curv(iDispX - 1),
                                     Mom(iDispX), Curv(iDispX), M)
                Exit Function
            End If
        Next iDispX
        ' Moments above the last point take the last curvature; a moment not bracketed and not
        ' above the last point returns 0.
        If M > Mom(iFor) Then
            ValChi = Curv(iFor)
        End If
    End Function
End Module
