Imports System.Math

Module MomCurv

    ''' <summary>
    ''' Equivalent bilinear of a moment-curvature diagram. Fitting works on positive values: the
    ''' curvature sign and the moment offset Y(0) are removed first and restored after. Gives
    ''' one bilinear per prefix of the usable curve (indices 1 to nPunCons), and the last one
    ''' covers the whole curve.
    ''' </summary>
    Sub Bilineare(ByVal ParYint As Single, ByVal ParK2 As Single, ByVal ParY2 As Single, ByVal nPun As Integer, _
                ByVal X() As Double, ByVal Y() As Double, ByVal RigidTeo As Single, _
                ByRef Stato_SezAsta As Single, ByRef nPunCons As Integer, ByRef X1() As Double, ByRef Y1() As Double, _
                ByRef X2() As Double, ByRef Y2() As Double, ByRef RappRig() As Single, ByRef StatoFin As Single)
        'Ritorna nPunCons, i punti della bilatera equivalente e i rapporti di rigidezza

        Dim i As Integer
        Dim ii As Short
        Dim Segno As Single
        Dim Xp(0), Yp(0) As Double

        ii = 0

        ' The sign comes from the first step; X(1) = X(0) is treated as negative.
        If X(1) > X(0) Then Segno = 1 Else Segno = -1

        Call Bilineare_prepara(nPun, X, Y, nPunCons, Xp, Yp)

        ReDim X1(nPunCons), Y1(nPunCons), X2(nPunCons), Y2(nPunCons), RappRig(nPunCons)

        Call Bilineare_valori(ParYint, ParK2, ParY2, nPunCons, Xp, Yp, X1, Y1, X2, Y2)

        'riporto la curvatura e il momento ai valori reali
        If Segno = -1 Or Y(0) <> 0 Then
            For i = 1 To nPunCons
                X1(i) = X1(i) * Segno
                Y1(i) = Y1(i) * Segno + Y(0)
                X2(i) = X2(i) * Segno
                Y2(i) = Y2(i) * Segno + Y(0)
            Next
        End If

        'rapporti di rigidezza
        For i = 1 To nPunCons
            ' Secant stiffness of the first branch over RigidTeo; e.g. Y1 - Y(0) = 120 kNm at
            ' X1 = 4e-6 1/mm is 3e7, which against RigidTeo = 6e7 gives 0.5.
            RappRig(i) = (Y1(i) - Y(0)) / X1(i) / (RigidTeo)
        Next
        ' Index 0 copies index 1 so the report has a ratio for its first row.
        RappRig(0) = RappRig(1)

        StatoFin = Stato_SezAsta

    End Sub

    ''' <summary>
    ''' Cuts the diagram at its largest curvature before it turns back, so a cyclic diagram is
    ''' fitted on its first loading branch only. Also makes curvature and moment positive,
    ''' measured from Y(0).
    ''' </summary>
    Sub Bilineare_prepara(ByVal nPun As Integer, ByVal X() As Double, ByVal Y() As Double, _
                        ByRef nPunCons As Integer, ByRef Xp() As Double, ByRef Yp() As Double)

        Dim ii, jj As Integer
        Dim ChiAssolutaP, ChiAssolutaMax As Double
        Dim Segno As Single

        If X(1) > X(0) Then Segno = 1 Else Segno = -1

        ChiAssolutaMax = 0
        jj = 0
        nPunCons = nPun
        For ii = 1 To nPun
            ChiAssolutaP = X(ii) * Segno
            ' ChiAssolutaMax holds the largest signed curvature so far, and jj its index.
            If ChiAssolutaP > ChiAssolutaMax Then
                ChiAssolutaMax = ChiAssolutaP
                jj = ii
            End If
            ' A drop below 90% of that curvature marks a reversal; e.g. curvatures 0, 1, 2, 3,
            ' 2.5 stop at index 3 because 2.5 < 2.7.
            If ChiAssolutaP < 0.9 * ChiAssolutaMax Then
                nPunCons = jj
                Exit For
            End If
        Next

        ' A smaller final drop (0, 1, 2, 3, 2.8) leaves nPunCons = nPun; this cuts it back to
        ' the peak index as well.
        If X(nPunCons) * Segno < ChiAssolutaMax Then
            nPunCons = jj
        End If

        ReDim Xp(nPunCons), Yp(nPunCons)

        For ii = 0 To nPunCons
            Xp(ii) = X(ii) * Segno
            Yp(ii) = (Y(ii) - Y(0)) * Segno
        Next

    End Sub

    ''' <summary>
    ''' For every prefix 0..iSec, fits a bilinear with the same area under it as the curve.
    ''' Exactly two of ParYint, ParK2 and ParY2 must lie in [0,1]. ParYint in range selects the
    ''' anchor search; otherwise ParK2 is the second-branch slope and the first slope comes in
    ''' closed form. Input that is not admissible gives nPun = 0 back to the caller.
    ''' </summary>
    Sub Bilineare_valori(ByVal ParYint As Single, ByVal ParK2 As Single, ByVal ParY2 As Single, _
                        ByRef nPun As Integer, ByVal X() As Double, ByVal Y() As Double, _
                        ByRef X1() As Double, ByRef Y1() As Double, ByRef X2() As Double, ByRef Y2() As Double)

        Dim MomAreaBilPrec, MomArea, MomAreaBil As Double
        Dim iSec, ii As Integer
        Dim r, Kult As Double
        Dim ParOK As Short = 0
        Dim ChiAtt, MomAtt As Double
        Dim sMaxCalc(nPun), YAtt(nPun) As Double  'sMaxCalc(ii) = max(Y(0)..Y(ii))

        ' The input must start at the origin and rise in both curvature and moment, which
        ' Bilineare_prepara's shift and sign provide.
        If X(1) < X(0) Or Y(1) < Y(0) Or Y(0) <> 0 Then 'valori non ammissibili
            nPun = 0
            Exit Sub
        End If

        If ParYint >= 0 And ParYint <= 1 Then ParOK = ParOK + 1
        If ParK2 >= 0 And ParK2 <= 1 Then ParOK = ParOK + 1
        If ParY2 >= 0 And ParY2 <= 1 Then ParOK = ParOK + 1

        If ParOK <> 2 Then
            nPun = 0
            Exit Sub
        End If

        sMaxCalc(0) = 0
        For iSec = 1 To nPun
            X2(iSec) = X(iSec)
            sMaxCalc(iSec) = Max(Y(iSec), sMaxCalc(iSec - 1))
            YAtt(iSec) = Y(iSec)
        Next

        MomArea = 0
        For iSec = 1 To nPun
            ' Trapezoidal area under the curve up to iSec.
            MomArea = MomArea + (Y(iSec) + Y(iSec - 1)) * (X(iSec) - X(iSec - 1)) / 2

            If ParYint >= 0 And ParYint <= 1 Then

                MomAreaBilPrec = 0
                ' Walks the curve points until the bilinear built through point ii reaches the
                ' curve's area, then interpolates the anchor (ChiAtt, MomAtt) between ii-1 and
                ' ii.
                For ii = 1 To iSec
                    ' The first branch is the secant through the point, extended to X1 =
                    ' X(ii)/ParYint but not past X2; e.g. ParYint = 0.75 and X(ii) = 0.003
                    ' give X1 = 0.004 and Y1 = Y(ii)*4/3.
                    X1(iSec) = Min(X(ii) / ParYint, X2(iSec))
                    Y1(iSec) = Y(ii) * X1(iSec) / X(ii)
                    If ParK2 >= 0 And ParK2 <= 1 Then
                        Y2(iSec) = Y1(iSec) + (X2(iSec) - X1(iSec)) * ParK2
                    ElseIf ParY2 >= 0 And ParY2 <= 1 Then
                        ' Y2 mixes the largest moment so far and the current moment, with
                        ' weight ParY2 on the largest.
                        Y2(iSec) = ParY2 * sMaxCalc(iSec) + (1 - ParY2) * YAtt(iSec)
                    End If
                    ' Bilinear area: the triangle under the first branch plus the trapezoid
                    ' under the second.
                    MomAreaBil = X1(iSec) * Y1(iSec) / 2 + (Y1(iSec) + Y2(iSec)) * (X2(iSec) - X1(iSec)) / 2
                    If MomAreaBil >= MomArea And MomAreaBilPrec < MomArea Then
                        ChiAtt = ValInterpol(MomAreaBilPrec, X(ii - 1), MomAreaBil, X(ii), MomArea)
                        MomAtt = ValInterpol(MomAreaBilPrec, Y(ii - 1), MomAreaBil, Y(ii), MomArea)
                        Exit For
                    End If
                    MomAreaBilPrec = MomAreaBil
                Next

                ' If no ii crossed the area, ChiAtt and MomAtt keep their values from the
                ' previous iSec.
                r = MomAtt / ChiAtt
                X1(iSec) = Min(ChiAtt / ParYint, X2(iSec))
                Y1(iSec) = MomAtt * X1(iSec) / ChiAtt
                If ParK2 >= 0 And ParK2 <= 1 Then
                    Y2(iSec) = Y1(iSec) + (X2(iSec) - X1(iSec)) * ParK2
                ElseIf ParY2 >= 0 And ParY2 <= 1 Then
                    Y2(iSec) = ParY2 * sMaxCalc(iSec) + (1 - ParY2) * YAtt(iSec)
                End If

            Else

                Kult = ParK2
                Y2(iSec) = ParY2 * sMaxCalc(iSec) + (1 - ParY2) * YAtt(iSec)
                ' Closed form of the equal-area condition with end point (X2, Y2) and second
                ' slope Kult: r is the first-branch stiffness, and X1 is where the two
                ' branches meet.
                r = (MomArea * Kult - Y2(iSec) ^ 2 / 2) / (MomArea - X2(iSec) * Y2(iSec) - Kult * X2(iSec) ^ 2 / 2)
                X1(iSec) = (Y2(iSec) - Kult * X2(iSec)) / (r - Kult)
                Y1(iSec) = r * X1(iSec)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Largest curvature compatible with N (kN, compression negative), found by bisection in
    ''' one of three regimes: steel at EpsSU, a blend of steel rupture and concrete crushing, or
    ''' compressed concrete. The element arrays are shared, so their trial fields are
    ''' overwritten.
    ''' </summary>
    Sub CalcolaChiMax(ByVal ySupNC As Single, ByVal ySupC As Single, ByVal ySupS As Single, _
                    ByVal yInfNC As Single, ByVal yInfC As Single, ByVal yInfS As Single, _
                    ByVal N As Single, ByVal Cls As Definizioni.Calcestruzzo, ByVal Acc As Definizioni.Acciaio, _
                    ByVal PropNC As Definizioni.ProprSez, _
                    ByVal nEleC As Integer, ByVal EleC() As Definizioni.Elemento, _
                    ByVal nEleNC As Integer, ByVal EleNC() As Definizioni.Elemento, _
                    ByVal nEleS As Integer, ByVal EleS() As Definizioni.Elemento, _
                    ByRef ChiMax As Single, ByRef MxM As Single, ByRef MyM As Single)

        'calcola la curvatura massima compatibile con lo sforzo normale N
        Const NErrore = 0.1

        Dim ChiAtt As Double = 0
        Dim EpsG As Double
        Dim MomX, MomY, SigmaSmax, Ntrov As Single
        Dim NTrazMax, NtrovPrec, NtrovC0, NCompMin As Double
        Dim NtrovS_NC, NtrovS_C, NLimS, NtrovC_NC, NtrovC_C, NLimC, NtrovAtt As Double
        Dim EpsGuNC, EpsG0C, EpsGNmin As Object
        Dim ChiS_NC, ChiS_C, ChiLimS, ChiC_NC, ChiC_C, ChiLimC As Object
        Dim ChiInf, ChiSup As Single
        Dim EpsInf1, EpsInf2, EpsInfAtt, EpsSup1, EpsSup2, EpsSupAtt As Single
        Dim EpsInfC1, EpsInfC2, EpsInfCAtt, EpsSupC1, EpsSupC2, EpsSupCAtt, yAsseNeutro As Single

        'sforzo normale massimo di trazione
        EpsG = Acc.EpsY
        ' Uniform strain EpsY at zero curvature gives the largest tensile force, used as the
        ' upper bound for N.
        Call CalcolaMN(EpsG, ChiAtt, Cls, Acc, PropNC, _
                                    nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                                    MomX, MomY, NTrazMax, SigmaSmax)

        'sforzo normale minimo di compressione
        ChiAtt = 0
        NtrovPrec = 0
        EpsG = -Cls.NC.EpsC0
        ' Steps uniform compression from -EpsC0 by 1e-5 until the force stops growing in
        ' compression or -EpsCU is passed. NtrovPrec then holds the peak compressive force of
        ' the search.
        Do
            Call CalcolaMN(EpsG, ChiAtt, Cls, Acc, PropNC, _
                                        nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                                        MomX, MomY, Ntrov, SigmaSmax)
            If Ntrov > NtrovPrec Or EpsG < -Cls.NC.EpsCU Then Exit Do
            NtrovPrec = Ntrov
            EpsG = EpsG - 0.00001
        Loop
        EpsGuNC = EpsG

        EpsG = -Cls.C.EpsC0
        Call CalcolaMN(EpsG, ChiAtt, Cls, Acc, PropNC, _
                                    nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                                    MomX, MomY, NtrovC0, SigmaSmax)
        EpsG0C = EpsG
        ' The more compressive candidate becomes the lower bound, and EpsGNmin its uniform
        ' strain.
        If NtrovPrec <= NtrovC0 Then
            NCompMin = NtrovPrec
            EpsGNmin = EpsGuNC
        Else
            NCompMin = NtrovC0
            EpsGNmin = EpsG0C
        End If

        'curvatura per rottura dell'acciaio con calcestruzzo al limite
        ChiAtt = (Acc.EpsSU + Cls.NC.EpsCU) / (yInfS - ySupNC)
        ' Profile with EpsSU at yInfS and -EpsCU at ySupNC; e.g. EpsSU = 0.01, EpsCU = 0.0035
        ' and yInfS - ySupNC = 450 mm give Chi = 0.0135/450 = 3e-5 1/mm. EpsG is this
        ' profile's strain at yG.
        EpsG = Acc.EpsSU - ChiAtt * (yInfS - PropNC.yG)
        Call CalcolaMN(EpsG, ChiAtt, Cls, Acc, PropNC, _
                                    nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                                    MomX, MomY, NtrovS_NC, SigmaSmax)
        ChiS_NC = ChiAtt

        ' Same profile with the confined ultimate strain at the confined top fibre ySupC.
        ChiAtt = (Acc.EpsSU + Cls.C.EpsCU) / (yInfS - ySupC)
        EpsG = Acc.EpsSU - ChiAtt * (yInfS - PropNC.yG)
        Call CalcolaMN(EpsG, ChiAtt, Cls, Acc, PropNC, _
                                    nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                                    MomX, MomY, NtrovS_C, SigmaSmax)
        ChiS_C = ChiAtt

        ' The more compressive force of the two rupture profiles bounds the steel-governed
        ' regime.
        If NtrovS_NC <= NtrovS_C Then
            NLimS = NtrovS_NC
            ChiLimS = ChiS_NC
        Else
            NLimS = NtrovS_C
            ChiLimS = ChiS_C
        End If

        'curvatura per schiacciamento del calcestruzzo
        ChiAtt = (Cls.NC.EpsCU) / (yInfNC - ySupNC)
        ' Profile with zero strain at yInfNC and -EpsCU at the top fibre.
        EpsG = -ChiAtt * (yInfNC - PropNC.yG)
        Call CalcolaMN(EpsG, ChiAtt, Cls, Acc, PropNC, _
                                    nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                                    MomX, MomY, NtrovC_NC, SigmaSmax)
        ChiC_NC = ChiAtt

        ChiAtt = (Cls.C.EpsCU) / (yInfNC - ySupC)
        EpsG = -ChiAtt * (yInfNC - PropNC.yG)
        Call CalcolaMN(EpsG, ChiAtt, Cls, Acc, PropNC, _
                                    nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                                    MomX, MomY, NtrovC_C, SigmaSmax)
        ChiC_C = ChiAtt

        If NtrovC_NC <= NtrovC_C Then
            NLimC = NtrovC_NC
            ChiLimC = ChiC_NC
        Else
            NLimC = NtrovC_C
            ChiLimC = ChiC_C
        End If

        ' N outside the axial range by more than NErrore (0.1 kN) gives zero curvature and
        ' moments.
        If N > NTrazMax + NErrore Or N < NCompMin - NErrore Then
            ChiMax = 0
            MxM = 0
            MyM = 0
        ElseIf N > NLimS Then
            'la curvatura massima è cercata con l'acciaio a deformazione ultima
            ChiInf = 0
            ChiSup = ChiLimS

            ' With the bar held at EpsSU, larger curvature lowers the force, so N above the
            ' trial force moves the upper end down. Stops within 0.001 kN or when the
            ' curvature interval drops below 1e-11, with no iteration cap.
            Do
                ChiAtt = (ChiInf + ChiSup) / 2
                EpsG = Acc.EpsSU - ChiAtt * (yInfS - PropNC.yG)
                Call CalcolaMN(EpsG, ChiAtt, Cls, Acc, PropNC, _
                               nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                               MomX, MomY, NtrovAtt, SigmaSmax)
                If N > NtrovAtt Then
                    ChiSup = ChiAtt
                Else
                    ChiInf = ChiAtt
                End If
            Loop Until Abs(N - NtrovAtt) < 0.001 Or Abs(ChiSup - ChiInf) < 0.00000000001

            ChiMax = ChiAtt
            MxM = MomX
            MyM = MomY

        ElseIf N > NLimC Then

            'la curvatura massima è cercata tra la rottura dell'acciaio e lo schiacciamento del calcestruzzo
            EpsInf1 = Acc.EpsSU + ChiLimS * (yInfNC - yInfS)
            EpsInf2 = 0
            EpsSup1 = EpsInf1 - ChiLimS * (yInfNC - ySupNC)
            EpsSup2 = EpsInf2 - ChiLimC * (yInfNC - ySupNC)
            ' Top and bottom strains are bisected together between the steel-rupture profile
            ' (1) and the crushing profile (2), so each trial is a linear blend of the two.
            Do
                EpsInfAtt = (EpsInf1 + EpsInf2) / 2
                EpsSupAtt = (EpsSup1 + EpsSup2) / 2
                ChiAtt = (EpsInfAtt - EpsSupAtt) / (yInfNC - ySupNC)
                EpsG = EpsInfAtt - ChiAtt * (yInfNC - PropNC.yG)
                Call CalcolaMN(EpsG, ChiAtt, Cls, Acc, PropNC, _
                                  nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                                  MomX, MomY, NtrovAtt, SigmaSmax)
                If N > NtrovAtt Then
                    EpsInf2 = EpsInfAtt
                    EpsSup2 = EpsSupAtt
                Else
                    EpsInf1 = EpsInfAtt
                    EpsSup1 = EpsSupAtt
                End If
            Loop Until Abs(N - NtrovAtt) < 0.001 Or Abs(EpsInf2 - EpsInf1) < ErrEps
            ChiMax = ChiAtt
            MxM = MomX
            MyM = MomY

        Else
            'la curvatura massima è cercata con il calcestruzzo compresso
            yAsseNeutro = yInfNC - (yInfNC - ySupC) * Cls.C.EpsC0 / Cls.C.EpsCU
            ' Bisects between the crushing profile and the uniform strain EpsGNmin of the
            ' lowest compressive force.
            EpsInfC1 = 0
            EpsInfC2 = EpsGNmin
            EpsSupC1 = -ChiLimC * (yInfNC - ySupNC)
            EpsSupC2 = EpsGNmin
            Do
                EpsInfCAtt = (EpsInfC1 + EpsInfC2) / 2
                EpsSupCAtt = (EpsSupC1 + EpsSupC2) / 2
                ChiAtt = (EpsInfCAtt - EpsSupCAtt) / (yInfNC - ySupNC)
                EpsG = EpsInfCAtt - ChiAtt * (yInfNC - PropNC.yG)
                Call CalcolaMN(EpsG, ChiAtt, Cls, Acc, PropNC, _
                                   nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                                   MomX, MomY, NtrovAtt, SigmaSmax)
                If N > NtrovAtt Then
                    EpsInfC2 = EpsInfCAtt
                    EpsSupC2 = EpsSupCAtt
                Else
                    EpsInfC1 = EpsInfCAtt
                    EpsSupC1 = EpsSupCAtt
                End If
            Loop Until Abs(N - NtrovAtt) < 0.001 Or Abs(EpsInfC2 - EpsInfC1) < ErrEps
            ChiMax = ChiAtt
            MxM = MomX
            MyM = MomY
        End If

    End Sub

    ''' <summary>
    ''' Finds the EpsG that gives axial force N at curvature Chi, by bracketing and then
    ''' bisection. Force falls as EpsG falls, so the bracket is sought from the tension limit
    ''' downward through EpsG0NC, EpsGUNC and EpsGmin.
    ''' </summary>
    Sub CalcolaM(ByVal N As Single, ByVal Chi As Single, ByVal EpsGmax As Double, ByVal EpsGmin As Double, ByVal EpsG0NC As Double, ByVal EpsGUNC As Double, ByVal Cls As Definizioni.Calcestruzzo, ByVal Acc As Definizioni.Acciaio, _
                 ByVal PropNC As Definizioni.ProprSez, _
                 ByVal nEleC As Integer, ByRef EleC() As Definizioni.Elemento, _
                 ByVal nEleNC As Integer, ByRef EleNC() As Definizioni.Elemento, _
                 ByVal nEleS As Integer, ByRef EleS() As Definizioni.Elemento, _
                 ByRef EpsG As Single, ByRef MomX As Single, ByRef MomY As Single, ByRef Ntrov As Double, _
                 ByRef SigmaSmax As Single, ByRef nIter As Short, ByRef AccRotto As Boolean)

        'EpsG-> deformazione assiale
        'EpsGmax -> limite della deformazione assiale lato trazione
        'EpsGmin -> limite della deformazione assiale lato compressione
        'EpsG0NC -> deformazione assiale allo EpsC0 del cls non confinato
        'EpsGUNC -> deformazione assiale allo EpsCU del cls non confinato
        'i risultati sono in EpsG, MomX, MomY, Ntrov, nIter

        Dim h1, h2, EpsGAtt As Double
        Dim MomX1, MomY1, MomX2, MomY2, SigmaAtt As Single
        Dim NtrovMax, NtrovAtt, NtrovBis As Double

        AccRotto = False
        MomX = 0
        MomY = 0
        SigmaSmax = 0
        nIter = 0
        h1 = EpsGmax

        Call CalcolaMN(h1, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, MomX1, MomY1, NtrovMax, SigmaAtt)
        nIter = nIter + 1

        'sforzo normale maggiore del massimo ottenibile
        If N > NtrovMax Then
            ' N above what the steel limit allows: returns that limit with AccRotto set. MomX,
            ' MomY and SigmaSmax stay 0 because the first call wrote to MomX1 and MomY1.
            EpsG = EpsGmax
            Ntrov = NtrovMax
            AccRotto = True
            Exit Sub
        End If

        h2 = EpsG0NC
        Call CalcolaMN(h2, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, MomX2, MomY2, NtrovAtt, SigmaAtt)
        nIter = nIter + 1
        If N < NtrovAtt Then
            NtrovMax = NtrovAtt
            h1 = h2
            h2 = EpsGUNC
            Call CalcolaMN(h2, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, MomX2, MomY2, NtrovAtt, SigmaAtt)
            nIter = nIter + 1
            If N < NtrovAtt Then
                NtrovMax = NtrovAtt
                h1 = h2
                h2 = EpsGmin
                Call CalcolaMN(h2, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, MomX2, MomY2, NtrovAtt, SigmaAtt)
                nIter = nIter + 1
                ' N more compressive than the section gives even at EpsGmin: returns EpsGmin
                ' without AccRotto and with zero moments, so the caller sees Ntrov differ from
                ' N.
                If N < NtrovAtt Then
                    EpsG = EpsGmin
                    Ntrov = NtrovAtt
                    Exit Sub
                End If
            End If
        End If

        'bisezione tra h1 e h2
        Do
            ' Stops within 0.0001 kN, when the interval drops below 1e-11, or at 1000
            ' evaluations counted from the start of the routine.
            EpsGAtt = (h1 + h2) / 2
            Call CalcolaMN(EpsGAtt, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, MomX, MomY, NtrovBis, SigmaAtt)
            nIter = nIter + 1
            ' N above the midpoint force means the root lies between h1 (tension side) and the
            ' midpoint.
            If N > NtrovBis Then
                h2 = EpsGAtt
            Else
                h1 = EpsGAtt
            End If
        Loop Until Abs(N - NtrovBis) < ErrN Or Abs(h1 - h2) < ErrEps Or nIter = nIterMax

        EpsG = EpsGAtt
        Ntrov = NtrovBis
        SigmaSmax = SigmaAtt

    End Sub

    ''' <summary>
    ''' Marching search used after a failed bisection. It steps EpsG by 1e-6 from the given
    ''' start, reverses once if the force moves away from N, then bisects the first bracketing
    ''' pair.
    ''' </summary>
    Sub CalcolaMdaEpsG(ByVal N As Single, ByVal Chi As Single, ByVal EpsGmax As Double, ByVal EpsGmin As Double, ByVal Cls As Definizioni.Calcestruzzo, ByVal Acc As Definizioni.Acciaio, _
              ByVal PropNC As Definizioni.ProprSez, _
              ByVal nEleC As Integer, ByRef EleC() As Definizioni.Elemento, _
              ByVal nEleNC As Integer, ByRef EleNC() As Definizioni.Elemento, _
              ByVal nEleS As Integer, ByRef EleS() As Definizioni.Elemento, _
              ByRef EpsG As Single, ByRef MomX As Single, ByRef MomY As Single, ByRef Ntrov As Double, _
              ByRef SigmaSmax As Single, ByRef nIter As Short)

        'cerca N mediante incrementi uguali di EpsG a partire dal valore assegnato
        'EpsGmax e EpsGmin limitano la deformazione assiale ai valori ammissibili

        Dim VarEpsG As Single = -0.000001
        Dim EpsG1, EpsG2, EpsGAtt, Ntrov1, Ntrov2, dNtrov As Double
        Dim SigmaAtt As Single

        nIter = 0
        EpsG1 = EpsG

        Call CalcolaMN(EpsG1, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, MomX, MomY, Ntrov1, SigmaAtt)
        nIter = nIter + 1

        ' The early return keeps EpsG as given and leaves SigmaSmax unchanged.
        If Abs(N - Ntrov1) < ErrN Then
            Ntrov = Ntrov1
            Exit Sub
        End If

        EpsG2 = EpsG + VarEpsG
        Call CalcolaMN(EpsG2, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, MomX, MomY, Ntrov2, SigmaAtt)
        nIter = nIter + 1

        dNtrov = Ntrov2 - Ntrov1
        ' Sign of zero is 0, so a step that leaves the force unchanged also reverses the
        ' direction.
        If Sign(N - Ntrov1) <> Sign(dNtrov) Then
            'N non varia nella direzione cercata: cambio il verso della variazione della deformazione
            VarEpsG = -VarEpsG
            EpsG2 = EpsG + VarEpsG
            Call CalcolaMN(EpsG2, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, MomX, MomY, Ntrov2, SigmaAtt)
            nIter = nIter + 1
        End If

        ' Marches until N lies between the last two forces, with each step clamped to
        ' [EpsGmin, EpsGmax].
        Do While N < Min(Ntrov2, Ntrov1) Or N > Max(Ntrov2, Ntrov1)
            Ntrov1 = Ntrov2
            EpsG1 = EpsG2
            EpsG2 = EpsG2 + VarEpsG

            If EpsG2 < EpsGmin Then EpsG2 = EpsGmin
            If EpsG2 > EpsGmax Then EpsG2 = EpsGmax
            Call CalcolaMN(EpsG2, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, MomX, MomY, Ntrov2, SigmaAtt)
            If (EpsG2 = EpsGmin Or EpsG2 = EpsGmax) And (N < Min(Ntrov2, Ntrov1) Or N > Max(Ntrov2, Ntrov1)) Then
                EpsG = EpsG2
                Ntrov = Ntrov2
                SigmaSmax = SigmaAtt
                Exit Sub
            End If
            nIter = nIter + 1
        Loop

        'bisezione tra EpsG1 e EpsG2
        Do
            EpsGAtt = (EpsG2 + EpsG1) / 2
            Call CalcolaMN(EpsGAtt, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, MomX, MomY, Ntrov, SigmaAtt)
            nIter = nIter + 1
            ' Keeps the half whose end forces still bracket N.
            If N > Min(Ntrov1, Ntrov) And N < Max(Ntrov1, Ntrov) Then
                EpsG2 = EpsGAtt
                Ntrov2 = Ntrov
            Else
                EpsG1 = EpsGAtt
                Ntrov1 = Ntrov
            End If
        Loop Until Abs(N - Ntrov) < ErrN Or Abs(EpsG2 - EpsG1) < ErrEps Or nIter = nIterMax

        EpsG = EpsGAtt
        SigmaSmax = SigmaAtt
    End Sub

    Sub CalcolaMN(ByVal EpsG As Double, ByVal Chi As Single, _
    ByVal Cls As Definizioni.Calcestruzzo, ByVal Acc As Definizioni.Acciaio, _
    ByVal PropNC As Definizioni.ProprSez, _
    ByVal nEleC As Integer, ByRef EleC() As Definizioni.Elemento, _
    ByVal nEleNC As Integer, ByRef EleNC() As Definizioni.Elemento, _
    ByVal nEleS As Integer, ByRef EleS() As Definizioni.Elemento, _
    ByRef MomX As Double, ByRef MomY As Double, ByRef N As Double, ByRef SigmaSmax As Single)

        'avendo EpsG e Chi, trova N e Mom
        Dim Sigma, dy As Single
        Dim DEps, EpsC1, EpsC2 As Double
        Dim i As Integer
        Dim RottoCs, RottoCi, RottoTs, RottoTi, PosXs As Single

        'azzera
        MomX = 0
        MomY = 0
        N = 0

        'calcestruzzo non confinato
        For i = 1 To nEleNC

            ' Plane sections: strain is EpsG + Chi*(y - yG), with yG of the unconfined section
            ' as reference for all three element groups.
            EleNC(i).EpsCorr = EpsG + Chi * (EleNC(i).yG - PropNC.yG)
            DEps = Chi * EleNC(i).t / 2
            EpsC1 = EleNC(i).EpsCorr + DEps
            EpsC2 = EleNC(i).EpsCorr - DEps

            ' EpsC2 (edge at yG - t/2) is passed as the Sup edge and EpsC1 (edge at yG + t/2)
            ' as the Inf edge.
            Call IndividuaAliquote(EpsC2, EpsC1, Cls.NC.EpsCU, Cls.EpsUtra, EleNC(i).EpsCp, Chi * EleNC(i).t, _
                                   RottoCs, RottoCi, RottoTs, RottoTi, PosXs)
            ' Damage never decreases: each fraction is the larger of the committed value and
            ' this trial's value. Results go only to the Tmp fields because CalcolaMN runs
            ' many times per step during the searches, and only MemoSigEps commits them.
            EleNC(i).TmpRottoCs = Max(EleNC(i).RottoCs, RottoCs)
            EleNC(i).TmpRottoCi = Max(EleNC(i).RottoCi, RottoCi)
            EleNC(i).TmpRottoTs = Max(EleNC(i).RottoTs, RottoTs)
            EleNC(i).TmpRottoTi = Max(EleNC(i).RottoTi, RottoTi)

            Call DeterminaAeff(EleNC(i).A, EleNC(i).t, EpsC2, EpsC1, _
                              EleNC(i).EpsCp, _
                              EleNC(i).TmpRottoCs, EleNC(i).TmpRottoCi, _
                              EleNC(i).TmpRottoTs, EleNC(i).TmpRottoTi, PosXs, _
                              EleNC(i).Aeff, dy)

            ' Strain and stress are re-read at the centroid of the surviving part, and the
            ' moment arm below uses the same shifted position yG + dy.
            EleNC(i).EpsCorr = EleNC(i).EpsCorr + Chi * dy
            EleNC(i).SigCorr = SigmaC(EleNC(i).EpsCorr, Cls, Cls.NC, EleNC(i))

            Sigma = EleNC(i).Aeff * EleNC(i).SigCorr
            N = N + Sigma
            MomX = MomX + Sigma * (EleNC(i).yG + dy - PropNC.yG)
            ' MomY takes the opposite sign of the x lever arm, so a tensile force at x > xG
            ' gives a negative MomY.
            MomY = MomY - Sigma * (EleNC(i).xG - PropNC.xG)
        Next i

        'calcestruzzo confinato
        For i = 1 To nEleC

            EleC(i).EpsCorr = EpsG + Chi * (EleC(i).yG - PropNC.yG)
            DEps = Chi * EleC(i).t / 2
            EpsC1 = EleC(i).EpsCorr + DEps
            EpsC2 = EleC(i).EpsCorr - DEps

            Call IndividuaAliquote(EpsC2, EpsC1, Cls.C.EpsCU, Cls.EpsUtra, EleC(i).EpsCp, Chi * EleC(i).t, _
                                   RottoCs, RottoCi, RottoTs, RottoTi, PosXs)
            EleC(i).TmpRottoCs = Max(EleC(i).RottoCs, RottoCs)
            EleC(i).TmpRottoCi = Max(EleC(i).RottoCi, RottoCi)
            EleC(i).TmpRottoTs = Max(EleC(i).RottoTs, RottoTs)
            EleC(i).TmpRottoTi = Max(EleC(i).RottoTi, RottoTi)

            Call DeterminaAeff(EleC(i).A, EleC(i).t, EpsC2, EpsC1, _
                              EleC(i).EpsCp, _
                              EleC(i).TmpRottoCs, EleC(i).TmpRottoCi, _
                              EleC(i).TmpRottoTs, EleC(i).TmpRottoTi, PosXs, _
                              EleC(i).Aeff, dy)

            EleC(i).EpsCorr = EleC(i).EpsCorr + Chi * dy
            EleC(i).SigCorr = SigmaC(EleC(i).EpsCorr, Cls, Cls.C, EleC(i))

            Sigma = EleC(i).Aeff * EleC(i).SigCorr
            N = N + Sigma
            MomX = MomX + Sigma * (EleC(i).yG + dy - PropNC.yG)
            MomY = MomY - Sigma * (EleC(i).xG - PropNC.xG)
        Next i

        'Elementi in acciaio
        SigmaSmax = -1000000
        For i = 1 To nEleS
            EleS(i).EpsCorr = EpsG + Chi * (EleS(i).yG - PropNC.yG)
            EleS(i).SigCorr = SigmaS(EleS(i).EpsCorr, Acc, EleS(i))

            SigmaSmax = Max(SigmaSmax, EleS(i).SigCorr)
            Sigma = EleS(i).SigCorr * EleS(i).A

            N = N + Sigma
            MomX = MomX + Sigma * (EleS(i).yG - PropNC.yG)
            MomY = MomY - Sigma * (EleS(i).xG - PropNC.xG)

        Next i

        ' With stresses in MPa and lengths in mm, the sums are in N and N·mm, so these
        ' divisions give kN and kNm.
        N = N / 1000 'N viene ottenuto in kN
        MomX = MomX / 1000000 'MomX viene ottenuto in kNm
        MomY = MomY / 1000000 'MomY viene ottenuto in kNm

    End Sub

    ''' <summary>
    ''' Axial capacities at zero curvature: NRdComp is the most compressive force over the four
    ''' concrete limit strains, and NRdTra is the largest tension over EpsUtra and EpsY.
    ''' </summary>
    Sub CalcolaNRd(ByVal Cls As Definizioni.Calcestruzzo, ByVal Acc As Definizioni.Acciaio, _
                ByVal PropNC As Definizioni.ProprSez, _
                ByVal nEleC As Integer, ByVal EleC() As Definizioni.Elemento, _
                ByVal nEleNC As Integer, ByVal EleNC() As Definizioni.Elemento, _
                ByVal nEleS As Integer, ByVal EleS() As Definizioni.Elemento, _
                ByRef NRdComp As Single, ByRef NRdTra As Single)

        Dim Chi, EpsG As Single
        Dim MomX, MomY As Single
        Dim N As Double
        Dim SigmaSmax As Single

        Chi = 0

        EpsG = -Cls.NC.EpsC0
        Call CalcolaMN(EpsG, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                       MomX, MomY, N, SigmaSmax)
        NRdComp = N

        EpsG = -Cls.NC.EpsCU
        Call CalcolaMN(EpsG, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                       MomX, MomY, N, SigmaSmax)
        NRdComp = Min(N, NRdComp)

        EpsG = -Cls.C.EpsC0
        Call CalcolaMN(EpsG, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                       MomX, MomY, N, SigmaSmax)
        NRdComp = Min(N, NRdComp)

        EpsG = -Cls.C.EpsCU
        Call CalcolaMN(EpsG, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                       MomX, MomY, N, SigmaSmax)
        NRdComp = Min(N, NRdComp)

        EpsG = Cls.EpsUtra
        Call CalcolaMN(EpsG, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                       MomX, MomY, N, SigmaSmax)
        NRdTra = N

        EpsG = Acc.EpsY
        Call CalcolaMN(EpsG, Chi, Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, _
                       MomX, MomY, N, SigmaSmax)
        NRdTra = Max(N, NRdTra)

    End Sub

    ''' <summary>
    ''' Lever arm between the tensile and compressive resultants of the force changes since
    ''' MemoNElem0. If every change has the same sign, one sum is zero and y1 or y2 becomes NaN
    ''' (0/0 in Double).
    ''' </summary>
    Sub CalcolaZ(ByVal Sez As Definizioni.SezioneGen, ByVal nEleC As Integer, ByVal EleC() As Definizioni.Elemento, _
                                                      ByVal nEleNC As Integer, ByVal EleNC() As Definizioni.Elemento, _
                                                      ByVal nEleS As Integer, ByVal EleS() As Definizioni.Elemento, _
                                                      ByRef z As Double)

        'braccio della coppia interna tra le risultanti di trazione e di compressione
        Dim i As Integer
        Dim Sigma As Double
        Dim SigmaPerY1, SigmaPerY2, y1, y2, SigmaTra, SigmaCom As Double

        SigmaTra = 0
        SigmaPerY1 = 0
        SigmaPerY2 = 0
        SigmaCom = 0
        Sigma = 0
        z = 0

        For i = 1 To nEleNC
            ' Concrete uses Aeff, so lost area stops contributing; steel below uses its full
            ' A.
            Sigma = EleNC(i).SigCorr * EleNC(i).Aeff - EleNC(i).N0
            If Sigma > 0 Then
                SigmaTra = SigmaTra + Sigma
                SigmaPerY1 = SigmaPerY1 + Sigma * (EleNC(i).yG - Sez.Prop.yG)
            Else
                SigmaCom = SigmaCom + Sigma
                SigmaPerY2 = SigmaPerY2 + Sigma * (EleNC(i).yG - Sez.Prop.yG)
            End If
        Next

        For i = 1 To nEleC
            Sigma = EleC(i).SigCorr * EleC(i).Aeff - EleC(i).N0
            If Sigma > 0 Then
                SigmaTra = SigmaTra + Sigma
                SigmaPerY1 = SigmaPerY1 + Sigma * (EleC(i).yG - Sez.Prop.yG)
            Else
                SigmaCom = SigmaCom + Sigma
                SigmaPerY2 = SigmaPerY2 + Sigma * (EleC(i).yG - Sez.Prop.yG)
            End If
        Next

        For i = 1 To nEleS
            Sigma = EleS(i).SigCorr * EleS(i).A - EleS(i).N0
            If Sigma > 0 Then
                SigmaTra = SigmaTra + Sigma
                SigmaPerY1 = SigmaPerY1 + Sigma * (EleS(i).yG - Sez.Prop.yG)
            Else
                SigmaCom = SigmaCom + Sigma
                SigmaPerY2 = SigmaPerY2 + Sigma * (EleS(i).yG - Sez.Prop.yG)
            End If
        Next

        y1 = SigmaPerY1 / SigmaTra
        y2 = SigmaPerY2 / SigmaCom
        z = Abs(y1 - y2)
    End Sub

    ''' <summary>
    ''' Shows a message and sets Errore when NEd lies outside [NRdComp, NRdTra].
    ''' </summary>
    Sub ControllaNEd(ByVal NEd As Single, ByVal Cls As Definizioni.Calcestruzzo, ByVal Acc As Definizioni.Acciaio, _
                    ByVal PropNC As Definizioni.ProprSez, _
                    ByRef nEleNC As Integer, ByRef EleNC() As Definizioni.Elemento, _
                    ByRef nEleC As Integer, ByRef EleC() As Definizioni.Elemento, _
                    ByRef nEleS As Integer, ByRef EleS() As Definizioni.Elemento, _
                    ByRef Errore As Boolean)

        Dim NRdComp, NRdTra As Single

        Errore = False
        Call CalcolaNRd(Cls, Acc, PropNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, NRdComp, NRdTra)

        If NEd > NRdTra Or NEd < NRdComp Then
            MsgBox("Errore in CalcolaDiagrammaMChi: lo sforzo normale non può essere sopportato dalla sezione")
            Errore = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Returns 0 when intact, 2 when concrete reaches its ultimate strain and 1 when any bar
    ''' exceeds EpsSU. The steel check runs last, so 1 overrides 2. Steel strains are read from
    ''' EleS, so the last CalcolaMN must have run at this EpsG and Curv.
    ''' </summary>
    Function ControllaSezRotta(ByVal EpsG As Single, ByVal Curv As Single, ByVal Cls As Definizioni.Calcestruzzo, ByVal Acc As Definizioni.Acciaio, _
                               ByVal SezNC As Definizioni.SezioneGen, ByVal SezC As Definizioni.SezioneGen, _
                               ByVal nEleS As Integer, ByVal EleS() As Definizioni.Elemento) As Short

        'controlla che la sezione non sia collassata per frattura degli elementi di acciaio o schiacciamento del calcestruzzo.
        Dim EpsMin, EpsMax As Single
        Dim Iacc As Integer

        ControllaSezRotta = 0

        ' Only the concrete with the smaller ultimate strain is checked, over its own extent:
        ' the unconfined section, or the confined core when its limit is the larger.
        If Cls.C.EpsCU <= Cls.NC.EpsCU Then
            EpsMin = EpsG + Curv * (SezNC.yMin - SezNC.Prop.yG)
            EpsMax = EpsG + Curv * (SezNC.yMax - SezNC.Prop.yG)
            ' A strain within QuasiUguale tolerance of the limit already counts as crushed.
            If EpsMin < -Cls.NC.EpsCU Or Utility.QuasiUguale(EpsMin, -Cls.NC.EpsCU) _
            Or EpsMax < -Cls.NC.EpsCU Or Utility.QuasiUguale(EpsMax, -Cls.NC.EpsCU) Then
                ControllaSezRotta = 2
            End If
        Else
            EpsMin = EpsG + Curv * (SezC.yMin - SezNC.Prop.yG)
            EpsMax = EpsG + Curv * (SezC.yMax - SezNC.Prop.yG)
            If EpsMin < -Cls.C.EpsCU Or Utility.QuasiUguale(EpsMin, -Cls.C.EpsCU) _
            Or EpsMax < -Cls.C.EpsCU Or Utility.QuasiUguale(EpsMax, -Cls.C.EpsCU) Then
                ControllaSezRotta = 2
            End If
        End If

        'dichiara stato rotto se l'acciaio ha deformazioni assolute maggiori di EpsSU
        For Iacc = 1 To nEleS
            ' The steel limit is symmetric: |EpsCorr| above EpsSU fails in tension or
            ' compression alike.
            If Abs(EleS(Iacc).EpsCorr) > Acc.EpsSU Then
                ControllaSezRotta = 1
            End If
        Next Iacc

    End Function

    ''' <summary>
    ''' Gives the area that still reacts and the shift of its centroid. RottoC is the fraction
    ''' lost at the Sup edge and RottoT at the Inf edge, whatever the cause; fractions adding up
    ''' to 1 or more leave no area.
    ''' </summary>
    Sub DeterminaAeff(ByVal A As Single, ByVal t As Single, ByVal EpsSup As Single, ByVal EpsInf As Single, _
                  ByVal EpsCp As Single, _
                  ByVal RottoCs As Single, ByVal RottoCi As Single, _
                  ByVal RottoTs As Single, ByVal RottoTi As Single, ByVal PosXs As Single, _
                  ByRef Aeff As Single, ByRef dyG As Single)

        Dim RottoC, RottoT As Single

        ' Whole strip below EpsCp: only crushing counts, taken from both edges.
        If PosXs = 0 And Max(EpsSup, EpsInf) < EpsCp Then
            RottoC = RottoCs
            RottoT = RottoCi
        ElseIf PosXs = 0 And Min(EpsSup, EpsInf) > EpsCp Then
            RottoC = RottoTs
            RottoT = RottoTi
        Else
            ' Strip crossing EpsCp: the compressed edge keeps its crushing fraction. The other
            ' edge loses the larger of its crushing fraction and its cracking fraction, the
            ' latter capped at the tensile part (1 - PosXs from Inf, PosXs from Sup).
            If EpsSup < EpsInf Then
                RottoC = RottoCs
                RottoT = Max(RottoCi, Min(1 - PosXs, RottoTi))
            Else
                RottoC = Max(RottoCs, Min(PosXs, RottoTs))
                RottoT = RottoCi
            End If
        End If

        If RottoC + RottoT >= 1 Then
            Aeff = 0 : dyG = 0
        Else
            ' Example: A = 400 mm2, t = 20 mm, RottoC = 0.2 and RottoT = 0.1 give Aeff = 280
            ' mm2 and dyG = +1 mm, toward the Inf edge.
            Aeff = A * (1 - RottoC - RottoT)
            dyG = (RottoC - RottoT) / 2 * t
        End If

    End Sub

    ''' <summary>
    ''' Returns the fractions of strip height past crushing (Cs, Ci) and past cracking (Ts, Ti)
    ''' at each edge, with strain linear across the strip.
    ''' </summary>
    Sub IndividuaAliquote(ByVal EpsSup As Single, ByVal EpsInf As Single, _
                          ByVal EpsCU As Single, ByVal EpsUTra As Single, ByVal EpsCp As Single, _
                          ByVal Chi_t As Single, _
                          ByRef RottoCs As Single, ByRef RottoCi As Single, _
                          ByRef RottoTs As Single, ByRef RottoTi As Single, ByRef PosXs As Single)

        'trova le altezze delle aliquote reagenti dell'elemento. 
        'EpsCp è la deformazione plastica del calcestruzzo
        'PosXs è la posizione normalizzata rispetto all'elemento della delimitazione
        'tra aliquota compressa e tesa.

        RottoCs = 0 : RottoCi = 0 : RottoTs = 0 : RottoTi = 0
        If EpsSup < -EpsCU And EpsInf < -EpsCU Then
            RottoCs = 1 : RottoCi = 1
        ElseIf EpsSup < -EpsCU Then
            ' The single-edge cases imply EpsSup <> EpsInf, so the divisions are never by
            ' zero. Example: EpsSup = -0.005, EpsInf = -0.001 and EpsCU = 0.0035 give RottoCs
            ' = 0.0015/0.004 = 0.375.
            RottoCs = (-EpsCU - EpsSup) / (EpsInf - EpsSup)
        ElseIf EpsInf < -EpsCU Then
            RottoCi = (-EpsCU - EpsInf) / (EpsSup - EpsInf)
        End If

        ' Cracking is measured from the plastic strain EpsCp, so a strip with residual
        ' compressive strain cracks only once it is EpsUTra beyond that offset.
        If EpsSup - EpsCp > EpsUTra And EpsInf - EpsCp > EpsUTra Then
            RottoTs = 1 : RottoTi = 1
        ElseIf EpsSup - EpsCp > EpsUTra Then
            RottoTs = (EpsSup - EpsCp - EpsUTra) / (EpsSup - EpsInf)
        ElseIf EpsInf - EpsCp > EpsUTra Then
            RottoTi = (EpsInf - EpsCp - EpsUTra) / (EpsInf - EpsSup)
        End If

        ' PosXs = 0 also marks a strip with no sign change; DeterminaAeff tells these cases
        ' apart by comparing the edge strains with EpsCp.
        If EpsInf < EpsCp And EpsSup < EpsCp Then
            PosXs = 0 'indica che è tutto compresso
        ElseIf EpsInf > EpsCp And EpsSup > EpsCp Then
            PosXs = 0 'indica che è tutto teso
        ElseIf EpsInf = EpsSup Then
            PosXs = 0 'deformazione uniforme
        Else
            ' PosXs runs from 0 at the Sup edge to 1 at the Inf edge; e.g. EpsSup = -0.001,
            ' EpsInf = 0.003 and EpsCp = 0 give 0.25.
            PosXs = (EpsCp - EpsSup) / (EpsInf - EpsSup) 'indica la posizione del passaggio da compresso a teso
        End If

    End Sub

    ''' <summary>
    ''' For a given Chi, gives the axial strain range in which no extreme fibre passes its
    ''' limit: confined concrete at EpsCU (EpsGmin), unconfined concrete at EpsC0 and EpsCU
    ''' (EpsG0NC, EpsGUNC) and steel at EpsSU (EpsGmax).
    ''' </summary>
    Sub LimitiEpsG(ByVal SezNC As Definizioni.SezioneGen, ByVal SezC As Definizioni.SezioneGen, ByVal ySupS As Single, ByVal yInfS As Single, ByVal Chi As Single, _
                            ByVal Cls As Definizioni.Calcestruzzo, ByVal Acc As Definizioni.Acciaio, _
                            ByRef EpsGmax As Double, ByRef EpsGmin As Double, ByRef EpsG0NC As Double, ByRef EpsGUNC As Double)

        Dim ySupNC, yInfNC, ySupC, yInfC As Single
        ySupNC = SezNC.yMax : yInfNC = SezNC.yMin
        ySupC = SezC.yMax : yInfC = SezC.yMin

        ' For Chi >= 0 the most compressed fibre is at the lowest y and the most stretched bar
        ' at yInfS; for Chi < 0 the opposite fibres govern.
        If Chi >= 0 Then
            ' Example: Chi = 1e-5 1/mm, yInfC - yG = -200 mm and EpsCU = 0.01 give EpsGmin =
            ' -0.01 + 0.002 = -0.008. The 1e-8 offsets keep each bound just on the admissible
            ' side of its limit.
            EpsGmin = -Cls.C.EpsCU - Chi * (yInfC - SezNC.Prop.yG) + 0.00000001
            EpsG0NC = -Cls.NC.EpsC0 - Chi * (yInfNC - SezNC.Prop.yG) + 0.00000001
            EpsGUNC = -Cls.NC.EpsCU - Chi * (yInfNC - SezNC.Prop.yG) + 0.00000001
            ' With EpsSU = 0 the steel gives no bound, and 0.5 is used as the tension limit.
            If Acc.EpsSU = 0 Then
                EpsGmax = 0.5
            Else
                EpsGmax = Acc.EpsSU - Chi * (yInfS - SezNC.Prop.yG) - 0.00000001
            End If
        Else
            EpsGmin = -Cls.C.EpsCU - Chi * (ySupC - SezNC.Prop.yG) + 0.00000001
            EpsG0NC = -Cls.NC.EpsC0 - Chi * (ySupNC - SezNC.Prop.yG) + 0.00000001
            EpsGUNC = -Cls.NC.EpsCU - Chi * (ySupNC - SezNC.Prop.yG) + 0.00000001
            If Acc.EpsSU = 0 Then
                EpsGmax = 0.5
            Else
                EpsGmax = Acc.EpsSU - Chi * (ySupS - SezNC.Prop.yG) - 0.00000001
            End If
        End If

    End Sub

    ''' <summary>
    ''' Commits an accepted step into each element's history: previous strain and stress, strain
    ''' envelopes, plastic strain, unloading moduli, damage fractions and states. It must follow
    ''' the last CalcolaMN at the accepted EpsG.
    ''' </summary>
    Sub MemoSigEps(ByVal Cls As Definizioni.Calcestruzzo, ByVal Acc As Definizioni.Acciaio, ByVal nEleC As Integer, ByRef EleC() As Definizioni.Elemento, ByVal nEleNC As Integer, ByRef EleNC() As Definizioni.Elemento, ByVal nEleS As Integer, ByRef EleS() As Definizioni.Elemento)

        'salva lo stato tensionale/deformativo degli elementi
        Dim i As Integer
        Dim EpsC, EpsC0 As Single

        For i = 1 To nEleNC
            EleNC(i).EpsPrec = EleNC(i).EpsCorr
            EleNC(i).SigPrec = EleNC(i).SigCorr
            EleNC(i).EpsMax = Max(EleNC(i).EpsMax, EleNC(i).EpsPrec)
            ' Only unconfined strips record the tensile envelope EpsMaxR, measured from EpsCp,
            ' and the tensile unloading modulus Ec_scT.
            If EleNC(i).EpsCorr - EleNC(i).EpsCp > EleNC(i).EpsMaxR Then
                EleNC(i).EpsMaxR = EleNC(i).EpsCorr - EleNC(i).EpsCp
                EleNC(i).Ec_scT = EleNC(i).SigCorr / (EleNC(i).EpsCorr - EleNC(i).EpsCp)
            End If
            If EleNC(i).EpsCorr < EleNC(i).EpsMin Then
                EleNC(i).EpsMin = EleNC(i).EpsCorr
                EpsC = EleNC(i).EpsMin
                EpsC0 = -Cls.NC.EpsC0
                ' Plastic strain follows the largest compression reached, as EpsC0*(0.166 r^2
                ' + 0.132 r) with r = EpsC/EpsC0. E.g. Cls.NC.EpsC0 = 0.002 and EpsC = -0.004
                ' give r = 2 and EpsCp = -0.002*0.928 = -0.001856.
                EleNC(i).EpsCp = EpsC0 * (0.166 * (EpsC / EpsC0) ^ 2 + 0.132 * EpsC / EpsC0)
                EleNC(i).Ec_scC = EleNC(i).SigCorr / (EpsC - EleNC(i).EpsCp)
            End If

            EleNC(i).RottoCs = EleNC(i).TmpRottoCs
            EleNC(i).RottoCi = EleNC(i).TmpRottoCi
            EleNC(i).RottoTs = EleNC(i).TmpRottoTs
            EleNC(i).RottoTi = EleNC(i).TmpRottoTi
            EleNC(i).ResC = Max(0, 1 - EleNC(i).RottoCs - EleNC(i).RottoCi)
            EleNC(i).ResT = Max(0, 1 - EleNC(i).RottoTs - EleNC(i).RottoTi)
            ' States only move toward failure: StatoC becomes 2 and StatoT 1 once the reserve
            ' reaches zero, and nothing here resets them.
            If EleNC(i).ResC = 0 Then EleNC(i).StatoC = 2
            If EleNC(i).ResT = 0 Then EleNC(i).StatoT = 1
        Next i

        For i = 1 To nEleC
            EleC(i).EpsPrec = EleC(i).EpsCorr
            EleC(i).SigPrec = EleC(i).SigCorr
            EleC(i).EpsMax = Max(EleC(i).EpsMax, EleC(i).EpsPrec)
            If EleC(i).EpsCorr < EleC(i).EpsMin Then
                EleC(i).EpsMin = EleC(i).EpsCorr
                EpsC = EleC(i).EpsMin
                EpsC0 = -Cls.C.EpsC0
                EleC(i).EpsCp = EpsC0 * (0.166 * (EpsC / EpsC0) ^ 2 + 0.132 * EpsC / EpsC0)
                EleC(i).Ec_scC = EleC(i).SigCorr / (EpsC - EleC(i).EpsCp)
            End If

            EleC(i).RottoCs = EleC(i).TmpRottoCs
            EleC(i).RottoCi = EleC(i).TmpRottoCi
            EleC(i).RottoTs = EleC(i).TmpRottoTs
            EleC(i).RottoTi = EleC(i).TmpRottoTi
            EleC(i).ResC = Max(0, 1 - EleC(i).RottoCs - EleC(i).RottoCi)
            EleC(i).ResT = Max(0, 1 - EleC(i).RottoTs - EleC(i).RottoTi)
            If EleC(i).ResC = 0 Then EleC(i).StatoC = 2
            If EleC(i).ResT = 0 Then EleC(i).StatoT = 1
        Next i

        For i = 1 To nEleS
            EleS(i).EpsPrec = EleS(i).EpsCorr
            EleS(i).SigPrec = EleS(i).SigCorr
            EleS(i).EpsMax = Max(EleS(i).EpsMax, EleS(i).EpsPrec)
            EleS(i).EpsMin = Min(EleS(i).EpsMin, EleS(i).EpsPrec)
            ' Steel state is recomputed from the envelopes, which only widen, so once it is 2
            ' it stays 2.
            EleS(i).StatoC = 0
            If EleS(i).EpsMax > Acc.EpsSU Or EleS(i).EpsMin < -Acc.EpsSU Then EleS(i).StatoC = 2
        Next i

    End Sub

    ''' <summary>
    ''' Stores each element's force at the first diagram point (zero curvature under N).
    ''' CalcolaZ subtracts it, so the lever arm uses only the forces added by bending.
    ''' </summary>
    Sub MemoNElem0(ByVal Cls As Definizioni.Calcestruzzo, ByVal Acc As Definizioni.Acciaio, ByVal nEleC As Integer, ByRef EleC() As Definizioni.Elemento, ByVal nEleNC As Integer, ByRef EleNC() As Definizioni.Elemento, ByVal nEleS As Integer, ByRef EleS() As Definizioni.Elemento)

        'salva lo sforzo iniziale degli elementi
        Dim i As Integer

        For i = 1 To nEleNC
            EleNC(i).N0 = EleNC(i).SigCorr * EleNC(i).Aeff
        Next i

        For i = 1 To nEleC
            EleC(i).N0 = EleC(i).SigCorr * EleC(i).Aeff
        Next i

        For i = 1 To nEleS
            EleS(i).N0 = EleS(i).SigCorr * EleS(i).A
        Next i
    End Sub

    ''' <summary>
    ''' Diagram for a fixed moment direction Beta (degrees). Runs one diagram per section angle
    ''' in Beta ± BiAssDeltaAng, step BiassPassoAng, then at each point index interpolates
    ''' across angles to where the moment direction equals Beta.
    ''' </summary>
    Sub MomCurvBetaAssegnato(ByVal ParImpo As Definizioni.ParametriImpostazione, ByVal Beta As Single, ByVal SforzoNormale As Single, _
                             ByVal SezClsR As Definizioni.SezioneRett, ByVal SezClsG As Definizioni.SezioneGen, ByVal Copriferro As Single, _
                             ByVal ArmaturaR As Definizioni.ArmaturaRettangolo, ByVal ArmaturaG As Definizioni.ArmaturaGenerica, _
                             ByVal Acc As Definizioni.Acciaio, ByVal Cls As Definizioni.Calcestruzzo, ByRef DiagrMC_Beta As Definizioni.DiagrammaSezione)

        Dim iAngChi As Integer, iCurv As Integer, iCurvMax As Integer, nAngMezzo As Integer
        Dim BetaRad As Double
        Dim DiagrMC() As Definizioni.DiagrammaSezione
        Dim TmpCurv(), TmpEpsG(), TmpNtrov(), TmpMom(), TmpMomX(), TmpMomY(), TmpAlfa(), TmpBeta(), TmpnIter(), Tmpz(), TmpSigmaSmax() As Object
        Dim AlfaGradi() As Single
        Dim iTmp As Integer, nTmp As Integer
        Dim BetaPasso As Single
        Dim Esatta As Boolean
        Dim SezCls As Definizioni.SezioneGen, Sez As Definizioni.SezioneGen
        Dim nEleC, nEleNC, nEleS As Integer
        Dim EleC(), EleNC(), EleS() As Definizioni.Elemento

        ReDim SezCls.xP(0) : ReDim SezCls.yP(0)
        ReDim Sez.xP(0) : ReDim Sez.yP(0)

        ReDim EleC(0), EleNC(0), EleS(0)

        ReDim DiagrMC(0), AlfaGradi(0)

        BetaPasso = ParImpo.BiassPassoAng
        ' Example: BiAssDeltaAng = 10 and BiassPassoAng = 2 give nAngMezzo = 5, so 11 angles
        ' from Beta - 10 to Beta + 10.
        nAngMezzo = Int((ParImpo.BiAssDeltaAng / BetaPasso) + 0.5)
        ReDim DiagrMC(2 * nAngMezzo), AlfaGradi(2 * nAngMezzo)
        ReDim DiagrMC(iAngChi).Curv(iAngChi)
        ReDim DiagrMC(iAngChi).EpsG(iAngChi)
        ReDim DiagrMC(iAngChi).Ntrov(iAngChi)
        ReDim DiagrMC(iAngChi).Mom(iAngChi)
        ReDim DiagrMC(iAngChi).MomX(iAngChi)
        ReDim DiagrMC(iAngChi).MomY(iAngChi)
        ReDim DiagrMC(iAngChi).Alfa(iAngChi)
        ReDim DiagrMC(iAngChi).Beta(iAngChi)
        ReDim DiagrMC(iAngChi).nIter(iAngChi)
        ReDim DiagrMC(iAngChi).z(iAngChi)
        ReDim DiagrMC(iAngChi).SigmaSmax(iAngChi)

        BetaRad = Beta * PI / 180

        iCurvMax = 0

        For iAngChi = 0 To 2 * nAngMezzo
            DiagrMC(iAngChi).nMC = 0
            DiagrMC(iAngChi).Nass = SforzoNormale
            ReDim DiagrMC(iAngChi).Curv(0)
            ReDim DiagrMC(iAngChi).EpsG(0)
            ReDim DiagrMC(iAngChi).Ntrov(0)
            ReDim DiagrMC(iAngChi).Mom(0)
            ReDim DiagrMC(iAngChi).MomX(0)
            ReDim DiagrMC(iAngChi).MomY(0)
            ReDim DiagrMC(iAngChi).Alfa(0)
            ReDim DiagrMC(iAngChi).Beta(0)
            ReDim DiagrMC(iAngChi).nIter(0)
            ReDim DiagrMC(iAngChi).z(0)
            ReDim DiagrMC(iAngChi).SigmaSmax(0)

            ' AlfaGradi holds the section angle of each diagram, in degrees.
            AlfaGradi(iAngChi) = Beta + (iAngChi - nAngMezzo) * BetaPasso
            Call DiscrSez.PreparaGeometria(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, ArmaturaR, ArmaturaG, AlfaGradi(iAngChi), _
                                           ParImpo.DyMin, ParImpo.Esatta, SezCls, Sez, nEleNC, EleNC, nEleC, EleC, nEleS, EleS)

            Call MomentoCurvatura(ParImpo.PassoChi, ParImpo.ModScarico, ParImpo.PassoCiclo, ParImpo.InterrompiPerc, ParImpo.PercRiduzMmax, SforzoNormale, AlfaGradi(iAngChi), Cls, Acc, Sez, SezCls, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, DiagrMC(iAngChi))
            ' iCurvMax takes the largest nMC over all angles; the gather below skips diagrams
            ' that end earlier.
            iCurvMax = Max(iCurvMax, DiagrMC(iAngChi).nMC)
        Next

        ReDim TmpCurv(2 * nAngMezzo), TmpEpsG(2 * nAngMezzo), TmpNtrov(2 * nAngMezzo), TmpMom(2 * nAngMezzo)
        ReDim TmpMomX(2 * nAngMezzo), TmpMomY(2 * nAngMezzo), TmpAlfa(2 * nAngMezzo), TmpBeta(2 * nAngMezzo)
        ReDim TmpnIter(2 * nAngMezzo), Tmpz(2 * nAngMezzo), TmpSigmaSmax(2 * nAngMezzo)

        DiagrMC_Beta.nMC = iCurvMax
        DiagrMC_Beta.Nass = SforzoNormale
        ReDim DiagrMC_Beta.Curv(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.EpsG(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.Ntrov(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.Mom(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.MomX(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.MomY(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.Alfa(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.Beta(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.nIter(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.z(DiagrMC_Beta.nMC)
        ReDim DiagrMC_Beta.SigmaSmax(DiagrMC_Beta.nMC)

        For iCurv = 0 To iCurvMax
            iTmp = -1
            ' Collects, in angle order, index iCurv of every diagram long enough; iTmp ends
            ' at the last filled slot.
            For iAngChi = 0 To 2 * nAngMezzo
                If DiagrMC(iAngChi).nMC >= iCurv Then
                    iTmp = iTmp + 1
                    TmpCurv(iTmp) = DiagrMC(iAngChi).Curv(iCurv)
                    TmpEpsG(iTmp) = DiagrMC(iAngChi).EpsG(iCurv)
                    TmpNtrov(iTmp) = DiagrMC(iAngChi).Ntrov(iCurv)
                    TmpMom(iTmp) = DiagrMC(iAngChi).Mom(iCurv)
                    TmpMomX(iTmp) = DiagrMC(iAngChi).MomX(iCurv)
                    TmpMomY(iTmp) = DiagrMC(iAngChi).MomY(iCurv)
                    TmpAlfa(iTmp) = DiagrMC(iAngChi).Alfa(iCurv)
                    TmpBeta(iTmp) = DiagrMC(iAngChi).Beta(iCurv)
                    TmpnIter(iTmp) = DiagrMC(iAngChi).nIter(iCurv)
                    Tmpz(iTmp) = DiagrMC(iAngChi).z(iCurv)
                    TmpSigmaSmax(iTmp) = DiagrMC(iAngChi).SigmaSmax(iCurv)
                End If
            Next

            nTmp = iTmp
            If nTmp = -1 Then Stop
            Esatta = False
            For iTmp = 1 To nTmp
                ' The Beta field holds the moment direction in radians. A sign change of its
                ' offset from BetaRad between neighbouring angles brackets the wanted
                ' direction, and equality counts.
                If (TmpBeta(iTmp - 1) - BetaRad) * (TmpBeta(iTmp) - BetaRad) <= 0 Then
                    Esatta = True
                    DiagrMC_Beta.nMC = iCurv
                    DiagrMC_Beta.Curv(iCurv) = ValInterpol(TmpBeta(iTmp - 1), TmpCurv(iTmp - 1), TmpBeta(iTmp), TmpCurv(iTmp), BetaRad)
                    DiagrMC_Beta.EpsG(iCurv) = ValInterpol(TmpBeta(iTmp - 1), TmpEpsG(iTmp - 1), TmpBeta(iTmp), TmpEpsG(iTmp), BetaRad)
                    DiagrMC_Beta.Ntrov(iCurv) = ValInterpol(TmpBeta(iTmp - 1), TmpNtrov(iTmp - 1), TmpBeta(iTmp), TmpNtrov(iTmp), BetaRad)
                    DiagrMC_Beta.Mom(iCurv) = ValInterpol(TmpBeta(iTmp - 1), TmpMom(iTmp - 1), TmpBeta(iTmp), TmpMom(iTmp), BetaRad)
                    DiagrMC_Beta.MomX(iCurv) = ValInterpol(TmpBeta(iTmp - 1), TmpMomX(iTmp - 1), TmpBeta(iTmp), TmpMomX(iTmp), BetaRad)
                    DiagrMC_Beta.MomY(iCurv) = ValInterpol(TmpBeta(iTmp - 1), TmpMomY(iTmp - 1), TmpBeta(iTmp), TmpMomY(iTmp), BetaRad)
                    DiagrMC_Beta.Alfa(iCurv) = ValInterpol(TmpBeta(iTmp - 1), TmpAlfa(iTmp - 1), TmpBeta(iTmp), TmpAlfa(iTmp), BetaRad)
                    DiagrMC_Beta.Beta(iCurv) = ValInterpol(TmpBeta(iTmp - 1), TmpBeta(iTmp - 1), TmpBeta(iTmp), TmpBeta(iTmp), BetaRad)
                    DiagrMC_Beta.nIter(iCurv) = ValInterpol(TmpBeta(iTmp - 1), TmpnIter(iTmp - 1), TmpBeta(iTmp), TmpnIter(iTmp), BetaRad)
                    DiagrMC_Beta.z(iCurv) = ValInterpol(TmpBeta(iTmp - 1), Tmpz(iTmp - 1), TmpBeta(iTmp), Tmpz(iTmp), BetaRad)
                    DiagrMC_Beta.SigmaSmax(iCurv) = ValInterpol(TmpBeta(iTmp - 1), TmpSigmaSmax(iTmp - 1), TmpBeta(iTmp), TmpSigmaSmax(iTmp), BetaRad)
                    Exit For
                End If
            Next
            ' The combined diagram ends at the first index where no pair of angles brackets
            ' BetaRad.
            If Not Esatta Then Exit For
        Next
        ReDim Preserve DiagrMC_Beta.Curv(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.EpsG(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.Ntrov(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.Mom(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.MomX(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.MomY(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.Alfa(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.Beta(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.nIter(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.z(DiagrMC_Beta.nMC)
        ReDim Preserve DiagrMC_Beta.SigmaSmax(DiagrMC_Beta.nMC)

        ' MomMax and ChiMmax are recomputed on the combined diagram, RigidTeo and StatoFin are
        ' those of the diagram at section angle Beta; the other special points are set to 0.
        DiagrMC_Beta.MomMax = 0
        For iCurv = 0 To DiagrMC_Beta.nMC
            If (ParImpo.PassoChi > 0 And DiagrMC_Beta.Mom(iCurv) > DiagrMC_Beta.MomMax) _
                Or (ParImpo.PassoChi < 0 And DiagrMC_Beta.Mom(iCurv) < DiagrMC_Beta.MomMax) Then
                DiagrMC_Beta.MomMax = DiagrMC_Beta.Mom(iCurv)
                DiagrMC_Beta.ChiMmax = DiagrMC_Beta.Curv(iCurv)
            End If
        Next
        DiagrMC_Beta.SigmaS0 = 0
        DiagrMC_Beta.MomSnerv = 0
        DiagrMC_Beta.ChiSnerv = 0
        DiagrMC_Beta.MomRottCls = 0
        DiagrMC_Beta.ChiRottCls = 0
        DiagrMC_Beta.ChiUlt = 0
        DiagrMC_Beta.AlfaChiMax = 0
        DiagrMC_Beta.RigidTeo = DiagrMC(nAngMezzo).RigidTeo
        DiagrMC_Beta.StatoFin = DiagrMC(nAngMezzo).StatoFin

    End Sub

    ''' <summary>
    ''' Diagram for section angle AlfaGradi under N, then its bilinear. BilGen keeps the fit
    ''' over the whole usable curve (index nBil).
    ''' </summary>
    Sub MomCurvBilin(ByVal ParImpo As Definizioni.ParametriImpostazione, ByVal AlfaGradi As Double, ByVal ni As Double, _
                    ByVal N As Double, _
                    ByVal Cls As Definizioni.Calcestruzzo, ByVal Acc As Definizioni.Acciaio, _
                    ByVal nEleNC As Integer, ByVal EleNC() As Definizioni.Elemento, _
                    ByVal nEleC As Integer, ByVal EleC() As Definizioni.Elemento, _
                    ByVal nEleS As Integer, ByVal EleS() As Definizioni.Elemento, _
                    ByVal SezC As Definizioni.SezioneGen, ByVal SezNC As Definizioni.SezioneGen, _
                    ByRef DiagrMC As Definizioni.DiagrammaSezione, ByRef BilGen As Definizioni.BilateraGen)

        Dim Bil As Definizioni.Bilatera
        ReDim Bil.X1(0) : ReDim Bil.Y1(0)
        ReDim Bil.X2(0) : ReDim Bil.Y2(0)
        ReDim Bil.RappRig(0)

        BilGen.alfa = AlfaGradi
        BilGen.ni = ni
        BilGen.N = N

        DiagrMC.AssAlfa = True
        DiagrMC.Nass = N

        DiagrMC.nMC = 0
        ReDim DiagrMC.Curv(DiagrMC.nMC)
        ReDim DiagrMC.EpsG(DiagrMC.nMC)
        ReDim DiagrMC.Ntrov(DiagrMC.nMC)
        ReDim DiagrMC.Mom(DiagrMC.nMC)
        ReDim DiagrMC.Alfa(DiagrMC.nMC)
        ReDim DiagrMC.Beta(DiagrMC.nMC)
        ReDim DiagrMC.nIter(DiagrMC.nMC)
        ReDim DiagrMC.z(DiagrMC.nMC)
        ReDim DiagrMC.SigmaSmax(DiagrMC.nMC)

        Call MomentoCurvatura(ParImpo.PassoChi, ParImpo.ModScarico, ParImpo.PassoCiclo, ParImpo.InterrompiPerc, ParImpo.PercRiduzMmax, N, AlfaGradi, Cls, Acc, SezC, SezNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, DiagrMC)

        Call Bilineare(ParImpo.ParYint, ParImpo.ParK2, ParImpo.ParY2, _
               DiagrMC.nMC, DiagrMC.Curv, DiagrMC.Mom, DiagrMC.RigidTeo, _
               DiagrMC.StatoFin, Bil.nBil, Bil.X1, Bil.Y1, Bil.X2, Bil.Y2, Bil.RappRig, Bil.StatoFin)

        BilGen.X1 = Bil.X1(Bil.nBil)
        BilGen.Y1 = Bil.Y1(Bil.nBil)
        BilGen.X2 = Bil.X2(Bil.nBil)
        BilGen.Y2 = Bil.Y2(Bil.nBil)
        BilGen.RappRig = Bil.RappRig(Bil.nBil)
        BilGen.StatoFin = Bil.StatoFin

    End Sub

    ''' <summary>
    ''' Steps curvature by PassoChi. At each step it finds the EpsG that gives N, records the
    ''' point and commits element history. Ends at the target curvature, on collapse, on a user
    ''' stop or on a moment drop, and StatoFin records which.
    ''' </summary>
    Sub MomentoCurvatura(ByVal PassoChi As Single, ByVal ModScarico As Integer, ByVal PassoCiclo As Single, ByVal InterrompiPerc As Boolean, ByVal PercRiduzMmax As Single, ByVal N As Single, ByVal AlfaGradi As Single, _
                        ByVal Cls As Definizioni.Calcestruzzo, ByVal Acc As Definizioni.Acciaio, _
                                    ByVal SezC As Definizioni.SezioneGen, ByVal SezNC As Definizioni.SezioneGen, _
                                    ByVal nEleC As Integer, ByVal EleC() As Definizioni.Elemento, _
                                    ByVal nEleNC As Integer, ByVal EleNC() As Definizioni.Elemento, _
                                    ByVal nEleS As Integer, ByVal EleS() As Definizioni.Elemento, _
                                    ByRef DiagrMC As Definizioni.DiagrammaSezione)

        '--------------------------------------------------------------------------------------
        '  EpsG -> deformazione assiale
        '  ModScarico: 0=monotono, 1=carico-scarico, 2=ciclo incrementale
        '  se InterrompiPerc = true, il calcolo si interrompe quando, dopo lo schiacciamento
        '  del calcestruzzo, il momento scende sotto PercRiduzMmax del momento massimo
        '--------------------------------------------------------------------------------------

        Dim Beta As Single
        Dim Alfa As Double
        Dim Scar As Boolean
        Dim Chi, ChiM, ChiF, EpsG As Double
        Dim EpsGmax, EpsGmin, EpsG0NC, EpsGUNC As Double
        Dim iC, i, j, nPunMaxDiagr As Integer
        Dim M, MomX, MomY, SigmaSmax As Single
        Dim nIter, StatoFinPasso As Short
        Dim N1 As Double
        Dim Vol, SezRotta As Boolean
        Dim PassoVariabile As Boolean
        Dim sCartella, NomeFilePasso As String
        Dim ChiRott, MomRottCls As Double

        Beta = AlfaGradi * PI / 180
        PassoVariabile = True

        ' Arrays grow in chunks of 100000 points and are trimmed at the end; nMC, not the
        ' array length, marks the last stored point.
        nPunMaxDiagr = 100000
        Call MomentoCurvatura_RedimMChi(nPunMaxDiagr, DiagrMC)

        DiagrMC.ChiSnerv = Infinito
        DiagrMC.ChiRottCls = Infinito

        If PassoChi > 0 Then
            DiagrMC.MomMax = -Infinito
        Else
            DiagrMC.MomMax = Infinito
        End If

        DiagrMC.ChiMmax = 0
        DiagrMC.StatoFin = 0

        ' Elastic stiffness Ec*Ix, divided by 1e6 to match moments in kNm and curvature in
        ' 1/mm; Bilineare uses it for the stiffness ratios.
        DiagrMC.RigidTeo = (Cls.Ec * SezNC.Prop.InerzX / 1000000) 'Momento in kNm

        Dim ySupNC As Single = SezNC.yMax
        Dim yInfNC As Single = SezNC.yMin
        Dim ySupC As Single = SezC.yMax
        Dim yInfC As Single = SezC.yMin
        Dim yInfS As Single = DiscrSez.MaxYEle(1, nEleS, EleS)
        Dim ySupS As Single = DiscrSez.MinYEle(1, nEleS, EleS)

        'INIZIALIZZAZIONE EPS E SIG
        Call DiscrSez.StatoInizialeStrisceCls(Cls.ModClsTra, nEleC, EleC, nEleNC, EleNC)
        Call DiscrSez.StatoInizialeStrisceAcc(nEleS, EleS)

        Scar = True
        If ModScarico = 0 Then
            ' Monotonic loading targets a curvature of 1 (1/mm) in the direction of PassoChi.
            ChiM = 1 * Sign(PassoChi)
        Else
            ' Cyclic modes first load to PassoCiclo. ModScarico 1 then unloads to zero, and
            ' ModScarico 2 reverses to -ChiM.
            ChiM = PassoCiclo * Sign(PassoChi)
            If ModScarico = 1 Then
                'ciclo carico-scarico
                ChiF = 0
            Else
                'ciclo incrementale
                ChiF = -ChiM
            End If
        End If
        EpsG = 0

        iC = -1
        ' Starting one step below zero makes the first point Chi = 0, which carries N alone
        ' and sets SigmaS0 and the reference forces N0.
        Chi = -PassoChi
        Do
            iC = iC + 1
            If iC > nPunMaxDiagr Then
                nPunMaxDiagr = nPunMaxDiagr + 100000
                Call MomentoCurvatura_RedimMChi(nPunMaxDiagr, DiagrMC)
            End If

            If Scar = True Then
                Chi = Chi + PassoChi
                ' Clamps the last loading step onto ChiM exactly so the turn-around test below
                ' fires.
                If (ChiM > 0 And Chi > ChiM) Or (ChiM < 0 And Chi < ChiM) Then Chi = ChiM
            Else
                Chi = Chi - PassoChi
                If (ChiF > 0 And Chi > ChiF) Or (ChiF < 0 And Chi < ChiF) Then
                    Chi = ChiF
                ElseIf ChiF = 0 AndAlso ((Chi < 0 And PassoChi > 0) Or (Chi > 0 And PassoChi < 0)) Then
                    Chi = 0
                End If
            End If

            ' Adding PassoChi*(yG - yInfNC) keeps the strain at yInfNC as in the previous
            ' step. CalcolaM sets EpsG from its own bounds, so this value is used only as the
            ' start point of the marching search in MomentoCurvatura_Passo.
            If Chi > 0 Then
                EpsG += PassoChi * (SezNC.Prop.yG - yInfNC)
            ElseIf Chi < 0 Then
                EpsG += PassoChi * (SezNC.Prop.yG - ySupNC)
            End If

            sCartella = "E:\____prove\"

            Vol = False
            If Vol Then
                NomeFilePasso = sCartella & "MN-Passo" & Trim(Str(iC)) & ".txt"
                Call LimitiEpsG(SezNC, SezC, ySupS, yInfS, Chi, Cls, Acc, EpsGmax, EpsGmin, EpsG0NC, EpsGUNC)
                Call SalvaMN_diChi(NomeFilePasso, Chi, EpsGmin, EpsGmax, 5000, Cls, Acc, SezNC.Prop, nEleC, EleC, nEleNC, EleNC, nEleS, EleS)
            End If

            Vol = False
            If Vol Then
                NomeFilePasso = sCartella & "Passo" & Trim(Str(iC)) & ".txt"
            Else
                NomeFilePasso = ""
            End If
            Call MomentoCurvatura_Passo(Chi, N, PassoVariabile, NomeFilePasso, Cls, Acc, _
                       SezC, SezNC, ySupS, yInfS, nEleC, nEleNC, nEleS, EleC, EleNC, EleS, EpsG, MomX, MomY, N1, SigmaSmax, nIter, StatoFinPasso)

            ' SigmaS0 is the bar stress under N alone, subtracted from every later SigmaSmax.
            If iC = 0 Then DiagrMC.SigmaS0 = SigmaSmax

            ' A failed step is not stored, and nMC stays at the previous point.
            If StatoFinPasso <> 0 Then
                DiagrMC.StatoFin = StatoFinPasso
                Exit Do
            End If

            If QuasiUgualeConTolleranza(MomX, 0, 0.00001) And QuasiUgualeConTolleranza(MomY, 0, 0.00001) Then
                Alfa = 0
            ElseIf MomX = 0 Then
                Alfa = PI / 2
            Else
                ' Atan keeps Alfa - Beta inside (-90°, 90°), so M takes the sign of MomX. Only
                ' MomX = 0 with MomY nonzero lands exactly on +90° and gives a positive M.
                Alfa = Atan(MomY / MomX)
            End If
            Alfa = Beta + Alfa
            'porta alfa nell'intervallo Beta +/- 90°
            If Alfa > Beta - PI / 2 And Alfa < Beta + PI / 2 Then
                M = Sqrt(MomX ^ 2 + MomY ^ 2) * Sign(MomX)
            Else
                M = Sqrt(MomX ^ 2 + MomY ^ 2)
            End If

            If iC = 0 And Abs(M) < 0.0001 Then M = 0
            DiagrMC.nMC = iC
            DiagrMC.Curv(iC) = Chi
            DiagrMC.EpsG(iC) = EpsG
            DiagrMC.Ntrov(iC) = N1
            DiagrMC.Mom(iC) = M
            DiagrMC.MomX(iC) = MomX
            DiagrMC.MomY(iC) = MomY
            ' The Alfa field stores the section angle Beta and the Beta field the moment
            ' direction Alfa; MomCurvBetaAssegnato interpolates on the Beta field.
            DiagrMC.Alfa(iC) = Beta
            DiagrMC.Beta(iC) = Alfa
            DiagrMC.nIter(iC) = nIter
            ' The zero-curvature point sets the reference forces for the lever arm, and z(0)
            ' keeps its initial value.
            If iC = 0 Then
                Call MemoNElem0(Cls, Acc, nEleC, EleC, nEleNC, EleNC, nEleS, EleS)
            Else
                Call CalcolaZ(SezNC, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, DiagrMC.z(iC))
            End If

            DiagrMC.SigmaSmax(iC) = SigmaSmax - DiagrMC.SigmaS0

            'momento massimo
            If PassoChi > 0 And DiagrMC.Mom(iC) > DiagrMC.MomMax Or PassoChi < 0 And DiagrMC.Mom(iC) < DiagrMC.MomMax Then
                DiagrMC.MomMax = DiagrMC.Mom(iC)
                DiagrMC.ChiMmax = DiagrMC.Curv(iC)
            End If

            'snervamento dell'acciaio
            If DiagrMC.ChiSnerv = Infinito Then
                For i = 0 To nEleS
                    ' At or past fy: with hardening steel the stress goes beyond fy within one step.
                    If Abs(EleS(i).SigCorr) >= Acc.fy Then
                        DiagrMC.ChiSnerv = DiagrMC.Curv(iC)
                        DiagrMC.MomSnerv = DiagrMC.Mom(iC)
                        Exit For
                    End If
                Next i
            End If

            'inizio dello schiacciamento del calcestruzzo non confinato
            If DiagrMC.ChiRottCls = Infinito Then
                For i = 0 To nEleNC
                    ' ResC strictly between 0 and 1 marks a strip that has started to crush
                    ' but still reacts.
                    If EleNC(i).ResC < 1 And EleNC(i).ResC > 0 Then
                        DiagrMC.ChiRottCls = DiagrMC.Curv(iC)
                        DiagrMC.MomRottCls = DiagrMC.Mom(iC)
                        Exit For
                    End If
                Next i
            End If

            'curvatura ultima
            If (PassoChi > 0 And DiagrMC.Curv(iC) > DiagrMC.ChiUlt Or PassoChi < 0 And DiagrMC.Curv(iC) < DiagrMC.ChiUlt) And Not DiagrMC.Mom(iC) = 0 Then
                ' ChiUlt is the extreme curvature reached with a nonzero moment.
                DiagrMC.ChiUlt = DiagrMC.Curv(iC)
            End If

            'interruzione per riduzione del momento
            If InterrompiPerc And Scar And iC > 0 Then

                ' Checked only while loading, from the second point on. Once an unconfined
                ' strip passes -EpsC0, the run stops when |M| drops below
                ' PercRiduzMmax*|MomMax|, e.g. 0.8*200 = 160 kNm.
                SezRotta = False
                For j = 1 To nEleNC
                    If EleNC(j).EpsCorr < -Cls.NC.EpsC0 Then
                        SezRotta = True
                        MomRottCls = PercRiduzMmax * Abs(DiagrMC.MomMax) * Sign(PassoChi)
                        Exit For
                    End If
                Next
                If SezRotta And Abs(DiagrMC.Mom(iC)) < Abs(MomRottCls) Then
                    ' The last point is moved back to where the moment equals the threshold.
                    ' Ntrov, nIter, z and SigmaSmax keep the values of the computed step.
                    ChiRott = ValInterpol(DiagrMC.Mom(iC - 1), DiagrMC.Curv(iC - 1), DiagrMC.Mom(iC), DiagrMC.Curv(iC), MomRottCls)
                    DiagrMC.EpsG(iC) = ValInterpol(DiagrMC.Curv(iC - 1), DiagrMC.EpsG(iC - 1), DiagrMC.Curv(iC), DiagrMC.EpsG(iC), ChiRott)
                    DiagrMC.MomX(iC) = ValInterpol(DiagrMC.Curv(iC - 1), DiagrMC.MomX(iC - 1), DiagrMC.Curv(iC), DiagrMC.MomX(iC), ChiRott)
                    DiagrMC.MomY(iC) = ValInterpol(DiagrMC.Curv(iC - 1), DiagrMC.MomY(iC - 1), DiagrMC.Curv(iC), DiagrMC.MomY(iC), ChiRott)
                    DiagrMC.Alfa(iC) = ValInterpol(DiagrMC.Curv(iC - 1), DiagrMC.Alfa(iC - 1), DiagrMC.Curv(iC), DiagrMC.Alfa(iC), ChiRott)
                    DiagrMC.Beta(iC) = ValInterpol(DiagrMC.Curv(iC - 1), DiagrMC.Beta(iC - 1), DiagrMC.Curv(iC), DiagrMC.Beta(iC), ChiRott)
                    DiagrMC.Curv(iC) = ChiRott
                    DiagrMC.Mom(iC) = MomRottCls
                    DiagrMC.StatoFin = 3
                    Exit Do
                End If
            End If

            If Scar = True Then
                If (ChiM > 0 And Chi >= ChiM) Or (ChiM < 0 And Chi <= ChiM) Then
                    If ModScarico = 0 Then
                        Exit Do
                    Else
                        Scar = False
                    End If
                End If
            Else
                ' Load-unload mode ends once curvature is back at zero.
                If (ModScarico = 1 And Chi = 0) Then
                    Exit Do
                End If
                If (ChiF > 0 And Chi >= ChiF) Or (ChiF < 0 And Chi <= ChiF) Then
                    Scar = True
                    ' Each completed cycle widens the amplitude by PassoCiclo, e.g. 1e-5 and
                    ' -1e-5, then 2e-5 and -2e-5. MomMax restarts so it refers to the current
                    ' cycle.
                    ChiM = ChiM + PassoCiclo * Sign(ChiM)
                    ChiF = -ChiM
                    DiagrMC.MomMax = 0
                    DiagrMC.ChiMmax = 0
                End If
            End If
        Loop

        ' When the loop left on a failed step, slot iC holds no point.
        nPunMaxDiagr = iC
        Call MomentoCurvatura_RedimMChi(nPunMaxDiagr, DiagrMC)

    End Sub

    ''' <summary>
    ''' One curvature step: finds EpsG for N, checks for collapse, optionally writes element
    ''' states, then commits. StatoFinPasso is 0 when intact, 1 at the steel limit, 2 when
    ''' concrete is crushed and -1 when stopped by the user.
    ''' </summary>
    Private Sub MomentoCurvatura_Passo(ByVal Curv As Double, ByVal N As Single, ByVal SegnalaErrore As Boolean, _
                ByVal OutputPasso As String, _
                ByVal Cls As Definizioni.Calcestruzzo, ByVal Acc As Definizioni.Acciaio, _
                ByVal SezC As Definizioni.SezioneGen, ByVal SezNC As Definizioni.SezioneGen, _
                ByVal ySupS As Single, ByVal yInfS As Single, _
                ByVal nEleC As Integer, ByVal nEleNC As Integer, ByVal nEleS As Integer, _
                ByRef EleC() As Definizioni.Elemento, ByRef EleNC() As Definizioni.Elemento, ByRef EleS() As Definizioni.Elemento, _
                ByRef EpsG As Single, ByRef MomX As Single, ByRef MomY As Single, _
                ByRef Ntrov As Double, ByRef SigmaSmax As Single, ByRef nIter As Short, ByRef StatoFinPasso As Short)

        Dim EpsGmin, EpsGmax, EpsGUNC, EpsG0NC, EpsGSalvato As Double
        Dim Condizione, AccRotto As Boolean

        StatoFinPasso = 0
        ' LimitiEpsG returns the tension-side bound first, so here EpsGmax receives the upper
        ' (tension) limit and EpsGmin the lower (compression) limit. The positional calls to
        ' CalcolaM and CalcolaMdaEpsG, and the clamps below, rely on this order.
        Call LimitiEpsG(SezNC, SezC, ySupS, yInfS, Curv, Cls, Acc, EpsGmax, EpsGmin, EpsG0NC, EpsGUNC)
        EpsGSalvato = EpsG

        Condizione = True
        If Condizione Then
            Call CalcolaM(N, Curv, EpsGmax, EpsGmin, EpsG0NC, EpsGUNC, Cls, Acc, SezNC.Prop, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, EpsG, MomX, MomY, Ntrov, SigmaSmax, nIter, AccRotto)
            ' A force beyond the tension limit counts as steel failure, and the step returns
            ' before MemoSigEps, so nothing is committed.
            If AccRotto Then
                StatoFinPasso = 1
                Exit Sub
            End If
        End If
        ' Falls back to the marching search when bisection ended 0.0001 kN or more from N, as
        ' after CalcolaM returned at the compression limit.
        If Not Condizione Or Abs(Ntrov - N) >= ErrN Then
            EpsG = EpsGSalvato
            ' Clamps the fallback start point into the admissible band; with the order above,
            ' EpsGmin is the lower bound and EpsGmax the upper one.
            If EpsG < EpsGmin Then EpsG = EpsGmin
            If EpsG > EpsGmax Then EpsG = EpsGmax
            Call CalcolaMdaEpsG(N, Curv, EpsGmax, EpsGmin, Cls, Acc, SezNC.Prop, nEleC, EleC, nEleNC, EleNC, nEleS, EleS, EpsG, MomX, MomY, Ntrov, SigmaSmax, nIter)
        End If

        ' With SegnalaErrore True the dialog is never shown, and the collapse check runs even
        ' when N was missed by 0.001 kN or more.
        If Abs(N - Ntrov) < 0.001 Or SegnalaErrore Then
            StatoFinPasso = ControllaSezRotta(EpsG, Curv, Cls, Acc, SezNC, SezC, nEleS, EleS)
        Else
            Dim Risposta As MsgBoxResult
            ' Answering No gives StatoFinPasso = -1, which ends the diagram without committing
            ' this step.
            Risposta = MsgBox("Sforzo normale non trovato esattamente per Chi = " & Curv & ": " & "N = " & Ntrov & vbLf & vbLf & "Indica Si se vuoi continuare, No per terminare", MsgBoxStyle.YesNo)
            If Risposta = MsgBoxResult.No Then StatoFinPasso = -1 : Exit Sub
            StatoFinPasso = ControllaSezRotta(EpsG, Curv, Cls, Acc, SezNC, SezC, nEleS, EleS)
        End If

        If OutputPasso <> "" Then Call MomentoCurvatura_SalvaPasso(OutputPasso, Curv, EpsG, MomX, MomY, Ntrov, nEleNC, EleNC, nEleC, EleC, nEleS, EleS)

        ' Commits the trial state as history for the next step. It also runs when
        ' ControllaSezRotta reports collapse, so the last committed state is the failed one.
        Call MemoSigEps(Cls, Acc, nEleC, EleC, nEleNC, EleNC, nEleS, EleS)  'serve per calcolo Sigma

    End Sub

    ''' <summary>
    ''' Resizes all eleven point arrays together, keeping their contents, so they always share
    ''' the upper bound MaxPun.
    ''' </summary>
    Sub MomentoCurvatura_RedimMChi(ByVal MaxPun As Integer, ByRef DiagrMC As Definizioni.DiagrammaSezione)

        ReDim Preserve DiagrMC.Curv(MaxPun)
        ReDim Preserve DiagrMC.EpsG(MaxPun)
        ReDim Preserve DiagrMC.Ntrov(MaxPun)
        ReDim Preserve DiagrMC.Mom(MaxPun)
        ReDim Preserve DiagrMC.MomX(MaxPun)
        ReDim Preserve DiagrMC.MomY(MaxPun)
        ReDim Preserve DiagrMC.Alfa(MaxPun)
        ReDim Preserve DiagrMC.Beta(MaxPun)
        ReDim Preserve DiagrMC.nIter(MaxPun)
        ReDim Preserve DiagrMC.z(MaxPun)
        ReDim Preserve DiagrMC.SigmaSmax(MaxPun)

    End Sub

    ''' <summary>
    ''' Writes one step's element states to FileOut, with strains ×1000. The neutral axis offset
    ''' yn = -EpsG/Chi is infinite or NaN at Chi = 0.
    ''' </summary>
    Sub MomentoCurvatura_SalvaPasso(ByVal FileOut As String, ByVal Chi As Single, ByVal EpsG As Single, ByVal MomX As Single, ByVal MomY As Single, ByVal N As Single, _
                            ByVal nEleNC As Integer, ByVal EleNC() As Definizioni.Elemento, ByVal nEleC As Integer, ByVal EleC() As Definizioni.Elemento, _
                            ByVal nEleS As Integer, ByVal EleS() As Definizioni.Elemento)

        Dim s As String
        Dim Riga As Short
        Dim Txt As Definizioni.Testo

        ReDim Txt.a(0)
        Txt.NumRighe = 0
        Txt.RigaCorr = 0

        'stato del passo
        s = "     Chi" & MyFormat("##0.0000", (Chi * 1000)) & _
            "    EpsG" & MyFormat("##0.0000", (EpsG * 1000)) & _
            "      yn" & MyFormat("####0.00", -EpsG / Chi)
        s = s & "    MomX" & MyFormat("####0.00", MomX) & _
                "    MomY" & MyFormat("####0.00", MomY) & _
                "      N " & MyFormat("####0.00", N)
        Call AggiungiRiga(Txt, s)

        Call AggiungiRiga(Txt, "")

        s = "   EleNC      xG      yG       A       t EpsCorr SigCorr    Aeff  TRotCs  TRotCi  TRotTs  TrotTi   EpsCp EpsPrec SigPrec  EpsMin  EpsMax  StatoC  StatoT   RotCs   RotCi    ResC   RotTs   RotTi    ResT  Ec_scC  Ec_scT"
        Call AggiungiRiga(Txt, s)
        For Riga = 1 To nEleNC
            s = MyFormat("   #####", Riga) & _
                MyFormat("####0.00", EleNC(Riga).xG) & MyFormat("####0.00", EleNC(Riga).yG) & MyFormat("####0.00", EleNC(Riga).A) & MyFormat("####0.00", EleNC(Riga).t)
            s = s & MyFormat("####0.00", (EleNC(Riga).EpsCorr * 1000)) & MyFormat("####0.00", EleNC(Riga).SigCorr) & MyFormat("####0.00", EleNC(Riga).Aeff)
            s = s & MyFormat("##0.0000", EleNC(Riga).TmpRottoCs) & MyFormat("##0.0000", EleNC(Riga).TmpRottoCi) & MyFormat("##0.0000", EleNC(Riga).TmpRottoTs) & MyFormat("##0.0000", EleNC(Riga).TmpRottoTi)
            s = s & MyFormat("####0.00", (EleNC(Riga).EpsCp * 1000)) & MyFormat("####0.00", (EleNC(Riga).EpsPrec * 1000)) & MyFormat("####0.00", EleNC(Riga).SigPrec) _
                    & MyFormat("####0.00", (EleNC(Riga).EpsMin * 1000)) & MyFormat("####0.00", (EleNC(Riga).EpsMax * 1000))

            s = s & MyFormat(" ######0", EleNC(Riga).StatoC) & MyFormat(" ######0", EleNC(Riga).StatoT)
            s = s & MyFormat("##0.0000", EleNC(Riga).RottoCs) & MyFormat("##0.0000", EleNC(Riga).RottoCi) & MyFormat("##0.0000", EleNC(Riga).ResC)
            s = s & MyFormat("##0.0000", EleNC(Riga).RottoTs) & MyFormat("##0.0000", EleNC(Riga).RottoTi) & MyFormat("##0.0000", EleNC(Riga).ResT)
            s = s & MyFormat("##0.0000", EleNC(Riga).Ec_scC / 1000) & MyFormat("##0.0000", EleNC(Riga).Ec_scT / 1000)
            Call AggiungiRiga(Txt, s)
        Next Riga

        Call AggiungiRiga(Txt, "")

        s = "    EleC      xG      yG       A       t EpsCorr SigCorr    Aeff  TRotCs  TRotCi  TRotTs  TrotTi   EpsCp EpsPrec SigPrec  EpsMin  EpsMax  StatoC  StatoT   RotCs   RotCi    ResC   RotTs   RotTi    ResT  Ec_scC  Ec_scT"
        Call AggiungiRiga(Txt, s)
        For Riga = 1 To nEleC
            s = MyFormat("   #####", Riga) & _
                MyFormat("####0.00", EleC(Riga).xG) & MyFormat("####0.00", EleC(Riga).yG) & MyFormat("####0.00", EleC(Riga).A) & MyFormat("####0.00", EleC(Riga).t)
            s = s & MyFormat("####0.00", (EleC(Riga).EpsCorr * 1000)) & MyFormat("####0.00", EleC(Riga).SigCorr) & MyFormat("####0.00", EleC(Riga).Aeff)
            s = s & MyFormat("##0.0000", EleC(Riga).TmpRottoCs) & MyFormat("##0.0000", EleC(Riga).TmpRottoCi) & MyFormat("##0.0000", EleC(Riga).TmpRottoTs) & MyFormat("##0.0000", EleC(Riga).TmpRottoTi)
            s = s & MyFormat("####0.00", (EleC(Riga).EpsCp * 1000)) & MyFormat("####0.00", (EleC(Riga).EpsPrec * 1000)) & MyFormat("####0.00", EleC(Riga).SigPrec) _
                    & MyFormat("####0.00", (EleC(Riga).EpsMin * 1000)) & MyFormat("####0.00", (EleC(Riga).EpsMax * 1000))

            s = s & MyFormat(" ######0", EleC(Riga).StatoC) & MyFormat(" ######0", EleC(Riga).StatoT)
            s = s & MyFormat("##0.0000", EleC(Riga).RottoCs) & MyFormat("##0.0000", EleC(Riga).RottoCi) & MyFormat("##0.0000", EleC(Riga).ResC)
            s = s & MyFormat("##0.0000", EleC(Riga).RottoTs) & MyFormat("##0.0000", EleC(Riga).RottoTi) & MyFormat("##0.0000", EleC(Riga).ResT)
            s = s & MyFormat("##0.0000", EleC(Riga).Ec_scC / 1000) & MyFormat("##0.0000", EleC(Riga).Ec_scT / 1000)

            Call AggiungiRiga(Txt, s)
        Next Riga

        Call AggiungiRiga(Txt, "")

        s = "    EleS      xG      yG       A         EpsCorr SigCorr EpsPrec SigPrec  EpsMin  EpsMax"
        Call AggiungiRiga(Txt, s)
        For Riga = 1 To nEleS
            s = MyFormat("   #####", Riga) & _
                MyFormat("#####.##", EleS(Riga).xG) & MyFormat("#####.##", EleS(Riga).yG) & MyFormat("#####.##", EleS(Riga).A) & _
                "        "
            s = s & MyFormat("####0.00", (EleS(Riga).EpsCorr * 1000)) & MyFormat("####0.00", EleS(Riga).SigCorr)
            s = s & MyFormat("####0.00", (EleS(Riga).EpsPrec * 1000)) & MyFormat("####0.00", EleS(Riga).SigPrec) & MyFormat("####0.00", (EleS(Riga).EpsMin * 1000)) & MyFormat("####0.00", (EleS(Riga).EpsMax * 1000))

            Call AggiungiRiga(Txt, s)
        Next Riga
        Call SalvaOutput(Txt, FileOut)

    End Sub

    ''' <summary>
    ''' Samples N and moments at n_yG + 1 equally spaced EpsG from EpsGmin to EpsGmax at fixed
    ''' Chi, so n_yG must be positive. Each sample overwrites the elements' trial fields.
    ''' </summary>
    Sub SalvaMN_diChi(ByVal FileOut As String, ByVal Chi As Single, ByVal EpsGmin As Single, ByVal EpsGmax As Single, ByVal n_yG As Short, _
                      ByVal Cls As Definizioni.Calcestruzzo, ByVal Acc As Definizioni.Acciaio, ByVal PropNC As Definizioni.ProprSez, _
                      ByVal nEleC As Integer, ByVal EleC() As Definizioni.Elemento, _
                      ByVal nEleNC As Integer, ByRef EleNC() As Definizioni.Elemento, _
                      ByVal nEleS As Integer, ByVal EleS() As Definizioni.Elemento)

        Dim r As Short
        Dim MomX, MomY, EpsG, SigmaSmax As Single
        Dim Ntrov As Double
        Dim s As String
        Dim Txt As Definizioni.Testo

        ReDim Txt.a(0)
        Txt.NumRighe = 0
        Txt.RigaCorr = 0

        'salva N e M al variare di EpsG per la curvatura assegnata
        s = "     Chi" & MyFormat("##0.0000", (Chi * 1000))
        Call AggiungiRiga(Txt, s)
        Call AggiungiRiga(Txt, "")
        s = "    EpsG    MomX    MomY       N"
        Call AggiungiRiga(Txt, s)
        For r = 0 To n_yG
            EpsG = EpsGmin + (EpsGmax - EpsGmin) * r / n_yG
            Call CalcolaMN(EpsG, Chi, Cls, Acc, PropNC, _
                       nEleC, EleC, nEleNC, EleNC, nEleS, EleS, MomX, MomY, Ntrov, SigmaSmax)
            s = MyFormat("##0.0000", (EpsG * 1000)) & MyFormat("####0.00", MomX) & MyFormat("####0.00", MomY) & MyFormat("####0.00", Ntrov)
            Call AggiungiRiga(Txt, s)
        Next r
        Call SalvaOutput(Txt, FileOut)

    End Sub

    Sub SalvaRisultati_MCurv(ByVal DiagOut As String, ByVal ParImpo As Definizioni.ParametriImpostazione, ByVal DiagrMC As Definizioni.DiagrammaSezione)

        Dim j As Integer, Pos As Integer
        Dim s As String
        Dim Txt As Definizioni.Testo
        Dim Bili As Definizioni.Bilatera

        ReDim Txt.a(0)
        ReDim Bili.X1(0) : ReDim Bili.Y1(0)
        ReDim Bili.X2(0) : ReDim Bili.Y2(0)
        ReDim Bili.RappRig(0)

        Call ResetTesto(Txt)

        'scrive i dati di input per contarne le righe
        Call ScriviDettaglioDati(Txt)

        'se si cambia questa riga, occorre cambiare la riga dell'output da cui iniziano i dati
        Pos = Txt.NumRighe + 6

        ' Discards the counting pass; the details are written again below.
        Call ResetTesto(Txt)

        Call AggiungiRiga(Txt, "---------------- --------------- --------------- --------------- --------------- --------------- --------------- --------------- ---------------")
        ' Pos = n + 6: three banner rows, the title row, the n detail rows and a separator
        ' come first, so row n + 6 is the first "Output" row.
        Call AggiungiRiga(Txt, "' se non si è interessati ai dati di input, iniziare ad importare dalla riga" & Str(Pos))
        Call AggiungiRiga(Txt, "---------------- --------------- --------------- --------------- --------------- --------------- --------------- --------------- ---------------")

        Call AggiungiRiga(Txt, "' Dati di input ")
        Call ScriviDettaglioDati(Txt)

        Call AggiungiRiga(Txt, "---------------- --------------- --------------- --------------- --------------- --------------- --------------- --------------- ---------------")

        Call AggiungiRiga(Txt, "Output:    punti  particolari")
        Call AggiungiRiga(Txt, "     snervamento  acciaio                momento  massimo                rottura  ricoprimento  ")
        Call AggiungiRiga(Txt, "     Curv x 10^6             Mom     Curv x 10^6             Mom     Curv x 10^6             Mom           stato")
        Call AggiungiRiga(Txt, "            1/mm             kNm            1/mm             kNm            1/mm             kNm          finale")

        ' 1e20 is the "not reached" marker set by MomentoCurvatura.
        If DiagrMC.ChiSnerv = Infinito Then
            s = "           -----           -----"
        Else
            s = FormatPlus("    ########.###      ######.###", (DiagrMC.ChiSnerv * 1000000), DiagrMC.MomSnerv, "", "", "", "", "", "")
        End If

        s = s & FormatPlus("    ########.###      ######.###", (DiagrMC.ChiMmax * 1000000), DiagrMC.MomMax, "", "", "", "", "", "")

        If DiagrMC.ChiRottCls = Infinito Then
            s = s & "           -----           -----"
        Else
            s = s & FormatPlus("    ########.###      ######.###", (DiagrMC.ChiRottCls * 1000000), DiagrMC.MomRottCls, "", "", "", "", "", "")
        End If

        Select Case DiagrMC.StatoFin
            Case 0
                s = s & "       0=integro"
            Case 1
                s = s & "   1=rottura acc"
            Case 2
                s = s & "   2=rottura cls"
            Case 3
                s = s & "   3=riduzione M"
            Case -1
                s = s & "  -1=non conv. N"
        End Select

        Call AggiungiRiga(Txt, s)

        Call AggiungiRiga(Txt, "")
        Call AggiungiRiga(Txt, "Output:    punti  della bilatera  equivalente")

        ' The bilinear is fitted again from the stored diagram, and only the last fit (index
        ' nBil) is printed.
        Call Bilineare(ParImpo.ParYint, ParImpo.ParK2, ParImpo.ParY2, _
                            DiagrMC.nMC, DiagrMC.Curv, DiagrMC.Mom, DiagrMC.RigidTeo, _
                            DiagrMC.StatoFin, Bili.nBil, Bili.X1, Bili.Y1, Bili.X2, Bili.Y2, Bili.RappRig, Bili.StatoFin)

        Call AggiungiRiga(Txt, "  P1 Curv x 10^6          P1 Mom  P2 Curv x 10^6          P2 Mom")
        Call AggiungiRiga(Txt, "            1/mm             kNm            1/mm             kNm")

        s = FormatPlus("    ########.###      ######.###    ########.###      ######.###", _
                       (Bili.X1(Bili.nBil) * 1000000), Bili.Y1(Bili.nBil), (Bili.X2(Bili.nBil) * 1000000), Bili.Y2(Bili.nBil), "", "", "", "")
        Call AggiungiRiga(Txt, s)
        Call AggiungiRiga(Txt, "")
        Call AggiungiRiga(Txt, "Output:                 momento-curvatura       ")
        Call AggiungiRiga(Txt, "     EpsG x 10^6     Curv x 10^6             Mom            MomX            MomY            Beta            Alfa               z     rapp.rigid.")
        Call AggiungiRiga(Txt, "               -            1/mm             kNm             kNm             kNm             rad             rad              mm")

        For j = 0 To DiagrMC.nMC
            s = FormatPlus("    ########.###    ########.###      ######.###      ######.###      ######.###   ###.#########   ###.#########      ######.###", _
                           (DiagrMC.EpsG(j) * 1000000), (DiagrMC.Curv(j) * 1000000), DiagrMC.Mom(j), _
                           DiagrMC.MomX(j), DiagrMC.MomY(j), DiagrMC.Beta(j), DiagrMC.Alfa(j), DiagrMC.z(j))
            ' Stiffness ratios exist only up to nBil, so later rows have none.
            If j <= Bili.nBil Then s = s & FormatPlus("      ######.###", Bili.RappRig(j), "", "", "", "", "", "", "")
            Call AggiungiRiga(Txt, s)
        Next j
        Call SalvaOutput(Txt, DiagOut)

    End Sub

    ''' <summary>
    ''' Its row count sets the import row printed by SalvaRisultati_MCurv, which counts it with
    ''' a first call, so rows added here shift that row automatically.
    ''' </summary>
    Sub ScriviDettaglioDati(ByRef TxtOut As Definizioni.Testo)

        Dim j As Integer, Riga As Integer

        Call AggiungiRiga(TxtOut, "' Programma: RC_NL " & VersioneProgramma)
        Call AggiungiRiga(TxtOut, "' Dati di input")

        Call AggiungiRiga(TxtOut, "' Tipo sezione")
        Call AggiungiRiga(TxtOut, "    " & ParImpo.TipoSez)

        Call AggiungiRiga(TxtOut, "' Legame costitutivo del calcestruzzo: 0-Mander, 1-KentPark, 2-SarginTeo, 3-Sargin, 4-EC2, 5-ParRet")
        Call AggiungiRiga(TxtOut, "    " & Str(Cls.ModClsCom))

        Call AggiungiRiga(TxtOut, "' Legame costitutivo dell'acciaio: 0-Elastoplastico, 1-Elastico incrudente, 2-Priestley")
        Call AggiungiRiga(TxtOut, "    " & Str(Acc.ModAcc))

        Call AggiungiRiga(TxtOut, "' Legame costitutivo del calcestruzzo teso: 0-non resistente a trazione, 1-resistente lineare, 2-resistente non lineare")
        Call AggiungiRiga(TxtOut, "    " & Str(Cls.ModClsTra))

        Call AggiungiRiga(TxtOut, "' Parametri analisi")
        Call AggiungiRiga(TxtOut, "'    Altezza minima delle strisce [mm]")
        Call AggiungiRiga(TxtOut, "    " & Str(ParImpo.DyMin))
        Call AggiungiRiga(TxtOut, "'  Adattare l'altezza minima")
        Call AggiungiRiga(TxtOut, "    " & Str(ParImpo.Esatta))

        Call AggiungiRiga(TxtOut, "'  Procedimento di carico, 0=monotono, 1=carico-scarico, 2=ciclo incrementale")
        Call AggiungiRiga(TxtOut, "    " & Str(ParImpo.ModScarico))
        If ParImpo.ModScarico = 1 Then
            Call AggiungiRiga(TxtOut, "'  Valore della curvatura a cui scaricare")
            Call AggiungiRiga(TxtOut, "    " & Str(ParImpo.PassoCiclo))
        ElseIf ParImpo.ModScarico = 2 Then
            Call AggiungiRiga(TxtOut, "'  Passo del ciclo di carico-scarico (come curvatura)")
            Call AggiungiRiga(TxtOut, "    " & Str(ParImpo.PassoCiclo))
        End If

        Call AggiungiRiga(TxtOut, "' Parametri della bilatera")
        Call AggiungiRiga(TxtOut, "'    parametro Yint")
        Call AggiungiRiga(TxtOut, "    " & Str(ParImpo.ParYint))
        Call AggiungiRiga(TxtOut, "'    parametro K2")
        Call AggiungiRiga(TxtOut, "    " & Str(ParImpo.ParK2))
        Call AggiungiRiga(TxtOut, "'    parametro Y2")
        Call AggiungiRiga(TxtOut, "    " & Str(ParImpo.ParY2))
        Call AggiungiRiga(TxtOut, "'    visualizza bilatera")
        Call AggiungiRiga(TxtOut, "    " & Str(ParImpo.Visualizza))

        Call AggiungiRiga(TxtOut, "' Sezione di calcestruzzo")
        If ParImpo.TipoSez = "R" Then
            Call AggiungiRiga(TxtOut, "'    Base [mm]")
            Call AggiungiRiga(TxtOut, "    " & Str(SezClsR.B))
            Call AggiungiRiga(TxtOut, "'    Altezza [mm]")
            Call AggiungiRiga(TxtOut, "    " & Str(SezClsR.H))
        Else
            Call AggiungiRiga(TxtOut, "'    Numero di vertici")
            Call AggiungiRiga(TxtOut, "    " & Str(SezClsG.nP))
            Call AggiungiRiga(TxtOut, "'    Ascissa e ordinata dei vertici [mm]")
            For j = 1 To SezClsG.nP
                Call AggiungiRiga(TxtOut, "    " & Str(SezClsG.xP(j)) & ", " & Str(SezClsG.yP(j)))
            Next j
        End If
        Call AggiungiRiga(TxtOut, "'    Copriferro [mm]")
        Call AggiungiRiga(TxtOut, "    " & Str(Copriferro))

        Call AggiungiRiga(TxtOut, "' Armatura")
        If ParImpo.TipoSez = "R" Then
            Call AggiungiRiga(TxtOut, "'    Diametro barre di spigolo superiori [mm]")
            Call AggiungiRiga(TxtOut, "    " & Str(ArmaturaR.DbSpiSup))
            Call AggiungiRiga(TxtOut, "'    Numero altre barre superiori")
            Call AggiungiRiga(TxtOut, "    " & Str(ArmaturaR.NbSup))
            Call AggiungiRiga(TxtOut, "'    Diametro altre barre superiori [mm]")
            Call AggiungiRiga(TxtOut, "    " & Str(ArmaturaR.DbSup))
            Call AggiungiRiga(TxtOut, "'    Numero di ferri di parete per lato")
            Call AggiungiRiga(TxtOut, "    " & Str(ArmaturaR.NbPar))
            Call AggiungiRiga(TxtOut, "'    Diametro ferri di parete [mm]")
            Call AggiungiRiga(TxtOut, "    " & Str(ArmaturaR.DbPar))
            Call AggiungiRiga(TxtOut, "'    Diametro barre di spigolo inferiori [mm]")
            Call AggiungiRiga(TxtOut, "    " & Str(ArmaturaR.DbSpiInf))
            Call AggiungiRiga(TxtOut, "'    Numero altre barre inferiori")
            Call AggiungiRiga(TxtOut, "    " & Str(ArmaturaR.NbInf))
            Call AggiungiRiga(TxtOut, "'    Diametro altre barre inferiori [mm]")
            Call AggiungiRiga(TxtOut, "    " & Str(ArmaturaR.DbInf))
        Else
            Call AggiungiRiga(TxtOut, "'    Numero di barre")
            Call AggiungiRiga(TxtOut, "    " & Str(ArmaturaG.nBarre))
            Call AggiungiRiga(TxtOut, "'    Ascissa e ordinata delle barre [mm], Area delle barre [mm2]")
            For Riga = 1 To ArmaturaG.nBarre
                Call AggiungiRiga(TxtOut, "    " & Str(ArmaturaG.xB(Riga)) & ", " & Str(ArmaturaG.yB(Riga)) & ", " & Str(ArmaturaG.A(Riga)))
            Next Riga
        End If

        Call AggiungiRiga(TxtOut, "' Dati calcestruzzo non confinato, per preparazione")

        Call AggiungiRiga(TxtOut, "'    Calcolo automatico dei parametri")
        Call AggiungiRiga(TxtOut, "    " & Str(GestCls.AutoClsNC))
        Call AggiungiRiga(TxtOut, "'    Resistenza da valori sperimentali")
        Call AggiungiRiga(TxtOut, "    " & Str(GestCls.ClsDaValSper))
        Call AggiungiRiga(TxtOut, "'    Classe del calcestruzzo (numnero d'ordine)")
        Call AggiungiRiga(TxtOut, "    " & Str(GestCls.ClasseClsIndex))
        Call AggiungiRiga(TxtOut, "'    Valore medio sperimentale di fc")
        Call AggiungiRiga(TxtOut, "    " & Str(GestCls.fcmSper))
        Call AggiungiRiga(TxtOut, "'    Fattore di confidenza")
        Call AggiungiRiga(TxtOut, "    " & Str(GestCls.FattConfCls))

        Call AggiungiRiga(TxtOut, "' Dati calcestruzzo non dipendenti dal confinamento")
        Call AggiungiRiga(TxtOut, "'    Modulo elastico")
        Call AggiungiRiga(TxtOut, "    " & Str(Cls.Ec))
        Call AggiungiRiga(TxtOut, "'    Resistenza a trazione")
        Call AggiungiRiga(TxtOut, "    " & Str(Cls.fct))

        Call AggiungiRiga(TxtOut, "' Dati calcestruzzo non confinato - parametri")
        Call AggiungiRiga(TxtOut, "'    Resistenza del cls non confinato")
        Call AggiungiRiga(TxtOut, "    " & Str(Cls.NC.fc))
        Call AggiungiRiga(TxtOut, "'    Deformazione EpsC0 del cls non confinato")
        Call AggiungiRiga(TxtOut, "    " & Str(Cls.NC.EpsC0))
        Call AggiungiRiga(TxtOut, "'    Deformazione ultima del cls non confinato")
        Call AggiungiRiga(TxtOut, "    " & Str(Cls.NC.EpsCU))
        Call AggiungiRiga(TxtOut, "'    Esponente n")
        Call AggiungiRiga(TxtOut, "    " & Str(Cls.NC.ExpN))

        Call AggiungiRiga(TxtOut, "' Dati acciaio, per preparazione")
        Call AggiungiRiga(TxtOut, "'    Calcolo automatico dei parametri")
        Call AggiungiRiga(TxtOut, "    " & Str(GestAcc.AutoAcc))
        Call AggiungiRiga(TxtOut, "'    Resistenza da valori sperimentali")
        Call AggiungiRiga(TxtOut, "    " & Str(GestAcc.AccDaValSper))
        Call AggiungiRiga(TxtOut, "'    Tipo di acciaio (numnero d'ordine)")
        Call AggiungiRiga(TxtOut, "    " & Str(GestAcc.ClasseAccIndex))
        Call AggiungiRiga(TxtOut, "'    Valore medio sperimentale di fy")
        Call AggiungiRiga(TxtOut, "    " & Str(GestAcc.fymSper))
        Call AggiungiRiga(TxtOut, "'    Fattore di confidenza")
        Call AggiungiRiga(TxtOut, "    " & Str(GestAcc.FattConfAcc))

        Call AggiungiRiga(TxtOut, "' Dati acciaio - parametri")
        Call AggiungiRiga(TxtOut, "'    Tensione di snervamento")
        Call AggiungiRiga(TxtOut, "    " & Str(Acc.fy))
        Call AggiungiRiga(TxtOut, "'    Tensione ultima")
        If Acc.ModAcc = ElPlast Then
            Call AggiungiRiga(TxtOut, "    non usato")
        Else
            Call AggiungiRiga(TxtOut, "    " & Str(Acc.fu))
        End If
        Call AggiungiRiga(TxtOut, "'    Modulo elastico")
        Call AggiungiRiga(TxtOut, "    " & Str(Acc.Es))
        Call AggiungiRiga(TxtOut, "'    Modulo elastico incrudente")
        If Acc.ModAcc <> ElIncrud Then
            Call AggiungiRiga(TxtOut, "    non usato")
        Else
            Call AggiungiRiga(TxtOut, "    " & Str(Acc.Eincr))
        End If
        Call AggiungiRiga(TxtOut, "'    Deformazione allo snervamento")
        Call AggiungiRiga(TxtOut, "    " & Str(Acc.EpsY))
        Call AggiungiRiga(TxtOut, "'    Deformazione ultima")
        Call AggiungiRiga(TxtOut, "    " & Str(Acc.EpsSU))
        Call AggiungiRiga(TxtOut, "'    Deformazione di incrudimento, ovvero alla fine del tratto plastico")
        If Acc.ModAcc <> Priestley Then
            Call AggiungiRiga(TxtOut, "    non usato")
        Else
            Call AggiungiRiga(TxtOut, "    " & Str(Acc.EpsH))
        End If

        Call AggiungiRiga(TxtOut, "' Dati calcestruzzo confinato, per preparazione")
        Call AggiungiRiga(TxtOut, "'    Calcolo automatico dei rapporti")
        Call AggiungiRiga(TxtOut, "    " & Str(GestClsConf.AutoRappStaffe))
        Call AggiungiRiga(TxtOut, "'    Calcolo automatico dei parametri")
        Call AggiungiRiga(TxtOut, "    " & Str(GestClsConf.AutoClsC))

        Call AggiungiRiga(TxtOut, "' Dati confinamento, per preparazione")
        Call AggiungiRiga(TxtOut, "'    Diametro delle staffe [mm]")
        Call AggiungiRiga(TxtOut, "    " & Str(Staffe.FiStaffe))
        Call AggiungiRiga(TxtOut, "'   Lunghezza delle staffe [mm]")
        Call AggiungiRiga(TxtOut, "    " & Str(Staffe.LungStaffe))
        Call AggiungiRiga(TxtOut, "'    Passo delle staffe [mm]")
        Call AggiungiRiga(TxtOut, "    " & Str(Staffe.s))
        Call AggiungiRiga(TxtOut, "'    Alfa")
        Call AggiungiRiga(TxtOut, "    " & Str(Staffe.Alfa))
        Call AggiungiRiga(TxtOut, "'    Rapporto volumetrico")
        Call AggiungiRiga(TxtOut, "    " & Str(GestClsConf.Rho))
        Call AggiungiRiga(TxtOut, "'    Alfa Omega")
        Call AggiungiRiga(TxtOut, "    " & Str(GestClsConf.AlfaOmega))

        Call AggiungiRiga(TxtOut, "' Dati calcestruzzo confinato - parametri")
        Call AggiungiRiga(TxtOut, "'    Resistenza del cls confinato")
        Call AggiungiRiga(TxtOut, "    " & Str(Cls.C.fc))
        Call AggiungiRiga(TxtOut, "'    Deformazione EpsC0 del cls confinato")
        Call AggiungiRiga(TxtOut, "    " & Str(Cls.C.EpsC0))
        Call AggiungiRiga(TxtOut, "'    Deformazione ultima del cls confinato")
        Call AggiungiRiga(TxtOut, "    " & Str(Cls.C.EpsCU))
        Call AggiungiRiga(TxtOut, "'    Deformazione 50h")
        Call AggiungiRiga(TxtOut, "    " & Str(Cls.C.Eps50h))
        Call AggiungiRiga(TxtOut, "'    Esponente n")
        Call AggiungiRiga(TxtOut, "    " & Str(Cls.C.ExpN))

        Call AggiungiRiga(TxtOut, "' Sforzo normale [kN]")
        Call AggiungiRiga(TxtOut, "    " & Str(ParCalc.SforzoNormale))

        Call AggiungiRiga(TxtOut, "' Dati asta")
        Call AggiungiRiga(TxtOut, "'    Lunghezza netta [mm]")
        Call AggiungiRiga(TxtOut, "    " & Str(Asta.Lnetta))
        Call AggiungiRiga(TxtOut, "'    Numero conci")
        Call AggiungiRiga(TxtOut, "    " & Str(ParImpo.nConci))
        Call AggiungiRiga(TxtOut, "'    Tensione di aderenza fb [MPa]")
        Call AggiungiRiga(TxtOut, "    " & Str(Cls.fb))
        Call AggiungiRiga(TxtOut, "'    Comportamento nel nodo")
        Call AggiungiRiga(TxtOut, "    " & Str(Asta.CompInNodo))
        If Asta.CompInNodo = 1 Then
            Call AggiungiRiga(TxtOut, "'    Lunghezza tratto diritto [mm]")
        ElseIf Asta.CompInNodo = 2 Then
            Call AggiungiRiga(TxtOut, "'    Lunghezza fino a piega [mm]")
        ElseIf Asta.CompInNodo <= 4 Then
            Call AggiungiRiga(TxtOut, "'    Lunghezza fino asse nodo [mm]")
        End If
        Call AggiungiRiga(TxtOut, "    " & Str(Asta.Lnodo))
        Call AggiungiRiga(TxtOut, " ")

    End Sub

End Module
