''' <summary>
''' Members of a Module are shared: every form and routine reads and writes the same single copy of
''' the variables declared below, so a change made in one place is seen everywhere.
''' </summary>
Module Definizioni
    Public Const VersioneProgramma As String = "3.0.f"
    Public Const DataVersione As String = "Aprile 2017"

    ''' <summary>
    ''' Being Const, these are fixed at compile time. Branches that test them cannot be switched at
    ''' run time.
    ''' </summary>
    Public Const AttivaAsta As Boolean = True
    Public Const AttivaDominio As Boolean = True

    ''' <summary>
    ''' Rounded to nine decimals, so it differs from Math.PI by about 4E-10. Swapping one for the
    ''' other shifts results only in the last digits.
    ''' </summary>
    Public Const PI As Double = 3.141592654

    ''' <summary>
    ''' This is a finite Double, so sums and products with it stay finite, unlike
    ''' Double.PositiveInfinity. 1E+20 squared is 1E+40, which still fits in a Double but exceeds
    ''' the Single maximum of about 3.4E+38.
    ''' </summary>
    Public Const Infinito As Double = 1.0E+20 'Misura infinita nei confronti delle grandezze in gioco

    ''' <summary>
    ''' Integer codes for the model choice. Only the number identifies the model, so each code must
    ''' stay distinct and keep its value. An unset Integer field reads as 0, the first code of the
    ''' group.
    ''' </summary>
    Public Const Mander As Integer = 0
    Public Const KentPark As Integer = 1
    Public Const SarginTeo As Integer = 2
    Public Const Sargin As Integer = 3
    Public Const EC2 As Integer = 4
    Public Const ParRet As Integer = 5

    ''' <summary>
    ''' The same rule applies to these codes. A field never assigned reads as 0, which is NoResTraz.
    ''' </summary>
    Public Const NoResTraz As Integer = 0
    Public Const ResTrazLin As Integer = 1
    Public Const ResTrazNL As Integer = 2
    Public Const ResTrazLinSoft As Integer = 3

    ''' <summary>
    ''' These are the codes for Acciaio.ModAcc, in the order the steel law list of the form shows
    ''' them. An unset ModAcc is 0 and therefore reads as ElPlast.
    ''' </summary>
    Public Const ElPlast As Integer = 0
    Public Const ElIncrud As Integer = 1
    Public Const Priestley As Integer = 2

    ''' <summary>
    ''' Per the comment on DiagrammaAsta.Forza, this choice decides whether that force is a shear or
    ''' an axial force.
    ''' </summary>
    Public Const Trave As Integer = 0
    Public Const Pilastro As Integer = 1

    ''' <summary>
    ''' Read and write map onto True and False, so a single Boolean argument can pick the direction.
    ''' Passing a literal True has the same effect as Leggi.
    ''' </summary>
    Public Const Leggi As Boolean = True
    Public Const Scrivi As Boolean = False

    ''' <summary>
    ''' These codes end up in StrConcio.Tratto, which is a Single. A Single holds these small
    ''' integers exactly, so equality tests against them still hold.
    ''' </summary>
    Public Const Integro As Integer = 0
    Public Const Fessurato As Integer = 1
    Public Const Rotto As Integer = 2

    Public Const ErrN As Double = 0.0001
    Public Const ErrEps As Double = 1.0E-11
    ''' <summary>
    ''' Caps the iterations per step. The count is kept in DiagrammaSezione.nIter, a Short with a
    ''' maximum of 32767, so any cap raised here must stay below that.
    ''' </summary>
    Public Const nIterMax As Integer = 1000

    Public Structure GestioneSchermataCls    'Corrisponde alla struttura dati della "maschera" che viene mostrata per impostare le caratteristiche del calcestruzzo
        Dim ClsDaValSper As Boolean     'Flag che indica che la vista verrà disegnata a partire dai valori espressi da EC2 in funzione della classe del calcestruzzo 
        Dim ClasseClsIndex As Integer   'Classe di calcestruzzo tra la prima (c15) e l'ultima (c110) in caso di vista a partire da valori espressi da EC2
        Dim fcmSper As Single           'Resistenza cilindrica media specificata
        Dim FattConfCls As Single       'Fattore che tiene conto della maggiorazione di resistenza prodotta dall'effetto del confinamento delle staffe  
        Dim AutoClsNC As Boolean        'Flag per impostare automaticamente (a partire dai dati riguardanti il calcestruzzo confinato) i parametri relativi al calcestruzzo non confinato secondo il modello di Mander e coautori
    End Structure
    'GestioneSchermataClsConf 
    Public Structure GestioneSchermataClsConf
        Dim AutoRappStaffe As Boolean
        Dim Rho As Single
        Dim AlfaOmega As Single
        Dim AutoClsC As Boolean
    End Structure
    'GestioneSchermataAcc 
    Public Structure GestioneSchermataAcc
        Dim ClasseAccIndex As Integer
        Dim AccDaValSper As Boolean
        Dim fymSper As Single
        Dim FattConfAcc As Single
        Dim AutoAcc As Boolean
    End Structure
    'SezioneRett e Copriferro
    Public Structure SezioneRett
        Dim B As Single
        Dim H As Single
    End Structure
    'Dati delle Armature
    Public Structure ArmaturaRettangolo
        ''' <summary>
        ''' Diameters and bar counts are Integer, so only whole values can be held, whereas
        ''' DatiStaffe.FiStaffe is a Single.
        ''' </summary>
        Dim DbSpiSup As Integer
        Dim NbSup As Integer
        Dim DbSup As Integer
        Dim DbSpiInf As Integer
        Dim NbInf As Integer
        Dim DbInf As Integer
        Dim NbPar As Integer
        Dim DbPar As Integer

    End Structure

    ''' <summary>
    ''' The arrays are references. Assigning one structure variable to another shares the same
    ''' arrays, so an element changed through the copy also changes the original. Until ReDim is
    ''' applied they are Nothing.
    ''' </summary>
    Public Structure ArmaturaGenerica
        Dim nBarre As Integer
        Dim xB() As Single
        Dim yB() As Single
        Dim A() As Single
        Dim fi() As Single
    End Structure
    'Dati delle Staffe
    Public Structure DatiStaffe
        Dim FiStaffe As Single
        Dim LungStaffe As Single
        Dim s As Single
        Dim Alfa As Single
    End Structure
    'Dati dell'Asta
    Public Structure DatiAsta
        Dim Lnetta As Single
        Dim CompInNodo As Integer
        Dim Lnodo As Single
        Dim B As Single
        Dim H As Single
        Dim d As Single
        Dim z As Single
        Dim Area As Single
        Dim fi As Single
        Dim AsTesa As Single
        Dim N As Single
    End Structure
    'Dati dell'Acciaio
    Public Structure Acciaio
        Dim ModAcc As Integer    'Tipo di modello scelto per l'acciaio
        Dim Es As Single
        Dim Eincr As Single
        Dim fy As Single
        Dim fu As Single
        Dim EpsY As Single
        Dim EpsH As Single
        Dim EpsSU As Single
    End Structure
    'Dati del Calcestruzzo
    Public Structure Calcestruzzo
        Dim ModClsCom As Integer    'Tipo di modello scelto per il calcestruzzo compresso
        Dim ModClsTra As Integer    'Tipo di modello scelto per il calcestruzzo teso
        Dim Ec As Single
        Dim fct As Single
        Dim fb As Single
        Dim Ec0 As Single
        Dim Eps0tra As Single
        Dim EpsUtra As Single
        Dim C As DatiLegameCls      'Dati del legame Cls confinato
        Dim NC As DatiLegameCls     'Dati del legame Cls non confinato
    End Structure
    'Dati del legame del calcestruzzo

    Public Structure DatiLegameCls  'DatiClsC
        Dim fc As Single
        Dim EpsC0 As Single
        Dim EpsCU As Single
        Dim Eps50h As Single    '50 per Kent e park, 120 per  B & S
        Dim ExpN As Single       'Espon x Sargin
        Dim r As Single         'r di Popovics
        Dim Eps50 As Single     'EpsC50 - Strain at 50% of peak compressive stress di Mander
        Dim Z As Single           'Parametro che compare nell'espressione di Sargin (1971)
        Dim A As Single
        Dim D As Single
    End Structure
    'Tipo di dati prodotti dal programma (Sezione e Asta)
    Public Structure DiagrammaSezione
        ''' <summary>
        ''' As with ArmaturaGenerica, assignment shares these arrays rather than duplicating them. A
        ''' saved diagram changes if the live one is written through the same arrays.
        ''' </summary>
        Dim AssAlfa As Boolean      'Indica se si tratta di un diagramma con Sforzo Normale assegnato o con rapporto Alfa tra i due Momenti assegnato
        Dim Nass As Single      'Sforzo normale assegnato alla sezione
        Dim nMC As Integer      'Numero di valori Momento-Curvatura calcolati per il diagramma
        Dim Curv() As Double    'Curvatura relativa ai valori momento
        Dim EpsG() As Double    'Deformazione che si ha nel baricentro al crescere della curvatura
        Dim Ntrov() As Double   'Sforzo Normale che si trova al crescere della curvatura
        Dim Mom() As Double     'Momento al crescere della curvatura
        Dim MomX() As Double    'Momento x al crescere della curvatura
        Dim MomY() As Double    'Momento y al crescere della curvatura
        Dim Alfa() As Double    'Rapporto tra i momenti
        Dim Beta() As Double    'Rapporto tra le curvature
        Dim nIter() As Short     'Numero di iterazioni effettuare per passare dal passo precedente a questo
        Dim z() As Double       'Braccio nello spigolo Teso-Compresso
        ''' <summary>
        ''' SigmaSmax is Single while the other per-step arrays are Double, so its values keep only
        ''' about seven significant digits.
        ''' </summary>
        Dim SigmaSmax() As Single   'Massima tensione nei vari strati d'armatura
        Dim SigmaS0 As Single       'Tensione nei vari strati d'armatura
        'VALORI NOTEVOLI
        Dim MomSnerv As Double
        Dim ChiSnerv As Double
        Dim MomRottCls As Double
        Dim ChiRottCls As Double
        Dim ChiMmax As Double
        Dim MomMax As Double
        Dim ChiUlt As Double        'Curvatura ultima in corrispondenza della tesa a snervamento
        'DATI CHE INDICANO LA FINE DEL DIAGRAMMA QUALORA LE VARIE BILATERE NON SI CHIUDANO
        Dim StatoFin As Short        'Stato finale della sezione (Rotta, Integra)
        Dim AlfaChiMax As Double    'Rapporto tra i momenti al momento di curvatura massima
        'Rigidezza Teorica
        Dim RigidTeo As Single      'Rigidezza Teorica
    End Structure

    ''' <summary>
    ''' The point arrays are shared on assignment, so copying a segment by assignment does not
    ''' isolate its curves.
    ''' </summary>
    Public Structure StrConcio    'Struttura dati riferita ad un generico concio
        Dim DL As Double        'Lunghezza del concio
        Dim z As Double         'Quota del centro del concio
        Dim Tratto As Single     'Si conosce indicare che il concio fa parte di un tratto integro,fessurato,rotto
        'Valori di Picco
        Dim MCorr As Double        'Momento che corrisponde al punto di crisi (di scarico a partire da Max)
        Dim ChiCorr As Double       'Curvatura che corrisponde al punto di crisi (di scarico a partire da Max)
        Dim fiCorr As Double        'Rotazione che corrisponde al punto di crisi (di scarico a partire da Max)
        Dim DCorr As Double         'Scorrimento che corrisponde al punto di crisi (di scarico a partire da Max)
        'Punti della Curva
        Dim M() As Double        'Valori del momento
        Dim Chi() As Double      'Valori della curvatura
        Dim fi() As Double       'Valori della rotazione dovuta alla flessione
        Dim D() As Double        'Valori dello scorrimento flessionale
        Dim iChiMax As Integer            'Indice nel vettore che corrisponde al momento massimo
        Dim Mmax As Double         'Valore pervenuto che traduce il momento massimo per il concio
        Dim ChiMax As Double       'Valore pervenuto che traduce la curvatura massima per il concio
        Dim CalcolatoScarico As Boolean  'Variabile di controllo che indica se il punto di crisi è stato già definito
        'Valori presenti sulle sezioni
        Dim MomSez() As Double
        Dim CurvSez() As Double
    End Structure
    'Dati delle Varie Bilatere
    Public Structure BilateraGen
        Dim alfa As Double  'Parametro dell'inviluppo (rapporto tra Mx ed My)
        Dim ni As Double    'Parametro dell'inviluppo (rapporto tra chix e chiy)
        Dim N As Double     'Sforzo normale che si ha al momento della chiusura
        Dim X1 As Double
        Dim Y1 As Double
        Dim X2 As Double
        Dim Y2 As Double
        Dim RappRig As Single
        Dim StatoFin As Short        'Stato finale del punto (FessRott, SRott, FessInt, SInt)
    End Structure
    ''' <summary>
    ''' With no access modifier this structure is Friend, visible only inside this assembly, unlike
    ''' the Public structures around it.
    ''' </summary>
    Structure Bilatera
        Dim nBil As Integer    'Numero delle bilatere che costituiscono il generico inviluppo
        Dim X1() As Double
        Dim Y1() As Double
        Dim X2() As Double
        Dim Y2() As Double
        Dim RappRig() As Single
        Dim StatoFin As Short
    End Structure
    'Caso di Sforzo normale Non Costante
    Structure BilateraNcresc
        Dim nVal As Integer    'Numero di valori è pari al numero di sforzi normali lungo l'asta che si vuole considerare
        Dim ni() As Double
        Dim N() As Double
        Dim X1_MC() As Double
        Dim Y1_MC() As Double
        Dim X2_MC() As Double
        Dim Y2_MC() As Double
        Dim RappRig_MC() As Single
        Dim StatoFin_MC() As Short
        'Caratteristiche meccaniche
        Dim X1_FS() As Double
        Dim Y1_FS() As Double
        Dim X2_FS() As Double
        Dim Y2_FS() As Double
        Dim RappRig_FS() As Single
        Dim StatoFin_FS() As Short
    End Structure
    'Tipo di dati prodotti dal programma (Sezione e Asta)
    Public Structure DiagrammaAsta
        Dim nCopAsta As Integer
        Dim Mestr() As Double   'Momento trasmesso al generico nodo
        Dim Forza() As Double   'Forza che produce lo spostamento Delta (Cortante se trave, Normale se pilastro)
        Dim Delta() As Double   'Spostamento trasmesso al generico nodo
        Dim FiIni() As Double   'Rotazione Iniziale trasmessa all'inizio con riferimento ai due nodi
        Dim FiFin() As Double   'Rotazione Iniziale trasmessa alla fine con riferimento ai due nodi
        Dim DeltaZ() As Double  'Componente verticale dello Spostamento corretta in funzione di FiIni e di FiFin
        Dim LbEq() As Double    'Lunghezza di base equivalente che produce una f come quella ricavata dalla parte plastica
        'DATI CHE INDICANO LA FINE DEL DIAGRAMMA QUALORA LE VARIE BILATERE NON SI CHIUDANO
        Dim StatoFin As Short 'Stato finale della sezione (Rotta, Integra)
        'Rigidezza Teorica
        Dim RigidTeoFS As Single    'Rigidezza post-snervamento Teorica
        Dim RigidTeoMR As Single    'Rigidezza ultima Teorica
    End Structure
    'DATI ASSEGNATI PER IL MODELLO
    Public Structure DatiAssegnati
        Dim Sezione As Boolean
        Dim SezConf As Boolean
        Dim Armature As Boolean
        Dim Staffe As Boolean
        Dim Cls As Boolean
        Dim Acc As Boolean
        Dim ClsConf As Boolean
        Dim Asta As Boolean         'Dato dell'asta
    End Structure
    'Struttura dei parametri che può servire al momento di modificare in maniera temporanea il criterio con il quale vengono calcolati i vari punti
    Public Structure ParametriImpostazione
        Dim TipoSez As String           'Es. "Rettangolare"
        Dim DyMin As Single
        Dim Esatta As Boolean           'Flag: è vero se la curva è stata implementata applicando il criterio esatto
        Dim nConci As Integer           'Numero di concì in cui viene suddiviso lo stelo della pila(n) e quindi numero di strutture(n+1) presenti
        'Parametri per la definizione della discretizzazione del Momento Curvatura
        Dim PassoChi As Single    'Passo secondo cui viene implementato il tratto integro relativo al momento-curvatura
        'Parametri legati al calcolo post-picco
        Dim ModScarico As Integer       'Modello che si vuole adottare per lo scarico (elPlast,elIncrud,Priestley)
        'Parametri che controllano il ciclo del calcolo del momento-curvature
        Dim PassoCiclo As Single  'Passo di cui viene incrementata la deformazione tra due punti del momento curvatura
        Dim InterrompiPerc As Boolean   'Flag che indica se si vuole interrompere il giro del ciclo dopo un certo numero di punti attorno al massimo
        ''' <summary>
        ''' This is a fraction, not a percent. With 0.97 and a peak moment of 200, values below 194
        ''' count as a marked drop.
        ''' </summary>
        Dim PercRiduzMmax As Single     'Valore relativo percentuale al di sotto del quale si vuole interrompere il giro perché si considera il momento sensibilmente In calo (es. 0.97)
        Dim StopPerCrV As Boolean       'Flag che viene attivato quando si è al termine del tratto rotto, si è giunti ad un moento inferiore al precedente e si ha certezza che dopo non possa salire più e quindi si deve uscire dal ciclo
        'Parametri che costituiscono le spie di controllo di alcuni eventi
        Dim SegnalaRott As Boolean          'Flag che indica quando il ciclo deve uscire perché ormai la sezione è rotta e non ha più senso proseguire
        'Parametri per la definizione della linea neutra generica
        Dim BiAssDeltaAng As Single   'Delta angolo che si impone di verificare con l'angolo del valore precedente
        Dim BiassPassoAng As Single   'Passo di cui varia l'angolo della linea neutra (m)
        'Comando che indica se si vuole visualizzare il dominio
        Dim Visualizza As Boolean   'Se è vero visualizza
        'Parametri  che sposta il punto Yint sulla retta che passa per X1
        Dim ParYint As Single
        'Parametro che moltiplica K2
        Dim ParK2 As Single
        'Parametro che individua il punto Y2
        Dim ParY2 As Single
    End Structure
    'Proprietà della generica Sezione
    Public Structure ProprSez
        Dim Altezza As Double
        Dim Larghezza As Double
        Dim Area As Double
        Dim xG As Double
        Dim yG As Double
        Dim Ix As Double
        Dim Iy As Double
        Dim InerzX As Double
        Dim InerzY As Double
    End Structure
    'Dati della Sezione dell'Asta
    Public Structure SezioneGen
        Dim nP As Integer       'Numero di punti che individuano il perimetro della sezione
        Dim xP() As Single
        Dim yP() As Single
        Dim yMin As Single
        Dim yMax As Single
        Dim Prop As ProprSez
    End Structure
    'Dati di un triangolo
    Public Structure StrTriangolo
        Dim xP() As Double
        Dim yP() As Double
        Dim nStrisce As Integer
        Dim xG() As Double
        Dim yG() As Double
        Dim A() As Double
        Dim t() As Double
    End Structure
    'Definizione di un generico elemento finito (utile per quelle discretizzazioni nelle quali si avverte il bisogno di complicare la sezione dividendola in elementi finiti)
    Public Structure Elemento
        'Dati della geometria
        Dim xG As Single
        Dim yG As Single
        Dim A As Single
        Dim t As Single
        'Dati riferiti allo stato tensionale
        Dim EpsCorr As Double    'Valore della deformazione lungo il concio che corrisponde alla curvatura
        Dim SigCorr As Double
        Dim Aeff As Single
        Dim TmpRottoCs As Single
        Dim TmpRottoCi As Single
        Dim TmpRottoTs As Single
        Dim TmpRottoTi As Single
        Dim EpsCp As Double  'Deformazione permanente per l'unload
        Dim Ec_scC As Double    'Modulo elastico a scarico del cls per l'asta nel caso che si trovi in zona compressa
        Dim Ec_scT As Double    'Modulo elastico a scarico del cls per l'asta nel caso che si trovi in zona tesa
        Dim EpsPrec As Double    'Valore precedente della deformazione
        Dim SigPrec As Double    'Valore precedente della tensione
        Dim EpsMin As Double          'Deformazione minima (di unload)
        Dim EpsMax As Double         'Deformazione massima
        Dim EpsMaxR As Double         'Deformazione massima nel ramo rotto
        ''' <summary>
        ''' The stated codes run from 1 to 4. A new Elemento starts at 0, which is none of them, so
        ''' an element whose state was never set matches no state.
        ''' </summary>
        Dim StatoC As Short        'Gestione delle varie bilatere (1=FessRott, 2 = SRott, 3 = FessInt, 4= SInt)
        Dim StatoT As Short        'Gestione delle varie bilatere (1=FessRott, 2 = SRott, 3 = FessInt, 4= SInt)
        Dim RottoCs As Single
        Dim RottoCi As Single
        ''' <summary>
        ''' Per the stated convention, 0 means broken. That is also the default, so a fresh Elemento
        ''' reads as broken until ResC or ResT is set to 1.
        ''' </summary>
        Dim ResC As Single     'Il codice 1 indica che è ancora resistente, 0 che è rotto
        Dim RottoTs As Single
        Dim RottoTi As Single
        Dim ResT As Single     'Il codice 1 indica che è ancora resistente, 0 che è rotto
        Dim N0 As Double   'Corrisponde alla N0 della generica sezione
    End Structure
    'Parametri calcolati dalle Stesse Strutture
    Public Structure ParametriCalcolo
        'Calcolo Forza Assiale Sezione Trave/Fondazione (Pilastro)
        Dim SforzoNormale As Single
        'Calcolo Momento Sforzo Normale (M_N) e Momento Curvatura (M_Chi)
        Dim OperaConAlfa As Boolean     'Lavora assegnando all'inizio del processo un ALFA tra i momenti per seguire la linea neutra
        Dim AlfaGradi As Single         'Angolo sessagesimale con cui varia la direzione dell'asse neutro
        Dim BetaGradi As Single         'Angolo sessagesimale con cui varia la direzione dell'asse in termini di curvatura (ra curv. e curv. vera) 
    End Structure

    Public Structure Testo
        Dim NumRighe As Integer
        Dim RigaCorr As Integer
        Dim a() As String
    End Structure
    '********************************************************************************************DICHIARAZIONE DELLE VARIABILI COMUNI
    'Dichiarazione della struttura dati che indica quali dati sono già definiti
    Public ParImpo As ParametriImpostazione
    Public GestAcc As GestioneSchermataAcc
    Public GestCls As GestioneSchermataCls
    Public GestClsConf As GestioneSchermataClsConf
    Public SezClsR As SezioneRett

    Public SezClsG As SezioneGen

    Public Copriferro As Single 'Il valore del copriferro viene specificato dall'interazione tra sezione e armatura

    Public ArmaturaR As ArmaturaRettangolo
    Public ArmaturaG As ArmaturaGenerica
    Public Staffe As DatiStaffe
    Public Acc As Acciaio
    Public Cls As Calcestruzzo
    Public Asta As DatiAsta
    Public ParCalc As ParametriCalcolo
    ''' <summary>
    ''' This is a relative name. File APIs resolve it against the current directory, which need not
    ''' be the program's folder.
    ''' </summary>
    Public FileDati As String = "Dati.txt"
    Public DatiDaSalvare As Boolean    'Flag che indica che ci sono dati da salvare
    Public DatiModificati As Boolean    'Flag che verrà acceso quando nella maschera del menuCalculate è stato premuto il tasto Aggiorna e dopo che si è passati alla maschera di previsualizzazione del diagramma
    Public Assegnato As DatiAssegnati
    '----------------------------------------Tipo di dati prodotti dal programma (Sezione e Asta)
    Public FileOut_MCurv As String = "Dati_MCurv.out"
    Public FileOut_FSpo As String = "Dati_FSpo.out"

    Public ScalaPx As Single = 0.2
    Public ScalaPy As Single = 0.2
    '*************************************SEZIONE***********************************************
    'Dichiaro la variabile SezAss Assegnata che rappresenta lo stato tensionale non confinato della trave e di diverse tipologie di strutture
    Public SezAssNC As SezioneGen 'Dichiaro Sezione Assegnata,struttura tensionale NonConfinata
    Public SezAssC As SezioneGen  'Dichiaro Sezione Assegnata Confinata
    Public ArmAss As ArmaturaGenerica
    'Dichiaro la variabile SezAss che rappresenta lo stato tensionale non confinato della trave e di diverse tipologie di strutture
    Public SezDaDisNC As SezioneGen 'Dichiaro Sezione Assegnata,struttura tensionale NonConfinata
    Public SezDaDisC As SezioneGen  'Dichiaro Sezione Assegnata Confinata
    Public ArmDaDis As ArmaturaGenerica
    Public CoprDaDis As Single
    Public EsisteBilAstaNcresc As Boolean
    Public EsisteBilSezNcresc As Boolean
    Public EsisteDiagrAsta As Boolean
    Public EsisteDiagrSezione As Boolean
    Public EsisteDominio As Boolean
    ''' <summary>
    ''' The default 0 selects neither diagram. A value must be set before the display code can pick
    ''' one.
    ''' </summary>
    Public DiagrammaDaMostrare As Short ' 1 -> DiagrammaAsta 2-> DiagrammaSez
    ''' <summary>
    ''' Starts at 0, which matches neither stated caller.
    ''' </summary>
    Public ChiChiedeDiagramma As Short   '1 -> Slide 2 -> New Slide
    Public TxtInp As Testo
    Public TxtOut As Testo
    '----------------------------------------Variabili Utilizzate anche come definzione di scheletro della sezione a pila piena
    Public DiagrSez As DiagrammaSezione  'Momento-Sforzo Normale e Momento-Curvatura dello scheletro
    Public DiagrAsta As DiagrammaAsta     'Sforzo-Spostamento dello scheletro
    'Variabili  che definiscono l'inviluppo delle bilatere di ogni singolo punto
    Public BilMC_1() As BilateraGen
    Public BilFS_1() As BilateraGen
    ''' <summary>
    ''' This array is two-dimensional, unlike BilMC_1 and BilFS_1. Each access needs both indexes,
    ''' and ReDim Preserve can only change the last dimension.
    ''' </summary>
    Public BilMC_2(,) As BilateraGen
    Public ScalaLx As Single
    Public ScalaLy As Single
    Public PixW As Integer
    Public PixH As Integer
    Public nPun As Integer
    Public xPun() As Double
    Public yPun() As Double

End Module
