' Reads and writes the program's input as a line-based text file, and checks which groups of that
' input are complete. All routines work on shared program-wide variables (ParImpo, section, bar,
' stirrup, material, Asta and ParCalc data) and on the text buffers TxtInp and TxtOut.
' LeggiScriviDati loads the file or clears TxtOut, takes the data version from the first value and
' hands control to one layout routine; when writing, it then passes TxtOut to SalvaOutput. Each
' layout routine walks its fields in a fixed order through LeggiScrivi* helpers shared by both
' directions, deriving dependent data once its inputs are read. GestioneScriviDati drives saving,
' and ControllaDati sets the completeness flags.
Option Strict Off
Option Explicit On

Module GestioneDati
    ''' <summary>
    ''' Fills each flag of Assegnato from the current global input: a flag is True only when every
    ''' value its group needs passes its test. Sezione, Armature and SezConf are cleared first and
    ''' can only be raised. Staffe is assigned in both branches of its test. Cls, Acc, ClsConf and
    ''' Asta start True, and each failed test clears them, so the order of those tests does not
    ''' matter. Apart from Assegnato nothing is changed, so it can be called after any load or edit.
    ''' </summary>
    Public Sub ControllaDati(ByRef Assegnato As DatiAssegnati)

        'Controlla dati sezione calcestruzzo
        Assegnato.Sezione = False
        Assegnato.Armature = False
        Assegnato.SezConf = False
        ' Only the section types "R" and "G" are examined; any other TipoSez leaves Sezione and
        ' Armature False.
        If ParImpo.TipoSez = "R" Then
            'Sezioni rettangolari
            If SezClsR.B > 0 And SezClsR.H > 0 Then
                Assegnato.Sezione = True
            End If
            ' Any one of the five bar groups is enough to raise Armature. The corner diameters
            ' DbSpiSup and DbSpiInf count on their own, while the other groups need both a count
            ' and a diameter: NbSup = 2 with DbSup = 0 does not count.
            If ArmaturaR.DbSpiSup > 0 Then
                Assegnato.Armature = True
            End If
            If ArmaturaR.NbSup > 0 And ArmaturaR.DbSup > 0 Then
                Assegnato.Armature = True
            End If
            If ArmaturaR.NbPar > 0 And ArmaturaR.DbPar > 0 Then
                Assegnato.Armature = True
            End If
            If ArmaturaR.DbSpiInf > 0 Then
                Assegnato.Armature = True
            End If
            If ArmaturaR.NbInf > 0 And ArmaturaR.DbInf > 0 Then
                Assegnato.Armature = True
            End If
        ElseIf ParImpo.TipoSez = "G" Then
            'Sezioni generiche 
            If SezClsG.nP > 0 Then
                Assegnato.Sezione = True
            End If
            ' Bar arrays are used from index 1 to nBarre. The loop stops at the first bar with a
            ' positive area, so one real bar among zero-area entries is enough. With nBarre = 0
            ' the loop is skipped and Armature stays False.
            If ArmaturaG.nBarre > 0 Then
                Dim I As Short
                For I = 1 To ArmaturaG.nBarre
                    If ArmaturaG.A(I) > 0 Then
                        Assegnato.Armature = True
                        Exit For
                    End If
                Next I
            End If
        End If
        ' SezConf depends only on a positive Copriferro, whichever section type is in use.
        If Copriferro > 0 Then
            'Sezioni confinate 
            Assegnato.SezConf = True
        End If

        'Controlla dati armatura
        If Staffe.FiStaffe > 0 And Staffe.LungStaffe > 0 And Staffe.s > 0 Then
            Assegnato.Staffe = True
        Else
            Assegnato.Staffe = False
        End If

        'Controlla calcestruzzo non confinato
        Assegnato.Cls = True
        ' The three unconfined-concrete values fc, EpsC0 and EpsCU are required for every model;
        ' the tests below add model-specific requirements.
        If Cls.NC.fc <= 0 Or Cls.NC.EpsC0 <= 0 Or Cls.NC.EpsCU <= 0 Then
            Assegnato.Cls = False
        End If
        ' fct is required only when the tension model is something other than NoResTraz.
        If Cls.ModClsTra <> NoResTraz And Cls.fct <= 0 Then
            Assegnato.Cls = False
        End If
        ' Ec is required for every compression model except KentPark and ParRet.
        If Cls.ModClsCom <> KentPark And Cls.ModClsCom <> ParRet And Cls.Ec <= 0 Then
            Assegnato.Cls = False
        End If
        ' ParRet also needs a positive exponent ExpN for the unconfined concrete.
        If Cls.ModClsCom = ParRet And Cls.NC.ExpN <= 0 Then
            Assegnato.Cls = False
        End If

        'Controlla acciaio 
        Assegnato.Acc = True
        ' fy and Es are always required, and so is EpsSU in the next test.
        If Acc.fy <= 0 Or Acc.Es <= 0 Then
            Assegnato.Acc = False
        End If
        If Acc.EpsSU <= 0 Then
            Assegnato.Acc = False
        End If
        ' fu is required for every steel model except ElPlast. ElIncrud additionally needs Eincr
        ' and Priestley needs EpsH, so an ElIncrud steel with fu > 0 but Eincr = 0 is reported as
        ' incomplete.
        If Acc.ModAcc <> ElPlast And Acc.fu <= 0 Then
            Assegnato.Acc = False
        End If
        If Acc.ModAcc = ElIncrud And Acc.Eincr <= 0 Then
            Assegnato.Acc = False
        End If
        If Acc.ModAcc = Priestley And Acc.EpsH <= 0 Then
            Assegnato.Acc = False
        End If

        'Controlla calcestruzzo confinato
        Assegnato.ClsConf = True
        ' The three main confined values are tested for equality with zero. The ParRet exponent is
        ' checked on Cls.C, using the compression model code shared with the unconfined concrete.
        If Cls.C.fc = 0 Or Cls.C.EpsC0 = 0 Or Cls.C.EpsCU = 0 Then
            Assegnato.ClsConf = False
        End If
        If Cls.ModClsCom = ParRet And Cls.C.ExpN <= 0 Then
            Assegnato.ClsConf = False
        End If

        'Controlla asta 
        Assegnato.Asta = True
        ' Asta needs Lnetta, the CompInNodo code, Lnodo and Cls.fb all positive, so a value of
        ' zero in any of them clears the flag.
        If Asta.Lnetta <= 0 Or Asta.CompInNodo <= 0 Or Asta.Lnodo <= 0 Or Cls.fb <= 0 Then
            Assegnato.Asta = False
        End If

    End Sub

    ''' <summary>
    ''' Asks for a target file and writes the current data there. The dialog starts from FileDati,
    ''' or from "Dati.txt" when none is set. Cancelling returns at once and leaves DatiDaSalvare as
    ''' it was.
    ''' </summary>
    Public Sub GestioneScriviDati()

        'Gestisce l'operazione di Salvataggio sm file dei dati 

        Dim s As String
        Dim Dialog As SaveFileDialog

        If FileDati = "" Then
            s = "Dati.txt"
        Else
            s = FileDati
        End If
        Dialog = New SaveFileDialog
        Dialog.FileName = s
        Dialog.Filter = "File dati per RC_NL (*.txt)|*.txt"
        If Dialog.ShowDialog() = DialogResult.Cancel Then Exit Sub
        ' FileDati must be set before LeggiScriviDati runs, because the write ends with
        ' SalvaOutput(TxtOut, FileDati). The two output file names are emptied at the same time,
        ' and Scrivi is passed as the Leggi argument.
        If Dialog.FileName <> "" Then
            FileDati = Dialog.FileName
            FileOut_MCurv = ""
            FileOut_FSpo = ""
            LeggiScriviDati(Scrivi)
        End If

        ' This is reached both after a write and when the dialog returns with an empty name; only
        ' Cancel skips it.
        DatiDaSalvare = False

    End Sub

    ''' <summary>
    ''' Reads the current 3.0 layout when Leggi is True and writes it when Leggi is False, using one
    ''' sequence of calls so that both directions stay in step; each LeggiScrivi* call handles one
    ''' value in the direction given by Leggi. In write mode a header line starting with ' is added
    ''' before each group. Optional fields such as PassoCiclo, PercRiduzMmax and the point and bar
    ''' lists are guarded by a value that comes earlier in the layout, so on reading the guard has
    ''' already been loaded from the file.
    ''' </summary>
    Public Sub LeggiScrivi(ByVal Leggi As Boolean)

        Dim FineDati As Boolean
        Dim i As Short
        Dim ElencoPar As String

        'Listato attuale dei dati usati (versione 3.0)

        If Not Leggi Then
            AggiungiRiga(TxtOut, "' tipo sezione")
        End If
        ' TipoSez comes first because the section and bar branches further down depend on it.
        LeggiScriviString(Leggi, ParImpo.TipoSez, False, FineDati)
        If Not Leggi Then
            ' The header lists exactly the optional values that follow. Its sixth item changes
            ' with ModScarico (0, 1 or any other value), and ", perc.rid." is added only when
            ' InterrompiPerc is True. For example, ModScarico = 1 with InterrompiPerc = False
            ' gives a header ending in "valore max curvatura, interrompi per riduzione di M,
            ' trascura rot.taglio, segnala rott.".
            If ParImpo.ModScarico = 0 Then
                ElencoPar = "' parametri analisi: DyMin, Esatta, numero conci, PassoChi, procedimento di carico"
            ElseIf ParImpo.ModScarico = 1 Then
                ElencoPar = "' parametri analisi: DyMin, Esatta, numero conci, PassoChi, procedimento di carico, valore max curvatura"
            Else
                ElencoPar = "' parametri analisi: DyMin, Esatta, numero conci, PassoChi, procedimento di carico, passo di incremento"
            End If
            ElencoPar = ElencoPar & ", interrompi per riduzione di M"
            If ParImpo.InterrompiPerc = True Then ElencoPar = ElencoPar & ", perc.rid."
            ElencoPar = ElencoPar & ", trascura rot.taglio, segnala rott."
            AggiungiRiga(TxtOut, ElencoPar)
        End If
        ' The third argument is False for the first value after each header and True for the
        ' values that follow it in the same group; the 2.x readers use the same flag to mark the
        ' start of a group.
        LeggiScriviSingle(Leggi, ParImpo.DyMin, False, FineDati)
        LeggiScriviBoolean(Leggi, ParImpo.Esatta, True, FineDati)
        LeggiScriviInteger(Leggi, ParImpo.nConci, True, FineDati)
        LeggiScriviSingle(Leggi, ParImpo.PassoChi, True, FineDati)
        ' ModScarico goes through the Single helper. When it is non-zero, PassoCiclo follows it,
        ' so a file with ModScarico = 0 has one value fewer in this group.
        LeggiScriviSingle(Leggi, ParImpo.ModScarico, True, FineDati)
        If ParImpo.ModScarico <> 0 Then
            LeggiScriviSingle(Leggi, ParImpo.PassoCiclo, True, FineDati)
        End If
        LeggiScriviBoolean(Leggi, ParImpo.InterrompiPerc, True, FineDati)
        ' PercRiduzMmax is present only when InterrompiPerc is True; on reading, that is the value
        ' just taken from the file.
        If ParImpo.InterrompiPerc = True Then LeggiScriviSingle(Leggi, ParImpo.PercRiduzMmax, True, FineDati)
        If Leggi Then
            'Se trova un valore booleano tratta il dato successivo come dato nuovo, altrimenti 
            'tratta i due dati come valori forniti da una versione più vecchia 
            ElencoPar = PrelevaStringa(TxtInp, FineDati)
            ' The next value is peeked with PrelevaStringa and then put back with DecrementaRiga,
            ' so the LeggiScriviBoolean calls below read it again normally. A literal "True" or
            ' "False" means StopPerCrV and SegnalaRott are present; anything else already belongs
            ' to the next group.
            DecrementaRiga(TxtInp, 1, FineDati)
            If ElencoPar = "True" Or ElencoPar = "False" Then
                LeggiScriviBoolean(Leggi, ParImpo.StopPerCrV, True, FineDati)
                LeggiScriviBoolean(Leggi, ParImpo.SegnalaRott, True, FineDati)
            Else
                ' A file without these two flags gets both of them set to True.
                ParImpo.StopPerCrV = True
                ParImpo.SegnalaRott = True
            End If
        Else
            ' Writing always emits both flags, so a file saved here is read back through the
            ' True/False branch above.
            LeggiScriviBoolean(Leggi, ParImpo.StopPerCrV, True, FineDati)
            LeggiScriviBoolean(Leggi, ParImpo.SegnalaRott, True, FineDati)
        End If

        If Not Leggi Then
            AggiungiRiga(TxtOut, "' parametri bilatera: ParYint, ParK2, ParY2, Visualizza")
        End If
        LeggiScriviSingle(Leggi, ParImpo.ParYint, False, FineDati)
        LeggiScriviSingle(Leggi, ParImpo.ParK2, True, FineDati)
        LeggiScriviSingle(Leggi, ParImpo.ParY2, True, FineDati)
        LeggiScriviBoolean(Leggi, ParImpo.Visualizza, True, FineDati)

        ' A rectangular section stores only B and H; any TipoSez other than "R" is handled as a
        ' list of points here.
        If ParImpo.TipoSez = "R" Then
            If Not Leggi Then
                AggiungiRiga(TxtOut, "' sezione di calcestruzzo rettangolare: b, h")
            End If
            LeggiScriviSingle(Leggi, SezClsR.B, False, FineDati)
            LeggiScriviSingle(Leggi, SezClsR.H, True, FineDati)
        Else
            If Not Leggi Then
                AggiungiRiga(TxtOut, "' sezione di calcestruzzo generica: numero punti, x, y")
            End If
            LeggiScriviInteger(Leggi, SezClsG.nP, False, FineDati)
            ' The arrays are sized only when reading, to indices 0 to nP, and the loop leaves
            ' index 0 unused. When writing, the existing arrays must already hold nP points. With
            ' nP = 0, no coordinates are read or written.
            If Leggi Then
                'Dimensiona gli array che conterranno le coord dei punti della sezione 
                ReDim SezClsG.xP(SezClsG.nP)
                ReDim SezClsG.yP(SezClsG.nP)
            End If
            For i = 1 To SezClsG.nP
                LeggiScriviSingle(Leggi, SezClsG.xP(i), False, FineDati)
                LeggiScriviSingle(Leggi, SezClsG.yP(i), True, FineDati)
            Next i
        End If

        If Not Leggi Then
            AggiungiRiga(TxtOut, "' sezione confinata: copriferro di calcolo")
        End If
        LeggiScriviSingle(Leggi, Copriferro, False, FineDati)
        ' PreparaSezAss takes TipoSez, both section descriptions and Copriferro, all of which are
        ' loaded by this point. It derives SezAssNC and SezAssC before any bar is read.
        If Leggi Then
            'Ricavo la sezione discretizzata da rettangolare e generica 
            PreparaSezAss(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, SezAssNC, SezAssC)
        End If

        If ParImpo.TipoSez = "R" Then
            If Not Leggi Then
                AggiungiRiga(TxtOut, "' armatura per sezione rettangolare - superiori: diametro barre spigolo, numero e diametro barre aggiuntive")
            End If
            ' Eight integers in three groups: the top corner diameter, then the top count and
            ' diameter; the count and diameter per side face; the bottom corner diameter, then the
            ' bottom count and diameter.
            LeggiScriviInteger(Leggi, ArmaturaR.DbSpiSup, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.NbSup, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbSup, True, FineDati)
            If Not Leggi Then
                AggiungiRiga(TxtOut, "' armatura per sezione rettangolare - parete (per lato): numero e diametro barre parete")
            End If
            LeggiScriviInteger(Leggi, ArmaturaR.NbPar, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbPar, True, FineDati)
            If Not Leggi Then
                AggiungiRiga(TxtOut, "' armatura per sezione rettangolare - inferiori: diametro barre spigolo, numero e diametro barre aggiuntive")
            End If
            LeggiScriviInteger(Leggi, ArmaturaR.DbSpiInf, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.NbInf, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbInf, True, FineDati)
            ' ArmRettToGen also uses SezClsR and Copriferro, so it can only run once the section,
            ' the cover and all eight bar values are loaded; its result goes into ArmAss.
            If Leggi Then
                'Ricavo l'armatura generalizzata per sezione rettangolare 
                ArmRettToGen(ArmaturaR, SezClsR, Copriferro, ArmAss)
            End If
        Else
            If Not Leggi Then
                AggiungiRiga(TxtOut, "' armatura per sezione generica: numero barre, x, y, diametro, Area")
            End If
            LeggiScriviInteger(Leggi, ArmaturaG.nBarre, False, FineDati)
            ' As with the section points, the bar arrays are sized only when reading, and index 0
            ' is left unused.
            If Leggi Then
                'Dimensiona gli array che conterranno i dati dele barre 
                ReDim ArmaturaG.xB(ArmaturaG.nBarre)
                ReDim ArmaturaG.yB(ArmaturaG.nBarre)
                ReDim ArmaturaG.A(ArmaturaG.nBarre)
                ReDim ArmaturaG.fi(ArmaturaG.nBarre)
            End If
            For i = 1 To ArmaturaG.nBarre
                LeggiScriviSingle(Leggi, ArmaturaG.xB(i), False, FineDati)
                LeggiScriviSingle(Leggi, ArmaturaG.yB(i), True, FineDati)
                ' In this layout each bar carries x, y, the diameter fi and the area A, in that
                ' order. The 2.x layouts store only the area and derive fi from it.
                LeggiScriviSingle(Leggi, ArmaturaG.fi(i), True, FineDati)
                LeggiScriviSingle(Leggi, ArmaturaG.A(i), True, FineDati)
            Next i
            ' DuplicaArmGen writes into ArmAss, the same argument ArmRettToGen receives for
            ' rectangular sections.
            If Leggi Then
                'Discretizza l'armatura generalizzata (aggiunge informazioni sull'uso) 
                DuplicaArmGen(ArmaturaG, ArmAss)
            End If
        End If

        If Not Leggi Then
            AggiungiRiga(TxtOut, "' staffe: fi staffe, lungh staffe, passo staffe, alfa")
        End If
        ' The stirrup diameter, length, spacing s and Alfa; ControllaDati only requires the first
        ' three to be positive.
        LeggiScriviSingle(Leggi, Staffe.FiStaffe, False, FineDati)
        LeggiScriviSingle(Leggi, Staffe.LungStaffe, True, FineDati)
        LeggiScriviSingle(Leggi, Staffe.s, True, FineDati)
        LeggiScriviSingle(Leggi, Staffe.Alfa, True, FineDati)

        'Legame costitutivo acciaio 
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' legame costitutivo acciaio")
        End If
        ' Only the steel model code is in this group. The steel values come after the GestAcc
        ' preparation settings.
        LeggiScriviInteger(Leggi, Acc.ModAcc, False, FineDati)

        'Calcestruzzo non confinato e acciaio automatico 
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' acciaio, per preparazione: calcolo automatico parametri")
        End If
        LeggiScriviBoolean(Leggi, GestAcc.AutoAcc, False, FineDati)
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' dati acciaio, per preparazione: resistenza da val sper, tipo acc, fym sper, fatt conf")
        End If
        LeggiScriviBoolean(Leggi, GestAcc.AccDaValSper, False, FineDati)
        LeggiScriviInteger(Leggi, GestAcc.ClasseAccIndex, True, FineDati)
        LeggiScriviSingle(Leggi, GestAcc.fymSper, True, FineDati)
        LeggiScriviSingle(Leggi, GestAcc.FattConfAcc, True, FineDati)
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' dati acciaio, parametri: fy, fu, Es, Eincr, epsSu, epsSh")
        End If
        ' The steel order here is fy, fu, Es, Eincr, EpsSU, EpsH, which differs from the 2.1 order
        ' (Es, fy, EpsSU, Eincr, fu, EpsH, EpsY).
        LeggiScriviSingle(Leggi, Acc.fy, False, FineDati)
        LeggiScriviSingle(Leggi, Acc.fu, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.Es, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.Eincr, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.EpsSU, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.EpsH, True, FineDati)
        ' EpsY is not stored in this layout; on reading it is derived as fy / Es. For example, fy
        ' = 450 and Es = 200000 give 0.00225. With Es = 0 the Single division yields infinity or
        ' NaN rather than an error, and ControllaDati reports such steel data as incomplete.
        If Leggi Then
            Acc.EpsY = Acc.fy / Acc.Es
        End If

        'Calcestruzzo non confinato 
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' legame costitutivo calcestruzzo compresso, calcestruzzo teso")
        End If
        ' Both concrete model codes come before any concrete value, and the 2.4 to 2.7 layouts
        ' keep them ahead of the concrete data as well.
        LeggiScriviInteger(Leggi, Cls.ModClsCom, False, FineDati)
        LeggiScriviInteger(Leggi, Cls.ModClsTra, True, FineDati)
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' calcestruzzo non confinato, per preparazione: calcolo automatico parametri")
        End If
        LeggiScriviBoolean(Leggi, GestCls.AutoClsNC, False, FineDati)
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' dati calcestruzzo non confinato, per preparazione: resistenza da val sper, classe cls, fcm sper, fatt conf")
        End If
        LeggiScriviBoolean(Leggi, GestCls.ClsDaValSper, False, FineDati)
        LeggiScriviInteger(Leggi, GestCls.ClasseClsIndex, True, FineDati)
        LeggiScriviSingle(Leggi, GestCls.fcmSper, True, FineDati)
        LeggiScriviSingle(Leggi, GestCls.FattConfCls, True, FineDati)
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' dati calcestruzzo non dipendenti da confinamento, parametri: Ec, fct")
        End If
        LeggiScriviSingle(Leggi, Cls.Ec, False, FineDati)
        LeggiScriviSingle(Leggi, Cls.fct, True, FineDati)
        ' DatiRicavatiCls is called once Ec and fct are loaded, before fc, EpsC0 and EpsCU of the
        ' unconfined concrete are read. The 2.4, 2.6 and 2.7 readers call it at the same position.
        If Leggi Then
            'Ricavo i dati non inseriti 
            DatiRicavatiCls(Cls)
        End If
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' dati calcestruzzo non confinato, parametri: fc, epsC0, epsCu, exp n")
        End If
        LeggiScriviSingle(Leggi, Cls.NC.fc, False, FineDati)
        LeggiScriviSingle(Leggi, Cls.NC.EpsC0, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.NC.EpsCU, True, FineDati)
        ' Eps50h of the unconfined concrete is not part of the file. It is reset to 0 on reading,
        ' before DatiLegameRicavatiNC is called.
        If Leggi Then
            Cls.NC.Eps50h = 0
        End If
        LeggiScriviSingle(Leggi, Cls.NC.ExpN, True, FineDati)
        If Leggi Then
            'Ricavo i dati non inseriti 
            DatiLegameRicavatiNC(Cls)
        End If

        'Calcestruzzo confinato 
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' dati calcestruzzo confinato, per preparazione: calcolo automatico rapporti, parametri")
        End If
        ' Two flags, AutoRappStaffe then AutoClsC, come first, followed by Rho and AlfaOmega. The
        ' confined concrete values, Eps50h included, are stored in full rather than derived from
        ' these.
        LeggiScriviBoolean(Leggi, GestClsConf.AutoRappStaffe, False, FineDati)
        LeggiScriviBoolean(Leggi, GestClsConf.AutoClsC, True, FineDati)
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' confinamento, parametri: rho, alfa x omega")
        End If
        LeggiScriviSingle(Leggi, GestClsConf.Rho, False, FineDati)
        LeggiScriviSingle(Leggi, GestClsConf.AlfaOmega, True, FineDati)
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' dati calcestruzzo confinato, parametri: fc, epsC0, epsCu, eps50h, exp n")
        End If
        LeggiScriviSingle(Leggi, Cls.C.fc, False, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.EpsC0, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.EpsCU, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.Eps50h, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.ExpN, True, FineDati)
        ' DatiLegameRicavatiC runs only after all five confined values are loaded.
        If Leggi Then
            'Ricavo i dati non inseriti 
            DatiLegameRicavatiC(Cls)
        End If

        'Dati riferiti specificamente all'Asta 
        If Not Leggi Then
            ' The header wording depends on CompInNodo. For a code other than 1 to 4 no header
            ' line is written, but the four values below are still written.
            If Asta.CompInNodo = 1 Then
                AggiungiRiga(TxtOut, "' dati asta: lunghezza netta asta, fb, comportamento nel nodo, lunghezza tratto diritto")
            ElseIf Asta.CompInNodo = 2 Then
                AggiungiRiga(TxtOut, "' dati asta: lunghezza netta asta, fb, comportamento nel nodo, lunghezza tratto fino a piega")
            ElseIf Asta.CompInNodo = 3 Or Asta.CompInNodo = 4 Then
                AggiungiRiga(TxtOut, "' dati asta: lunghezza netta asta, fb, comportamento nel nodo, lunghezza fino asse nodo")
            End If
        End If
        ' The order here is Lnetta, fb, CompInNodo, Lnodo. In this layout nConci is stored with
        ' the analysis parameters instead of in this group, unlike the 2.6 and 2.7 layouts.
        LeggiScriviSingle(Leggi, Asta.Lnetta, False, FineDati)
        LeggiScriviSingle(Leggi, Cls.fb, True, FineDati)
        LeggiScriviInteger(Leggi, Asta.CompInNodo, True, FineDati)
        LeggiScriviSingle(Leggi, Asta.Lnodo, True, FineDati)

        'Sforzo e possibilita' di clacolare per varie alfa 
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' sforzo normale, opera con alfa, alfa (gradi), beta (gradi)")
        End If
        ' The last group holds the axial force, OperaConAlfa and the two angles in degrees.
        LeggiScriviSingle(Leggi, ParCalc.SforzoNormale, False, FineDati)
        LeggiScriviBoolean(Leggi, ParCalc.OperaConAlfa, True, FineDati)
        LeggiScriviSingle(Leggi, ParCalc.AlfaGradi, True, FineDati)
        LeggiScriviSingle(Leggi, ParCalc.BetaGradi, True, FineDati)

    End Sub

    ''' <summary>
    ''' Reads the 2.1 layout, which is also the one used for files without a version tag. Its field
    ''' order differs from the later layouts, and several codes are converted to their current
    ''' meaning as they are read. None of the concrete derivation routines is called, and EpsY is
    ''' read from the file instead of being computed.
    ''' </summary>
    Public Sub LeggiScrivi_2_1(ByVal Leggi As Boolean)

        Dim FineDati As Boolean
        Dim UsoBilatera As Boolean
        Dim i As Short
        Dim Eps50h As Single

        'Legge i dati della versione 2.1

        'In ingresso non accetta correzioni
        If Not Leggi Then Stop

        LeggiScriviString(Leggi, ParImpo.TipoSez, False, FineDati)

        'Calcestruzzo non confinato e acciaio automatico 
        LeggiScriviInteger(Leggi, Cls.ModClsCom, False, FineDati)

        'Rienumera i legami per compatibilita' con il nuovo 
        If Leggi Then
            ' Compression model codes in this layout are plain numbers 0 to 5, mapped here onto
            ' the named constants; for example, a stored 2 becomes KentPark. A code outside 0 to 5
            ' is kept as it is.
            Select Case Cls.ModClsCom
                Case 0
                    Cls.ModClsCom = Sargin
                Case 1
                    Cls.ModClsCom = ParRet
                Case 2
                    Cls.ModClsCom = KentPark
                Case 3
                    Cls.ModClsCom = Mander
                Case 4
                    Cls.ModClsCom = EC2
                Case 5
                    Cls.ModClsCom = SarginTeo
            End Select
        End If

        LeggiScriviInteger(Leggi, Acc.ModAcc, False, FineDati)
        LeggiScriviSingle(Leggi, ParImpo.DyMin, False, FineDati)
        LeggiScriviBoolean(Leggi, ParImpo.Esatta, True, FineDati)

        ' This layout has a single boolean for tension: True selects ResTrazLin and False selects
        ' NoResTraz.
        LeggiScriviBoolean(Leggi, UsoBilatera, False, FineDati)
        If UsoBilatera Then Cls.ModClsTra = ResTrazLin Else Cls.ModClsTra = NoResTraz

        ' The stored value becomes 1 - value, so 0 and 1 swap places, and any other value, such as
        ' 2, becomes -1.
        LeggiScriviInteger(Leggi, ParImpo.ModScarico, False, FineDati)
        'Inverto la lettura perchè nelle versioni nuove è invertita 
        ParImpo.ModScarico = 1 - ParImpo.ModScarico

        If ParImpo.TipoSez = "R" Then
            LeggiScriviSingle(Leggi, SezClsR.B, False, FineDati)
            LeggiScriviSingle(Leggi, SezClsR.H, True, FineDati)
        Else
            ' The section arrays are sized unconditionally here, because write mode is stopped at
            ' the top of the routine.
            LeggiScriviInteger(Leggi, SezClsG.nP, False, FineDati)
            ReDim SezClsG.xP(SezClsG.nP)
            ReDim SezClsG.yP(SezClsG.nP)
            For i = 1 To SezClsG.nP
                LeggiScriviSingle(Leggi, SezClsG.xP(i), False, FineDati)
                LeggiScriviSingle(Leggi, SezClsG.yP(i), True, FineDati)
            Next i
        End If

        ' Copriferro has to be read before PreparaSezAss and ArmRettToGen, since both take it as
        ' an argument.
        LeggiScriviSingle(Leggi, Copriferro, False, FineDati)
        'Ho letto e quindi so il copriferro: posso calcolare subito SezAssC
        If Leggi Then PreparaSezAss(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, SezAssNC, SezAssC)

        'Ho i dati della sezione e posso preparare subito gli array puntatori alle barre 
        If Leggi Then PreparaSezAss(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, SezAssNC, SezAssC)

        If ParImpo.TipoSez = "R" Then
            ' The rectangular bars are the same eight integers as in the later layouts, and
            ' ArmRettToGen follows them without a Leggi test.
            LeggiScriviInteger(Leggi, ArmaturaR.DbSpiSup, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.NbSup, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbSup, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.NbPar, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbPar, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbSpiInf, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.NbInf, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbInf, True, FineDati)
            'Ricava l'armatura piu' generale e l'assegna all'oggetto globale 
            ArmRettToGen(ArmaturaR, SezClsR, Copriferro, ArmAss)
        Else
            LeggiScriviInteger(Leggi, ArmaturaG.nBarre, False, FineDati)
            ReDim ArmaturaG.xB(ArmaturaG.nBarre)
            ReDim ArmaturaG.yB(ArmaturaG.nBarre)
            ReDim ArmaturaG.A(ArmaturaG.nBarre)
            ReDim ArmaturaG.fi(ArmaturaG.nBarre)
            ' Only x, y and the area are stored. fi is recomputed as the square root of 4A/π and
            ' passed to Arrotonda with 2; for A = 2.01 the root is about 1.5998.
            For i = 1 To ArmaturaG.nBarre
                LeggiScriviSingle(Leggi, ArmaturaG.xB(i), False, FineDati)
                LeggiScriviSingle(Leggi, ArmaturaG.yB(i), True, FineDati)
                LeggiScriviSingle(Leggi, ArmaturaG.A(i), True, FineDati)
                'Setta "fi" in modo coerente 
                ArmaturaG.fi(i) = Arrotonda(Math.Pow(ArmaturaG.A(i) * 4 / Math.PI, 0.5), 2)
            Next i
            'Ricavo l'armatura discretizzata a partire dalla generalizzata 
            DuplicaArmGen(ArmaturaG, ArmAss)
        End If

        ' Four values in this order: Staffe.Alfa, GestClsConf.Rho, a local Eps50h and the spacing
        ' Staffe.s. Eps50h is kept only in the local variable and serves below as a fallback for
        ' EpsSU.
        LeggiScriviSingle(Leggi, Staffe.Alfa, False, FineDati)
        LeggiScriviSingle(Leggi, GestClsConf.Rho, True, FineDati)
        LeggiScriviSingle(Leggi, Eps50h, True, FineDati)
        LeggiScriviSingle(Leggi, Staffe.s, True, FineDati)

        'Dati del calcestruzzo non confinato 
        LeggiScriviSingle(Leggi, Cls.NC.fc, False, FineDati)
        ' The unconfined concrete values come in the order fc, fct, Ec, EpsC0, EpsCU, ExpN; the
        ' 2.4 and later layouts put Ec before fct instead.
        LeggiScriviSingle(Leggi, Cls.fct, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.Ec, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.NC.EpsC0, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.NC.EpsCU, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.NC.ExpN, True, FineDati)

        'Dati dell'acciaio 
        LeggiScriviSingle(Leggi, Acc.Es, False, FineDati)
        ' The steel order in this layout is Es, fy, EpsSU, Eincr, fu, EpsH, EpsY.
        LeggiScriviSingle(Leggi, Acc.fy, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.EpsSU, True, FineDati)
        ' A zero EpsSU is replaced by the Eps50h read earlier, so EpsSU = 0 with Eps50h = 0.01
        ' gives EpsSU = 0.01. A non-zero EpsSU is kept.
        If Acc.EpsSU = 0 Then Acc.EpsSU = Eps50h
        LeggiScriviSingle(Leggi, Acc.Eincr, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.fu, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.EpsH, True, FineDati)
        ' EpsY is taken from the file as stored, not recomputed as fy / Es.
        LeggiScriviSingle(Leggi, Acc.EpsY, True, FineDati)

        'Sforzo normale presente 
        LeggiScriviSingle(Leggi, ParCalc.SforzoNormale, False, FineDati)

    End Sub

    ''' <summary>
    ''' Reads the 2.2 layout. Model codes are used as stored, and ModScarico is inverted as in 2.1.
    ''' The confined concrete is not read at all; it is derived at the end by DatiLegamePropostiC
    ''' from the section size, stirrup spacing, steel and confinement values. AutoClsC,
    ''' SforzoNormale and the member data are not part of this layout, so they keep the values they
    ''' had before the call.
    ''' </summary>
    Public Sub LeggiScrivi_2_2(ByVal Leggi As Boolean)

        Dim Larghezza As Single
        Dim Altezza As Single
        Dim UsoCompleto As Boolean
        Dim Eps50h As Single

        'Legge i dati della versione 2.2

        If Not Leggi Then Stop

        '"' tipo sezione"
        Dim FineDati As Boolean
        LeggiScriviString(Leggi, ParImpo.TipoSez, False, FineDati)
        ' Unlike 2.1, the tension model and the steel model are stored as integer codes and used
        ' unchanged.
        LeggiScriviInteger(Leggi, Cls.ModClsCom, False, FineDati)
        LeggiScriviInteger(Leggi, Cls.ModClsTra, True, FineDati)
        LeggiScriviInteger(Leggi, Acc.ModAcc, True, FineDati)

        LeggiScriviSingle(Leggi, ParImpo.DyMin, False, FineDati)
        LeggiScriviBoolean(Leggi, ParImpo.Esatta, True, FineDati)
        ' This is the same inversion as in 2.1, so 0 and 1 swap places.
        LeggiScriviInteger(Leggi, ParImpo.ModScarico, False, FineDati)
        'Inverto la lettura perchè nelle versioni nuove è invertita 
        ParImpo.ModScarico = 1 - ParImpo.ModScarico

        If ParImpo.TipoSez = "R" Then
            LeggiScriviSingle(Leggi, SezClsR.B, False, FineDati)
            LeggiScriviSingle(Leggi, SezClsR.H, True, FineDati)
        Else
            LeggiScriviInteger(Leggi, SezClsG.nP, False, FineDati)
            ReDim SezClsG.xP(SezClsG.nP)
            ReDim SezClsG.yP(SezClsG.nP)
            Dim i As Short
            For i = 1 To SezClsG.nP
                LeggiScriviSingle(Leggi, SezClsG.xP(i), False, FineDati)
                LeggiScriviSingle(Leggi, SezClsG.yP(i), True, FineDati)
            Next i
        End If

        ' "' sezione confinata: copriferro di calcolo"
        LeggiScriviSingle(Leggi, Copriferro, False, FineDati)

        'Ho leto e quindi so il copriferro: posso calcolare subito SezAssC 
        If Leggi Then PreparaSezAss(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, SezAssNC, SezAssC)

        'Ho i dati della sezione e posso preparare subito gli array puntatori alle barre 
        If Leggi Then PreparaSezAss(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, SezAssNC, SezAssC)

        If ParImpo.TipoSez = "R" Then
            '"' armatura per sezione rettangolare - superiori: diametro barre spigolo, numero e diametro barre aggiuntive"
            LeggiScriviInteger(Leggi, ArmaturaR.DbSpiSup, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.NbSup, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbSup, True, FineDati)
            '"' armatura per sezione rettangolare - parete (per lato): numero e diametro barre parete"
            LeggiScriviInteger(Leggi, ArmaturaR.NbPar, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbPar, True, FineDati)
            '"' armatura per sezione rettangolare - inferiori: diametro barre spigolo, numero e diametro barre aggiuntive"
            LeggiScriviInteger(Leggi, ArmaturaR.DbSpiInf, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.NbInf, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbInf, True, FineDati)
            'Ricava l'armatura piu' generale e l'assegna all'oggetto globale
            ArmRettToGen(ArmaturaR, SezClsR, Copriferro, ArmAss)
        Else
            '"' armatura per sezione generica: numero barre, x, y, diametro, Area"
            LeggiScriviInteger(Leggi, ArmaturaG.nBarre, False, FineDati)
            ReDim ArmaturaG.xB(ArmaturaG.nBarre)
            ReDim ArmaturaG.yB(ArmaturaG.nBarre)
            ReDim ArmaturaG.A(ArmaturaG.nBarre)
            ReDim ArmaturaG.fi(ArmaturaG.nBarre)
            Dim i As Short
            For i = 1 To ArmaturaG.nBarre
                LeggiScriviSingle(Leggi, ArmaturaG.xB(i), False, FineDati)
                LeggiScriviSingle(Leggi, ArmaturaG.yB(i), True, FineDati)
                LeggiScriviSingle(Leggi, ArmaturaG.A(i), True, FineDati)
                'Setta "fi" in modo coerente 
                ArmaturaG.fi(i) = Arrotonda(Math.Pow(ArmaturaG.A(i) * 4 / Math.PI, 0.5), 2)
            Next i
            'Ricavo l'armatura discretizzata a partire dalla generalizzata 
            DuplicaArmGen(ArmaturaG, ArmAss)
        End If

        'Calcestruzzo non confinato e acciaio automatico 
        '"' calcestruzzo non confinato, per preparazione: calcolo automatico parametri"
        LeggiScriviBoolean(Leggi, GestCls.ClsDaValSper, False, FineDati)
        '"' dati calcestruzzo non confinato, per preparazione: resistenza da val sper, classe cls, fcm sper, fatt conf"
        LeggiScriviInteger(Leggi, GestCls.ClasseClsIndex, True, FineDati)
        LeggiScriviSingle(Leggi, GestCls.fcmSper, True, FineDati)
        LeggiScriviSingle(Leggi, GestCls.FattConfCls, True, FineDati)
        '"' dati calcestruzzo non confinato, per preparazione: scelta utente o automatico"
        LeggiScriviBoolean(Leggi, GestCls.AutoClsNC, True, FineDati)
        ' The GestCls block ends with AutoClsNC after the other four values. The unconfined values
        ' follow in the order fc, fct, Ec, EpsC0, EpsCU, ExpN.
        LeggiScriviSingle(Leggi, Cls.NC.fc, False, FineDati)
        LeggiScriviSingle(Leggi, Cls.fct, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.Ec, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.NC.EpsC0, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.NC.EpsCU, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.NC.ExpN, True, FineDati)

        'Poiche' le linkature tra vari oggetti sono diverse: calcola  i dati collegati al calcestruzzo non confinato 
        'Essendo in lettura i dati saranno gia' pervenuti
        DatiRicavatiCls(Cls)
        ' Both derivations run only after all unconfined values are loaded, whereas in 3.0
        ' DatiRicavatiCls runs between Ec/fct and fc.
        DatiLegameRicavatiNC(Cls)

        'Calcestruzzo non confinato e acciaio automatico 
        '"' acciaio, per preparazione: calcolo automatico parametri"
        LeggiScriviBoolean(Leggi, GestAcc.AccDaValSper, False, FineDati)
        '"' dati acciaio, per preparazione: resistenza da val sper, tipo acc, fym sper, fatt conf"
        LeggiScriviInteger(Leggi, GestAcc.ClasseAccIndex, True, FineDati)
        LeggiScriviSingle(Leggi, GestAcc.fymSper, True, FineDati)
        LeggiScriviSingle(Leggi, GestAcc.FattConfAcc, True, FineDati)
        '"' dati acciaio, per preparazione: scelta utente o automatico"
        LeggiScriviBoolean(Leggi, GestAcc.AutoAcc, True, FineDati)
        '"' dati acciaio, parametri: fy, fu, Es, Eincr, epsSu, epsSh"
        LeggiScriviSingle(Leggi, Acc.fy, False, FineDati)
        LeggiScriviSingle(Leggi, Acc.fu, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.Es, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.Eincr, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.EpsSU, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.EpsH, True, FineDati)
        ' EpsY is derived as fy / Es as soon as both are loaded; fy = 450 with Es = 200000 gives
        ' 0.00225.
        Acc.EpsY = Acc.fy / Acc.Es

        '"' dati calcestruzzo confinato, per preparazione: scelta utente o automatico"
        LeggiScriviBoolean(Leggi, GestClsConf.AutoRappStaffe, False, FineDati)
        ' "' staffe: fi staffe, lungh staffe, passo staffe, alfa"
        LeggiScriviSingle(Leggi, Staffe.FiStaffe, False, FineDati)
        LeggiScriviSingle(Leggi, Staffe.LungStaffe, True, FineDati)
        LeggiScriviSingle(Leggi, Staffe.s, True, FineDati)
        LeggiScriviSingle(Leggi, Staffe.Alfa, True, FineDati)
        ' The local Eps50h follows Alfa in the stirrup group and replaces EpsSU when EpsSU is
        ' zero, the same fallback as in 2.1.
        LeggiScriviSingle(Leggi, Eps50h, True, FineDati)
        If Acc.EpsSU = 0 Then Acc.EpsSU = Eps50h
        '"' confinamento, parametri: rho, alfa x omega"
        LeggiScriviSingle(Leggi, GestClsConf.Rho, True, FineDati)
        LeggiScriviSingle(Leggi, GestClsConf.AlfaOmega, True, FineDati)

        'Ricava tutti i dati del legame 
        'Se non c'e' alcun conglomerato assegna una sezione rettangolare nulla 
        If SezAssC.nP = 0 Then
            Larghezza = 0
            Altezza = 0
        Else
            Larghezza = LarghezzaSez(SezAssC)
            Altezza = AltezzaSez(SezAssC)
        End If
        ' Following the existing note, the rest of the law data is derived from fy, the section
        ' width and height, the stirrup spacing s, EpsSU, Rho and AlfaOmega. These are all loaded
        ' or computed above, which is why this call comes last.
        DatiLegamePropostiC(Cls, Acc.fy, Larghezza, Altezza, Staffe.s, Acc.EpsSU, GestClsConf.Rho, GestClsConf.AlfaOmega, UsoCompleto)

    End Sub

    ''' <summary>
    ''' Reads the 2.4 layout. Compared with 2.2, ModScarico is stored as is with an optional
    ''' PassoCiclo, and the GestCls and GestAcc blocks start with their Auto flags. DatiRicavatiCls
    ''' runs between Ec/fct and the unconfined values. The confined concrete and SforzoNormale are
    ''' read from the file, and DatiLegameRicavatiC follows. The section-type menu items of the main
    ''' form are set to match TipoSez.
    ''' </summary>
    Public Sub LeggiScrivi_2_4(ByVal Leggi As Boolean)

        Dim FineDati As Boolean
        Dim Eps50h As Single

        'Legge i dati della versione 2.4

        If Not Leggi Then Stop

        LeggiScriviString(Leggi, ParImpo.TipoSez, False, FineDati)
        ' The two menu items are set as a pair so that exactly one is checked: "R" checks
        ' MnuRettangolare, and any other value checks MnuGenerica.
        If ParImpo.TipoSez = "R" Then
            My.Forms.RC_NL.MnuRettangolare.CheckState = CheckState.Checked
            My.Forms.RC_NL.MnuGenerica.CheckState = CheckState.Unchecked
        Else
            My.Forms.RC_NL.MnuRettangolare.CheckState = CheckState.Unchecked
            My.Forms.RC_NL.MnuGenerica.CheckState = CheckState.Checked
        End If
        LeggiScriviInteger(Leggi, Cls.ModClsCom, False, FineDati)
        LeggiScriviInteger(Leggi, Cls.ModClsTra, True, FineDati)
        LeggiScriviInteger(Leggi, Acc.ModAcc, True, FineDati)
        LeggiScriviSingle(Leggi, ParImpo.DyMin, False, FineDati)
        LeggiScriviBoolean(Leggi, ParImpo.Esatta, True, FineDati)
        ' From this layout on, ModScarico is read as stored without inversion, and a non-zero
        ' value brings PassoCiclo after it.
        LeggiScriviSingle(Leggi, ParImpo.ModScarico, True, FineDati)
        If ParImpo.ModScarico <> 0 Then
            LeggiScriviSingle(Leggi, ParImpo.PassoCiclo, True, FineDati)
        End If

        If ParImpo.TipoSez = "R" Then
            LeggiScriviSingle(Leggi, SezClsR.B, False, FineDati)
            LeggiScriviSingle(Leggi, SezClsR.H, True, FineDati)
        Else
            LeggiScriviInteger(Leggi, SezClsG.nP, False, FineDati)
            ReDim SezClsG.xP(SezClsG.nP)
            ReDim SezClsG.yP(SezClsG.nP)
            Dim i As Short
            For i = 1 To SezClsG.nP
                LeggiScriviSingle(Leggi, SezClsG.xP(i), False, FineDati)
                LeggiScriviSingle(Leggi, SezClsG.yP(i), True, FineDati)
            Next i
        End If

        LeggiScriviSingle(Leggi, Copriferro, False, FineDati)

        'Ho leto e quindi so il copriferro: posso calcolare subito SezAssC 
        If Leggi Then PreparaSezAss(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, SezAssNC, SezAssC)
        'Ho i dati della sezione e posso preparare subito gli array puntatori alle barre 
        If Leggi Then PreparaSezAss(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, SezAssNC, SezAssC)

        If ParImpo.TipoSez = "R" Then
            LeggiScriviInteger(Leggi, ArmaturaR.DbSpiSup, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.NbSup, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbSup, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.NbPar, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbPar, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbSpiInf, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.NbInf, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbInf, True, FineDati)
            ArmRettToGen(ArmaturaR, SezClsR, Copriferro, ArmAss)
        Else
            LeggiScriviInteger(Leggi, ArmaturaG.nBarre, False, FineDati)
            ReDim ArmaturaG.xB(ArmaturaG.nBarre)
            ReDim ArmaturaG.yB(ArmaturaG.nBarre)
            ReDim ArmaturaG.A(ArmaturaG.nBarre)
            ReDim ArmaturaG.fi(ArmaturaG.nBarre)
            Dim i As Short
            For i = 1 To ArmaturaG.nBarre
                LeggiScriviSingle(Leggi, ArmaturaG.xB(i), False, FineDati)
                LeggiScriviSingle(Leggi, ArmaturaG.yB(i), True, FineDati)
                LeggiScriviSingle(Leggi, ArmaturaG.A(i), True, FineDati)
                ArmaturaG.fi(i) = Arrotonda(Math.Pow(ArmaturaG.A(i) * 4 / Math.PI, 0.5), 2)
            Next i
            'Ricavo l'armatura discretizzata a partire dalla generalizzata 
            DuplicaArmGen(ArmaturaG, ArmAss)
        End If

        ' The GestCls block starts with AutoClsNC here, whereas in 2.2 that flag ends the block.
        LeggiScriviBoolean(Leggi, GestCls.AutoClsNC, False, FineDati)

        'c'e' gia' il ClsC gia' assegnato: lo salva 
        LeggiScriviBoolean(Leggi, GestCls.ClsDaValSper, False, FineDati)
        LeggiScriviInteger(Leggi, GestCls.ClasseClsIndex, True, FineDati)
        LeggiScriviSingle(Leggi, GestCls.fcmSper, True, FineDati)
        LeggiScriviSingle(Leggi, GestCls.FattConfCls, True, FineDati)

        ' Ec and fct come before the unconfined fc in this layout, so DatiRicavatiCls can run as
        ' soon as these two are loaded.
        LeggiScriviSingle(Leggi, Cls.Ec, False, FineDati)
        LeggiScriviSingle(Leggi, Cls.fct, True, FineDati)

        'Poiche' le linkature tra vari oggetti sono diverse: calcola  i dati collegati al calcestruzzo non confinato 
        DatiRicavatiCls(Cls)

        LeggiScriviSingle(Leggi, Cls.NC.fc, False, FineDati)
        LeggiScriviSingle(Leggi, Cls.NC.EpsC0, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.NC.EpsCU, True, FineDati)
        ' Eps50h of the unconfined concrete is not in the file and is reset to 0 before
        ' DatiLegameRicavatiNC.
        Cls.NC.Eps50h = 0
        LeggiScriviSingle(Leggi, Cls.NC.ExpN, True, FineDati)

        'Essendo in lettura i dati saranno gia' pervenuti 
        DatiLegameRicavatiNC(Cls)

        LeggiScriviBoolean(Leggi, GestAcc.AutoAcc, False, FineDati)

        'c'e' gia' l'Acc gia' assegnato: lo salva 
        LeggiScriviBoolean(Leggi, GestAcc.AccDaValSper, False, FineDati)
        LeggiScriviInteger(Leggi, GestAcc.ClasseAccIndex, True, FineDati)
        LeggiScriviSingle(Leggi, GestAcc.fymSper, True, FineDati)
        LeggiScriviSingle(Leggi, GestAcc.FattConfAcc, True, FineDati)

        LeggiScriviSingle(Leggi, Acc.fy, False, FineDati)
        LeggiScriviSingle(Leggi, Acc.fu, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.Es, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.Eincr, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.EpsSU, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.EpsH, True, FineDati)
        'Poiche' le linkature tra vari oggetti sono diverse: calcola  i dati collegati all'Acc
        Acc.EpsY = Acc.fy / Acc.Es

        LeggiScriviBoolean(Leggi, GestClsConf.AutoRappStaffe, False, FineDati)
        LeggiScriviBoolean(Leggi, GestClsConf.AutoClsC, True, FineDati)

        'c'e' gia' lo ClsC gia' assegnato: lo salva 
        LeggiScriviSingle(Leggi, Staffe.FiStaffe, False, FineDati)
        LeggiScriviSingle(Leggi, Staffe.LungStaffe, True, FineDati)
        LeggiScriviSingle(Leggi, Staffe.s, True, FineDati)

        ' The stirrup group here is FiStaffe, LungStaffe, s, the local Eps50h and Alfa. Eps50h
        ' only serves as the fallback for a zero EpsSU.
        LeggiScriviSingle(Leggi, Eps50h, True, FineDati)
        If Acc.EpsSU = 0 Then Acc.EpsSU = Eps50h
        LeggiScriviSingle(Leggi, Staffe.Alfa, True, FineDati)

        'Poiche' le linkature tra vari oggetti sono diverse: calcolo i dati collegati allo ClsC 
        LeggiScriviSingle(Leggi, GestClsConf.Rho, True, FineDati)
        LeggiScriviSingle(Leggi, GestClsConf.AlfaOmega, True, FineDati)

        ' All five confined-concrete values are read before DatiLegameRicavatiC is called.
        LeggiScriviSingle(Leggi, Cls.C.fc, False, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.EpsC0, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.EpsCU, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.Eps50h, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.ExpN, True, FineDati)

        'Essendo in lettura i dati saranno gia' pervenuti
        DatiLegameRicavatiC(Cls)

        'Sforzo normale presente 
        LeggiScriviSingle(Leggi, ParCalc.SforzoNormale, False, FineDati)

    End Sub

    ''' <summary>
    ''' Reads the 2.6 layout. It is identical to 2.4 except for PassoChi after Esatta and a block of
    ''' member data at the end, which is read or defaulted depending on FineDati after Lnetta.
    ''' </summary>
    Public Sub LeggiScrivi_2_6(ByVal Leggi As Boolean)

        Dim FineDati As Boolean
        Dim Eps50h As Single

        If Not Leggi Then Stop

        LeggiScriviString(Leggi, ParImpo.TipoSez, False, FineDati)
        If ParImpo.TipoSez = "R" Then
            My.Forms.RC_NL.MnuRettangolare.CheckState = CheckState.Checked
            My.Forms.RC_NL.MnuGenerica.CheckState = CheckState.Unchecked
        Else
            My.Forms.RC_NL.MnuRettangolare.CheckState = CheckState.Unchecked
            My.Forms.RC_NL.MnuGenerica.CheckState = CheckState.Checked
        End If
        LeggiScriviInteger(Leggi, Cls.ModClsCom, False, FineDati)
        LeggiScriviInteger(Leggi, Cls.ModClsTra, True, FineDati)
        LeggiScriviInteger(Leggi, Acc.ModAcc, True, FineDati)
        LeggiScriviSingle(Leggi, ParImpo.DyMin, False, FineDati)
        LeggiScriviBoolean(Leggi, ParImpo.Esatta, True, FineDati)
        ' PassoChi is the one analysis value added after Esatta compared with the 2.4 layout.
        LeggiScriviSingle(Leggi, ParImpo.PassoChi, True, FineDati)
        LeggiScriviSingle(Leggi, ParImpo.ModScarico, True, FineDati)
        If ParImpo.ModScarico <> 0 Then
            LeggiScriviSingle(Leggi, ParImpo.PassoCiclo, True, FineDati)
        End If

        If ParImpo.TipoSez = "R" Then
            LeggiScriviSingle(Leggi, SezClsR.B, False, FineDati)
            LeggiScriviSingle(Leggi, SezClsR.H, True, FineDati)
        Else
            LeggiScriviInteger(Leggi, SezClsG.nP, False, FineDati)
            ReDim SezClsG.xP(SezClsG.nP)
            ReDim SezClsG.yP(SezClsG.nP)
            Dim i As Short
            For i = 1 To SezClsG.nP
                LeggiScriviSingle(Leggi, SezClsG.xP(i), False, FineDati)
                LeggiScriviSingle(Leggi, SezClsG.yP(i), True, FineDati)
            Next i
        End If

        LeggiScriviSingle(Leggi, Copriferro, False, FineDati)

        'Ho leto e quindi so il copriferro: posso calcolare subito SezAssC 
        If Leggi Then PreparaSezAss(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, SezAssNC, SezAssC)

        'Ho i dati della sezione e posso preparare subito gli array puntatori alle barre 
        If Leggi Then PreparaSezAss(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, SezAssNC, SezAssC)

        If ParImpo.TipoSez = "R" Then
            LeggiScriviInteger(Leggi, ArmaturaR.DbSpiSup, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.NbSup, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbSup, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.NbPar, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbPar, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbSpiInf, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.NbInf, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbInf, True, FineDati)
            ArmRettToGen(ArmaturaR, SezClsR, Copriferro, ArmAss)
        Else
            LeggiScriviInteger(Leggi, ArmaturaG.nBarre, False, FineDati)
            ReDim ArmaturaG.xB(ArmaturaG.nBarre)
            ReDim ArmaturaG.yB(ArmaturaG.nBarre)
            ReDim ArmaturaG.A(ArmaturaG.nBarre)
            ReDim ArmaturaG.fi(ArmaturaG.nBarre)
            Dim i As Short
            For i = 1 To ArmaturaG.nBarre
                LeggiScriviSingle(Leggi, ArmaturaG.xB(i), False, FineDati)
                LeggiScriviSingle(Leggi, ArmaturaG.yB(i), True, FineDati)
                LeggiScriviSingle(Leggi, ArmaturaG.A(i), True, FineDati)
                ArmaturaG.fi(i) = Arrotonda(Math.Pow(ArmaturaG.A(i) * 4 / Math.PI, 0.5), 2)
            Next i
            'Ricavo l'armatura discretizzata a partire dalla generalizzata 
            DuplicaArmGen(ArmaturaG, ArmAss)
        End If

        LeggiScriviBoolean(Leggi, GestCls.AutoClsNC, False, FineDati)

        'c'e' gia' il ClsC gia' assegnato: lo salva 
        LeggiScriviBoolean(Leggi, GestCls.ClsDaValSper, False, FineDati)
        LeggiScriviInteger(Leggi, GestCls.ClasseClsIndex, True, FineDati)
        LeggiScriviSingle(Leggi, GestCls.fcmSper, True, FineDati)
        LeggiScriviSingle(Leggi, GestCls.FattConfCls, True, FineDati)

        LeggiScriviSingle(Leggi, Cls.Ec, False, FineDati)
        LeggiScriviSingle(Leggi, Cls.fct, True, FineDati)

        'Poiche' le linkature tra vari oggetti sono diverse: calcola  i dati collegati al calcestruzzo non confinato 
        DatiRicavatiCls(Cls)

        LeggiScriviSingle(Leggi, Cls.NC.fc, False, FineDati)
        LeggiScriviSingle(Leggi, Cls.NC.EpsC0, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.NC.EpsCU, True, FineDati)
        Cls.NC.Eps50h = 0
        LeggiScriviSingle(Leggi, Cls.NC.ExpN, True, FineDati)

        'Essendo in lettura i dati saranno gia' pervenuti
        DatiLegameRicavatiNC(Cls)

        LeggiScriviBoolean(Leggi, GestAcc.AutoAcc, False, FineDati)

        'c'e' gia' l'Acc gia' assegnato: lo salva 
        LeggiScriviBoolean(Leggi, GestAcc.AccDaValSper, False, FineDati)
        LeggiScriviInteger(Leggi, GestAcc.ClasseAccIndex, True, FineDati)
        LeggiScriviSingle(Leggi, GestAcc.fymSper, True, FineDati)
        LeggiScriviSingle(Leggi, GestAcc.FattConfAcc, True, FineDati)

        LeggiScriviSingle(Leggi, Acc.fy, False, FineDati)
        LeggiScriviSingle(Leggi, Acc.fu, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.Es, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.Eincr, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.EpsSU, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.EpsH, True, FineDati)
        'Poiche' le linkature tra vari oggetti sono diverse: calcola  i dati collegati all'Acc 
        Acc.EpsY = Acc.fy / Acc.Es


        LeggiScriviBoolean(Leggi, GestClsConf.AutoRappStaffe, False, FineDati)
        LeggiScriviBoolean(Leggi, GestClsConf.AutoClsC, True, FineDati)

        'c'e' gia' lo ClsC gia' assegnato: lo salva 
        LeggiScriviSingle(Leggi, Staffe.FiStaffe, False, FineDati)
        LeggiScriviSingle(Leggi, Staffe.LungStaffe, True, FineDati)
        LeggiScriviSingle(Leggi, Staffe.s, True, FineDati)
        LeggiScriviSingle(Leggi, Eps50h, True, FineDati)
        If Acc.EpsSU = 0 Then Acc.EpsSU = Eps50h
        LeggiScriviSingle(Leggi, Staffe.Alfa, True, FineDati)

        'Poiche' le linkature tra vari oggetti sono diverse: calcolo i dati collegati allo ClsC 
        LeggiScriviSingle(Leggi, GestClsConf.Rho, True, FineDati)
        LeggiScriviSingle(Leggi, GestClsConf.AlfaOmega, True, FineDati)

        LeggiScriviSingle(Leggi, Cls.C.fc, False, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.EpsC0, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.EpsCU, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.Eps50h, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.ExpN, True, FineDati)

        'Essendo in lettura i dati saranno gia' pervenuti
        DatiLegameRicavatiC(Cls)

        'Sforzo normale presente 
        LeggiScriviSingle(Leggi, ParCalc.SforzoNormale, False, FineDati)

        'Dati asta 
        LeggiScriviSingle(Leggi, Asta.Lnetta, False, FineDati)
        ' The FineDati state left by the Lnetta read chooses between two cases. When it is set, the
        ' member data are zeroed and fb is taken from fc; otherwise Lnodo, nConci and fb are read.
        ' CompInNodo is not set here in either case.
        If FineDati Then
            'Lettura
            Asta.Lnetta = 0
            Asta.Lnodo = 0
            ParImpo.nConci = 0
            ' fb is derived from the unconfined fc as roughly 0.675 × sqrt(fc), passed to
            ' Arrotonda with 3; fc = 25 gives 0.675 × 5 = 3.375.
            Cls.fb = Arrotonda(0.6749999999999999 * Math.Pow(Cls.NC.fc, 0.5), 3)
        Else
            ' In this branch the order is Lnodo, nConci, fb.
            LeggiScriviSingle(Leggi, Asta.Lnodo, True, FineDati)
            LeggiScriviInteger(Leggi, ParImpo.nConci, True, FineDati)
            LeggiScriviSingle(Leggi, Cls.fb, True, FineDati)
        End If

    End Sub

    ''' <summary>
    ''' Reads or writes the 2.7 layout, the only pre-3.0 routine here with a write path. Header
    ''' lines are emitted in write mode, while array sizing, menu updates and the concrete and steel
    ''' derivations run only on reading. The bar conversion and the fi recomputation run in both
    ''' directions.
    ''' </summary>
    Public Sub LeggiScrivi_2_7(ByVal Leggi As Boolean)

        Dim FineDati As Boolean
        Dim i As Short
        Dim Eps50h As Single

        'Listato dei dati per la versione 2.7

        If Not Leggi Then
            AggiungiRiga(TxtOut, "' tipo sezione")
        End If
        LeggiScriviString(Leggi, ParImpo.TipoSez, False, FineDati)
        'Aggiorna il tipo di sezione solo se si sta rileggendo (altrimenti si verificano delle "collisioni" se vengono aperti altri programmi
        If Leggi Then
            ' The menus are updated only on reading, so writing does not touch the form.
            If ParImpo.TipoSez = "R" Then
                My.Forms.RC_NL.MnuRettangolare.CheckState = CheckState.Checked
                My.Forms.RC_NL.MnuGenerica.CheckState = CheckState.Unchecked
            Else
                My.Forms.RC_NL.MnuRettangolare.CheckState = CheckState.Unchecked
                My.Forms.RC_NL.MnuGenerica.CheckState = CheckState.Checked
            End If
        End If

        If Not Leggi Then
            AggiungiRiga(TxtOut, "' legami costitutivi: calcestruzzo compresso, calcestruzzo teso, acciaio")
        End If
        LeggiScriviInteger(Leggi, Cls.ModClsCom, False, FineDati)
        LeggiScriviInteger(Leggi, Cls.ModClsTra, True, FineDati)
        LeggiScriviInteger(Leggi, Acc.ModAcc, True, FineDati)

        If Not Leggi Then
            If ParImpo.ModScarico = 0 Then
                AggiungiRiga(TxtOut, "' parametri analisi: DyMin, Esatta, PassoChi, procedimento di carico")
            ElseIf ParImpo.ModScarico = 1 Then
                AggiungiRiga(TxtOut, "' parametri analisi: DyMin, Esatta, PassoChi, procedimento di carico, valore max curvatura")
            Else
                AggiungiRiga(TxtOut, "' parametri analisi: DyMin, Esatta, PassoChi, procedimento di carico, passo di incremento")
            End If
        End If

        LeggiScriviSingle(Leggi, ParImpo.DyMin, False, FineDati)
        LeggiScriviBoolean(Leggi, ParImpo.Esatta, True, FineDati)
        LeggiScriviSingle(Leggi, ParImpo.PassoChi, True, FineDati)
        ' As in 2.4 and 2.6, ModScarico is stored without inversion, with PassoCiclo after it when
        ' non-zero; nConci sits with the member data at the end.
        LeggiScriviSingle(Leggi, ParImpo.ModScarico, True, FineDati)
        If ParImpo.ModScarico <> 0 Then
            LeggiScriviSingle(Leggi, ParImpo.PassoCiclo, True, FineDati)
        End If

        If Not Leggi Then
            AggiungiRiga(TxtOut, "' parametri bilatera: ParYint, ParK2, ParY2, Visualizza")
        End If
        ' The parameters ParYint, ParK2, ParY2 and Visualizza are not part of the 2.1 to 2.6
        ' layouts; 3.0 keeps them in this same position.
        LeggiScriviSingle(Leggi, ParImpo.ParYint, False, FineDati)
        LeggiScriviSingle(Leggi, ParImpo.ParK2, True, FineDati)
        LeggiScriviSingle(Leggi, ParImpo.ParY2, True, FineDati)
        LeggiScriviBoolean(Leggi, ParImpo.Visualizza, True, FineDati)

        If ParImpo.TipoSez = "R" Then
            If Not Leggi Then
                AggiungiRiga(TxtOut, "' sezione di calcestruzzo rettangolare: b, h")
            End If
            LeggiScriviSingle(Leggi, SezClsR.B, False, FineDati)
            LeggiScriviSingle(Leggi, SezClsR.H, True, FineDati)
        Else
            If Not Leggi Then
                AggiungiRiga(TxtOut, "' sezione di calcestruzzo generica: numero punti, x, y")
            End If
            LeggiScriviInteger(Leggi, SezClsG.nP, False, FineDati)
            If Leggi Then
                'Dimensiona gli array che conterranno le coord dei punti della sezione 
                ReDim SezClsG.xP(SezClsG.nP)
                ReDim SezClsG.yP(SezClsG.nP)
            End If
            For i = 1 To SezClsG.nP
                LeggiScriviSingle(Leggi, SezClsG.xP(i), False, FineDati)
                LeggiScriviSingle(Leggi, SezClsG.yP(i), True, FineDati)
            Next i
        End If

        If Not Leggi Then
            AggiungiRiga(TxtOut, "' sezione confinata: copriferro di calcolo")
        End If
        LeggiScriviSingle(Leggi, Copriferro, False, FineDati)
        If Leggi Then
            'Ricavo la sezione discretizzata da rettangolare e generica 
            PreparaSezAss(ParImpo.TipoSez, SezClsR, SezClsG, Copriferro, SezAssNC, SezAssC)
        End If

        If ParImpo.TipoSez = "R" Then
            If Not Leggi Then
                AggiungiRiga(TxtOut, "' armatura per sezione rettangolare - superiori: diametro barre spigolo, numero e diametro barre aggiuntive")
            End If
            LeggiScriviInteger(Leggi, ArmaturaR.DbSpiSup, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.NbSup, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbSup, True, FineDati)
            If Not Leggi Then
                AggiungiRiga(TxtOut, "' armatura per sezione rettangolare - parete (per lato): numero e diametro barre parete")
            End If
            LeggiScriviInteger(Leggi, ArmaturaR.NbPar, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbPar, True, FineDati)
            If Not Leggi Then
                AggiungiRiga(TxtOut, "' armatura per sezione rettangolare - inferiori: diametro barre spigolo, numero e diametro barre aggiuntive")
            End If
            LeggiScriviInteger(Leggi, ArmaturaR.DbSpiInf, False, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.NbInf, True, FineDati)
            LeggiScriviInteger(Leggi, ArmaturaR.DbInf, True, FineDati)
            'Ricava l'armatura piu' generale e l'assegna all'oggetto globale
            ArmRettToGen(ArmaturaR, SezClsR, Copriferro, ArmAss)
        Else
            If Not Leggi Then
                AggiungiRiga(TxtOut, "' armatura per sezione generica: numero barre, x, y, Area")
            End If
            LeggiScriviInteger(Leggi, ArmaturaG.nBarre, False, FineDati)
            If Leggi Then
                'Dimensiona gli array che conterranno i dati dele barre 
                ReDim ArmaturaG.xB(ArmaturaG.nBarre)
                ReDim ArmaturaG.yB(ArmaturaG.nBarre)
                ReDim ArmaturaG.A(ArmaturaG.nBarre)
                ReDim ArmaturaG.fi(ArmaturaG.nBarre)
            End If
            For i = 1 To ArmaturaG.nBarre
                LeggiScriviSingle(Leggi, ArmaturaG.xB(i), False, FineDati)
                LeggiScriviSingle(Leggi, ArmaturaG.yB(i), True, FineDati)
                ' fi is not stored in this layout and is recomputed from A as sqrt(4A/π) passed to
                ' Arrotonda. Unlike the ReDim above, this runs in both directions, as does
                ' DuplicaArmGen, so writing this layout also sets ArmaturaG.fi and rebuilds
                ' ArmAss. ArmRettToGen likewise runs in both directions for rectangular sections.
                LeggiScriviSingle(Leggi, ArmaturaG.A(i), True, FineDati)
                'Setta "fi" in modo coerente 
                ArmaturaG.fi(i) = Arrotonda(Math.Pow(ArmaturaG.A(i) * 4 / Math.PI, 0.5), 2)
            Next i
            'Ricavo l'armatura discretizzata a partire dalla generalizzata 
            DuplicaArmGen(ArmaturaG, ArmAss)
        End If

        If Not Leggi Then
            AggiungiRiga(TxtOut, "' calcestruzzo non confinato, per preparazione: calcolo automatico parametri")
        End If
        LeggiScriviBoolean(Leggi, GestCls.AutoClsNC, False, FineDati)
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' dati calcestruzzo non confinato, per preparazione: resistenza da val sper, classe cls, fcm sper, fatt conf")
        End If
        LeggiScriviBoolean(Leggi, GestCls.ClsDaValSper, False, FineDati)
        LeggiScriviInteger(Leggi, GestCls.ClasseClsIndex, True, FineDati)
        LeggiScriviSingle(Leggi, GestCls.fcmSper, True, FineDati)
        LeggiScriviSingle(Leggi, GestCls.FattConfCls, True, FineDati)
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' dati calcestruzzo non dipendenti da confinamento, parametri: Ec, fct")
        End If
        LeggiScriviSingle(Leggi, Cls.Ec, False, FineDati)
        LeggiScriviSingle(Leggi, Cls.fct, True, FineDati)
        If Leggi Then
            'Ricavo i dati non inseriti 
            DatiRicavatiCls(Cls)
        End If
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' dati calcestruzzo non confinato, parametri: fc, epsC0, epsCu, exp n")
        End If
        LeggiScriviSingle(Leggi, Cls.NC.fc, False, FineDati)
        LeggiScriviSingle(Leggi, Cls.NC.EpsC0, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.NC.EpsCU, True, FineDati)
        If Leggi Then
            Cls.NC.Eps50h = 0
        End If
        LeggiScriviSingle(Leggi, Cls.NC.ExpN, True, FineDati)
        If Leggi Then
            'Ricavo i dati non inseriti 
            DatiLegameRicavatiNC(Cls)
        End If

        If Not Leggi Then
            AggiungiRiga(TxtOut, "' acciaio, per preparazione: calcolo automatico parametri")
        End If
        LeggiScriviBoolean(Leggi, GestAcc.AutoAcc, False, FineDati)
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' dati acciaio, per preparazione: resistenza da val sper, tipo acc, fym sper, fatt conf")
        End If
        LeggiScriviBoolean(Leggi, GestAcc.AccDaValSper, False, FineDati)
        LeggiScriviInteger(Leggi, GestAcc.ClasseAccIndex, True, FineDati)
        LeggiScriviSingle(Leggi, GestAcc.fymSper, True, FineDati)
        LeggiScriviSingle(Leggi, GestAcc.FattConfAcc, True, FineDati)
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' dati acciaio, parametri: fy, fu, Es, Eincr, epsSu, epsSh")
        End If
        LeggiScriviSingle(Leggi, Acc.fy, False, FineDati)
        LeggiScriviSingle(Leggi, Acc.fu, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.Es, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.Eincr, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.EpsSU, True, FineDati)
        LeggiScriviSingle(Leggi, Acc.EpsH, True, FineDati)
        If Leggi Then
            Acc.EpsY = Acc.fy / Acc.Es
        End If

        If Not Leggi Then
            AggiungiRiga(TxtOut, "' dati calcestruzzo confinato, per preparazione: calcolo automatico rapporti, parametri")
        End If
        LeggiScriviBoolean(Leggi, GestClsConf.AutoRappStaffe, False, FineDati)
        LeggiScriviBoolean(Leggi, GestClsConf.AutoClsC, True, FineDati)
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' confinamento, parametri: fi staffe, lungh staffe, passo staffe, epsSu, alfa, rho, alfa x omega")
        End If
        LeggiScriviSingle(Leggi, Staffe.FiStaffe, False, FineDati)
        LeggiScriviSingle(Leggi, Staffe.LungStaffe, True, FineDati)
        LeggiScriviSingle(Leggi, Staffe.s, True, FineDati)
        ' This group mixes stirrup and confinement values: FiStaffe, LungStaffe, s, the local
        ' Eps50h, Alfa, Rho and AlfaOmega.
        LeggiScriviSingle(Leggi, Eps50h, True, FineDati)
        LeggiScriviSingle(Leggi, Staffe.Alfa, True, FineDati)
        LeggiScriviSingle(Leggi, GestClsConf.Rho, True, FineDati)
        LeggiScriviSingle(Leggi, GestClsConf.AlfaOmega, True, FineDati)
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' dati calcestruzzo confinato, parametri: fc, epsC0, epsCu, eps50h, exp n")
        End If
        LeggiScriviSingle(Leggi, Cls.C.fc, False, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.EpsC0, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.EpsCU, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.Eps50h, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.C.ExpN, True, FineDati)
        If Leggi Then
            'Ricavo i dati non inseriti 
            DatiLegameRicavatiC(Cls)
        End If

        'Sforzo normale presente 
        If Not Leggi Then
            AggiungiRiga(TxtOut, "' sforzo normale")
        End If
        LeggiScriviSingle(Leggi, ParCalc.SforzoNormale, False, FineDati)

        'Gestisce l'Asta 
        If Not Leggi Then
            If Asta.CompInNodo = 1 Then
                AggiungiRiga(TxtOut, "' dati asta: lunghezza netta asta, numero conci, fb, comportamento nel nodo, lunghezza tratto diritto")
            ElseIf Asta.CompInNodo = 2 Then
                AggiungiRiga(TxtOut, "' dati asta: lunghezza netta asta, numero conci, fb, comportamento nel nodo, lunghezza tratto fino a piega")
            ElseIf Asta.CompInNodo = 3 Or Asta.CompInNodo = 4 Then
                AggiungiRiga(TxtOut, "' dati asta: lunghezza netta asta, numero conci, fb, comportamento nel nodo, lunghezza fino asse nodo")
            End If
        End If
        ' Member data close the layout in the order Lnetta, nConci, fb, CompInNodo, Lnodo; a
        ' header for them is written only for CompInNodo 1 to 4.
        LeggiScriviSingle(Leggi, Asta.Lnetta, False, FineDati)
        LeggiScriviInteger(Leggi, ParImpo.nConci, True, FineDati)
        LeggiScriviSingle(Leggi, Cls.fb, True, FineDati)
        LeggiScriviInteger(Leggi, Asta.CompInNodo, True, FineDati)
        LeggiScriviSingle(Leggi, Asta.Lnodo, True, FineDati)

    End Sub

    ''' <summary>
    ''' Entry point for loading and saving. Reading loads FileDati into TxtInp and picks the layout
    ''' from the first value. Writing resets TxtOut, writes the tag built from VersioneProgramma and
    ''' picks the layout from that tag in the same way, so the saved layout follows
    ''' VersioneProgramma. After the layout routine, reading clears DatiDaSalvare and writing hands
    ''' TxtOut to SalvaOutput under FileDati.
    ''' </summary>
    Public Sub LeggiScriviDati(ByVal Leggi As Boolean)

        Dim FineDati As Boolean
        Dim LetturaDalFile As String = ""
        Dim PosNome As Short
        Dim VersDati As Single

        If Leggi Then
            ResetTesto(TxtInp)
            LeggiDati(FileDati, TxtInp.a, TxtInp.NumRighe)
        Else
            ResetTesto(TxtOut)
        End If

        'Identifica il formato dei dati trovati (nel modo piu' generico possibile)

        If Leggi Then
            'Se la stringa letta e' "RC_NL" identifica la versione dei dati 
            'altrimenti considera 2.0 
            LeggiScriviString(Leggi, LetturaDalFile, False, FineDati)
            ' The tag test ignores case: the first value is upper-cased and searched for "RC_NL",
            ' and InStr returns 0 when it is absent.
            LetturaDalFile = UCase(LetturaDalFile)
            ' For a tagged file, Right keeps the last Len - 5 characters before Val. "RC_NL 2.7"
            ' has 9 characters, so " 2.7" remains and Val gives 2.7.
            PosNome = InStr(LetturaDalFile, "RC_NL")
            ' An untagged file gets version 0, which the dispatch below sends to the 2.1 reader.
            ' The value just read is put back so that reader sees it as TipoSez.
            If PosNome = 0 Then
                'Non c'e' una stringa letta: e' la 2.0 
                VersDati = 0
                'Rimanda la stringa letta al posto dovuto (riga inziale) 
                DecrementaRiga(TxtInp, 1, FineDati)
            Else
                'Estraggo la parte "versione" nella stringa letta (elimino "RC_NL ") 
                VersDati = Val(VirgPunt(Right(LetturaDalFile, Len(LetturaDalFile) - 5)))
            End If
        Else
            'Scrive il nome e la versione 
            AggiungiRiga(TxtOut, "' nome e versione programma")
            ' Writing builds the same tag text and parses it with the same expression used for
            ' reading, so the branch chosen below is set by VersioneProgramma.
            LetturaDalFile = "RC_NL " & VersioneProgramma
            LeggiScriviString(Leggi, LetturaDalFile, False, FineDati)
            VersDati = Val(VirgPunt(Right(LetturaDalFile, Len(LetturaDalFile) - 5)))
        End If

        ' VersDati is a Single, and exactly 3 selects the current layout; anything up to 2.1,
        ' including 0 for untagged files, goes to LeggiScrivi_2_1. The later tests compare the
        ' first three characters of VersDati's text with a number, so 2.45 reads as "2.4" and goes
        ' to LeggiScrivi_2_4, and so does 2.3. A version above 2.7 other than 3 matches no branch,
        ' and nothing beyond the tag is read.
        If VersDati = 3 Then
            'Dati versione 3.0 
            LeggiScrivi(Leggi)
        ElseIf VersDati <= 2.1 Then
            'Dati versione 2.1 o precedente E' anche il formato meno generico possibile: nessuna modifica permessa 
            If Not Leggi Then Stop
            ' Every pre-3.0 branch halts with Stop in write mode before its routine is called.
            LeggiScrivi_2_1(Leggi)
        ElseIf Left(VersDati, 3) = 2.2 Then
            'Dati versione 2.2 
            If Not Leggi Then Stop
            LeggiScrivi_2_2(Leggi)
        ElseIf Left(VersDati, 3) <= 2.4 Then
            'Dati versione 2.4 
            If Not Leggi Then Stop
            LeggiScrivi_2_4(Leggi)
        ElseIf Left(VersDati, 3) <= 2.6 Then
            'Dati versione 2.6 
            If Not Leggi Then Stop
            LeggiScrivi_2_6(Leggi)
        ElseIf Left(VersDati, 3) <= 2.7 Then
            'Dati versione 2.7 
            If Not Leggi Then Stop
            LeggiScrivi_2_7(Leggi)
        End If

        ' DatiDaSalvare is cleared here only on reading; when the write is started from
        ' GestioneScriviDati, that routine clears it after this returns.
        If Leggi Then
            DatiDaSalvare = False
        Else
            'Salva il file 
            SalvaOutput(TxtOut, FileDati)
        End If

    End Sub

End Module
