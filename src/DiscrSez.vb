Module DiscrSez

    Function AltezzaSez(ByVal Sez As SezioneGen) As Double

        '   Altezza della sezione (differenza tra ordinata massima e minima)
        AltezzaSez = Grafica.Max1(1, Sez.nP, Sez.yP) - Grafica.Min1(1, Sez.nP, Sez.yP)

    End Function

    ''' <summary>
    ''' Example: height 50 and nTratti = 10 give 5.
    ''' </summary>
    Function AmpiezzaMinimaTratti(ByVal Sez As SezioneGen, ByVal nTratti As Integer) As Double

        '   Altezza della sezione divisa per il numero di tratti
        AmpiezzaMinimaTratti = (Grafica.Max1(1, Sez.nP, Sez.yP) - Grafica.Min1(1, Sez.nP, Sez.yP)) / nTratti

    End Function

    ''' <summary>
    ''' Fan of triangles from vertex 1 over the 1-based vertices, with the closing edge implied.
    ''' Signed triangle areas let a non-convex polygon add and subtract correctly. Example: (0,0),
    ''' (30,0), (30,50), (0,50) gives 750 + 750 = 1500.
    ''' </summary>
    Function AreaSezGen(ByVal Sez As SezioneGen) As Double

        '   Area di una sezione generica come somma delle aree dei triangoli
        '   con vertice comune nel primo punto
        Dim Area As Double = 0
        Dim i As Short
        Dim x0 As Single = Sez.xP(1), y0 As Single = Sez.yP(1)
        For i = 2 To Sez.nP - 1
            Area += AreaTriangolo(x0, y0, Sez.xP(i), Sez.yP(i), Sez.xP(i + 1), Sez.yP(i + 1))
        Next
        AreaSezGen = Area

    End Function

    ''' <summary>
    ''' Half the cross product; it is zero for collinear points.
    ''' </summary>
    Function AreaTriangolo(ByVal x0 As Single, ByVal y0 As Single, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single) As Single

        '   Area con segno (positiva se i vertici sono in senso antiorario)
        AreaTriangolo = (x0 * y1 - x1 * y0 + x1 * y2 - x2 * y1 + x2 * y0 - x0 * y2) / 2

    End Function

    Function LarghezzaSez(ByVal Sez As SezioneGen) As Double

        '   Larghezza equivalente: area divisa per l'altezza
        Dim H As Double = AltezzaSez(Sez)
        ' Zero height returns 0 instead of dividing. Example: area 1500 and height 50 give width
        ' 30.
        If H = 0 Then
            LarghezzaSez = 0
        Else
            LarghezzaSez = AreaSezGen(Sez) / H
        End If

    End Function

    ''' <summary>
    ''' Sums signed fan triangles about the origin, then shifts to the centroid. Example for a 30 x
    ''' 50 rectangle at the origin: Ix = 1,250,000, minus 1500 * 25^2 = 937,500, gives InerzX =
    ''' 312,500 = B*H^3/12.
    ''' </summary>
    Function ProprSezGen(ByVal Sez As SezioneGen) As ProprSez

        '   Proprietà meccaniche di una sezione generica
        Dim i As Short
        Dim Prop As ProprSez
        Prop.Area = 0
        ' With fewer than three vertices only Area, Altezza and Larghezza are set here.
        If Sez.nP < 3 Then
            Prop.Altezza = 0
            Prop.Larghezza = 0
        Else
            Dim SumAx As Double, SumAy As Double
            Dim PropTri As ProprSez
            Dim x0 As Single = Sez.xP(1)
            Dim y0 As Single = Sez.yP(1)
            SumAx = 0
            SumAy = 0
            Prop.Ix = 0
            Prop.Iy = 0
            For i = 2 To Sez.nP - 1
                PropTri = ProprTriangolo(x0, y0, Sez.xP(i), Sez.yP(i), Sez.xP(i + 1), Sez.yP(i + 1))
                Prop.Area = Prop.Area + PropTri.Area
                SumAx += PropTri.Area * PropTri.xG
                SumAy += PropTri.Area * PropTri.yG
                Prop.Ix = Prop.Ix + PropTri.Ix
                Prop.Iy = Prop.Iy + PropTri.Iy
            Next
            ' With zero area the centroid stays at zero, so InerzX and InerzY equal the moments
            ' about the origin.
            If Prop.Area <> 0 Then
                Prop.xG = SumAx / Prop.Area
                Prop.yG = SumAy / Prop.Area
            End If
            '   Momenti di inerzia rispetto al baricentro
            Prop.InerzX = Prop.Ix - Prop.Area * Prop.yG ^ 2
            Prop.InerzY = Prop.Iy - Prop.Area * Prop.xG ^ 2
            Prop.Altezza = AltezzaSez(Sez)
            Prop.Larghezza = LarghezzaSez(Sez)
        End If
        ProprSezGen = Prop

    End Function

    ''' <summary>
    ''' Ix and Iy use the edge-integral formula for polygons and share the sign of Area. A clockwise
    ''' triangle gives negative area and moments, which lets the fan sum in ProprSezGen handle
    ''' non-convex shapes.
    ''' </summary>
    Function ProprTriangolo(ByVal x0 As Single, ByVal y0 As Single, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single) As ProprSez

        'Calcola le proprietà meccaniche di un triangolo generico
        'rispetto a un sistema cartesiano qualunque
        'con un vertice nel punto (X0,Y0)
        'Output: ProprTri As ProprSez := Area, xg, yg, Ix, Iy, InerzX, InerzY
        Dim ProprTri As ProprSez

        ProprTri.Area = 0.5F * (x0 * y1 - x1 * y0 + x1 * y2 - x2 * y1 + x2 * y0 - x0 * y2)
        ProprTri.xG = (x0 + x1 + x2) / 3
        ProprTri.yG = (y0 + y1 + y2) / 3

        '   Momento di inerzia Ix rispetto a (0,0)
        ProprTri.Ix = _
                -((x1 - x0) * (y1 + y0) * (y1 ^ 2 + y0 ^ 2) _
                + (x2 - x1) * (y2 + y1) * (y2 ^ 2 + y1 ^ 2) _
                + (x0 - x2) * (y0 + y2) * (y0 ^ 2 + y2 ^ 2)) / 12

        '   Momento di inerzia Iy rispetto a (0,0)
        ProprTri.Iy = _
                ((y1 - y0) * (x1 + x0) * (x1 ^ 2 + x0 ^ 2) _
                + (y2 - y1) * (x2 + x1) * (x2 ^ 2 + x1 ^ 2) _
                + (y0 - y2) * (x0 + x2) * (x0 ^ 2 + x2 ^ 2)) / 12

        '   Momento di inerzia Ix rispetto al baricentro
        ProprTri.InerzX = ProprTri.Ix - ProprTri.Area * ProprTri.yG ^ 2

        '   Momento di inerzia Iy rispetto al baricentro
        ProprTri.InerzY = ProprTri.Iy - ProprTri.Area * ProprTri.xG ^ 2

        ProprTriangolo = ProprTri

    End Function

    ''' <summary>
    ''' Vertices are read from indices 1 to 3. SezToTria stores the first vertex at 0 and repeats it
    ''' at 3, so these indices cover all three vertices. Strip areas carry the sign Segno, so
    ''' clockwise triangles subtract when the strips are merged.
    ''' </summary>
    Sub DiscretizzaTriangolo(ByVal Segno As Single, ByVal DyMin As Single, ByVal Esatta As Boolean, ByRef Triang As StrTriangolo)

        '   Routine che discretizza un triangolo in nStrisce strisce orizzontali
        '   NB: la discretizzazione si fa sempre partendo dal basso
        '   INPUT:  Segno = Segno dell'area (+ se antioraria, - se oraria)
        '           DyMin = Altezza della singola striscia
        '   OUTPUT: nStrisce =  Numero di Strisce
        '           xG(),yG() = Coordinate dei baricentri delle Strisce
        '           A() = Area di ogni striscia
        '           t() = Altezza di ogni striscia

        Dim m0 As Single, n0 As Single, m1 As Single, n1 As Single, m2 As Single, n2 As Single
        Dim penU As Single, penU1 As Single, penL As Single, q As Single, q1 As Single, q2 As Single
        Dim Y0str As Single
        Dim Nstrisce As Integer, i As Short, i1 As Short, i2 As Short, j As Short
        Dim Hmax As Double, Hstr As Single, Hmin As Double, dyStr As Single
        '   Parziali i, All'inizio di ogni ciclo
        '   Y0Str = Ordinata del lato alto della striscia i
        '   dyStr = Altezza delle strisce
        '   i1 = Indice del vertice di sup
        '   i2 = Indice di quello in basso
        '   j = Indice del terzo vertice

        'Procedura di controllo
        If DyMin <= 0 Then
            MsgBox("Errore - spessore (altezza) degli elementi nullo o negativo")
            Stop
        End If

        'La routine richiede che il triangolo che viene passato sia già completamente definito
        Hmin = Grafica.Min1D(1, 3, Triang.yP)
        Hmax = Grafica.Max1D(1, 3, Triang.yP)

        Hstr = Hmax - Hmin
        If Hstr <= 0 Then
            MsgBox("Errore - altezza del triangolo nulla o negativa")
            Stop
        End If

        '   Ricerca degli indici dei vertici
        i1 = 0
        i2 = 0
        j = 0
        For i = 1 To 3
            ' Hmax and Hmin come from these same entries, so exact equality matches. When two
            ' vertices share the top or bottom height the later index wins, and j is the one left
            ' over. Hstr > 0 ensures i1 and i2 differ.
            If Triang.yP(i) = Hmax Then i1 = i
            If Triang.yP(i) = Hmin Then i2 = i
        Next
        For i = 1 To 3
            If i1 <> i And i2 <> i Then j = i
        Next
        If i1 = 0 Or i2 = 0 Or j = 0 Then
            MsgBox("Errore - riconoscimento vertici triangolo non riuscito")
            Stop
        End If

        ' If Hstr / DyMin matches its integer part within the tolerance, no extra strip is added;
        ' otherwise the remainder gets one more. Example: Hstr = 10 and DyMin = 3 give 3.33, so 4
        ' strips; Hstr = 9 gives 3.
        Nstrisce = Int(Hstr / DyMin)
        If Utility.QuasiUgualeConTolleranza(Nstrisce, Hstr / DyMin, 0.01F) = True Then
            Triang.nStrisce = Nstrisce
        Else
            Triang.nStrisce = Nstrisce + 1
        End If
        ReDim Triang.xG(Triang.nStrisce)
        ReDim Triang.yG(Triang.nStrisce)
        ReDim Triang.A(Triang.nStrisce)
        ReDim Triang.t(Triang.nStrisce)

        ' With Esatta, every strip except the last has height DyMin and the last takes what
        ' remains; otherwise the height is shared evenly. For Hstr = 10 and 4 strips that is 3, 3,
        ' 3, 1 against 2.5 each.
        If Esatta Then
            dyStr = DyMin
        Else
            dyStr = Hstr / Triang.nStrisce
        End If

        '   Rette dei tre lati: (m0,n0) lato i1-i2, (m1,n1) lato j-i2, (m2,n2) lato j-i1
        RettaPer2punti(Triang.xP(i1), Triang.yP(i1), Triang.xP(i2), Triang.yP(i2), m0, n0)
        RettaPer2punti(Triang.xP(j), Triang.yP(j), Triang.xP(i2), Triang.yP(i2), m1, n1)
        RettaPer2punti(Triang.xP(j), Triang.yP(j), Triang.xP(i1), Triang.yP(i1), m2, n2)

        '   Ascissa iniziale sul lato i1-i2 (vertice inferiore)
        q = Triang.xP(i2)

        ' If vertex j is level with the bottom vertex, the first strip starts from a flat base
        ' between i2 and j. Otherwise both sides start from the single bottom vertex.
        If Not Utility.QuasiUgualeConTolleranza(Triang.yP(i2), Triang.yP(j), 0.01F) Then
            '   Ascissa iniziale sull'altro lato
            q2 = q
        Else
            q2 = Triang.xP(j)
        End If
        '	Ciclo per la discretizzazione del triangolo
        For i = 1 To Triang.nStrisce
            ' The last strip closes at Hmax, starting from the top of the previous one, so the
            ' strips tile the full height whatever dyStr is.
            If i < Triang.nStrisce Then
                'se non è l'ultima striscia esegui genericamente il seguente calcolo
                Triang.t(i) = dyStr
                Triang.yG(i) = Hmin + dyStr * (i - 0.5)
                Y0str = Hmin + dyStr * i
            Else
                'sull'ultima striscia sottraggo dall'altezza totale del triangolo il valore delle precedenti altezze
                If i = 1 Then
                    Triang.t(i) = Hmax - Hmin
                Else
                    Triang.t(i) = Hmax - Triang.yG(i - 1) - Triang.t(i - 1) / 2
                End If
                Triang.yG(i) = Hmax - Triang.t(i) / 2
                Y0str = Hmax
            End If
            ' RettaPer2punti marks a vertical side with slope 1E+20 and gives its x as the
            ' intercept, so a slope above 5E+19 means a constant x. Here m0/n0, m1/n1 and m2/n2
            ' hold slope and intercept. penU and penU1 are the x on side i1-i2 at
            ' the strip centroid and at the strip top.
            If m0 > 5.0E+19 Then
                penU = n0
            Else
                penU = (Triang.yG(i) - n0) / m0
            End If
            If m0 > 5.0E+19 Then
                penU1 = n0
            Else
                penU1 = (Y0str - n0) / m0
            End If
            ' Above vertex j the other side is j-i1, and below it j-i2; penL is the x of that side
            ' at the strip centroid.
            If Triang.yG(i) > Triang.yP(j) Then
                If m2 > 5.0E+19 Then
                    penL = n2
                Else
                    penL = (Triang.yG(i) - n2) / m2
                End If
            ElseIf m1 > 5.0E+19 Then
                penL = n1
            Else
                penL = (Triang.yG(i) - n1) / m1
            End If
            ' q1 is the x of the other side at the strip top. On the last strip it is the apex, or
            ' vertex j when j is level with the top vertex.
            If i = Triang.nStrisce Then
                If Not Utility.QuasiUgualeConTolleranza(Triang.yP(i1), Triang.yP(j), 0.01F) Then
                    q1 = Triang.xP(i1)
                Else
                    q1 = Triang.xP(j)
                End If
            ElseIf Y0str > Triang.yP(j) Then
                If m2 > 5.0E+19 Then
                    q1 = n2
                Else
                    q1 = (Y0str - n2) / m2
                End If
            ElseIf m1 > 5.0E+19 Then
                q1 = n1
            Else
                q1 = (Y0str - n1) / m1
            End If
            Triang.xG(i) = (penU + penL) / 2
            ' Area = t * (bottom width + 2 * middle width + top width) / 4, with widths q2 - q,
            ' penL - penU and q1 - penU1. Example: widths 4, 3 and 2 with t = 1 give 3, the exact
            ' trapezoid area when the width varies linearly. Abs and then Segno set the sign
            ' whichever side lies on the left.
            Triang.A(i) = Segno * Math.Abs(q1 + 2 * penL + q2 - penU1 - 2 * penU - q) / 4 * Triang.t(i)
            ' The top of this strip becomes the bottom of the next one on both sides.
            q = penU1
            q2 = q1
        Next i
    End Sub

    Sub DuplicaSezGen(ByVal Sez1 As SezioneGen, ByRef Sez2 As SezioneGen)

        '   Duplicazione di una Sez generica
        Dim i As Short
        Sez2.nP = Sez1.nP
        ' The arrays are rebuilt so Sez2 shares no storage with Sez1, and Prop is recomputed
        ' rather than copied.
        ReDim Sez2.xP(Sez2.nP), Sez2.yP(Sez2.nP)
        For i = 1 To Sez2.nP
            Sez2.xP(i) = Sez1.xP(i)
            Sez2.yP(i) = Sez1.yP(i)
        Next
        Sez2.Prop = DiscrSez.ProprSezGen(Sez2)

    End Sub

    ''' <summary>
    ''' Ini must index an existing element; with Fin &lt; Ini the result is that element's top edge.
    ''' </summary>
    Function MaxYEle(ByVal Ini As Short, ByVal Fin As Short, ByVal Ele() As Elemento) As Double

        '   Ordinata massima del bordo superiore degli elementi da Ini a Fin
        Dim i As Short, MaxTemp As Double
        MaxTemp = Ele(Ini).yG + Ele(Ini).t / 2
        For i = Ini + 1 To Fin
            If Ele(i).yG + Ele(i).t / 2 > MaxTemp Then MaxTemp = Ele(i).yG + Ele(i).t / 2
        Next
        MaxYEle = MaxTemp

    End Function

    Function MinYEle(ByVal Ini As Short, ByVal Fin As Short, ByVal Ele() As Elemento) As Double

        '   Ordinata minima del bordo inferiore degli elementi da Ini a Fin
        Dim i As Short, MinTemp As Double
        MinTemp = Ele(Ini).yG - Ele(Ini).t / 2
        For i = Ini + 1 To Fin
            If Ele(i).yG - Ele(i).t / 2 < MinTemp Then MinTemp = Ele(i).yG - Ele(i).t / 2
        Next
        MinYEle = MinTemp

    End Function

    Sub SezRettToGen(ByVal SezR As SezioneRett, ByRef SezG As SezioneGen)

        'Trasforma una sez rett in una sezione generale

        If SezR.B = 0 Or SezR.H = 0 Then
            'Sezione nulla
            SezG.nP = 0
            ' Zero B or H gives an empty polygon, and ProprSezGen then returns zero area.
            ReDim SezG.xP(SezG.nP), SezG.yP(SezG.nP)
        Else

            'Sezione rettangolare con B e H positive
            SezG.nP = 4
            ' Vertices go counterclockwise from the origin, so AreaSezGen gives +B*H and
            ' SezioneConfinata offsets inward.
            ReDim SezG.xP(SezG.nP), SezG.yP(SezG.nP)
            SezG.xP(1) = 0 : SezG.yP(1) = 0
            SezG.xP(2) = SezR.B : SezG.yP(2) = 0
            SezG.xP(3) = SezR.B : SezG.yP(3) = SezR.H
            SezG.xP(4) = 0 : SezG.yP(4) = SezR.H
        End If


    End Sub

    Sub ArmRettToGen(ByVal ArmR As ArmaturaRettangolo, ByVal SezR As SezioneRett, ByVal Copriferro As Single, ByRef ArmG As ArmaturaGenerica)

        '   Trasforma l'armatura di una sezione rettangolare in un'armatura generica
        Dim i As Integer, j As Integer, dxBar As Single

        ' Layout by index: 1-2 are corner bars at y = Copriferro and 3-4 at y = H - Copriferro.
        ' Next come NbSup bars at y = Copriferro, then NbInf bars at y = H - Copriferro, then
        ' NbPar bars on x = Copriferro, and the last NbPar on x = B - Copriferro.
        ' DefinisciBarreRett uses the same order.
        ArmG.nBarre = 4 + ArmR.NbInf + ArmR.NbSup + 2 * ArmR.NbPar
        ReDim ArmG.xB(ArmG.nBarre), ArmG.yB(ArmG.nBarre), ArmG.A(ArmG.nBarre), ArmG.fi(ArmG.nBarre)

        '   BARRE SPIGOLO SUP (2)
        dxBar = SezR.B - 2 * Copriferro
        For i = 1 To 2
            j = i
            ArmG.xB(j) = Copriferro + (i - 1) * dxBar
            ArmG.yB(j) = Copriferro
            ArmG.fi(j) = ArmR.DbSpiSup
            ' Bar area from the diameter: fi = 16 gives about 201.06.
            ArmG.A(j) = PI * ArmG.fi(j) ^ 2 / 4
        Next i

        '   BARRE SPIGOLO INF (2)
        dxBar = SezR.B - 2 * Copriferro
        For i = 1 To 2
            j = i + 2
            ArmG.xB(j) = Copriferro + (i - 1) * dxBar
            ArmG.yB(j) = SezR.H - Copriferro
            ArmG.fi(j) = ArmR.DbSpiInf
            ArmG.A(j) = PI * ArmG.fi(j) ^ 2 / 4
        Next i

        '   BARRE PARETE SUP (NbSup)
        If ArmR.NbSup > 0 Then
            ' The clear width is split into NbSup + 1 gaps, so no bar falls on a corner bar.
            ' Example: B = 30, Copriferro = 3 and NbSup = 2 give dxBar = 8 and bars at x = 11 and
            ' 19.
            dxBar = (SezR.B - 2 * Copriferro) / (ArmR.NbSup + 1)
            For i = 1 To ArmR.NbSup
                j = i + 4
                ArmG.xB(j) = Copriferro + i * dxBar
                ArmG.yB(j) = Copriferro
                ArmG.fi(j) = ArmR.DbSup
                ArmG.A(j) = PI * ArmG.fi(j) ^ 2 / 4
            Next i
        End If

        '   BARRE PARETE INF (NbInf)
        If ArmR.NbInf > 0 Then
            dxBar = (SezR.B - 2 * Copriferro) / (ArmR.NbInf + 1)
            For i = 1 To ArmR.NbInf
                j = i + 4 + ArmR.NbSup
                ArmG.xB(j) = Copriferro + i * dxBar
                ArmG.yB(j) = SezR.H - Copriferro
                ArmG.fi(j) = ArmR.DbInf
                ArmG.A(j) = PI * ArmG.fi(j) ^ 2 / 4
            Next i
        End If

        '   BARRE PARETE LATERALI (NbPar per lato)
        If ArmR.NbPar > 0 Then
            dxBar = (SezR.H - 2 * Copriferro) / (ArmR.NbPar + 1)
            For i = 1 To ArmR.NbPar
                j = i + 4 + ArmR.NbSup + ArmR.NbInf
                ArmG.xB(j) = Copriferro
                ArmG.yB(j) = Copriferro + i * dxBar
                ArmG.fi(j) = ArmR.DbPar
                ArmG.A(j) = PI * ArmG.fi(j) ^ 2 / 4
                'Barre simmetriche sul lato opposto
                ArmG.xB(j + ArmR.NbPar) = SezR.B - Copriferro
                ' Indices j + NbPar run up to 4 + NbSup + NbInf + 2*NbPar, the last slot of the
                ' array.
                ArmG.yB(j + ArmR.NbPar) = ArmG.yB(j)
                ArmG.fi(j + ArmR.NbPar) = ArmR.DbPar
                ArmG.A(j + ArmR.NbPar) = PI * ArmG.fi(j) ^ 2 / 4
            Next i
        End If

    End Sub

    Sub DuplicaArmGen(ByVal Arm1 As ArmaturaGenerica, ByRef Arm2 As ArmaturaGenerica)

        '   Duplicazione di una Arm generica
        Dim i As Short
        Arm2.nBarre = Arm1.nBarre
        ReDim Arm2.xB(Arm2.nBarre), Arm2.yB(Arm2.nBarre), Arm2.A(Arm2.nBarre), Arm2.fi(Arm2.nBarre)
        For i = 1 To Arm2.nBarre
            Arm2.xB(i) = Arm1.xB(i)
            Arm2.yB(i) = Arm1.yB(i)
            Arm2.A(i) = Arm1.A(i)
            Arm2.fi(i) = Arm1.fi(i)
        Next

    End Sub

    Sub PreparaGeometria(ByVal TipoSez As String, _
                        ByVal SezClsR As SezioneRett, ByVal SezClsG As SezioneGen, _
                        ByVal Copriferro As Single, _
                        ByVal ArmaturaR As ArmaturaRettangolo, _
                        ByVal ArmaturaG As ArmaturaGenerica, _
                        ByVal Alfa As Single, _
                        ByVal DyMin As Single, ByVal Esatta As Boolean, _
                        ByRef SezNC As SezioneGen, ByRef SezC As SezioneGen, _
                        ByRef nEleNC As Integer, ByRef EleNC() As Elemento, _
                        ByRef nEleC As Integer, ByRef EleC() As Elemento, _
                        ByRef nEleS As Integer, ByRef EleS() As Elemento)

        '   Conversione della sezione in una sezione generica e definizione delle sue proprietà meccaniche
        '   con ricavo della sezione confinata (per l'analisi a PF confinato)
        '   !!!!!  ATTENZIONE 1. La sezione confinata aumenta la quota di affioramento e può iniziare
        '                        col primo punto anche al di sopra della posizione K ad affioramento zero
        '                        per il calcolo della NC  !!!!!
        '          ATTENZIONE 2. Si suppone di considerare il baricentro della sezione confinata e non
        '                        quello della sez non confinata fissata
        '   Conversione della sezione in strisce orizzontali

        If TipoSez = "R" Then
            SezRettToGen(SezClsR, SezNC)
        Else
            DuplicaSezGen(SezClsG, SezNC)
        End If

        If TipoSez = "R" Then
            DefinisciBarreRett(SezClsR, Copriferro, ArmaturaR, nEleS, EleS)
        Else
            DefinisciBarreGen(ArmaturaG, nEleS, EleS)
        End If

        ' Rotation comes before properties, the core and the strips, so all of them refer to the
        ' rotated axes. Bars turn by the same angle to stay aligned with the concrete.
        If Alfa <> 0 Then
            CambiaRiferimentoSez(Alfa, SezNC)
            CambiaRiferimentoArm(Alfa, nEleS, EleS)
        End If

        SezNC.Prop = DiscrSez.ProprSezGen(SezNC)
        ' As in PreparaSezAss, limits are set only for a real polygon (nP = 0 when B or H is zero).
        If SezNC.nP >= 3 Then
            SezNC.yMin = Grafica.Min1(1, SezNC.nP, SezNC.yP)
            SezNC.yMax = Grafica.Max1(1, SezNC.nP, SezNC.yP)
        End If

        SezC = SezioneConfinata(Copriferro, SezNC)
        SezC.Prop = DiscrSez.ProprSezGen(SezC)
        If SezC.nP >= 3 Then
            SezC.yMin = Grafica.Min1(1, SezC.nP, SezC.yP)
            SezC.yMax = Grafica.Max1(1, SezC.nP, SezC.yP)
        End If

        ' An empty polygon has no vertex for SezToTria: it gives no strips.
        If SezNC.nP >= 3 Then PreparaStrisce(DyMin, Esatta, SezNC, SezC, nEleC, EleC, nEleNC, EleNC)

    End Sub

    Sub PreparaSezAss(ByVal TipoSez As String, _
                        ByVal SezClsR As SezioneRett, ByVal SezClsG As SezioneGen, _
                        ByVal Copriferro As Single, _
                        ByRef SezNC As SezioneGen, ByRef SezC As SezioneGen)


        '   Conversione della sezione in una sezione generica e definizione delle sue proprietà meccaniche
        '   con ricavo della sezione confinata (per l'analisi a PF confinato)
        '   !!!!!  ATTENZIONE 1. La sezione confinata aumenta la quota di affioramento e può iniziare
        '                        col primo punto anche al di sopra della posizione K ad affioramento zero
        '                        per il calcolo della NC  !!!!!
        '          ATTENZIONE 2. Si suppone di considerare il baricentro della sezione confinata e non
        '                        quello della sez non confinata fissata

        If TipoSez = "R" Then
            SezRettToGen(SezClsR, SezNC)
        Else
            DuplicaSezGen(SezClsG, SezNC)
        End If
        SezNC.Prop = DiscrSez.ProprSezGen(SezNC)
        ' Limits are set only for a real polygon. SezRettToGen gives nP = 0 when B or H is zero,
        ' and yMin and yMax then keep their previous values.
        If SezNC.nP >= 3 Then
            SezNC.yMin = Grafica.Min1(1, SezNC.nP, SezNC.yP)
            SezNC.yMax = Grafica.Max1(1, SezNC.nP, SezNC.yP)
        End If

        SezC = SezioneConfinata(Copriferro, SezNC)
        SezC.Prop = DiscrSez.ProprSezGen(SezC)

        If SezC.nP >= 3 Then
            SezC.yMin = Grafica.Min1(1, SezC.nP, SezC.yP)
            SezC.yMax = Grafica.Max1(1, SezC.nP, SezC.yP)
        End If
    End Sub


    ''' <summary>
    ''' Cover strips are the unconfined strips merged with the confined ones after their areas are
    ''' negated. Where yG and t coincide within tolerance the core area is subtracted. Where they do
    ''' not, the core strip stays as a separate element with negative area. EleC keeps the confined
    ''' strips with their original sign.
    ''' </summary>
    Sub PreparaStrisce(ByVal DyMin As Single, ByVal Esatta As Boolean, ByRef SezNC As SezioneGen, ByRef SezC As SezioneGen, ByRef nEleC As Integer, ByRef EleC() As Elemento, ByRef nEleNC As Integer, ByRef EleNC() As Elemento)

        Dim EleNCTemp() As Elemento, EleCTempN() As Elemento, ii As Short
        Dim nEleNCTemp As Short = 0
        ReDim EleNCTemp(nEleNCTemp)
        Dim nEleCTempN As Short = 0
        ReDim EleCTempN(nEleCTempN)
        Dim nTriaC As Short, nTriaNC As Short = 0
        Dim TriaC() As StrTriangolo, TriaNC() As StrTriangolo
        ReDim TriaNC(nTriaNC)
        nTriaC = 0
        ReDim TriaC(nTriaC)

        'Discretizzo dapprima la sezione non confinata
        SezToTria(SezNC, DyMin, Esatta, nTriaNC, TriaNC, nEleNCTemp, EleNCTemp)

        'Discretizzazione della sezione confinata
        SezToTria(SezC, DyMin, Esatta, nTriaC, TriaC, nEleC, EleC)

        'Strisce della confinata con area cambiata di segno
        nEleCTempN = nEleC
        ReDim EleCTempN(nEleCTempN)
        For ii = 1 To nEleCTempN
            EleCTempN(ii).xG = EleC(ii).xG
            EleCTempN(ii).yG = EleC(ii).yG
            EleCTempN(ii).A = -EleC(ii).A
            EleCTempN(ii).t = EleC(ii).t
        Next

        'Strisce del copriferro: non confinata meno confinata
        UnisciStrisce(nEleNCTemp, EleNCTemp, nEleCTempN, EleCTempN, nEleNC, EleNC)
    End Sub

    Sub DefinisciBarreRett(ByVal Sez As SezioneRett, ByVal Copriferro As Single, ByVal Arm As ArmaturaRettangolo, ByRef nEleS As Integer, ByRef EleS() As Elemento)

        Dim i As Integer, j As Integer, dxBar As Single, Areab As Single

        '   1. Numero totale di barre
        nEleS = 4 + Arm.NbInf + Arm.NbSup + 2 * Arm.NbPar
        ' Same index layout as ArmRettToGen. Bars carry t = 0, so they act as points at their yG.
        ReDim EleS(nEleS)

        '   2. BARRE SPIGOLO SUP (2)
        dxBar = Sez.B - 2 * Copriferro
        Areab = PI * Arm.DbSpiSup ^ 2 / 4
        For i = 1 To 2
            j = i
            EleS(j).xG = Copriferro + (i - 1) * dxBar
            EleS(j).yG = Copriferro
            EleS(j).t = 0
            EleS(j).A = Areab
        Next i

        '   3. BARRE SPIGOLO INF (2)
        dxBar = Sez.B - 2 * Copriferro
        Areab = PI * Arm.DbSpiInf ^ 2 / 4
        For i = 1 To 2
            j = i + 2
            EleS(j).xG = Copriferro + (i - 1) * dxBar
            EleS(j).yG = Sez.H - Copriferro
            EleS(j).t = 0
            EleS(j).A = Areab
        Next i

        '   4. BARRE PARETE SUP (NbSup)
        If Arm.NbSup > 0 Then
            dxBar = (Sez.B - 2 * Copriferro) / (Arm.NbSup + 1)
            Areab = PI * Arm.DbSup ^ 2 / 4
            For i = 1 To Arm.NbSup
                j = i + 4
                EleS(j).xG = Copriferro + i * dxBar
                EleS(j).yG = Copriferro
                EleS(j).t = 0
                EleS(j).A = Areab
            Next i
        End If

        '   5. BARRE PARETE INF (NbInf)
        If Arm.NbInf > 0 Then
            dxBar = (Sez.B - 2 * Copriferro) / (Arm.NbInf + 1)
            Areab = PI * Arm.DbInf ^ 2 / 4
            For i = 1 To Arm.NbInf
                j = i + 4 + Arm.NbSup
                EleS(j).xG = Copriferro + i * dxBar
                EleS(j).yG = Sez.H - Copriferro
                EleS(j).t = 0
                EleS(j).A = Areab
            Next i
        End If

        '   6. BARRE PARETE LATERALI (NbPar per lato)
        If Arm.NbPar > 0 Then
            dxBar = (Sez.H - 2 * Copriferro) / (Arm.NbPar + 1)
            Areab = PI * Arm.DbPar ^ 2 / 4
            For i = 1 To Arm.NbPar
                j = i + 4 + Arm.NbSup + Arm.NbInf
                EleS(j).xG = Copriferro
                EleS(j).yG = Copriferro + i * dxBar
                EleS(j).t = 0
                EleS(j).A = Areab
                'Barre simmetriche sul lato opposto
                EleS(j + Arm.NbPar).xG = Sez.B - Copriferro
                EleS(j + Arm.NbPar).yG = EleS(j).yG
                EleS(j + Arm.NbPar).t = 0
                EleS(j + Arm.NbPar).A = Areab
            Next i
        End If

    End Sub

    Sub DefinisciBarreGen(ByVal ArmaturaG As ArmaturaGenerica, ByRef nEleS As Integer, ByRef EleS() As Elemento)

        Dim i As Short

        '   Trasforma le barre dell'armatura generica in elementi
        nEleS = ArmaturaG.nBarre
        ReDim EleS(nEleS)
        For i = 1 To nEleS
            EleS(i).xG = ArmaturaG.xB(i)
            EleS(i).yG = ArmaturaG.yB(i)
            EleS(i).t = 0
            EleS(i).A = ArmaturaG.A(i)
        Next

    End Sub

    ''' <summary>
    ''' Both inputs must be sorted by increasing yG and use indices 1 to nEle. The output keeps that
    ''' order and leaves index 0 unused. Near-equal heights with different thickness are not fused;
    ''' the strict comparison orders them.
    ''' </summary>
    Sub UnisciStrisce(ByVal nEle1 As Short, ByVal Ele1() As Elemento, ByVal nEle2 As Short, ByVal Ele2() As Elemento, ByRef nEle As Short, ByRef Ele() As Elemento)

        '   Unisce due gruppi di strisce ordinati per quota crescente in un unico gruppo;
        '   le strisce con stessa quota e stesso spessore vengono fuse sommandone le aree

        Dim i1 As Short, i2 As Short

        i1 = 1 : i2 = 1
        nEle = 0
        Do
            If i1 > nEle1 Then
                Do
                    nEle = nEle + 1
                    ReDim Preserve Ele(nEle)
                    Ele(nEle).xG = Ele2(i2).xG
                    Ele(nEle).yG = Ele2(i2).yG
                    Ele(nEle).A = Ele2(i2).A
                    Ele(nEle).t = Ele2(i2).t
                    i2 = i2 + 1
                Loop While i2 <= nEle2
            ElseIf i2 > nEle2 Then
                Do
                    nEle = nEle + 1
                    ReDim Preserve Ele(nEle)
                    Ele(nEle).xG = Ele1(i1).xG
                    Ele(nEle).yG = Ele1(i1).yG
                    Ele(nEle).A = Ele1(i1).A
                    Ele(nEle).t = Ele1(i1).t
                    i1 = i1 + 1
                Loop While i1 <= nEle1
            ElseIf Utility.QuasiUgualeConTolleranza(Ele1(i1).yG, Ele2(i2).yG, 0.01F) And Utility.QuasiUgualeConTolleranza(Ele1(i1).t, Ele2(i2).t, 0.01F) Then
                'Elementi fondibili in uno solo
                nEle = nEle + 1
                ReDim Preserve Ele(nEle)
                Ele(nEle).yG = Ele1(i1).yG
                Ele(nEle).t = Ele1(i1).t
                Ele(nEle).A = Ele1(i1).A + Ele2(i2).A
                ' The centroid of the fused strip is weighted by signed areas. Example: A = 10 at
                ' x = 5 and A = -4 at x = 8 give A = 6 and xG = (50 - 32) / 6 = 3.
                Ele(nEle).xG = (Ele1(i1).A * Ele1(i1).xG + Ele2(i2).A * Ele2(i2).xG) / Ele(nEle).A
                i1 = i1 + 1
                i2 = i2 + 1
            ElseIf Ele1(i1).yG < Ele2(i2).yG Then
                nEle = nEle + 1
                ReDim Preserve Ele(nEle)
                Ele(nEle).xG = Ele1(i1).xG
                Ele(nEle).yG = Ele1(i1).yG
                Ele(nEle).A = Ele1(i1).A
                Ele(nEle).t = Ele1(i1).t
                i1 = i1 + 1
            Else
                nEle = nEle + 1
                ReDim Preserve Ele(nEle)
                Ele(nEle).xG = Ele2(i2).xG
                Ele(nEle).yG = Ele2(i2).yG
                Ele(nEle).A = Ele2(i2).A
                Ele(nEle).t = Ele2(i2).t
                i2 = i2 + 1
            End If

        Loop While i1 <= nEle1 Or i2 <= nEle2

    End Sub

    ''' <summary>
    ''' For a vertical line m = 1E+20 and n is the x of the line; callers detect this with m &gt;
    ''' 5E+19 or m = 1E+20. A horizontal line gives m = 0.
    ''' </summary>
    Private Sub RettaPer2punti(ByVal xA As Single, ByVal yA As Single, _
                       ByVal xB As Single, ByVal yB As Single, _
                       ByRef CoeffM As Single, ByRef CoeffN As Single)


        'Calcola il coefficiente angolare e il termine noto della retta passante per 2 punti
        'le cui coordinate sono date in input
        'In caso di retta parallela all'asse y la m viene data pari a 1E+20 e la n pari a xA

        If Not xB = xA Then
            'se i due punti non hanno la medesima x --> caso generale
            CoeffM = (yB - yA) / (xB - xA)
            CoeffN = yA - xA * CoeffM
        Else
            CoeffM = 1.0E+20F
            CoeffN = xA
        End If

    End Sub

    ''' <summary>
    ''' Each vertex moves on its own along the angle bisector, ending at distance Copriferro from
    ''' both adjacent sides. The result keeps the vertex count and order. The move is inward only
    ''' for counterclockwise vertex order; clockwise order pushes the points outward.
    ''' </summary>
    Function SezioneConfinata(ByVal Copriferro As Single, ByVal SezNC As SezioneGen) As SezioneGen

        '   Ricava la sezione confinata spostando ogni vertice verso l'interno
        '   lungo la bisettrice dell'angolo, alla distanza del copriferro dai lati
        Dim AngPrec As Double, AngSucc As Double, AngBis As Double, Dist As Double, AngMezzo As Double
        Dim i As Short, iPrec As Short, iSucc As Short
        Dim SezC As SezioneGen

        SezC.nP = SezNC.nP
        ReDim SezC.xP(SezC.nP), SezC.yP(SezC.nP)
        For i = 1 To SezC.nP
            iPrec = i - 1
            If iPrec = 0 Then iPrec = SezC.nP
            iSucc = i + 1
            If iSucc > SezC.nP Then iSucc = 1
            AngPrec = Math.Atan2(SezNC.yP(iPrec) - SezNC.yP(i), SezNC.xP(iPrec) - SezNC.xP(i))
            AngSucc = Math.Atan2(SezNC.yP(iSucc) - SezNC.yP(i), SezNC.xP(iSucc) - SezNC.xP(i))
            ' The plain average of the two atan2 angles can point outward when they straddle ±π.
            ' AngMezzo then shifts by π, its sine changes sign and Dist turns negative, so the
            ' point lands in the same place either way.
            AngBis = (AngPrec + AngSucc) / 2
            AngMezzo = AngPrec - AngBis
            ' Example: corner (0,0) of a B x H rectangle with neighbours (0,H) and (B,0). AngPrec
            ' = 90°, AngSucc = 0° and AngBis = 45°, so Dist = Copriferro * √2 and the new vertex
            ' is (Copriferro, Copriferro). A straight vertex has AngMezzo = 90° and moves by
            ' exactly Copriferro.
            Dist = Copriferro / Math.Sin(AngMezzo)
            SezC.xP(i) = SezNC.xP(i) + Dist * Math.Cos(AngBis)
            SezC.yP(i) = SezNC.yP(i) + Dist * Math.Sin(AngBis)
        Next
        SezioneConfinata = SezC

    End Function

    Sub StrisceTriaToEle(ByVal Tria As StrTriangolo, ByRef nEle As Short, ByRef Ele() As Elemento)

        'Trasforma l'array di strisce triangolari in Elementi

        Dim i As Short

        ReDim Ele(Tria.nStrisce)
        nEle = Tria.nStrisce
        For i = 1 To nEle
            Ele(i).xG = Tria.xG(i)
            Ele(i).yG = Tria.yG(i)
            Ele(i).A = Tria.A(i)
            Ele(i).t = Tria.t(i)
        Next

    End Sub

    Sub SezToTria(ByVal Sez As SezioneGen, _
                  ByVal DyMin As Single, ByVal Esatta As Boolean, _
                  ByRef nTria As Integer, ByRef Tria() As StrTriangolo, _
                  ByRef nEle As Short, ByRef Ele() As Elemento)

        'Discretizza una Sez generica in triangoli con vertice comune nel primo punto
        'e unisce le strisce ricavate da ciascun triangolo
        'Input: Sez :=  Sezione generale
        'Output: Triangoli e strisce che rappresentano la sezione
        'NB: le aree delle strisce hanno il segno dell'area del triangolo, quindi la sezione può essere non convessa

        Dim Areatria As Single
        Dim EleTemp() As Elemento, EleTempN() As Elemento, i As Short, j As Short
        Dim nEleTemp As Short = 0

        Dim nEleTempN As Short = 0
        ReDim EleTemp(nEleTemp)
        ReDim EleTempN(nEleTempN)
        nTria = 0

        Dim x0 As Single = Sez.xP(1), y0 As Single = Sez.yP(1)
        For i = 2 To Sez.nP - 1

            'Calcola l'area
            Areatria = AreaTriangolo(x0, y0, Sez.xP(i), Sez.yP(i), Sez.xP(i + 1), Sez.yP(i + 1))

            ' Collinear fan triangles have zero area and are skipped, so nTria can be less than nP
            ' - 2.
            If Not Areatria = 0 Then
                'Il triangolo disegna un'area positiva o negativa

                nTria = nTria + 1
                ReDim Preserve Tria(nTria)
                'Definisci dimensione della sez
                ReDim Preserve Tria(nTria).xP(3), Tria(nTria).yP(3)
                'Assegna punti
                Tria(nTria).xP(0) = x0 : Tria(nTria).yP(0) = y0
                Tria(nTria).xP(1) = Sez.xP(i) : Tria(nTria).yP(1) = Sez.yP(i)
                Tria(nTria).xP(2) = Sez.xP(i + 1) : Tria(nTria).yP(2) = Sez.yP(i + 1)
                ' Index 3 repeats index 0, so DiscretizzaTriangolo, which reads indices 1 to 3,
                ' sees all three vertices.
                Tria(nTria).xP(3) = x0 : Tria(nTria).yP(3) = y0
                'Discretizza
                DiscretizzaTriangolo(Math.Sign(Areatria), DyMin, Esatta, Tria(nTria))
                ' The strips of the first triangle go to EleTemp; the second triangle is merged
                ' with them into Ele.
                If nTria = 1 Then
                    StrisceTriaToEle(Tria(nTria), nEleTemp, EleTemp)
                Else 'triangoli oltre il primo
                    ' UnisciStrisce rebuilds Ele, so from the third triangle on, the strips merged
                    ' so far are copied into EleTemp to serve as its first input.
                    If nTria > 2 Then 'Copia le strisce già unite
                        nEleTemp = nEle
                        ReDim EleTemp(nEleTemp)
                        For j = 1 To nEleTemp
                            EleTemp(j).xG = Ele(j).xG
                            EleTemp(j).yG = Ele(j).yG
                            EleTemp(j).A = Ele(j).A
                            EleTemp(j).t = Ele(j).t
                        Next j
                    End If
                    StrisceTriaToEle(Tria(nTria), nEleTempN, EleTempN)
                    UnisciStrisce(nEleTemp, EleTemp, nEleTempN, EleTempN, nEle, Ele)
                End If
            End If

        Next i

        ' With a single triangle the strips are still in EleTemp. With no triangle at all, nEle
        ' and Ele are not assigned here.
        If nTria = 1 Then
            'Un solo triangolo: le sue strisce sono quelle della sezione
            nEle = nEleTemp
            Ele = EleTemp
        End If

    End Sub


    Sub StatoInizialeStrisceAcc(ByRef nEleS As Integer, ByRef EleS() As Elemento)

        Dim i As Integer

        ' Bars are always reset with ModTra = 1, so StatoT starts at 0 and ResT at 1.
        For i = 1 To nEleS
            ResetElemento(1, EleS(i))
        Next i

    End Sub

    Sub ResetElemento(ByVal ModTra As Integer, ByRef Ele As Elemento)

        'Azzera i campi di stato dell'elemento
        Ele.EpsCorr = 0.0
        Ele.SigCorr = 0.0
        Ele.Aeff = 0!
        Ele.TmpRottoCs = 0!
        Ele.TmpRottoCi = 0!
        Ele.TmpRottoTs = 0!
        Ele.TmpRottoTi = 0!
        Ele.EpsCp = 0.0
        Ele.Ec_scC = 0.0
        Ele.Ec_scT = 0.0
        Ele.EpsPrec = 0.0
        Ele.SigPrec = 0.0
        Ele.EpsMin = 0.0
        Ele.EpsMax = 0.0
        Ele.EpsMaxR = 0.0
        Ele.StatoC = 0
        If ModTra = NoResTraz Then     'Modello M/C
            Ele.StatoT = 1
        Else
            Ele.StatoT = 0  'Modello standard
        End If
        Ele.RottoCs = 0!
        Ele.RottoCi = 0!
        Ele.ResC = 1!
        Ele.RottoTs = 0!
        Ele.RottoTi = 0!
        If ModTra = NoResTraz Then
            Ele.ResT = 0!
        Else
            Ele.ResT = 1.0!
        End If
        Ele.N0 = 0.0

    End Sub

    Sub StatoInizialeStrisceCls(ByVal ModClsTra As Integer, ByRef nEleC As Integer, ByRef EleC() As Elemento, ByRef nEleNC As Integer, ByRef EleNC() As Elemento)

        'Inizializza lo stato delle strisce di cls
        'Input: ModClsTra, nEleC, nEleNC
        Dim i As Integer

        For i = 1 To nEleNC
            ResetElemento(ModClsTra, EleNC(i))
        Next i

        For i = 1 To nEleC
            ResetElemento(ModClsTra, EleC(i))
        Next i

    End Sub
    Sub CambiaRiferimentoSez(ByVal alfa As Single, ByRef Sez As SezioneGen)
        Dim i As Short, x1 As Single, y1 As Single
        For i = 1 To Sez.nP
            TrasformaCoordinate(alfa, Sez.xP(i), Sez.yP(i), x1, y1)
            Sez.xP(i) = x1
            Sez.yP(i) = y1
        Next i
    End Sub

    ''' <summary>
    ''' Rotates the axes by Alfa degrees counterclockwise, so points turn clockwise in the new
    ''' frame. Example: Alfa = 90 maps (1, 0) to (0, -1) and (0, 1) to (1, 0).
    ''' </summary>
    Sub TrasformaCoordinate(ByVal Alfa As Single, ByVal x As Single, ByVal y As Single, ByRef x1 As Single, ByRef y1 As Single)

        Dim AlfaRad As Single, SinA As Single, CosA As Single
        AlfaRad = Alfa * Math.PI / 180
        CosA = Math.Cos(AlfaRad)
        ' Math.Cos(π/2) yields a tiny nonzero number rather than 0; forcing it to 0 keeps a 90°
        ' rotation exact. Only 90° gets this treatment.
        If Utility.QuasiUguale(AlfaRad, Math.PI / 2) Then CosA = 0
        SinA = Math.Sin(AlfaRad)
        x1 = x * CosA + y * SinA
        y1 = y * CosA - x * SinA

    End Sub

    Sub CambiaRiferimentoArm(ByVal Alfa As Double, ByVal nEleS As Integer, ByRef EleS() As Elemento)
        'Cambia riferimento degli elementi delle barre
        Dim i As Short, x1 As Single, y1 As Single
        For i = 1 To nEleS
            TrasformaCoordinate(Alfa, EleS(i).xG, EleS(i).yG, x1, y1)
            EleS(i).xG = x1
            EleS(i).yG = y1
        Next i

    End Sub

    ''' <summary>
    ''' Reads vertices 0 to nLati, with edge i joining i and i+1. Strict bounds skip horizontal
    ''' edges and crossings exactly at a vertex height. With no crossing, x1 stays 1E+20 and x2
    ''' stays -1E+20.
    ''' </summary>
    Sub z_IntersecaContorno(ByVal nLati As Short, ByVal xP() As Single, ByVal yP() As Single, ByVal y As Single, ByRef x1 As Single, ByRef x2 As Single)

        '   Ascisse minima e massima delle intersezioni della retta orizzontale di quota y
        '   con i lati del contorno
        x1 = 1.0E+20F
        x2 = -1.0E+20F
        Dim CoeffM As Single, CoeffN As Single
        Dim i As Short, x As Single
        For i = 0 To nLati - 1
            If y > Math.Min(yP(i), yP(i + 1)) And y < Math.Max(yP(i), yP(i + 1)) Then
                RettaPer2punti(xP(i), yP(i), xP(i + 1), yP(i + 1), CoeffM, CoeffN)
                If CoeffM <> 0 Then
                    If CoeffM = 1.0E+20F Then
                        x = CoeffN
                    Else
                        x = (y - CoeffN) / CoeffM
                    End If
                Else
                    x = 1.0E+20F
                End If
                x1 = Math.Min(x1, x)
                x2 = Math.Max(x2, x)
            End If
        Next

    End Sub

End Module
