''' <summary>
''' Holds stateless helpers for number formatting, numeric comparison, rounding, interpolation,
''' file-path splitting, grid row removal and Windows directory lookup. NumFormat turns a value into
''' fixed-width text driven by an Excel-like picture. When the picture asks for an exponent,
''' NumFormat calls CalcEsponente to rescale the value and FormEsponente to write the E part. The
''' path functions reverse the name with RevStringa to find the last backslash, and NomeFileSenzaEst
''' builds on NomeFileConEst.
''' </summary>
Module Utility
    ''' <summary>
    ''' ANSI entry point: a ByVal String in a Declare is marshaled as a buffer the API can write
    ''' into, so the caller must pass a preallocated string and trim it to the returned length.
    ''' </summary>
    Declare Function GetWindowsDirectory Lib "kernel32" Alias "GetWindowsDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    'Assegna e imposta DirtyFlag
    Sub Assegna(ByRef Var, ByVal TmpVar, ByRef Modificato)
        'Se TmpVar è diverso da Var allora imposta Modificato
        If Var = TmpVar Then Exit Sub
        ' Modificato is only ever set to True, never cleared, so one flag can collect changes over
        ' many calls; the untyped parameters are compared with late binding.
        Var = TmpVar
        Modificato = True
    End Sub
    ''' <summary>
    ''' Text before the first # or . is kept as a prefix, the run of # with one . sets integer and
    ''' decimal widths, and four or five ^ right after that run ask for a two- or three-digit
    ''' exponent. Anything left after that is appended as a suffix. For example, F = "###.##" and V1
    ''' = 3.14159 give nInt 3, nDec 2, Num 314 and "  3.14".
    ''' </summary>
    Function NumFormat(ByRef F As String, ByVal V1 As Double) As String
        'Così come in Excel # e . segnaposti
        'I caratteri di comando devono stare a sinistra dei due segnaposti, ^ per l'esponente!!!!
        'La virgola all'interno del formato è assunta input per la virgola/punto
        Dim Ch As String, IntInf As String, IntSup As String, DecInf As String
        Dim SInt1 As Integer
        Dim SInt2 As Integer, FInt2 As Integer, SDec As Integer
        Dim SInt As String, SDec1 As String, DDec1 As String
        Dim nDec As Integer, nInt As Integer
        Dim Num As Double
        Dim Ris As String, Seg As String, Esp As String
        Dim i As Integer, LambdaInt As Integer
        Dim CRIS As String
        Dim nExp As Integer
        Dim V As Double
        CRIS = ""
        SInt = ""
        IntSup = ""
        V = V1
        SInt2 = InStr(F, "#")
        SDec = InStr(F, ".")
        ' With F = "L=###.#", SInt1 is 3, the prefix is "L=" and SInt is "###.#".
        If Not (SDec = 0) And SDec < SInt2 Then
            SInt1 = SDec
        Else : SInt1 = SInt2
        End If
        If SInt1 = 0 Then
            Stop

        ElseIf SInt1 = 1 Then
            IntSup = ""
            SInt = F
        Else
            IntSup = Left(F, SInt1 - 1)
            SInt = Right(F, Len(F) - SInt1 + 1)
        End If
        LambdaInt = 0
        FInt2 = Len(SInt)
        'Parte Intera: trova originale valore di nInt e altre informazioni 
        'LambdaInt individua la posizione della virgola
        For i = 1 To Len(SInt)
            Ch = Mid(SInt, i, 1)
            If Ch = "." Then
                If LambdaInt = 0 Then
                    LambdaInt = i
                Else
                    ' A second . ends the field, as does any character other than # and .; FInt2
                    ' is then the last field position.
                    FInt2 = i - 1
                    Exit For
                End If
            ElseIf Ch = "#" Then
            Else
                FInt2 = i - 1
                Exit For
            End If
        Next i
        ' Without a . the point falls just past the field, so nDec is -1 and the value is rounded
        ' to an integer with no point.
        If LambdaInt = 0 Then LambdaInt = FInt2 + 1
        nExp = 0
        nDec = FInt2 - LambdaInt
        nInt = LambdaInt - 1
        ' The carets count only when they start right after the field, and the five-caret test
        ' runs second so it overrides the four-caret match.
        If InStr(SInt, "^^^^") = FInt2 + 1 Then nExp = 2
        If InStr(SInt, "^^^^^") = FInt2 + 1 Then nExp = 3
        If nExp Then
            Dim Esponente As Integer
            ' For 12340 with ##.##^^^^, the exponent is -3, V becomes 12.34 and the text ends in
            ' E+03.
            Esponente = CalcEsponente(V, nInt)
            CRIS = FormEsponente(Esponente, nExp)
            V = V * 10 ^ Esponente
        End If
        IntInf = Left(SInt, FInt2)
        If FInt2 < Len(SInt) Then
            DecInf = Right(SInt, Len(SInt) - FInt2)
        Else : DecInf = ""
        End If
        ' Drops the nExp + 2 carets so only the text after them remains.
        If nExp Then DecInf = Right(DecInf, Len(DecInf) - nExp - 2)
        If nInt + nDec > 9 Then 'Max numero di cifre significative cioè 9?
        End If
        If nDec <> -1 Then
            ' Rounds half up on the scaled value and keeps every digit in one integer; the
            ' decimals are split off later as text.
            Num = Int(V * (10 ^ nDec) + 0.5)
        Else
            Num = Int(V + 0.5)
        End If
        ' Str puts a space before non-negative numbers and a minus before negative ones, so the
        ' first character gives the sign and is then dropped.
        Ris = Str(Num)
        If Left(Ris, 1) = " " Then
            'Segno +
            Seg = ""
        Else
            'Segno -
            Seg = "-"
        End If
        Ris = Right(Ris, Len(Ris) - 1)
        If Len(Ris) < nDec Then
            ' For 0.05 with #.##, Num is 5, Ris becomes "05" and the decimals ".05".
            Ris = New String("0"c, nDec - Len(Ris)) & Ris
        End If
        If nDec = -1 Then
            SDec1 = ""
            DDec1 = Ris
        ElseIf nDec = 0 Then
            SDec1 = "."
            DDec1 = Ris
        Else
            SDec1 = "." & Right(Ris, nDec)
            DDec1 = Left(Ris, Len(Ris) - nDec)
        End If
        ' With an empty integer part, as for 0.5 with #.##, a 0 is printed before the point,
        ' giving "0.50".
        If DDec1 = "" And nInt > 0 Then DDec1 = "0"
        ' If the digits and sign don't fit nInt, every character turns into +: 123.4 with ##.#
        ' gives "++++".
        If Len(DDec1) + Len(Seg) > nInt Then
            SDec1 = New String("+"c, Len(SDec1))
            DDec1 = New String("+"c, nInt)
        Else
            Esp = Space(nInt - Len(Seg) - Len(DDec1))
            DDec1 = Esp & Seg & DDec1
        End If
        NumFormat = IntSup & DDec1 & SDec1 & CRIS & DecInf
    End Function
    ''' <summary>
    ''' The result is nInt minus the integer part's digit count, so scaling leaves exactly nInt
    ''' integer digits. The 1e-9 nudge keeps exact powers such as 1000 from flooring a decade low,
    ''' and negatives lose one more digit for the sign.
    ''' </summary>
    Private Function CalcEsponente(ByRef V As Double, ByRef NumInt As Integer) As Short
        ' Zero has no decade (its Log is minus infinity): it keeps exponent 0 and prints as E+00.
        If V = 0 Then Exit Function
        If Math.Sign(V) <> -1 Then
            CalcEsponente = NumInt - Int(Math.Log(V) / Math.Log(10) + 0.000000001) - 1
        Else
            CalcEsponente = NumInt - Int(Math.Log(-V) / Math.Log(10)) - 2
        End If
    End Function
    ''' <summary>
    ''' The sign printed is the reverse of the scale, since V was multiplied by 10^Esponente. The
    ''' digits are zero-padded to NumExp, and a longer exponent shows a message and End stops the
    ''' program.
    ''' </summary>
    Private Function FormEsponente(ByVal Esponente As Integer, ByVal NumExp As Integer) As String
        Dim Esp As String, Seg As String, EspStr As String
        EspStr = ""
        If Math.Sign(Esponente) <> 1 Then Seg = "+" Else Seg = "-"
        Esp = Right(Str(Esponente), Len(Str(Esponente)) - 1)
        Select Case Len(Esp)
            Case Is > NumExp
                'Troppo lungo, stampa errore ed esci.
                MsgBox("Errore in Numformat: Si stà cercando di stampare un numero troppo grande. Il programma è stato interrotto")
                End
            Case Is < NumExp
                EspStr = New String("0"c, NumExp - Len(Esp))
        End Select
        FormEsponente = "E" & Seg & EspStr & Esp
    End Function
    Function VirgPuntN(ByVal V) As String
        VirgPuntN = InpOut.VirgPunt(Str(V))
    End Function
    Function Arrotonda(ByVal V As Double, ByVal nDec As Short)
        ' Math.Round sends midpoints to even: 0.125 with nDec 2 scales to 12.5, rounds to 12 and
        ' returns 0.12.
        Arrotonda = Math.Round(V * 10 ^ nDec) / 10 ^ nDec
    End Function
    Function QuasiUguale(ByVal Vrif, ByVal V) As Boolean
        Dim Tol As Single = 0.001
        ' The gap must be under 0.1% of Vrif, so 100 and 100.05 match; with Vrif = 0 the division
        ' gives infinity or NaN, so the result is False.
        If Math.Abs(V - Vrif) / Math.Abs(Vrif) < Tol Then
            QuasiUguale = True
        Else
            QuasiUguale = False
        End If
    End Function
    Function QuasiUgualeConTolleranza(ByVal Vrif As Double, ByVal V As Double, ByVal Tolleranza As Single) As Boolean
        'Uguaglianza tra numeri reali con tolleranza assoluta
        If Math.Abs(V - Vrif) < Tolleranza Then
            QuasiUgualeConTolleranza = True
        Else
            QuasiUgualeConTolleranza = False
        End If
    End Function

    Sub Swap(ByRef V1, ByRef V2)
        Dim wV
        wV = V1
        V1 = V2
        V2 = wV
    End Sub
    Function ValInterpol(ByVal x1, ByVal y1, ByVal x2, ByVal y2, ByVal x)
        'Trova il valore di y tra y1 e y2 corrispondente ad x tra x1 e x2. Se gli estremi coincidono il risultato è y1
        If x2 = x1 Then
            ValInterpol = y1
        Else
            ' Also extrapolates outside x1..x2: (0,10) and (4,30) at x = 1 give 10 + 1*20/4 = 15.
            ValInterpol = y1 + ((x - x1) * (y2 - y1)) / (x2 - x1)
        End If
    End Function
    Function MyFormat(ByVal Formato As String, ByVal V As Object) As String
        Dim LS As Integer, LF As Integer
        Dim Tmp As String
        Tmp = Format(V, Formato)
        LS = Len(Tmp)
        LF = Len(Formato)
        ' Left padding to the picture's length aligns columns: 3.5 with ##0.0 gives "  3.5".
        ' Longer output is not truncated.
        If LS < LF Then
            Tmp = Space(LF - LS) & Tmp
        End If
        MyFormat = Tmp
    End Function

    Sub EliminaRighe(ByRef DGV As DataGridView, ByVal nRighe As Short)
        'Cancella delle righe nella tabella DGV
        Dim i As Short
        For i = 0 To nRighe - 1
            ' Always removes index 0, so the first nRighe rows go; RemoveAt throws if fewer rows
            ' exist.
            DGV.Rows.RemoveAt(0)
        Next
    End Sub

    Function NomeFileConEst(ByVal NF As String) As String
        Dim Rev As String, p As Short, l As Short, Ris As String
        Rev = RevStringa(NF)
        l = Len(NF)
        ' The first \ in the reversed text is the last one in NF, and p - 1 characters follow it:
        ' C:\dati\prova.txt gives p = 10 and prova.txt.
        p = InStr(Rev, "\")
        Ris = ""
        If p = 0 Then
            Ris = NF
        ElseIf p > 1 Then
            Ris = Right(NF, p - 1)
        End If
        NomeFileConEst = Ris
    End Function
    'Elimina anche l'estensione
    Function NomeFileSenzaEst(ByVal NF As String) As String
        Dim P1 As Short, l As Short
        Dim NFCE As String, Ris As String
        Dim P As Short
        NFCE = NomeFileConEst(NF)
        l = Len(NFCE)
        P = 0
        ' Keeps the last dot position in P1, so archivio.tar.gz becomes archivio.tar; a name whose
        ' only dot is first returns an empty string.
        Do
            P1 = P
            P = InStr(P + 1, NFCE, ".")
        Loop While P <> 0
        Ris = ""
        If P1 = 0 Then Ris = NFCE Else If P1 > 1 Then Ris = Left(NFCE, P1 - 1)
        NomeFileSenzaEst = Ris
    End Function
    Function PercorsoDiWindows() As String
        PercorsoDiWindows = WindowsDirectory()
    End Function
    Function ProgramPath() As String
        ProgramPath = My.Application.Info.DirectoryPath
    End Function
    Function PercorsoFile(ByVal NF As String) As String
        'Funzione che dato il full path name restituisce il solo percorso: manca il backslash finale
        Dim Rev As String, p As Short, l As Short, Ris As String
        Rev = RevStringa(NF)
        l = Len(NF)
        p = InStr(Rev, "\")
        Ris = ""
        ' C:\dati\prova.txt gives l = 17, p = 10 and C:\dati; with no \ the result is empty.
        If p > 0 Then Ris = Left(NF, l - p)
        PercorsoFile = Ris
    End Function
    Function RevStringa(ByVal Str As String) As String
        Dim l As Short, i As Short
        l = Len(Str)
        RevStringa = ""
        For i = 1 To l
            RevStringa &= Mid(Str, l + 1 - i, 1)
        Next
    End Function

    Private Function WindowsDirectory() As String
        Dim i As Short
        Dim Tmp As String
        ' The API overwrites the null-filled buffer and returns the length written, so Left cuts
        ' off the unused padding.
        Tmp = New String(Chr(0), 145)
        i = GetWindowsDirectory(Tmp, 145)
        WindowsDirectory = Left(Tmp, i)
    End Function


End Module
