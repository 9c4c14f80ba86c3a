''' <summary>
''' Handles the program's text input and output: a Testo buffer of lines, a reader that takes values
''' one at a time from it, and writers that append formatted values to TxtOut. The read position is
''' kept in T.RigaCorr together with the module field ValoreCorr. ResetTesto must therefore run
''' before a fresh buffer is read, and any two Testo values being read share ValoreCorr. Each
''' LeggiScrivi routine serves both directions with one signature, so the same sequence of calls can
''' read from TxtInp or write to TxtOut. FormatPlus, VirgPunt and Val_Null are number helpers that
''' the forms and tests also use.
''' </summary>
Module InpOut
    'Buffer di testo del programma: righe in a(1..NumRighe), a(0) non usato.
    'In lettura i valori sono presi in sequenza; le righe che iniziano con ' sono intestazioni.

    Public Enum NomiVar
        Acciaio = 0
    End Enum

    'Posizione, nella riga RigaCorr, del prossimo valore da leggere
    Private ValoreCorr As Integer

    Sub ResetTesto(ByRef T As Testo)
        ' a(0) is kept so that lines can sit at 1-based indices, and RigaCorr = 1 with ValoreCorr
        ' = 0 puts the reader on the first value.
        ReDim T.a(0)
        T.NumRighe = 0
        T.RigaCorr = 1
        ValoreCorr = 0
    End Sub

    Sub AggiungiRiga(ByRef T As Testo, ByVal Riga As String)
        T.NumRighe = T.NumRighe + 1
        ReDim Preserve T.a(T.NumRighe)
        T.a(T.NumRighe) = Riga
    End Sub

    Sub SalvaOutput(ByRef T As Testo, ByVal NomeFile As String)
        ' With NumRighe = 0 the array is Righe(-1), which has zero length, so an empty file is
        ' written.
        Dim Righe(T.NumRighe - 1) As String
        Array.Copy(T.a, 1, Righe, 0, T.NumRighe)
        IO.File.WriteAllLines(NomeFile, Righe)
    End Sub

    Sub LeggiDati(ByVal NomeFile As String, ByRef a() As String, ByRef NumRighe As Integer)
        Dim Righe() As String = IO.File.ReadAllLines(NomeFile)
        NumRighe = Righe.Length
        ' ReDim gives NumRighe + 1 slots, and the copy starts at index 1 to keep a(0) unused as
        ' PrelevaStringa expects. RigaCorr and ValoreCorr are not reset here.
        ReDim a(NumRighe)
        Array.Copy(Righe, 0, a, 1, NumRighe)
    End Sub

    'Valori della riga: testi tra virgolette (anche con spazi) o sequenze senza spazi
    Private Function ValoriRiga(ByVal Riga As String) As Collections.Generic.List(Of String)
        Dim Valori As New Collections.Generic.List(Of String)
        ' Header lines and Nothing yield no values, so the reader passes over them.
        If Riga Is Nothing OrElse LTrim(Riga).StartsWith("'") Then Return Valori
        For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(Riga, """([^""]*)""|(\S+)")
            If m.Groups(1).Success Then Valori.Add(m.Groups(1).Value) Else Valori.Add(m.Groups(2).Value)
        Next
        Return Valori
    End Function

    ''' <summary>
    ''' Re-parses the current line on each call and returns its value number ValoreCorr + 1. When a
    ''' line is used up, the reader moves on to the next line. Past the last line it returns "" with
    ''' FineDati = True and leaves RigaCorr at NumRighe + 1.
    ''' </summary>
    Function PrelevaStringa(ByRef T As Testo, ByRef FineDati As Boolean) As String
        PrelevaStringa = ""
        FineDati = False
        Do While T.RigaCorr <= T.NumRighe
            Dim Valori As Collections.Generic.List(Of String) = ValoriRiga(T.a(T.RigaCorr))
            If ValoreCorr < Valori.Count Then
                ValoreCorr = ValoreCorr + 1
                Return Valori(ValoreCorr - 1)
            End If
            T.RigaCorr = T.RigaCorr + 1
            ValoreCorr = 0
        Loop
        'Dati finiti
        FineDati = True
    End Function

    ''' <summary>
    ''' Moves back n values, re-parsing earlier lines to find their last value. A line without
    ''' values gives -1, so the loop keeps going back. Example: at ValoreCorr = 0 after a two-value
    ''' line, one step gives ValoreCorr = 1, the second value of that line. This also works from
    ''' past the end of the data, which is why FineDati is cleared.
    ''' </summary>
    Sub DecrementaRiga(ByRef T As Testo, ByVal n As Integer, ByRef FineDati As Boolean)
        Dim i As Integer
        For i = 1 To n
            ValoreCorr = ValoreCorr - 1
            Do While ValoreCorr < 0 And T.RigaCorr > 1
                T.RigaCorr = T.RigaCorr - 1
                ValoreCorr = ValoriRiga(T.a(T.RigaCorr)).Count - 1
            Loop
            If ValoreCorr < 0 Then ValoreCorr = 0
        Next i
        FineDati = False
    End Sub

    'Scrittura: Continua = False inizia una nuova riga, True prosegue l'ultima
    Private Sub ScriviValore(ByVal s As String, ByVal Continua As Boolean)
        ' Continuing when there are no lines yet starts a first line instead.
        If Continua And TxtOut.NumRighe > 0 Then
            TxtOut.a(TxtOut.NumRighe) = TxtOut.a(TxtOut.NumRighe) & " " & s
        Else
            AggiungiRiga(TxtOut, s)
        End If
    End Sub

    Sub LeggiScriviSingle(ByVal Leggi As Boolean, ByRef V As Single, ByVal Continua As Boolean, ByRef FineDati As Boolean)
        If Leggi Then
            Dim s As String = PrelevaStringa(TxtInp, FineDati)
            ' At the end of the data, V keeps its previous value.
            If Not FineDati Then V = Val(VirgPunt(s))
        Else
            ' "R" with the invariant culture writes a dot as the decimal separator and enough
            ' digits to read the Single back unchanged.
            ScriviValore(V.ToString("R", Globalization.CultureInfo.InvariantCulture), Continua)
        End If
    End Sub

    Sub LeggiScriviInteger(ByVal Leggi As Boolean, ByRef V As Integer, ByVal Continua As Boolean, ByRef FineDati As Boolean)
        If Leggi Then
            Dim s As String = PrelevaStringa(TxtInp, FineDati)
            If Not FineDati Then V = Val(VirgPunt(s))
        Else
            ScriviValore(V.ToString(Globalization.CultureInfo.InvariantCulture), Continua)
        End If
    End Sub

    Sub LeggiScriviBoolean(ByVal Leggi As Boolean, ByRef V As Boolean, ByVal Continua As Boolean, ByRef FineDati As Boolean)
        If Leggi Then
            Dim s As String = PrelevaStringa(TxtInp, FineDati)
            ' The text converts to Boolean by Visual Basic rules: True or False in any case, or a
            ' number where nonzero means True. Any other text throws InvalidCastException.
            If Not FineDati Then V = s
        Else
            ScriviValore(IIf(V, "True", "False"), Continua)
        End If
    End Sub

    Sub LeggiScriviString(ByVal Leggi As Boolean, ByRef V As String, ByVal Continua As Boolean, ByRef FineDati As Boolean)
        If Leggi Then
            Dim s As String = PrelevaStringa(TxtInp, FineDati)
            If Not FineDati Then V = s
        Else
            ' The quotes let ValoriRiga read back a text containing spaces as a single value.
            ScriviValore("""" & V & """", Continua)
        End If
    End Sub

    'Formato con fino a otto campi numerici (# . ^^^^) tra testo fisso: ogni campo con NumFormat
    Function FormatPlus(ByVal Formato As String, ByVal V1 As Object, ByVal V2 As Object, ByVal V3 As Object, ByVal V4 As Object, _
                        ByVal V5 As Object, ByVal V6 As Object, ByVal V7 As Object, ByVal V8 As Object) As String
        Dim Valori() As Object = {V1, V2, V3, V4, V5, V6, V7, V8}
        Dim Campi As Text.RegularExpressions.MatchCollection
        Dim i, Inizio, Fine As Integer
        ' A field is a run of # with an optional decimal part, or a dot followed by #, and may be
        ' followed by 4 or 5 carets.
        Campi = Text.RegularExpressions.Regex.Matches(Formato, "(#+(\.#*)?|\.#+)(\^{4,5})?")
        FormatPlus = ""
        Inizio = 0
        ' Each chunk is the fixed text before a field plus the field itself. The last chunk also
        ' takes the trailing text, so "a ## b ## c" gives "a ##" with V1 and " b ## c" with V2.
        ' With no field the result is "". With more than eight fields, everything after the
        ' seventh field goes to NumFormat as the eighth chunk.
        For i = 0 To Math.Min(Campi.Count, 8) - 1
            'Il testo dopo l'ultimo campo resta con l'ultimo campo
            If i = Math.Min(Campi.Count, 8) - 1 Then
                Fine = Formato.Length
            Else
                Fine = Campi(i).Index + Campi(i).Length
            End If
            FormatPlus = FormatPlus & NumFormat(Formato.Substring(Inizio, Fine - Inizio), Valori(i))
            Inizio = Fine
        Next i
    End Function

    'Il testo vuoto vale "0", perche' anche Int(VirgPunt(...)) legga un numero
    Function VirgPunt(ByVal s As String) As String
        If s = "" Then Return "0"
        VirgPunt = Replace(s, ",", ".")
    End Function

    Function Val_Null(ByVal V As Object) As Object
        ' V is converted to String for VirgPunt, so Nothing gives "" and therefore 0. A Single
        ' converted in a comma-decimal culture gives "1,5", which is read back as 1.5.
        Dim Valore As Double = Val(VirgPunt(V))
        If Valore = 0 Then Return Nothing
        Return Valore
    End Function

End Module
