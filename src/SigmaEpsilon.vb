Module SigmaEpsilon
    ''' <summary>
    ''' Recomputes the stirrup ratios, refreshes the confined concrete in automatic mode, and tells
    ''' the user what changed; ChiChiama only goes into the message titles.
    ''' </summary>
    Public Sub AggiornaClsConf(ByVal ChiChiama As String, ByVal ModifAltro As Boolean)
        'ChiChiama, è una stringa che contiene il nome della Sub/Function che la chiama: non serve alla Function, ma per indicare in quale specifico punto ci sono le verifiche di congruenza

        Dim Rho, AlfaOmega As Single
        Dim Modif As Boolean = False
        Dim Modificato As Boolean = False

        'Se l'EpsSU non è in automatico, potrebbe essere variata dall'utente
        ModifAltro = False

        'Calcola il rapporto volumetrico/meccanico delle staffe, per calcestruzzo confinato
        'Poi i valori saranno modificati o meno in base ad AutoRappStaffe
        'Questa Function utilizza Staffe, Acc e Cls
        PreparaRapportoStaffe(SezAssC.Prop.Area, Staffe.FiStaffe, Staffe.LungStaffe, Staffe.s, Staffe.Alfa, Cls.NC.fc, Acc.fy, Rho, AlfaOmega)

        If GestClsConf.AutoRappStaffe Then
            Utility.Assegna(GestClsConf.Rho, Rho, Modif)
            Utility.Assegna(GestClsConf.AlfaOmega, AlfaOmega, Modif)
        Else
            'Caso in cui il rapporto di staffe non è modificabile dall'utente,
            'ma la staffatura è cambiata (probabilmente la sezione è generica)
            If GestClsConf.Rho <> Rho Or GestClsConf.AlfaOmega <> AlfaOmega Then
                ' Stored ratios are kept, but the difference is flagged so the user is told the
                ' stirrups changed.
                Modif = True
            End If
        End If

        If GestClsConf.AutoClsC Then
            Dim Bc, Hc As Single
            If SezAssC.nP = 0 Then
                Stop
            Else
                Bc = LarghezzaSez(SezAssC)
                Hc = AltezzaSez(SezAssC)
            End If

            ' The stored GestClsConf ratios are passed, not the ones just computed, so with
            ' AutoRappStaffe off the user's values drive the confined model.
            DatiLegamePropostiC(Cls, Acc.fy, Bc, Hc, Staffe.s, Acc.EpsSU, GestClsConf.Rho, GestClsConf.AlfaOmega, Modificato)
        End If

        'Un messaggio informale se automatico
        If GestClsConf.AutoRappStaffe Then
            ' Modif means the stirrup ratios changed, Modificato that the confined parameters
            ' changed; nothing is shown when neither flag is set.
            If GestClsConf.AutoClsC Then
                If Modif Then
                    If Modificato Then
                        MsgBox("I rapporti di staffe ed i parametri relativi al calcestruzzo confinato sono stati aggiornati in automatico", MsgBoxStyle.OkOnly, "RC_NL - " & ChiChiama)
                    Else
                        MsgBox("I rapporti volumetrico e meccanico di staffe sono stati aggiornati in automatico", MsgBoxStyle.OkOnly, "RC_NL - " & ChiChiama)
                    End If
                ElseIf Modificato Then
                    MsgBox("I parametri relativi al calcestruzzo confinato sono stati aggiornati in automatico", MsgBoxStyle.OkOnly, "RC_NL - " & ChiChiama)
                End If
            Else
                If Modif Then
                    MsgBox("I rapporti di staffe sono stati aggiornati in automatico; ricontrollare i parametri relativi al calcestruzzo confinato, che non sono in automatico", MsgBoxStyle.OkOnly, "RC_NL - " & ChiChiama)
                ElseIf ModifAltro Then
                    MsgBox("EpsSU è stato modificato; ricontrollare i parametri relativi al calcestruzzo confinato, che non sono in automatico", MsgBoxStyle.OkOnly, "RC_NL - " & ChiChiama)
                End If
            End If
        Else
            If GestClsConf.AutoClsC Then
                If Modif Then
                    MsgBox("I rapporti di staffe sono variati, ma non sono stati aggiornati automaticamente; ricontrollare i parametri relativi al calcestruzzo confinato", MsgBoxStyle.OkOnly, "RC_NL - " & ChiChiama)
                ElseIf ModifAltro Then
                    MsgBox("EpsSU è stato modificato; i parametri relativi al calcestruzzo confinato sono stati aggiornati in automatico", MsgBoxStyle.OkOnly, "RC_NL - " & ChiChiama)
                End If
            Else
                If Modif Then
                    MsgBox("I rapporti di staffe sono variati, ma non sono stati aggiornati automaticamente; ricontrollare i parametri relativi al calcestruzzo confinato", MsgBoxStyle.OkOnly, "RC_NL - " & ChiChiama)
                ElseIf ModifAltro Then
                    MsgBox("EpsSU è stato modificato; ricontrollare i parametri relativi al calcestruzzo confinato, che non sono in automatico", MsgBoxStyle.OkOnly, "RC_NL - " & ChiChiama)
                End If
            End If
        End If
    End Sub

    '-- Compiti -------------------------------------------------------------------------------------------------------------------   
    ' 1. Ricava i parametri della legge costitutiva del Cls
    '-- Parametri ------------------------------------------------------------------------------------------------------------------
    ' 1. Sezione della sezione in cemento armato
    ' 2. Dati dell'acciaio
    ' 3. Struttura Calcestruzzo
    ' 4. Efficacia della legatura
    '-- Ritorno -------------------------------------------------------------------------------------------------------------------
    ' 1. Calcestruzzo aggiornato

    Public Sub DatiLegame(ByVal SezC As SezioneGen, ByVal Acc As Acciaio, ByRef Cls As Calcestruzzo, ByRef EffConf As DatiStaffe)
        ' Must run first: the NC derived values use the Ec0 set here.
        DatiRicavatiCls(Cls)

        'Calcola le grandezze supplementari di NC
        DatiLegameRicavatiNC(Cls)
    End Sub
    ''' <summary>
    ''' Sets fc, EpsC0 and EpsCU of the confined concrete from the unconfined ones by the model in
    ''' ModClsCom; Modificato comes back True when any of them or Eps50h changed. Only model 1 sets
    ''' Eps50h.
    ''' </summary>
    Public Sub DatiLegamePropostiC(ByRef Cls As Calcestruzzo, ByVal fy As Single, ByVal B As Single, ByVal H As Single, ByVal PassoStaffe As Single, ByVal epsSu As Single, ByVal Rho As Single, ByVal AlfaOmega As Single, ByRef Modificato As Boolean)
        '-- Parametri ---------------------------------------------------------------------------------------------------------
        ' B				    -> b del racchiudo
        ' H				    -> h del racchiudo
        ' PassoStaffe	    -> s
        ' Rho   			-> Rho corretto per l'Area coperta dalla staffa
        ' AlfaOmega         -> \alpha\omega
        Dim CC As DatiLegameCls 'Corrente
        Dim fi As Single 'Fattore di confinamento

        CC = Cls.C
        Modificato = False

        Select Case Cls.ModClsCom
            Case Mander
                ' With AlfaOmega = 0 this gives fi = 1, reproducing unconfined concrete. Worked:
                ' AlfaOmega = 0.1 gives fi ≈ 1.310 and an EpsC0 factor of 1 + 5·0.310 = 2.55.
                fi = 2.254 * Math.Sqrt(1 + 3.97 * AlfaOmega) - AlfaOmega - 1.254
                Cls.C.fc = Cls.NC.fc * fi
                Cls.C.EpsC0 = Cls.NC.EpsC0 * (1 + 5 * (fi - 1))
                Cls.C.EpsCU = Cls.NC.EpsCU + 1.4 * AlfaOmega / fi * epsSu

            Case KentPark
                ' AlfaOmega 0.1 gives 10% more strength and strain at peak.
                fi = 1 + AlfaOmega
                Cls.C.fc = Cls.NC.fc * fi
                Cls.C.EpsC0 = Cls.NC.EpsC0 * fi
                Cls.C.EpsCU = Cls.NC.EpsCU + 0.1 * AlfaOmega
                'Lasciare in questa posizione
                If PassoStaffe = 0 Then
                    Cls.C.Eps50h = 0
                Else
                    Cls.C.Eps50h = 0.75 * Rho * Math.Sqrt(B / PassoStaffe)
                End If

            Case SarginTeo 'BRUSCHI & MONTI (1995) con fi
                ' Holds fc times the factor, not its root; the square root is taken where it is
                ' used.
                Dim fcoPsi As Double = Cls.NC.fc * 145.0377439
                Dim cof As Single 'Distanza tra le armature longitudinali
                Dim Alfa As Single

                'Alfa e cof
                If B = 0 Or H = 0 Then
                    Alfa = 0
                    cof = 0
                Else
                    Alfa = PassoStaffe / Math.Min(B, H)
                    ' cof is 1 for a square core and smaller for elongated ones: B = 300, H = 600
                    ' gives 360000/450000 = 0.8.
                    cof = 2 * B * H / (B ^ 2 + H ^ 2)
                End If

                fi = 1 + 0.0146 * (1 - 0.245 * Alfa) * cof * Rho * (fy * 145.0377439) / fcoPsi ^ 0.5
                Cls.C.EpsC0 = Cls.NC.EpsC0 + 0.0374 * (1 - 0.734 * Alfa) * cof * Rho * fy * 0.1450377439 / fcoPsi ^ 0.5

                Cls.C.fc = Cls.NC.fc * fi
                Cls.C.EpsCU = Cls.NC.EpsCU + 0.1 * AlfaOmega

            Case Sargin, EC2, ParRet 'SAATCIOGLU & RAZVI' (1992)
                ' Both branches give fi = 1.25 at AlfaOmega = 0.1, so the factor is continuous
                ' across the switch.
                If AlfaOmega <= 0.1 Then
                    fi = 1 + 2.5 * AlfaOmega
                Else
                    fi = 1.125 + 1.25 * AlfaOmega
                End If

                Cls.C.fc = Cls.NC.fc * fi
                ' Strain at peak grows with the square of fi: fi = 1.25 multiplies EpsC0 by
                ' 1.5625.
                Cls.C.EpsC0 = Cls.NC.EpsC0 * fi ^ 2
                Cls.C.EpsCU = Cls.NC.EpsCU + 0.1 * AlfaOmega
        End Select

        ' Derived parameters are recomputed only when fc, EpsC0 or Eps50h changed; a change of
        ' EpsCU alone needs no new A, D, r or Z.
        If Cls.C.fc <> CC.fc Or Cls.C.EpsC0 <> CC.EpsC0 Or Cls.C.Eps50h <> CC.Eps50h Then
            Modificato = True
            DatiLegameRicavatiC(Cls)
        End If

        'Limitazione di EpsCU secondo J.Bisch: Concrete uniaxial model for time-dependent analysis of reinforced concrete cross-section under short-term loading, Department of civil engineering McGill university, Montreal, 1991
        If Cls.ModClsCom = SarginTeo Or Cls.ModClsCom = Sargin Or Cls.ModClsCom = EC2 Then
            ' The cap A/(1−D)·EpsC0 uses the A and D just refreshed by DatiLegameRicavatiC, so it
            ' must stay after that call. Worked: A = 2, D = 0.5 gives a ceiling of 4·EpsC0; with D
            ' = 0 (model 4) the ceiling is A·EpsC0.
            Cls.C.EpsCU = Math.Min(Cls.C.A / (1 - Cls.C.D) * Cls.C.EpsC0, Cls.C.EpsCU)
        End If

        ' Checked after the cap, so Modificato reflects the final EpsCU rather than the uncapped
        ' one.
        If Cls.C.EpsCU <> CC.EpsCU Then Modificato = True
    End Sub

    ''' <summary>
    ''' Derived constants: r for model 0, Eps50 and Z for 1, A and D for 2 to 4; model 5 sets
    ''' nothing here.
    ''' </summary>
    Public Sub DatiLegameRicavatiC(ByRef Cls As Calcestruzzo)
        Select Case Cls.ModClsCom
            Case Mander
                Dim Rapp As Double
                Rapp = Cls.C.fc / Cls.C.EpsC0
                ' r uses the secant modulus fc/EpsC0 and needs Ec0 larger than it. Worked: Ec0 =
                ' 31500, fc = 30, EpsC0 = 0.002 give secant 15000 and r = 31500/16500 ≈ 1.91.
                Cls.C.r = Cls.Ec0 / (Cls.Ec0 - Rapp)

            Case KentPark
                Cls.C.Eps50 = Cls.NC.Eps50 + Cls.C.Eps50h
                Cls.C.Z = 0.5 / (Cls.C.Eps50 - Cls.C.EpsC0)

            Case SarginTeo, Sargin 'SAATCIOGLU & RAZVI (1992), NLFiberSection3d
                Cls.C.A = Cls.Ec0 * Cls.C.EpsC0 / Cls.C.fc
                ' D depends on the unconfined fc even for the confined curve; fc = 30 gives D =
                ' 0.5825.
                Cls.C.D = 0.8 - 0.00725 * Cls.NC.fc
            Case EC2 'SAATCIOGLU & RAZVI (1992), ATENA 2D
                Cls.C.A = Cls.Ec0 * Cls.C.EpsC0 / Cls.C.fc
                Cls.C.D = 0
        End Select
    End Sub
    Public Sub DatiLegameRicavatiNC(ByRef Cls As Calcestruzzo)
        'Serve per calcolare le grandezze di NC, ancora non utilizzabili perchè manca ancora il confinato

        Select Case Cls.ModClsCom
            Case Mander
                Dim Rapp As Double
                Rapp = Cls.NC.fc / Cls.NC.EpsC0
                Cls.NC.r = Cls.Ec0 / (Cls.Ec0 - Rapp)

            Case KentPark
                ' The denominator vanishes at fc ≈ 6.9. Worked: fc = 30 gives 11.7/3350 ≈ 0.00349.
                Cls.NC.Eps50 = (3 + 0.29 * Cls.NC.fc) / (145 * Cls.NC.fc - 1000)
                ' Z is the softening slope that brings the stress down to half of fc at Eps50; it
                ' is positive only when Eps50 > EpsC0.
                Cls.NC.Z = 0.5 / (Cls.NC.Eps50 - Cls.NC.EpsC0)

            Case SarginTeo, Sargin 'SAATCIOGLU & RAZVI (1992), NLFiberSection2d
                Cls.NC.A = Cls.Ec0 * Cls.NC.EpsC0 / Cls.NC.fc
                Cls.NC.D = 0.8 - 0.00725 * Cls.NC.fc
            Case EC2 'SAATCIOGLU & RAZVI (1992), ATENA 2D
                Cls.NC.A = Cls.Ec0 * Cls.NC.EpsC0 / Cls.NC.fc
                Cls.NC.D = 0
        End Select
    End Sub
    Public Sub DatiRicavatiCls(ByRef Cls As Calcestruzzo)
        Dim Ec As Single

        'Ricava il modulo elastico del Cls come consigliato in circolare
        If Cls.Ec = 0 Then
            ' Used only when Ec is 0. Worked: fc = 30 gives 22000·3^0.3 ≈ 30590.
            Ec = 22000 * (Cls.NC.fc / 10) ^ 0.3
        Else
            Ec = Cls.Ec
        End If

        Cls.Ec0 = 1.05 * Ec

        'Assegna i dati al tratto teso del calcestruzzo
        Select Case Cls.ModClsTra
            Case NoResTraz
                Cls.Eps0tra = 0
                Cls.EpsUtra = 0
            Case ResTrazLin
                Cls.Eps0tra = Cls.fct / Cls.Ec0
                Cls.EpsUtra = Cls.Eps0tra
            Case ResTrazNL
                ' Doubling the strain makes the parabola in SigmaC_Monotona start with slope Ec0
                ' and peak at fct.
                Cls.Eps0tra = 2 * Cls.fct / Cls.Ec0
                Cls.EpsUtra = Cls.Eps0tra
            Case ResTrazLinSoft
                Cls.Eps0tra = Cls.fct / Cls.Ec0
                ' A very large ultimate strain leaves the softening branch without a practical
                ' cut-off.
                Cls.EpsUtra = 1000
        End Select
    End Sub
    Public Sub PreparaRapportoStaffe(ByVal AreaClsC As Double, ByVal FiStaffe As Single, ByVal LungStaffe As Single, ByVal PassoStaffe As Single, ByVal Alfa As Single, ByVal fc As Single, ByVal fy As Single, ByRef Rho As Single, ByRef AlfaOmega As Single)
        'In charge di calcolare Rho e AlfaOmega, rapporti di staffe

        Dim AreaStaffa As Single

        ' Both ratios stay zero unless the guards below pass.
        Rho = 0 : AlfaOmega = 0

        AreaStaffa = Math.PI * FiStaffe ^ 2 / 4

        'Calcola Rho
        'Attenzione a non avere valore NaN per l'incapacità del GUI di sistemare
        'le percentuali con virgole in più cifre decimali
        If AreaClsC > 0 And PassoStaffe > 0 Then
            ' Rho = stirrup area × stirrup length / (core area × spacing). Worked: diameter 8
            ' gives area 50.27; length 2000, area 90000, spacing 100 give Rho ≈ 0.01117.
            Rho = AreaStaffa * LungStaffe / AreaClsC / PassoStaffe
            Rho = Utility.Arrotonda(Rho, 6)
        End If

        'Calcola AlfaOmega
        If fc > 0 Then
            ' Worked: Rho 0.01117, fy 450, fc 30, Alfa 0.5 give AlfaOmega ≈ 0.0838. Stays 0 when
            ' Rho is 0 or fc is not positive.
            AlfaOmega = Rho * fy / fc * Alfa
            AlfaOmega = Utility.Arrotonda(AlfaOmega, 6)
        End If
    End Sub

    '-- Compiti -------------------------------------------------------------------------------------------------------------------
    ' ES. 1. Gestisce la scelta del tipo di sigma Es
    ' ES. 2. Gestisce il problema del rampante
    '-- Parametri -----------------------------------------------------------------------------------------------------------------
    ' ES. 1. EPS*: Eps da calcolare SigmaC
    ' ES. 2. Definizione del Calcestruzzo utilizzato
    ' ES. 3. Assegnamento dell'elemento in input Elemento utilizzato 
    Public Function SigmaC(ByVal Eps As Double, ByRef Cls As Calcestruzzo, ByRef DatiLeg As DatiLegameCls, ByRef EleCls As Elemento) As Double
        ' Compression strains are negative. Returns 0 for StatoC 2, past EpsCU, and on the tension
        ' side past EpsUtra measured from the plastic strain EpsCp.
        Dim ECor As Double

        'Si trova in un punto vergine
        SigmaC = 0
        If EleCls.StatoC <> 2 Then

            'Si trova in un punto che necessita di essere calcolato
            If (Eps - EleCls.EpsCp) <= 0 Then
                'SEZIONE 1: ECor<=0

                If Eps < -DatiLeg.EpsCU Then Exit Function 'SEGNATO

                'Se si trova sullo scarico monotono
                If Eps <= EleCls.EpsMin Then
                    'SOTTOSEZIONE 2
                    SigmaC = SigmaC_Monotona(EleCls.StatoC, EleCls.StatoT, Eps, Cls, DatiLeg)
                Else
                    'SOTTOSEZIONE 1
                    SigmaC = SigmaC_Scarico(EleCls.StatoC, Eps, Cls, DatiLeg, EleCls)
                End If

            Else 'ECor>0
                'SEZIONE 2: ECor>0

                If EleCls.StatoC = 1 Then Exit Function 'SEGNATO
                If Eps > EleCls.EpsCp + Cls.EpsUtra Then Exit Function 'SEGNATO

                'Se si trova sullo scarico monotono
                ECor = Eps - EleCls.EpsCp
                ' The tension envelope is evaluated on the strain measured from EpsCp, so it is
                ' shifted by the plastic strain.
                If ECor > EleCls.EpsMaxR Then
                    SigmaC = SigmaC_Monotona(EleCls.StatoC, EleCls.StatoT, ECor, Cls, DatiLeg)
                Else
                    ' Passes the absolute Eps, since the unloading lines are written around EpsCp.
                    SigmaC = SigmaC_Scarico(EleCls.StatoC, Eps, Cls, DatiLeg, EleCls)
                End If
            End If
        End If

    End Function

    '-- Compiti -------------------------------------------------------------------------------------------------------------------
    ' 1. Ritorna il valore della sigma per il punto specificato in base alla monotona
    '-- Parametri -----------------------------------------------------------------------------------------------------------------
    ' 1. Eps* da calcolare
    ' 2. Definizione del Calcestruzzo utilizzato
    ' 3. Dati di LegameCls
    ' 4. EleCLs da calcolare
    Public Function SigmaC_Monotona(ByVal StatoC As Integer, ByVal StatoT As Integer, ByVal Eps As Double, ByVal Cls As Calcestruzzo, ByVal DatiLeg As DatiLegameCls) As Double
        Dim Sig, Rapp As Double

        SigmaC_Monotona = 0
        Sig = 0
        If Eps < -DatiLeg.EpsCU Or StatoC = 2 Then Exit Function

        'Fibra compressa------------------------------------------------------------------------------------------------------
        If Eps <= 0 Then
            'Rapp e Sig sono positivi
            Rapp = -Eps / DatiLeg.EpsC0
            Select Case Cls.ModClsCom
                Case SarginTeo, Sargin, EC2 'SAATCIOGLU & RAZVI (1992)
                    'Implementazione del Fortran, però Sig + che rappresenta -SigmaC
                    Sig = -DatiLeg.fc * (DatiLeg.A * Rapp + (DatiLeg.D - 1) * Rapp ^ 2) / (1 + (DatiLeg.A - 2) * Rapp + DatiLeg.D * Rapp ^ 2)
                Case ParRet 'CEB-FIP 1990
                    If Rapp <= 1 Then
                        ' Reaches −fc at Rapp = 1 and stays there beyond it.
                        Sig = -DatiLeg.fc * (1 - (1 - Rapp) ^ DatiLeg.ExpN)
                    Else
                        Sig = -DatiLeg.fc
                    End If
                Case Mander
                    Dim Rap As Single
                    Rap = DatiLeg.fc / DatiLeg.EpsC0
                    'Modificare ogni volta l'Ec0
                    DatiLeg.r = 1.05 * Cls.Ec / (1.05 * Cls.Ec - Rap)
                    ' At Rapp = 1 this gives exactly −fc for any r.
                    Sig = -DatiLeg.fc * Rapp * DatiLeg.r / (DatiLeg.r - 1 + (Rapp) ^ DatiLeg.r)
                Case KentPark
                    'Modificare ogni volta lo Z
                    DatiLeg.Z = 0.5 / (DatiLeg.Eps50 - DatiLeg.EpsC0)
                    If Rapp <= 1 Then
                        ' Parabola reaching −fc at Rapp = 1 with zero slope there.
                        Sig = -DatiLeg.fc * (-Eps * 2 / DatiLeg.EpsC0 - (-Eps / DatiLeg.EpsC0) ^ 2)
                    Else
                        ' Math.Min on these negative stresses keeps at least 20% of fc as residual
                        ' stress once the linear drop has gone past it.
                        Sig = Math.Min(-DatiLeg.fc * (1 - DatiLeg.Z * (-Eps - DatiLeg.EpsC0)), -0.2 * DatiLeg.fc)
                    End If
            End Select
            'Fibra tesa-----------------------------------------------------------------------------------------------------------
        Else
            If StatoT = 1 Then Exit Function
            ' With ModClsTra 0 both Eps0tra and EpsUtra are 0, so this exit catches every positive
            ' strain before the division by Eps0tra below.
            If Eps > Cls.EpsUtra Then Exit Function

            Rapp = Eps / Cls.Eps0tra
            Select Case Cls.ModClsTra
                Case NoResTraz 'Non resistente a trazione
                    Sig = 0
                Case ResTrazLin 'Lineare
                    Sig = Rapp * Cls.fct
                Case ResTrazNL 'Lineare a tratti
                    Sig = Rapp * (2 - Rapp) * Cls.fct
                Case ResTrazLinSoft 'Monotona a tratti
                    If (Rapp <= 1) Then
                        Sig = Rapp * Cls.fct
                    Else
                        ' Past the peak the stress decays with the square: at twice Eps0tra it is
                        ' fct/4.
                        Sig = Cls.fct / Rapp ^ 2
                    End If
            End Select
        End If

        'Ritorna il valore
        SigmaC_Monotona = Sig
    End Function

    '-- Compiti -------------------------------------------------------------------------------------------------------------------
    ' 1. Ritorna il valore della sigma sullo scarico
    '-- Parametri -----------------------------------------------------------------------------------------------------------------
    ' 1. Eps* da calcolare
    ' 2. Definizione del Calcestruzzo utilizzato
    ' 3. Varabile Elemento referenziata
    ' 4. Ric in rappresentazione dello scarico monotono
    Public Function SigmaC_Scarico(ByVal Stato As Integer, ByVal Eps As Double, ByVal Cls As Calcestruzzo, ByVal DatiLeg As DatiLegameCls, ByRef EleCls As Elemento) As Double
        SigmaC_Scarico = 0

        'Sullo scarico---------------------------------------------------------------------------------------------------------
        'Torna verso origine, uguale pendenza della monotona
        'Il corrispettivo monotona è riaffrontato come per un punto di carico
        If Eps <= EleCls.EpsCp Then
            ' Straight line through EpsCp with the stored compression unloading slope; the stress
            ' is zero at EpsCp.
            SigmaC_Scarico = (Eps - EleCls.EpsCp) * EleCls.Ec_scC

            'Sullo scarico trazione-----------------------------------------------------------------------------------------------
        ElseIf Stato = 0 Then
            If Eps > Cls.EpsUtra Then Exit Function
            ' Tension unloading only for Stato 0; any other state leaves 0.
            SigmaC_Scarico = (Eps - EleCls.EpsCp) * EleCls.Ec_scT
        End If

    End Function

    '-- Compiti -------------------------------------------------------------------------------------------------------------------
    ' ES. 1. Ritorna il valore della sigma con copertura monotona
    ' ES. 2. Ritorna il valore della sigma dello scarico
    '-- Parametri -----------------------------------------------------------------------------------------------------------------
    ' ES. 1. La deformazione da assegnare alla sigma
    ' ES. 2. Il tipo dell'acciaio
    ' ES. 3. Assegnazione dell'Ele in cui salvare i dati alla sigma
    Public Function SigmaS(ByVal Eps As Single, ByVal Acc As Acciaio, ByRef EleS As Elemento) As Double
        ' Trial stress on an elastic line from the previous state, then clamped between the
        ' compression and tension envelopes; for models 1 and 2 it drops to 0 past EpsSU, model 0
        ' never does.
        Dim SigT, SigC As Single
        Dim SigTemp As Double

        'Valore sullo scarico, funziona anche per il unilineare
        SigTemp = EleS.SigPrec + (Eps - EleS.EpsPrec) * Acc.Es

        'Verifica se si è in crisi da plasticizzazione eccessiva
        If (Acc.ModAcc = ElIncrud Or Acc.ModAcc = Priestley) And Math.Abs(Eps) > Acc.EpsSU Then
            SigTemp = 0
        Else
            Select Case Acc.ModAcc
                Case ElPlast
                    SigT = Acc.fy
                    SigC = -Acc.fy
                Case ElIncrud
                    ' The bounds translate with the hardening slope. Worked: fy 450, EpsY 0.00225,
                    ' Eincr 1000, Eps 0.01 give SigT 457.75.
                    SigT = Acc.fy + (Eps - Acc.EpsY) * Acc.Eincr
                    SigC = -Acc.fy + (Eps + Acc.EpsY) * Acc.Eincr

                Case Priestley '-- modello bilineare attenuato --
                    ' Compression strains also fall here, keeping SigT at fy.
                    If Eps <= Acc.EpsH Then
                        'Entra nella fase plastica perfetta
                        SigT = Acc.fy
                    Else
                        ' At Eps = EpsH this gives fy and at EpsSU it gives fu, so the curve joins
                        ' the plateau.
                        SigT = Acc.fu * (1 - (1 - Acc.fy / Acc.fu) * ((Acc.EpsSU - Eps) / (Acc.EpsSU - Acc.EpsH)) ^ 2)
                    End If

                    If Eps >= -Acc.EpsH Then
                        'Entra nella fase plastica perfetta
                        SigC = -Acc.fy
                    Else
                        SigC = -Acc.fu * (1 - (1 - Acc.fy / Acc.fu) * ((Acc.EpsSU + Eps) / (Acc.EpsSU - Acc.EpsH)) ^ 2)
                    End If
            End Select

            SigTemp = System.Math.Min(SigTemp, SigT)
            SigTemp = System.Math.Max(SigTemp, SigC)
        End If

        SigmaS = SigTemp

    End Function

    '-- Compiti -------------------------------------------------------------------------------------------------------------------
    ' 1. Ritorna il valore della sigma con copertura monotona
    '-- Parametri -----------------------------------------------------------------------------------------------------------------
    ' 1. La deformazione da assegnare alla sigma
    ' 2. Il tipo dell'acciaio
    Public Function SigmaS_Carico(ByVal Eps As Single, ByVal Acc As Acciaio) As Double
        ' Envelope only, with no load history. Beyond EpsSU models 1 and 2 fall through to 0;
        ' model 0 keeps ±fy.
        SigmaS_Carico = 0

        '-- modello perfettamente linearizzato --
        Select Case Acc.ModAcc
            Case ElPlast
                If Math.Abs(Eps) <= Math.Abs(Acc.EpsY) Then
                    'Entra nel campo elastico lineare
                    SigmaS_Carico = Acc.Es * Eps
                ElseIf Math.Abs(Eps) > Math.Abs(Acc.EpsY) Then
                    SigmaS_Carico = System.Math.Sign(Eps) * Acc.fy
                End If

            Case ElIncrud '-- modello bilineare --
                If Math.Abs(Eps) <= Math.Abs(Acc.EpsY) Then
                    'Entra nel campo elastico lineare
                    SigmaS_Carico = Acc.Es * Eps
                ElseIf Math.Abs(Eps) > Math.Abs(Acc.EpsY) And Math.Abs(Eps) <= Math.Abs(Acc.EpsSU) Then
                    'Entra nella fase incrudente
                    SigmaS_Carico = System.Math.Sign(Eps) * Acc.fy + (Eps - System.Math.Sign(Eps) * Acc.EpsY) * Acc.Eincr
                End If

            Case Priestley '-- modello bilineare attenuato --
                If Math.Abs(Eps) <= Math.Abs(Acc.EpsY) Then
                    'Entra nel campo elastico lineare
                    SigmaS_Carico = Acc.Es * Eps
                ElseIf Math.Abs(Eps) > Math.Abs(Acc.EpsY) And Math.Abs(Eps) <= Math.Abs(Acc.EpsH) Then
                    'Entra nella fase plastica perfetta
                    SigmaS_Carico = System.Math.Sign(Eps) * Acc.fy
                ElseIf Math.Abs(Eps) > Math.Abs(Acc.EpsH) And Math.Abs(Eps) <= Math.Abs(Acc.EpsSU) Then
                    'Entra nella fase incrudente
                    SigmaS_Carico = System.Math.Sign(Eps) * Acc.fu * (1 - (1 - Acc.fy / Acc.fu) * ((System.Math.Sign(Eps) * Acc.EpsSU - Eps) / (Acc.EpsSU - Acc.EpsH)) ^ 2)
                End If
        End Select
    End Function
    Public Function SigmaS_Scarico(ByVal Eps As Double, ByVal Acc As Acciaio, ByRef EleS As Elemento) As Double
        SigmaS_Scarico = 0

        Select Case Acc.ModAcc
            Case ElPlast '-- modello perfettamente lineare --
                SigmaS_Scarico = EleS.SigPrec + Acc.Es * (EleS.EpsCorr - EleS.EpsPrec)

                If Math.Abs(SigmaS_Scarico) > Math.Abs(Acc.fy) Then
                    SigmaS_Scarico = System.Math.Sign(SigmaS_Scarico) * Acc.fy
                End If

            Case ElIncrud '-- modello bilineare --
                If Eps > 0 Then
                    ' The unloading line crosses zero stress at EpsMax − EpsY in tension and at
                    ' EpsMin + EpsY in compression.
                    SigmaS_Scarico = Acc.Es * (Eps - (EleS.EpsMax - Acc.EpsY))
                Else
                    SigmaS_Scarico = Acc.Es * (Eps - (EleS.EpsMin + Acc.EpsY))
                End If

                If Math.Abs(SigmaS_Scarico) > Math.Abs(Acc.fy + (Math.Abs(Eps) - Acc.EpsY) * Acc.Eincr) Then
                    SigmaS_Scarico = System.Math.Sign(SigmaS_Scarico) * (Acc.fy + (Math.Abs(Eps) - Acc.EpsY) * Acc.Eincr)
                End If

            Case Priestley
                Stop
        End Select
    End Function

End Module
