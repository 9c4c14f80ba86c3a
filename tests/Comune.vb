Imports System.Linq

'Il programma tiene i dati in moduli condivisi: i test non corrono in parallelo
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Comune

    Function PercorsoDati(NomeFile As String) As String
        Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, NomeFile)
    End Function

    'Il file scritto da una voce File > Salva ..., accanto al file dati
    Function FileScritto(Voce As ToolStripMenuItem, Suffisso As String) As String()
        Dim NomeFile = PercorsoDati("Sezione30x50" & Suffisso)
        IO.File.Delete(NomeFile)
        ChiudendoDialoghi(Sub() Voce.PerformClick())
        Return IO.File.ReadAllLines(NomeFile)
    End Function

    'La finestra principale con i dati di un file letto come da File > Apri file dati.
    'Non va chiusa: la sua chiusura termina il processo (End).
    Function FinestraConDati(NomeFile As String) As RC_NL.RC_NL
        Dim Frm As New RC_NL.RC_NL
        Frm.Show()
        FileDati = PercorsoDati(NomeFile)
        FileOut_MCurv = ""
        FileOut_FSpo = ""
        LeggiScriviDati(Leggi)
        Frm.AnnullaEsiste()
        Frm.AggiornaMenu()
        Return Frm
    End Function

    'Esegue Azione confermando (pulsante di default) i dialoghi modali che apre: MsgBox, ShowDialog,
    'finestre di salvataggio col nome proposto. Ne restituisce i titoli
    'o, con Annulla, annullandoli (pulsante di annullamento)
    Function ChiudendoDialoghi(Azione As Action, Optional Annulla As Boolean = False) As Collections.Generic.List(Of String)
        Dim Titoli As New Collections.Generic.List(Of String)
        Dim Aperti = Application.OpenForms.Cast(Of Form).ToList()
        Dim T As New Timer With {.Interval = 300}
        AddHandler T.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                   If Not Aperti.Contains(f) And f.Visible Then
                                       Titoli.Add(f.Text)
                                       If Annulla And f.CancelButton IsNot Nothing Then
                                           f.CancelButton.PerformClick()
                                       ElseIf f.AcceptButton IsNot Nothing Then
                                           f.AcceptButton.PerformClick()
                                       Else
                                           f.Close()
                                       End If
                                   End If
                               Next
                           End Sub
        T.Start()
        Azione()
        T.Stop()
        Return Titoli
    End Function

End Module
