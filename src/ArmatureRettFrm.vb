''' <summary>
''' Edits the bars of a rectangular section through eight text boxes tied to the shared ArmaturaR
''' record. Load fills the boxes, and the preview button appears only when Assegnato.Sezione is set.
''' OK parses the boxes and rejects any negative value. It then writes each value back through
''' Assegna, which also collects a change flag, rebuilds ArmAss with ArmRettToGen and closes. Cancel
''' closes with DatiModificati cleared. View draws the typed values without storing them.
''' </summary>
Public Class ArmatureRettFrm
    Private Sub ArmatureRettFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DbSpiSupTxt.Text = Val_Null(ArmaturaR.DbSpiSup)
        NbSupTxt.Text = Val_Null(ArmaturaR.NbSup)
        DbSupTxt.Text = Val_Null(ArmaturaR.DbSup)
        NbParTxt.Text = Val_Null(ArmaturaR.NbPar)
        DbParTxt.Text = Val_Null(ArmaturaR.DbPar)
        DbSpiInfTxt.Text = Val_Null(ArmaturaR.DbSpiInf)
        NbInfTxt.Text = Val_Null(ArmaturaR.NbInf)
        DbInfTxt.Text = Val_Null(ArmaturaR.DbInf)
        If Assegnato.Sezione Then
            ViewBtn.Visible = True
        Else
            ViewBtn.Visible = False
        End If
    End Sub
    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click
        Dim CambioDati As Boolean = False
        Dim DbSpiSup As Single = Val(VirgPunt(DbSpiSupTxt.Text))
        ' Int rounds down, so a count of 2.7 becomes 2 and -0.5 becomes -1, which the check below
        ' rejects.
        Dim NbSup As Single = Int(Val(VirgPunt(NbSupTxt.Text)))
        Dim DbSup As Single = Val(VirgPunt(DbSupTxt.Text))
        Dim NbPar As Single = Int(Val(VirgPunt(NbParTxt.Text)))
        Dim DbPar As Single = Val(VirgPunt(DbParTxt.Text))
        Dim DbSpiInf As Single = Val(VirgPunt(DbSpiInfTxt.Text))
        Dim NbInf As Single = Int(Val(VirgPunt(NbInfTxt.Text)))
        Dim DbInf As Single = Val(VirgPunt(DbInfTxt.Text))
        ' Zero passes, so a side can be left with no bars.
        If DbSpiSup < 0 Or NbSup < 0 Or DbSup < 0 Or NbPar < 0 _
            Or DbPar < 0 Or DbSpiInf < 0 Or NbInf < 0 Or DbInf < 0 Then
            MsgBox("Attenzione: non è possibile indicare valori minori di 0")
            Exit Sub
        End If

        Assegna(ArmaturaR.DbSpiSup, DbSpiSup, CambioDati)
        Assegna(ArmaturaR.NbSup, NbSup, CambioDati)
        Assegna(ArmaturaR.DbSup, DbSup, CambioDati)
        Assegna(ArmaturaR.NbPar, NbPar, CambioDati)
        Assegna(ArmaturaR.DbPar, DbPar, CambioDati)
        Assegna(ArmaturaR.DbSpiInf, DbSpiInf, CambioDati)
        Assegna(ArmaturaR.NbInf, NbInf, CambioDati)
        Assegna(ArmaturaR.DbInf, DbInf, CambioDati)
        ' ArmAss is rebuilt even when no field changed.
        ArmRettToGen(ArmaturaR, SezClsR, Copriferro, ArmAss)
        ' DatiDaSalvare is only ever raised here, so a pending save from earlier survives an
        ' unchanged OK, while DatiModificati reports just this edit.
        If CambioDati Then DatiDaSalvare = CambioDati
        DatiModificati = CambioDati
        Me.Close()
    End Sub
    Private Sub EscBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EscBtn.Click
        DatiModificati = False
        Me.Close()
    End Sub
    Private Sub ViewBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewBtn.Click
        Dim Armatura As ArmaturaRettangolo
        ' The preview reads the boxes as they stand, so unsaved edits can be viewed while
        ' ArmaturaR stays untouched.
        Armatura.DbSpiSup = Val(VirgPunt(DbSpiSupTxt.Text))
        Armatura.NbSup = Int(Val(VirgPunt(NbSupTxt.Text)))
        Armatura.DbSup = Val(VirgPunt(DbSupTxt.Text))
        Armatura.NbPar = Int(Val(VirgPunt(NbParTxt.Text)))
        Armatura.DbPar = Val(VirgPunt(DbParTxt.Text))
        Armatura.DbSpiInf = Val(VirgPunt(DbSpiInfTxt.Text))
        Armatura.NbInf = Int(Val(VirgPunt(NbInfTxt.Text)))
        Armatura.DbInf = Val(VirgPunt(DbInfTxt.Text))

        ' The section is prepared before the bars are placed into ArmDaDis and the dialog is
        ' shown.
        PreparaSezAss("R", SezClsR, SezClsG, Copriferro, SezDaDisNC, SezDaDisC)
        ArmRettToGen(Armatura, SezClsR, Copriferro, ArmDaDis)
        ImmaginiFrm.ShowDialog()
    End Sub
End Class
