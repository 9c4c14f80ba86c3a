<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalcestruzzoNcFrm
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
    'Può essere modificata  in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalcestruzzoNcFrm))
        Me.resistenzaGrb = New System.Windows.Forms.GroupBox()
        Me.CommentoLbl = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.fattConfTxt = New System.Windows.Forms.TextBox()
        Me.fcmLbl2 = New System.Windows.Forms.Label()
        Me.fcmLbl1 = New System.Windows.Forms.Label()
        Me.fcmTxt = New System.Windows.Forms.TextBox()
        Me.fcmOpb = New System.Windows.Forms.RadioButton()
        Me.classeClsOpb = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.classeClsCmb = New System.Windows.Forms.ComboBox()
        Me.parametriGrb = New System.Windows.Forms.GroupBox()
        Me.epsCuLbl4 = New System.Windows.Forms.Label()
        Me.epsCuLbl3 = New System.Windows.Forms.Label()
        Me.epsCuLbl2 = New System.Windows.Forms.Label()
        Me.epsCuLbl1 = New System.Windows.Forms.Label()
        Me.AutoClsCkb = New System.Windows.Forms.CheckBox()
        Me.epsC0Lbl4 = New System.Windows.Forms.Label()
        Me.epsC0Lbl3 = New System.Windows.Forms.Label()
        Me.expnTxt = New System.Windows.Forms.TextBox()
        Me.expnLbl = New System.Windows.Forms.Label()
        Me.expnLbl0 = New System.Windows.Forms.Label()
        Me.epsCuTxt = New System.Windows.Forms.TextBox()
        Me.epsCuLbl0 = New System.Windows.Forms.Label()
        Me.epsC0Lbl2 = New System.Windows.Forms.Label()
        Me.epsC0Txt = New System.Windows.Forms.TextBox()
        Me.epsC0Lbl1 = New System.Windows.Forms.Label()
        Me.epsC0Lbl0 = New System.Windows.Forms.Label()
        Me.EcLbl2 = New System.Windows.Forms.Label()
        Me.EcTxt = New System.Windows.Forms.TextBox()
        Me.EcLbl1 = New System.Windows.Forms.Label()
        Me.EcLbl0 = New System.Windows.Forms.Label()
        Me.fctLbl2 = New System.Windows.Forms.Label()
        Me.fctTxt = New System.Windows.Forms.TextBox()
        Me.fctLbl1 = New System.Windows.Forms.Label()
        Me.fctLbl0 = New System.Windows.Forms.Label()
        Me.fcLb2 = New System.Windows.Forms.Label()
        Me.fcTxt = New System.Windows.Forms.TextBox()
        Me.fcLbl1 = New System.Windows.Forms.Label()
        Me.fcLbl0 = New System.Windows.Forms.Label()
        Me.modelloGrb = New System.Windows.Forms.GroupBox()
        Me.clsTesoCmb = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.clsCompressoCmb = New System.Windows.Forms.ComboBox()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.EscBtn = New System.Windows.Forms.Button()
        Me.ClsTlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.VisualizzaBtn = New System.Windows.Forms.Button()
        Me.resistenzaGrb.SuspendLayout()
        Me.parametriGrb.SuspendLayout()
        Me.modelloGrb.SuspendLayout()
        Me.SuspendLayout()
        '
        'resistenzaGrb
        '
        Me.resistenzaGrb.Controls.Add(Me.CommentoLbl)
        Me.resistenzaGrb.Controls.Add(Me.Label2)
        Me.resistenzaGrb.Controls.Add(Me.fattConfTxt)
        Me.resistenzaGrb.Controls.Add(Me.fcmLbl2)
        Me.resistenzaGrb.Controls.Add(Me.fcmLbl1)
        Me.resistenzaGrb.Controls.Add(Me.fcmTxt)
        Me.resistenzaGrb.Controls.Add(Me.fcmOpb)
        Me.resistenzaGrb.Controls.Add(Me.classeClsOpb)
        Me.resistenzaGrb.Controls.Add(Me.Label3)
        Me.resistenzaGrb.Controls.Add(Me.classeClsCmb)
        Me.resistenzaGrb.Location = New System.Drawing.Point(12, 133)
        Me.resistenzaGrb.Name = "resistenzaGrb"
        Me.resistenzaGrb.Size = New System.Drawing.Size(370, 261)
        Me.resistenzaGrb.TabIndex = 0
        Me.resistenzaGrb.TabStop = False
        Me.resistenzaGrb.Text = "Resistenza del calcestruzzo"
        '
        'CommentoLbl
        '
        Me.CommentoLbl.Location = New System.Drawing.Point(6, 37)
        Me.CommentoLbl.Name = "CommentoLbl"
        Me.CommentoLbl.Size = New System.Drawing.Size(339, 68)
        Me.CommentoLbl.TabIndex = 29
        Me.CommentoLbl.Text = resources.GetString("CommentoLbl.Text")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(6, 130)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Resistenza cilindrica"
        '
        'fattConfTxt
        '
        Me.fattConfTxt.Location = New System.Drawing.Point(229, 227)
        Me.fattConfTxt.Name = "fattConfTxt"
        Me.fattConfTxt.Size = New System.Drawing.Size(121, 20)
        Me.fattConfTxt.TabIndex = 6
        '
        'fcmLbl2
        '
        Me.fcmLbl2.AutoSize = True
        Me.fcmLbl2.Location = New System.Drawing.Point(321, 192)
        Me.fcmLbl2.Name = "fcmLbl2"
        Me.fcmLbl2.Size = New System.Drawing.Size(29, 13)
        Me.fcmLbl2.TabIndex = 26
        Me.fcmLbl2.Text = "MPa"
        '
        'fcmLbl1
        '
        Me.fcmLbl1.AutoSize = True
        Me.fcmLbl1.Location = New System.Drawing.Point(226, 192)
        Me.fcmLbl1.Name = "fcmLbl1"
        Me.fcmLbl1.Size = New System.Drawing.Size(25, 13)
        Me.fcmLbl1.TabIndex = 25
        Me.fcmLbl1.Text = "fc ="
        '
        'fcmTxt
        '
        Me.fcmTxt.Location = New System.Drawing.Point(256, 189)
        Me.fcmTxt.Name = "fcmTxt"
        Me.fcmTxt.Size = New System.Drawing.Size(60, 20)
        Me.fcmTxt.TabIndex = 5
        '
        'fcmOpb
        '
        Me.fcmOpb.AutoSize = True
        Me.fcmOpb.Location = New System.Drawing.Point(19, 190)
        Me.fcmOpb.Name = "fcmOpb"
        Me.fcmOpb.Size = New System.Drawing.Size(136, 17)
        Me.fcmOpb.TabIndex = 4
        Me.fcmOpb.TabStop = True
        Me.fcmOpb.Text = "usa valore sperimentale"
        Me.fcmOpb.UseVisualStyleBackColor = True
        '
        'classeClsOpb
        '
        Me.classeClsOpb.AutoSize = True
        Me.classeClsOpb.Location = New System.Drawing.Point(19, 160)
        Me.classeClsOpb.Name = "classeClsOpb"
        Me.classeClsOpb.Size = New System.Drawing.Size(147, 17)
        Me.classeClsOpb.TabIndex = 2
        Me.classeClsOpb.TabStop = True
        Me.classeClsOpb.Text = "scegli classe calcestruzzo"
        Me.classeClsOpb.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(6, 230)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Fattore di confidenza"
        '
        'classeClsCmb
        '
        Me.classeClsCmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.classeClsCmb.FormattingEnabled = True
        Me.classeClsCmb.Items.AddRange(New Object() {"C16/20", "C20/25", "C25/30", "C28/35", "C32/40"})
        Me.classeClsCmb.Location = New System.Drawing.Point(224, 159)
        Me.classeClsCmb.Name = "classeClsCmb"
        Me.classeClsCmb.Size = New System.Drawing.Size(121, 21)
        Me.classeClsCmb.TabIndex = 3
        '
        'parametriGrb
        '
        Me.parametriGrb.Controls.Add(Me.epsCuLbl4)
        Me.parametriGrb.Controls.Add(Me.epsCuLbl3)
        Me.parametriGrb.Controls.Add(Me.epsCuLbl2)
        Me.parametriGrb.Controls.Add(Me.epsCuLbl1)
        Me.parametriGrb.Controls.Add(Me.AutoClsCkb)
        Me.parametriGrb.Controls.Add(Me.epsC0Lbl4)
        Me.parametriGrb.Controls.Add(Me.epsC0Lbl3)
        Me.parametriGrb.Controls.Add(Me.expnTxt)
        Me.parametriGrb.Controls.Add(Me.expnLbl)
        Me.parametriGrb.Controls.Add(Me.expnLbl0)
        Me.parametriGrb.Controls.Add(Me.epsCuTxt)
        Me.parametriGrb.Controls.Add(Me.epsCuLbl0)
        Me.parametriGrb.Controls.Add(Me.epsC0Lbl2)
        Me.parametriGrb.Controls.Add(Me.epsC0Txt)
        Me.parametriGrb.Controls.Add(Me.epsC0Lbl1)
        Me.parametriGrb.Controls.Add(Me.epsC0Lbl0)
        Me.parametriGrb.Controls.Add(Me.EcLbl2)
        Me.parametriGrb.Controls.Add(Me.EcTxt)
        Me.parametriGrb.Controls.Add(Me.EcLbl1)
        Me.parametriGrb.Controls.Add(Me.EcLbl0)
        Me.parametriGrb.Controls.Add(Me.fctLbl2)
        Me.parametriGrb.Controls.Add(Me.fctTxt)
        Me.parametriGrb.Controls.Add(Me.fctLbl1)
        Me.parametriGrb.Controls.Add(Me.fctLbl0)
        Me.parametriGrb.Controls.Add(Me.fcLb2)
        Me.parametriGrb.Controls.Add(Me.fcTxt)
        Me.parametriGrb.Controls.Add(Me.fcLbl1)
        Me.parametriGrb.Controls.Add(Me.fcLbl0)
        Me.parametriGrb.Location = New System.Drawing.Point(439, 133)
        Me.parametriGrb.Name = "parametriGrb"
        Me.parametriGrb.Size = New System.Drawing.Size(400, 261)
        Me.parametriGrb.TabIndex = 1
        Me.parametriGrb.TabStop = False
        Me.parametriGrb.Text = "Parametri che descrivono il legame costitutivo per il calcestruzzo non confinato"
        '
        'epsCuLbl4
        '
        Me.epsCuLbl4.AutoSize = True
        Me.epsCuLbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsCuLbl4.Location = New System.Drawing.Point(382, 199)
        Me.epsCuLbl4.Name = "epsCuLbl4"
        Me.epsCuLbl4.Size = New System.Drawing.Size(12, 9)
        Me.epsCuLbl4.TabIndex = 66
        Me.epsCuLbl4.Text = "-3"
        '
        'epsCuLbl3
        '
        Me.epsCuLbl3.AutoSize = True
        Me.epsCuLbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsCuLbl3.Location = New System.Drawing.Point(359, 200)
        Me.epsCuLbl3.Name = "epsCuLbl3"
        Me.epsCuLbl3.Size = New System.Drawing.Size(27, 13)
        Me.epsCuLbl3.TabIndex = 65
        Me.epsCuLbl3.Text = "x 10"
        '
        'epsCuLbl2
        '
        Me.epsCuLbl2.AutoSize = True
        Me.epsCuLbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsCuLbl2.Location = New System.Drawing.Point(243, 207)
        Me.epsCuLbl2.Name = "epsCuLbl2"
        Me.epsCuLbl2.Size = New System.Drawing.Size(13, 9)
        Me.epsCuLbl2.TabIndex = 64
        Me.epsCuLbl2.Text = "cu"
        '
        'epsCuLbl1
        '
        Me.epsCuLbl1.AutoSize = True
        Me.epsCuLbl1.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.epsCuLbl1.Location = New System.Drawing.Point(235, 200)
        Me.epsCuLbl1.Name = "epsCuLbl1"
        Me.epsCuLbl1.Size = New System.Drawing.Size(32, 13)
        Me.epsCuLbl1.TabIndex = 63
        Me.epsCuLbl1.Text = "e     ="
        '
        'AutoClsCkb
        '
        Me.AutoClsCkb.AutoSize = True
        Me.AutoClsCkb.Location = New System.Drawing.Point(16, 36)
        Me.AutoClsCkb.Name = "AutoClsCkb"
        Me.AutoClsCkb.Size = New System.Drawing.Size(210, 17)
        Me.AutoClsCkb.TabIndex = 7
        Me.AutoClsCkb.Text = "determina automaticamente i parametri "
        Me.AutoClsCkb.UseVisualStyleBackColor = True
        '
        'epsC0Lbl4
        '
        Me.epsC0Lbl4.AutoSize = True
        Me.epsC0Lbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsC0Lbl4.Location = New System.Drawing.Point(382, 169)
        Me.epsC0Lbl4.Name = "epsC0Lbl4"
        Me.epsC0Lbl4.Size = New System.Drawing.Size(12, 9)
        Me.epsC0Lbl4.TabIndex = 59
        Me.epsC0Lbl4.Text = "-3"
        '
        'epsC0Lbl3
        '
        Me.epsC0Lbl3.AutoSize = True
        Me.epsC0Lbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsC0Lbl3.Location = New System.Drawing.Point(359, 170)
        Me.epsC0Lbl3.Name = "epsC0Lbl3"
        Me.epsC0Lbl3.Size = New System.Drawing.Size(27, 13)
        Me.epsC0Lbl3.TabIndex = 58
        Me.epsC0Lbl3.Text = "x 10"
        '
        'expnTxt
        '
        Me.expnTxt.Location = New System.Drawing.Point(268, 227)
        Me.expnTxt.Name = "expnTxt"
        Me.expnTxt.Size = New System.Drawing.Size(85, 20)
        Me.expnTxt.TabIndex = 13
        '
        'expnLbl
        '
        Me.expnLbl.AutoSize = True
        Me.expnLbl.Location = New System.Drawing.Point(245, 230)
        Me.expnLbl.Name = "expnLbl"
        Me.expnLbl.Size = New System.Drawing.Size(22, 13)
        Me.expnLbl.TabIndex = 57
        Me.expnLbl.Text = "n ="
        '
        'expnLbl0
        '
        Me.expnLbl0.AutoSize = True
        Me.expnLbl0.Location = New System.Drawing.Point(14, 230)
        Me.expnLbl0.Name = "expnLbl0"
        Me.expnLbl0.Size = New System.Drawing.Size(67, 13)
        Me.expnLbl0.TabIndex = 56
        Me.expnLbl0.Text = "Esponente n"
        '
        'epsCuTxt
        '
        Me.epsCuTxt.Location = New System.Drawing.Point(268, 197)
        Me.epsCuTxt.Name = "epsCuTxt"
        Me.epsCuTxt.Size = New System.Drawing.Size(85, 20)
        Me.epsCuTxt.TabIndex = 12
        '
        'epsCuLbl0
        '
        Me.epsCuLbl0.AutoSize = True
        Me.epsCuLbl0.Location = New System.Drawing.Point(14, 200)
        Me.epsCuLbl0.Name = "epsCuLbl0"
        Me.epsCuLbl0.Size = New System.Drawing.Size(102, 13)
        Me.epsCuLbl0.TabIndex = 53
        Me.epsCuLbl0.Text = "Deformazione ultima"
        '
        'epsC0Lbl2
        '
        Me.epsC0Lbl2.AutoSize = True
        Me.epsC0Lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsC0Lbl2.Location = New System.Drawing.Point(243, 177)
        Me.epsC0Lbl2.Name = "epsC0Lbl2"
        Me.epsC0Lbl2.Size = New System.Drawing.Size(13, 9)
        Me.epsC0Lbl2.TabIndex = 52
        Me.epsC0Lbl2.Text = "co"
        '
        'epsC0Txt
        '
        Me.epsC0Txt.Location = New System.Drawing.Point(268, 167)
        Me.epsC0Txt.Name = "epsC0Txt"
        Me.epsC0Txt.Size = New System.Drawing.Size(85, 20)
        Me.epsC0Txt.TabIndex = 11
        '
        'epsC0Lbl1
        '
        Me.epsC0Lbl1.AutoSize = True
        Me.epsC0Lbl1.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.epsC0Lbl1.Location = New System.Drawing.Point(235, 170)
        Me.epsC0Lbl1.Name = "epsC0Lbl1"
        Me.epsC0Lbl1.Size = New System.Drawing.Size(32, 13)
        Me.epsC0Lbl1.TabIndex = 51
        Me.epsC0Lbl1.Text = "e     ="
        '
        'epsC0Lbl0
        '
        Me.epsC0Lbl0.AutoSize = True
        Me.epsC0Lbl0.Location = New System.Drawing.Point(13, 170)
        Me.epsC0Lbl0.Name = "epsC0Lbl0"
        Me.epsC0Lbl0.Size = New System.Drawing.Size(189, 13)
        Me.epsC0Lbl0.TabIndex = 50
        Me.epsC0Lbl0.Text = "Deformazione di picco a compressione"
        '
        'EcLbl2
        '
        Me.EcLbl2.AutoSize = True
        Me.EcLbl2.Location = New System.Drawing.Point(359, 144)
        Me.EcLbl2.Name = "EcLbl2"
        Me.EcLbl2.Size = New System.Drawing.Size(29, 13)
        Me.EcLbl2.TabIndex = 49
        Me.EcLbl2.Text = "MPa"
        '
        'EcTxt
        '
        Me.EcTxt.Location = New System.Drawing.Point(268, 137)
        Me.EcTxt.Name = "EcTxt"
        Me.EcTxt.Size = New System.Drawing.Size(85, 20)
        Me.EcTxt.TabIndex = 10
        '
        'EcLbl1
        '
        Me.EcLbl1.AutoSize = True
        Me.EcLbl1.Location = New System.Drawing.Point(238, 140)
        Me.EcLbl1.Name = "EcLbl1"
        Me.EcLbl1.Size = New System.Drawing.Size(29, 13)
        Me.EcLbl1.TabIndex = 48
        Me.EcLbl1.Text = "Ec ="
        '
        'EcLbl0
        '
        Me.EcLbl0.AutoSize = True
        Me.EcLbl0.Location = New System.Drawing.Point(13, 140)
        Me.EcLbl0.Name = "EcLbl0"
        Me.EcLbl0.Size = New System.Drawing.Size(185, 13)
        Me.EcLbl0.TabIndex = 47
        Me.EcLbl0.Text = "Modulo elastico (secante al 40% di fc)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'fctLbl2
        '
        Me.fctLbl2.AutoSize = True
        Me.fctLbl2.Location = New System.Drawing.Point(359, 110)
        Me.fctLbl2.Name = "fctLbl2"
        Me.fctLbl2.Size = New System.Drawing.Size(29, 13)
        Me.fctLbl2.TabIndex = 46
        Me.fctLbl2.Text = "MPa"
        '
        'fctTxt
        '
        Me.fctTxt.Location = New System.Drawing.Point(268, 107)
        Me.fctTxt.Name = "fctTxt"
        Me.fctTxt.Size = New System.Drawing.Size(85, 20)
        Me.fctTxt.TabIndex = 9
        '
        'fctLbl1
        '
        Me.fctLbl1.AutoSize = True
        Me.fctLbl1.Location = New System.Drawing.Point(236, 110)
        Me.fctLbl1.Name = "fctLbl1"
        Me.fctLbl1.Size = New System.Drawing.Size(31, 13)
        Me.fctLbl1.TabIndex = 45
        Me.fctLbl1.Text = "fc,t ="
        '
        'fctLbl0
        '
        Me.fctLbl0.AutoSize = True
        Me.fctLbl0.Location = New System.Drawing.Point(13, 110)
        Me.fctLbl0.Name = "fctLbl0"
        Me.fctLbl0.Size = New System.Drawing.Size(108, 13)
        Me.fctLbl0.TabIndex = 44
        Me.fctLbl0.Text = "Resistenza a trazione"
        '
        'fcLb2
        '
        Me.fcLb2.AutoSize = True
        Me.fcLb2.Location = New System.Drawing.Point(359, 80)
        Me.fcLb2.Name = "fcLb2"
        Me.fcLb2.Size = New System.Drawing.Size(29, 13)
        Me.fcLb2.TabIndex = 43
        Me.fcLb2.Text = "MPa"
        '
        'fcTxt
        '
        Me.fcTxt.Location = New System.Drawing.Point(268, 77)
        Me.fcTxt.Name = "fcTxt"
        Me.fcTxt.Size = New System.Drawing.Size(85, 20)
        Me.fcTxt.TabIndex = 8
        '
        'fcLbl1
        '
        Me.fcLbl1.AutoSize = True
        Me.fcLbl1.Location = New System.Drawing.Point(242, 80)
        Me.fcLbl1.Name = "fcLbl1"
        Me.fcLbl1.Size = New System.Drawing.Size(25, 13)
        Me.fcLbl1.TabIndex = 40
        Me.fcLbl1.Text = "fc ="
        '
        'fcLbl0
        '
        Me.fcLbl0.AutoSize = True
        Me.fcLbl0.Location = New System.Drawing.Point(13, 80)
        Me.fcLbl0.Name = "fcLbl0"
        Me.fcLbl0.Size = New System.Drawing.Size(180, 13)
        Me.fcLbl0.TabIndex = 38
        Me.fcLbl0.Text = "Resistenza cilindrica a compressione"
        '
        'modelloGrb
        '
        Me.modelloGrb.Controls.Add(Me.clsTesoCmb)
        Me.modelloGrb.Controls.Add(Me.Label14)
        Me.modelloGrb.Controls.Add(Me.Label27)
        Me.modelloGrb.Controls.Add(Me.clsCompressoCmb)
        Me.modelloGrb.Location = New System.Drawing.Point(12, 22)
        Me.modelloGrb.Name = "modelloGrb"
        Me.modelloGrb.Size = New System.Drawing.Size(827, 77)
        Me.modelloGrb.TabIndex = 2
        Me.modelloGrb.TabStop = False
        Me.modelloGrb.Text = "Modello per il calcestruzzo non confinato"
        '
        'clsTesoCmb
        '
        Me.clsTesoCmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.clsTesoCmb.FormattingEnabled = True
        Me.clsTesoCmb.Items.AddRange(New Object() {"Non resistente a trazione", "Resistente a trazione, lineare", "Resistente a trazione, non lineare", "Resistente a trazione, lineare con softening"})
        Me.clsTesoCmb.Location = New System.Drawing.Point(593, 40)
        Me.clsTesoCmb.Name = "clsTesoCmb"
        Me.clsTesoCmb.Size = New System.Drawing.Size(220, 21)
        Me.clsTesoCmb.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(463, 43)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 13)
        Me.Label14.TabIndex = 42
        Me.Label14.Text = "Calcestruzzo teso"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 43)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(121, 13)
        Me.Label27.TabIndex = 41
        Me.Label27.Text = "Calcestruzzo compresso"
        '
        'clsCompressoCmb
        '
        Me.clsCompressoCmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.clsCompressoCmb.FormattingEnabled = True
        Me.clsCompressoCmb.Items.AddRange(New Object() {"Mander", "Kent e Park", "Sargin teorico", "Sargin", "EC2 (Sargin semplificato)", "Parabola-rettangolo"})
        Me.clsCompressoCmb.Location = New System.Drawing.Point(136, 40)
        Me.clsCompressoCmb.Name = "clsCompressoCmb"
        Me.clsCompressoCmb.Size = New System.Drawing.Size(220, 21)
        Me.clsCompressoCmb.TabIndex = 0
        '
        'OkBtn
        '
        Me.OkBtn.Location = New System.Drawing.Point(664, 415)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 14
        Me.OkBtn.Text = "Ok"
        Me.OkBtn.UseVisualStyleBackColor = True
        '
        'EscBtn
        '
        Me.EscBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EscBtn.Location = New System.Drawing.Point(764, 415)
        Me.EscBtn.Name = "EscBtn"
        Me.EscBtn.Size = New System.Drawing.Size(75, 23)
        Me.EscBtn.TabIndex = 15
        Me.EscBtn.Text = "Annulla"
        Me.EscBtn.UseVisualStyleBackColor = True
        '
        'VisualizzaBtn
        '
        Me.VisualizzaBtn.Location = New System.Drawing.Point(21, 415)
        Me.VisualizzaBtn.Name = "VisualizzaBtn"
        Me.VisualizzaBtn.Size = New System.Drawing.Size(125, 23)
        Me.VisualizzaBtn.TabIndex = 16
        Me.VisualizzaBtn.Text = "Visualizza legame"
        Me.VisualizzaBtn.UseVisualStyleBackColor = True
        '
        'CalcestruzzoNcFrm
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.EscBtn
        Me.ClientSize = New System.Drawing.Size(854, 452)
        Me.Controls.Add(Me.VisualizzaBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.EscBtn)
        Me.Controls.Add(Me.modelloGrb)
        Me.Controls.Add(Me.parametriGrb)
        Me.Controls.Add(Me.resistenzaGrb)
        Me.Name = "CalcestruzzoNcFrm"
        Me.Text = "Calcestruzzo non confinato"
        Me.resistenzaGrb.ResumeLayout(False)
        Me.resistenzaGrb.PerformLayout()
        Me.parametriGrb.ResumeLayout(False)
        Me.parametriGrb.PerformLayout()
        Me.modelloGrb.ResumeLayout(False)
        Me.modelloGrb.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents resistenzaGrb As System.Windows.Forms.GroupBox
    Friend WithEvents CommentoLbl As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fattConfTxt As System.Windows.Forms.TextBox

    Friend WithEvents fcmLbl2 As System.Windows.Forms.Label
    Friend WithEvents fcmLbl1 As System.Windows.Forms.Label
    Friend WithEvents fcmTxt As System.Windows.Forms.TextBox
    Friend WithEvents fcmOpb As System.Windows.Forms.RadioButton
    Friend WithEvents classeClsOpb As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents classeClsCmb As System.Windows.Forms.ComboBox
    Friend WithEvents parametriGrb As System.Windows.Forms.GroupBox
    Friend WithEvents epsC0Lbl4 As System.Windows.Forms.Label
    Friend WithEvents epsC0Lbl3 As System.Windows.Forms.Label
    Friend WithEvents expnTxt As System.Windows.Forms.TextBox
    Friend WithEvents expnLbl As System.Windows.Forms.Label
    Friend WithEvents expnLbl0 As System.Windows.Forms.Label
    Friend WithEvents epsCuTxt As System.Windows.Forms.TextBox
    Friend WithEvents epsCuLbl0 As System.Windows.Forms.Label
    Friend WithEvents epsC0Lbl2 As System.Windows.Forms.Label
    Friend WithEvents epsC0Txt As System.Windows.Forms.TextBox
    Friend WithEvents epsC0Lbl1 As System.Windows.Forms.Label
    Friend WithEvents epsC0Lbl0 As System.Windows.Forms.Label
    Friend WithEvents EcLbl2 As System.Windows.Forms.Label
    Friend WithEvents EcTxt As System.Windows.Forms.TextBox
    Friend WithEvents EcLbl1 As System.Windows.Forms.Label
    Friend WithEvents EcLbl0 As System.Windows.Forms.Label
    Friend WithEvents fctLbl2 As System.Windows.Forms.Label
    Friend WithEvents fctTxt As System.Windows.Forms.TextBox
    Friend WithEvents fctLbl1 As System.Windows.Forms.Label
    Friend WithEvents fctLbl0 As System.Windows.Forms.Label
    Friend WithEvents fcLb2 As System.Windows.Forms.Label
    Friend WithEvents fcTxt As System.Windows.Forms.TextBox
    Friend WithEvents fcLbl1 As System.Windows.Forms.Label
    Friend WithEvents fcLbl0 As System.Windows.Forms.Label
    Friend WithEvents modelloGrb As System.Windows.Forms.GroupBox
    Friend WithEvents AutoClsCkb As System.Windows.Forms.CheckBox
    Friend WithEvents clsTesoCmb As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents clsCompressoCmb As System.Windows.Forms.ComboBox
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents EscBtn As System.Windows.Forms.Button
    Friend WithEvents epsCuLbl4 As System.Windows.Forms.Label
    Friend WithEvents epsCuLbl3 As System.Windows.Forms.Label
    Friend WithEvents epsCuLbl2 As System.Windows.Forms.Label
    Friend WithEvents epsCuLbl1 As System.Windows.Forms.Label
    Friend WithEvents ClsTlt As System.Windows.Forms.ToolTip
    Friend WithEvents VisualizzaBtn As System.Windows.Forms.Button

End Class
