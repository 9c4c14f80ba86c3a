<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RC_NL
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuNuovoFileDati = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuApriFileDati = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSalvaFileDati = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuSalvaRisultMomCurv = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSalvaRisultForzaSpo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSalvaBilNcresc = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSalvaDominio = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuEsci = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpostazioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipoSezioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuRettangolare = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuGenerica = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuParametriAnalisi = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuParametriBil = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSegnalaRottAsta = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuVisualizzaBil = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSezione = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSezioneConf = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuArmaturaLongitudinale = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuStaffe = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuAcciaio = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCalcestruzzoNC = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCalcestruzzoConf = New System.Windows.Forms.ToolStripMenuItem()
        Me.SepDatiAsta = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuDatiAsta = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalisiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAssegnaSforzoNormale = New System.Windows.Forms.ToolStripMenuItem()
        Me.SepEseguiMomCurv = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuEseguiMchi = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuMchiNcresc = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuEseguiDominio = New System.Windows.Forms.ToolStripMenuItem()
        Me.SepEseguiAsta = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuEseguiAsta = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAstaNcresc = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisualizzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuDiagrMCsez = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuDiagrFSasta = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuParBilNcresc = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuVisDominio = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuInformazioniSu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuManualeUso = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCondizioniUso = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicGrafico = New System.Windows.Forms.PictureBox()
        Me.DiagrammaChr = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.StoCalcLbl = New System.Windows.Forms.Label()
        Me.SelezioneCmb = New System.Windows.Forms.ComboBox()
        Me.RappRigLbl = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PicGrafico, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DiagrammaChr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ImpostazioniToolStripMenuItem, Me.DatiToolStripMenuItem, Me.AnalisiToolStripMenuItem, Me.VisualizzaToolStripMenuItem, Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(12, 4, 0, 4)
        Me.MenuStrip1.Size = New System.Drawing.Size(1094, 44)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuNuovoFileDati, Me.MnuApriFileDati, Me.MnuSalvaFileDati, Me.ToolStripSeparator3, Me.MnuSalvaRisultMomCurv, Me.MnuSalvaRisultForzaSpo, Me.MnuSalvaBilNcresc, Me.MnuSalvaDominio, Me.ToolStripSeparator4, Me.MnuEsci})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(64, 36)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'MnuNuovoFileDati
        '
        Me.MnuNuovoFileDati.Name = "MnuNuovoFileDati"
        Me.MnuNuovoFileDati.Size = New System.Drawing.Size(406, 36)
        Me.MnuNuovoFileDati.Text = "Nuovo file dati"
        '
        'MnuApriFileDati
        '
        Me.MnuApriFileDati.Name = "MnuApriFileDati"
        Me.MnuApriFileDati.Size = New System.Drawing.Size(406, 36)
        Me.MnuApriFileDati.Text = "Apri file dati"
        '
        'MnuSalvaFileDati
        '
        Me.MnuSalvaFileDati.Name = "MnuSalvaFileDati"
        Me.MnuSalvaFileDati.Size = New System.Drawing.Size(406, 36)
        Me.MnuSalvaFileDati.Text = "Salva file dati"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(403, 6)
        '
        'MnuSalvaRisultMomCurv
        '
        Me.MnuSalvaRisultMomCurv.Name = "MnuSalvaRisultMomCurv"
        Me.MnuSalvaRisultMomCurv.Size = New System.Drawing.Size(406, 36)
        Me.MnuSalvaRisultMomCurv.Text = "Salva momento-curvatura"
        '
        'MnuSalvaRisultForzaSpo
        '
        Me.MnuSalvaRisultForzaSpo.Name = "MnuSalvaRisultForzaSpo"
        Me.MnuSalvaRisultForzaSpo.Size = New System.Drawing.Size(406, 36)
        Me.MnuSalvaRisultForzaSpo.Text = "Salva forza-spostamento"
        '
        'MnuSalvaBilNcresc
        '
        Me.MnuSalvaBilNcresc.Name = "MnuSalvaBilNcresc"
        Me.MnuSalvaBilNcresc.Size = New System.Drawing.Size(406, 36)
        Me.MnuSalvaBilNcresc.Text = "Salva bilatera per N crescente"
        '
        'MnuSalvaDominio
        '
        Me.MnuSalvaDominio.Name = "MnuSalvaDominio"
        Me.MnuSalvaDominio.Size = New System.Drawing.Size(406, 36)
        Me.MnuSalvaDominio.Text = "Salva dominio"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(403, 6)
        '
        'MnuEsci
        '
        Me.MnuEsci.Name = "MnuEsci"
        Me.MnuEsci.Size = New System.Drawing.Size(406, 36)
        Me.MnuEsci.Text = "Esci"
        '
        'ImpostazioniToolStripMenuItem
        '
        Me.ImpostazioniToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TipoSezioneToolStripMenuItem, Me.MnuParametriAnalisi, Me.MnuParametriBil, Me.MnuSegnalaRottAsta, Me.MnuVisualizzaBil})
        Me.ImpostazioniToolStripMenuItem.Name = "ImpostazioniToolStripMenuItem"
        Me.ImpostazioniToolStripMenuItem.Size = New System.Drawing.Size(163, 36)
        Me.ImpostazioniToolStripMenuItem.Text = "Impostazioni"
        '
        'TipoSezioneToolStripMenuItem
        '
        Me.TipoSezioneToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuRettangolare, Me.MnuGenerica})
        Me.TipoSezioneToolStripMenuItem.Name = "TipoSezioneToolStripMenuItem"
        Me.TipoSezioneToolStripMenuItem.Size = New System.Drawing.Size(302, 36)
        Me.TipoSezioneToolStripMenuItem.Text = "Tipo sezione"
        '
        'MnuRettangolare
        '
        Me.MnuRettangolare.Checked = True
        Me.MnuRettangolare.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MnuRettangolare.Name = "MnuRettangolare"
        Me.MnuRettangolare.Size = New System.Drawing.Size(220, 36)
        Me.MnuRettangolare.Text = "rettangolare"
        '
        'MnuGenerica
        '
        Me.MnuGenerica.Name = "MnuGenerica"
        Me.MnuGenerica.Size = New System.Drawing.Size(220, 36)
        Me.MnuGenerica.Text = "generica"
        '
        'MnuParametriAnalisi
        '
        Me.MnuParametriAnalisi.Name = "MnuParametriAnalisi"
        Me.MnuParametriAnalisi.Size = New System.Drawing.Size(302, 36)
        Me.MnuParametriAnalisi.Text = "Parametri analisi"
        '
        'MnuParametriBil
        '
        Me.MnuParametriBil.Name = "MnuParametriBil"
        Me.MnuParametriBil.Size = New System.Drawing.Size(302, 36)
        Me.MnuParametriBil.Text = "Parametri bilatera"
        '
        'MnuSegnalaRottAsta
        '
        Me.MnuSegnalaRottAsta.Checked = True
        Me.MnuSegnalaRottAsta.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MnuSegnalaRottAsta.Name = "MnuSegnalaRottAsta"
        Me.MnuSegnalaRottAsta.Size = New System.Drawing.Size(302, 36)
        Me.MnuSegnalaRottAsta.Text = "Segnala rottura asta"
        '
        'MnuVisualizzaBil
        '
        Me.MnuVisualizzaBil.Checked = True
        Me.MnuVisualizzaBil.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MnuVisualizzaBil.Name = "MnuVisualizzaBil"
        Me.MnuVisualizzaBil.Size = New System.Drawing.Size(302, 36)
        Me.MnuVisualizzaBil.Text = "Visualizza bilatera"
        '
        'DatiToolStripMenuItem
        '
        Me.DatiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuSezione, Me.MnuSezioneConf, Me.MnuArmaturaLongitudinale, Me.MnuStaffe, Me.ToolStripSeparator2, Me.MnuAcciaio, Me.MnuCalcestruzzoNC, Me.MnuCalcestruzzoConf, Me.SepDatiAsta, Me.MnuDatiAsta})
        Me.DatiToolStripMenuItem.Name = "DatiToolStripMenuItem"
        Me.DatiToolStripMenuItem.Size = New System.Drawing.Size(70, 36)
        Me.DatiToolStripMenuItem.Text = "Dati"
        '
        'MnuSezione
        '
        Me.MnuSezione.Name = "MnuSezione"
        Me.MnuSezione.Size = New System.Drawing.Size(336, 36)
        Me.MnuSezione.Text = "Sezione"
        '
        'MnuSezioneConf
        '
        Me.MnuSezioneConf.Name = "MnuSezioneConf"
        Me.MnuSezioneConf.Size = New System.Drawing.Size(336, 36)
        Me.MnuSezioneConf.Text = "Sezione confinata"
        '
        'MnuArmaturaLongitudinale
        '
        Me.MnuArmaturaLongitudinale.Name = "MnuArmaturaLongitudinale"
        Me.MnuArmaturaLongitudinale.Size = New System.Drawing.Size(336, 36)
        Me.MnuArmaturaLongitudinale.Text = "Armatura longitudinale"
        '
        'MnuStaffe
        '
        Me.MnuStaffe.Name = "MnuStaffe"
        Me.MnuStaffe.Size = New System.Drawing.Size(336, 36)
        Me.MnuStaffe.Text = "Staffe"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(333, 6)
        '
        'MnuAcciaio
        '
        Me.MnuAcciaio.Name = "MnuAcciaio"
        Me.MnuAcciaio.Size = New System.Drawing.Size(336, 36)
        Me.MnuAcciaio.Text = "Acciaio"
        '
        'MnuCalcestruzzoNC
        '
        Me.MnuCalcestruzzoNC.Name = "MnuCalcestruzzoNC"
        Me.MnuCalcestruzzoNC.Size = New System.Drawing.Size(336, 36)
        Me.MnuCalcestruzzoNC.Text = "Calcestruzzo"
        '
        'MnuCalcestruzzoConf
        '
        Me.MnuCalcestruzzoConf.Name = "MnuCalcestruzzoConf"
        Me.MnuCalcestruzzoConf.Size = New System.Drawing.Size(336, 36)
        Me.MnuCalcestruzzoConf.Text = "Calcestruzzo confinato"
        '
        'SepDatiAsta
        '
        Me.SepDatiAsta.Name = "SepDatiAsta"
        Me.SepDatiAsta.Size = New System.Drawing.Size(333, 6)
        '
        'MnuDatiAsta
        '
        Me.MnuDatiAsta.Name = "MnuDatiAsta"
        Me.MnuDatiAsta.Size = New System.Drawing.Size(336, 36)
        Me.MnuDatiAsta.Text = "Asta"
        '
        'AnalisiToolStripMenuItem
        '
        Me.AnalisiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuAssegnaSforzoNormale, Me.SepEseguiMomCurv, Me.MnuEseguiMchi, Me.MnuMchiNcresc, Me.MnuEseguiDominio, Me.SepEseguiAsta, Me.MnuEseguiAsta, Me.MnuAstaNcresc})
        Me.AnalisiToolStripMenuItem.Name = "AnalisiToolStripMenuItem"
        Me.AnalisiToolStripMenuItem.Size = New System.Drawing.Size(96, 36)
        Me.AnalisiToolStripMenuItem.Text = "Analisi"
        '
        'MnuAssegnaSforzoNormale
        '
        Me.MnuAssegnaSforzoNormale.Name = "MnuAssegnaSforzoNormale"
        Me.MnuAssegnaSforzoNormale.Size = New System.Drawing.Size(551, 36)
        Me.MnuAssegnaSforzoNormale.Text = "Assegna sforzo normale e inclinazione asse"
        '
        'SepEseguiMomCurv
        '
        Me.SepEseguiMomCurv.Name = "SepEseguiMomCurv"
        Me.SepEseguiMomCurv.Size = New System.Drawing.Size(548, 6)
        '
        'MnuEseguiMchi
        '
        Me.MnuEseguiMchi.Enabled = False
        Me.MnuEseguiMchi.Name = "MnuEseguiMchi"
        Me.MnuEseguiMchi.Size = New System.Drawing.Size(551, 36)
        Me.MnuEseguiMchi.Text = "Analizza sezione"
        '
        'MnuMchiNcresc
        '
        Me.MnuMchiNcresc.Enabled = False
        Me.MnuMchiNcresc.Name = "MnuMchiNcresc"
        Me.MnuMchiNcresc.Size = New System.Drawing.Size(551, 36)
        Me.MnuMchiNcresc.Text = "Bilatera Mom-Curv per N crescente"
        '
        'MnuEseguiDominio
        '
        Me.MnuEseguiDominio.Enabled = False
        Me.MnuEseguiDominio.Name = "MnuEseguiDominio"
        Me.MnuEseguiDominio.Size = New System.Drawing.Size(551, 36)
        Me.MnuEseguiDominio.Text = "Dominio Mom-Curv al variare di alfa"
        '
        'SepEseguiAsta
        '
        Me.SepEseguiAsta.Name = "SepEseguiAsta"
        Me.SepEseguiAsta.Size = New System.Drawing.Size(548, 6)
        '
        'MnuEseguiAsta
        '
        Me.MnuEseguiAsta.Enabled = False
        Me.MnuEseguiAsta.Name = "MnuEseguiAsta"
        Me.MnuEseguiAsta.Size = New System.Drawing.Size(551, 36)
        Me.MnuEseguiAsta.Text = "Analizza asta"
        '
        'MnuAstaNcresc
        '
        Me.MnuAstaNcresc.Enabled = False
        Me.MnuAstaNcresc.Name = "MnuAstaNcresc"
        Me.MnuAstaNcresc.Size = New System.Drawing.Size(551, 36)
        Me.MnuAstaNcresc.Text = "Bilatera For-Spo per N crescente"
        '
        'VisualizzaToolStripMenuItem
        '
        Me.VisualizzaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuDiagrMCsez, Me.MnuDiagrFSasta, Me.MnuParBilNcresc, Me.MnuVisDominio})
        Me.VisualizzaToolStripMenuItem.Name = "VisualizzaToolStripMenuItem"
        Me.VisualizzaToolStripMenuItem.Size = New System.Drawing.Size(130, 36)
        Me.VisualizzaToolStripMenuItem.Text = "Visualizza"
        '
        'MnuDiagrMCsez
        '
        Me.MnuDiagrMCsez.Name = "MnuDiagrMCsez"
        Me.MnuDiagrMCsez.Size = New System.Drawing.Size(580, 36)
        Me.MnuDiagrMCsez.Text = "Diagramma momento-curvatura della sezione"
        '
        'MnuDiagrFSasta
        '
        Me.MnuDiagrFSasta.Name = "MnuDiagrFSasta"
        Me.MnuDiagrFSasta.Size = New System.Drawing.Size(580, 36)
        Me.MnuDiagrFSasta.Text = "Diagramma forza-spostamento dell'asta"
        '
        'MnuParBilNcresc
        '
        Me.MnuParBilNcresc.Name = "MnuParBilNcresc"
        Me.MnuParBilNcresc.Size = New System.Drawing.Size(580, 36)
        Me.MnuParBilNcresc.Text = "Parametri bilatera per N crescente"
        '
        'MnuVisDominio
        '
        Me.MnuVisDominio.Name = "MnuVisDominio"
        Me.MnuVisDominio.Size = New System.Drawing.Size(580, 36)
        Me.MnuVisDominio.Text = "Dominio per alfa 0-90° e N crescente"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuInformazioniSu, Me.MnuManualeUso, Me.MnuCondizioniUso})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(38, 36)
        Me.ToolStripMenuItem1.Text = "?"
        '
        'MnuInformazioniSu
        '
        Me.MnuInformazioniSu.Name = "MnuInformazioniSu"
        Me.MnuInformazioniSu.Size = New System.Drawing.Size(270, 36)
        Me.MnuInformazioniSu.Text = "Informazioni su..."
        '
        'MnuManualeUso
        '
        Me.MnuManualeUso.Name = "MnuManualeUso"
        Me.MnuManualeUso.Size = New System.Drawing.Size(270, 36)
        Me.MnuManualeUso.Text = "Manuale d'uso"
        '
        'MnuCondizioniUso
        '
        Me.MnuCondizioniUso.Name = "MnuCondizioniUso"
        Me.MnuCondizioniUso.Size = New System.Drawing.Size(270, 36)
        Me.MnuCondizioniUso.Text = "Condizioni d'uso"
        '
        'PicGrafico
        '
        Me.PicGrafico.Location = New System.Drawing.Point(0, 52)
        Me.PicGrafico.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PicGrafico.Name = "PicGrafico"
        Me.PicGrafico.Size = New System.Drawing.Size(200, 96)
        Me.PicGrafico.TabIndex = 3
        Me.PicGrafico.TabStop = False
        Me.PicGrafico.Visible = False
        '
        'DiagrammaChr
        '
        ChartArea2.AxisX.Title = "1/r [mm]  x 10^6"
        ChartArea2.AxisX.TitleAlignment = System.Drawing.StringAlignment.Far
        ChartArea2.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea2.AxisY.Title = "M [kNm]"
        ChartArea2.AxisY.TitleAlignment = System.Drawing.StringAlignment.Far
        ChartArea2.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea2.Name = "ChartArea1"
        Me.DiagrammaChr.ChartAreas.Add(ChartArea2)
        Legend2.Enabled = False
        Legend2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Legend2.IsTextAutoFit = False
        Legend2.Name = "Legend1"
        Me.DiagrammaChr.Legends.Add(Legend2)
        Me.DiagrammaChr.Location = New System.Drawing.Point(110, 85)
        Me.DiagrammaChr.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.DiagrammaChr.Name = "DiagrammaChr"
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Me.DiagrammaChr.Series.Add(Series2)
        Me.DiagrammaChr.Size = New System.Drawing.Size(634, 396)
        Me.DiagrammaChr.TabIndex = 2
        Me.DiagrammaChr.Text = "Chart1"
        '
        'StoCalcLbl
        '
        Me.StoCalcLbl.AutoSize = True
        Me.StoCalcLbl.Location = New System.Drawing.Point(314, 54)
        Me.StoCalcLbl.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.StoCalcLbl.Name = "StoCalcLbl"
        Me.StoCalcLbl.Size = New System.Drawing.Size(178, 25)
        Me.StoCalcLbl.TabIndex = 4
        Me.StoCalcLbl.Text = "Sto calcolando ..."
        Me.StoCalcLbl.Visible = False
        '
        'SelezioneCmb
        '
        Me.SelezioneCmb.FormattingEnabled = True
        Me.SelezioneCmb.Items.AddRange(New Object() {"spostamento", "velocità", "accelerazione assoluta", "forza di richiamo", "forza-spostamento"})
        Me.SelezioneCmb.Location = New System.Drawing.Point(788, 48)
        Me.SelezioneCmb.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.SelezioneCmb.Name = "SelezioneCmb"
        Me.SelezioneCmb.Size = New System.Drawing.Size(276, 33)
        Me.SelezioneCmb.TabIndex = 5
        '
        'RappRigLbl
        '
        Me.RappRigLbl.AutoSize = True
        Me.RappRigLbl.Location = New System.Drawing.Point(112, 438)
        Me.RappRigLbl.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.RappRigLbl.Name = "RappRigLbl"
        Me.RappRigLbl.Size = New System.Drawing.Size(290, 25)
        Me.RappRigLbl.TabIndex = 6
        Me.RappRigLbl.Text = "Rigidezza secante / teorica ="
        Me.RappRigLbl.Visible = False
        '
        'RC_NL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1094, 569)
        Me.Controls.Add(Me.RappRigLbl)
        Me.Controls.Add(Me.SelezioneCmb)
        Me.Controls.Add(Me.StoCalcLbl)
        Me.Controls.Add(Me.DiagrammaChr)
        Me.Controls.Add(Me.PicGrafico)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Name = "RC_NL"
        Me.Text = "RC_NL - Comportamento non lineare di sezioni e aste"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PicGrafico, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DiagrammaChr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuEsci As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpostazioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TipoSezioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuRettangolare As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuGenerica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuParametriAnalisi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSezione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCalcestruzzoConf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCalcestruzzoNC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuAcciaio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalisiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuEseguiMchi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuInformazioniSu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuArmaturaLongitudinale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuNuovoFileDati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuApriFileDati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSalvaFileDati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicGrafico As System.Windows.Forms.PictureBox
    Friend WithEvents MnuAssegnaSforzoNormale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSalvaRisultMomCurv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuManualeUso As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuSezioneConf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiagrammaChr As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents MnuEseguiAsta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuEseguiDominio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SepEseguiAsta As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuSalvaRisultForzaSpo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCondizioniUso As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SepDatiAsta As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuDatiAsta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisualizzaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuDiagrMCsez As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuDiagrFSasta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuParametriBil As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuVisualizzaBil As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuMchiNcresc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuAstaNcresc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSalvaBilNcresc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuParBilNcresc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SepEseguiMomCurv As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StoCalcLbl As System.Windows.Forms.Label
    Friend WithEvents SelezioneCmb As System.Windows.Forms.ComboBox
    Friend WithEvents MnuVisDominio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSalvaDominio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuStaffe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RappRigLbl As System.Windows.Forms.Label
    Friend WithEvents MnuSegnalaRottAsta As System.Windows.Forms.ToolStripMenuItem

End Class
