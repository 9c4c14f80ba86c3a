<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalcestruzzoConfFrm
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalcestruzzoConfFrm))
        Me.modelloGrb = New System.Windows.Forms.GroupBox()
        Me.clsTesoCmb = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.clsCompressoCmb = New System.Windows.Forms.ComboBox()
        Me.parametriGrb = New System.Windows.Forms.GroupBox()
        Me.expnTxt = New System.Windows.Forms.TextBox()
        Me.expnLbl = New System.Windows.Forms.Label()
        Me.expnLbl0 = New System.Windows.Forms.Label()
        Me.AutoClsCkb = New System.Windows.Forms.CheckBox()
        Me.eps50hLbl4 = New System.Windows.Forms.Label()
        Me.eps50hLbl3 = New System.Windows.Forms.Label()
        Me.eps50hLbl2 = New System.Windows.Forms.Label()
        Me.eps50hLbl1 = New System.Windows.Forms.Label()
        Me.eps50hTxt = New System.Windows.Forms.TextBox()
        Me.eps50hLbl0 = New System.Windows.Forms.Label()
        Me.epsCuLbl4 = New System.Windows.Forms.Label()
        Me.epsCuLbl3 = New System.Windows.Forms.Label()
        Me.epsCuLbl2 = New System.Windows.Forms.Label()
        Me.epsCuLbl1 = New System.Windows.Forms.Label()
        Me.epsC0Lbl4 = New System.Windows.Forms.Label()
        Me.epsC0Lbl3 = New System.Windows.Forms.Label()
        Me.epsCuTxt = New System.Windows.Forms.TextBox()
        Me.epsCuLbl0 = New System.Windows.Forms.Label()
        Me.epsC0Lbl2 = New System.Windows.Forms.Label()
        Me.epsC0Txt = New System.Windows.Forms.TextBox()
        Me.epsC0Lbl1 = New System.Windows.Forms.Label()
        Me.epsC0Lbl0 = New System.Windows.Forms.Label()
        Me.fcLb2 = New System.Windows.Forms.Label()
        Me.fcTxt = New System.Windows.Forms.TextBox()
        Me.fcLbl1 = New System.Windows.Forms.Label()
        Me.fcLbl0 = New System.Windows.Forms.Label()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.EscBtn = New System.Windows.Forms.Button()
        Me.ConfTlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.VisualizzaBtn = New System.Windows.Forms.Button()
        Me.RhoLbl1 = New System.Windows.Forms.Label()
        Me.AlfOmLbl3 = New System.Windows.Forms.Label()
        Me.NotaLbl = New System.Windows.Forms.Label()
        Me.RhoVLbl = New System.Windows.Forms.Label()
        Me.AlfOmVLbl = New System.Windows.Forms.Label()
        Me.rhoTxt = New System.Windows.Forms.TextBox()
        Me.rhoLbl0 = New System.Windows.Forms.Label()
        Me.alfOmLbl2 = New System.Windows.Forms.Label()
        Me.alfOmTxt = New System.Windows.Forms.TextBox()
        Me.alfOmLbl1 = New System.Windows.Forms.Label()
        Me.AutoRappStaffeCkb = New System.Windows.Forms.CheckBox()
        Me.modelloGrb.SuspendLayout()
        Me.parametriGrb.SuspendLayout()
        Me.SuspendLayout()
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
        Me.modelloGrb.TabIndex = 3
        Me.modelloGrb.TabStop = False
        Me.modelloGrb.Text = "Modello per il calcestruzzo confinato - uguale a quello per il calcestruzzo non c" & _
            "onfinato"
        '
        'clsTesoCmb
        '
        Me.clsTesoCmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.clsTesoCmb.Enabled = False
        Me.clsTesoCmb.FormattingEnabled = True
        Me.clsTesoCmb.Items.AddRange(New Object() {"Non resistente a trazione", "Resistente a trazione (lineare)", "Resistente a trazione (non lineare)", "Resistente a trazione (lineare con softening)"})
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
        Me.clsCompressoCmb.Enabled = False
        Me.clsCompressoCmb.FormattingEnabled = True
        Me.clsCompressoCmb.Items.AddRange(New Object() {"Mander", "Kent e Park", "Sargin teorico", "Sargin", "EC2 (Sargin semplificato)", "Parabola-rettangolo"})
        Me.clsCompressoCmb.Location = New System.Drawing.Point(136, 40)
        Me.clsCompressoCmb.Name = "clsCompressoCmb"
        Me.clsCompressoCmb.Size = New System.Drawing.Size(220, 21)
        Me.clsCompressoCmb.TabIndex = 0
        '
        'parametriGrb
        '
        Me.parametriGrb.Controls.Add(Me.expnTxt)
        Me.parametriGrb.Controls.Add(Me.expnLbl)
        Me.parametriGrb.Controls.Add(Me.expnLbl0)
        Me.parametriGrb.Controls.Add(Me.AutoClsCkb)
        Me.parametriGrb.Controls.Add(Me.eps50hLbl4)
        Me.parametriGrb.Controls.Add(Me.eps50hLbl3)
        Me.parametriGrb.Controls.Add(Me.eps50hLbl2)
        Me.parametriGrb.Controls.Add(Me.eps50hLbl1)
        Me.parametriGrb.Controls.Add(Me.eps50hTxt)
        Me.parametriGrb.Controls.Add(Me.eps50hLbl0)
        Me.parametriGrb.Controls.Add(Me.epsCuLbl4)
        Me.parametriGrb.Controls.Add(Me.epsCuLbl3)
        Me.parametriGrb.Controls.Add(Me.epsCuLbl2)
        Me.parametriGrb.Controls.Add(Me.epsCuLbl1)
        Me.parametriGrb.Controls.Add(Me.epsC0Lbl4)
        Me.parametriGrb.Controls.Add(Me.epsC0Lbl3)
        Me.parametriGrb.Controls.Add(Me.epsCuTxt)
        Me.parametriGrb.Controls.Add(Me.epsCuLbl0)
        Me.parametriGrb.Controls.Add(Me.epsC0Lbl2)
        Me.parametriGrb.Controls.Add(Me.epsC0Txt)
        Me.parametriGrb.Controls.Add(Me.epsC0Lbl1)
        Me.parametriGrb.Controls.Add(Me.epsC0Lbl0)
        Me.parametriGrb.Controls.Add(Me.fcLb2)
        Me.parametriGrb.Controls.Add(Me.fcTxt)
        Me.parametriGrb.Controls.Add(Me.fcLbl1)
        Me.parametriGrb.Controls.Add(Me.fcLbl0)
        Me.parametriGrb.Location = New System.Drawing.Point(439, 133)
        Me.parametriGrb.Name = "parametriGrb"
        Me.parametriGrb.Size = New System.Drawing.Size(400, 231)
        Me.parametriGrb.TabIndex = 5
        Me.parametriGrb.TabStop = False
        Me.parametriGrb.Text = "Parametri che descrivono il legame costitutivo per il calcestruzzo confinato"
        '
        'expnTxt
        '
        Me.expnTxt.Location = New System.Drawing.Point(268, 197)
        Me.expnTxt.Name = "expnTxt"
        Me.expnTxt.Size = New System.Drawing.Size(85, 20)
        Me.expnTxt.TabIndex = 86
        '
        'expnLbl
        '
        Me.expnLbl.AutoSize = True
        Me.expnLbl.Location = New System.Drawing.Point(245, 200)
        Me.expnLbl.Name = "expnLbl"
        Me.expnLbl.Size = New System.Drawing.Size(22, 13)
        Me.expnLbl.TabIndex = 88
        Me.expnLbl.Text = "n ="
        '
        'expnLbl0
        '
        Me.expnLbl0.AutoSize = True
        Me.expnLbl0.Location = New System.Drawing.Point(14, 200)
        Me.expnLbl0.Name = "expnLbl0"
        Me.expnLbl0.Size = New System.Drawing.Size(170, 13)
        Me.expnLbl0.TabIndex = 87
        Me.expnLbl0.Text = "Esponente n  (parabola-rettangolo)"
        '
        'AutoClsCkb
        '
        Me.AutoClsCkb.AutoSize = True
        Me.AutoClsCkb.Location = New System.Drawing.Point(16, 36)
        Me.AutoClsCkb.Name = "AutoClsCkb"
        Me.AutoClsCkb.Size = New System.Drawing.Size(207, 17)
        Me.AutoClsCkb.TabIndex = 8
        Me.AutoClsCkb.Text = "determina automaticamente i parametri"
        Me.AutoClsCkb.UseVisualStyleBackColor = True
        '
        'eps50hLbl4
        '
        Me.eps50hLbl4.AutoSize = True
        Me.eps50hLbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.eps50hLbl4.Location = New System.Drawing.Point(382, 169)
        Me.eps50hLbl4.Name = "eps50hLbl4"
        Me.eps50hLbl4.Size = New System.Drawing.Size(12, 9)
        Me.eps50hLbl4.TabIndex = 85
        Me.eps50hLbl4.Text = "-3"
        '
        'eps50hLbl3
        '
        Me.eps50hLbl3.AutoSize = True
        Me.eps50hLbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.eps50hLbl3.Location = New System.Drawing.Point(359, 170)
        Me.eps50hLbl3.Name = "eps50hLbl3"
        Me.eps50hLbl3.Size = New System.Drawing.Size(27, 13)
        Me.eps50hLbl3.TabIndex = 84
        Me.eps50hLbl3.Text = "x 10"
        '
        'eps50hLbl2
        '
        Me.eps50hLbl2.AutoSize = True
        Me.eps50hLbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.eps50hLbl2.Location = New System.Drawing.Point(240, 177)
        Me.eps50hLbl2.Name = "eps50hLbl2"
        Me.eps50hLbl2.Size = New System.Drawing.Size(17, 9)
        Me.eps50hLbl2.TabIndex = 83
        Me.eps50hLbl2.Text = "50h"
        '
        'eps50hLbl1
        '
        Me.eps50hLbl1.AutoSize = True
        Me.eps50hLbl1.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.eps50hLbl1.Location = New System.Drawing.Point(232, 170)
        Me.eps50hLbl1.Name = "eps50hLbl1"
        Me.eps50hLbl1.Size = New System.Drawing.Size(35, 13)
        Me.eps50hLbl1.TabIndex = 82
        Me.eps50hLbl1.Text = "e      ="
        '
        'eps50hTxt
        '
        Me.eps50hTxt.Enabled = False
        Me.eps50hTxt.Location = New System.Drawing.Point(268, 167)
        Me.eps50hTxt.Name = "eps50hTxt"
        Me.eps50hTxt.Size = New System.Drawing.Size(85, 20)
        Me.eps50hTxt.TabIndex = 12
        '
        'eps50hLbl0
        '
        Me.eps50hLbl0.AutoSize = True
        Me.eps50hLbl0.Location = New System.Drawing.Point(14, 170)
        Me.eps50hLbl0.Name = "eps50hLbl0"
        Me.eps50hLbl0.Size = New System.Drawing.Size(155, 13)
        Me.eps50hLbl0.TabIndex = 81
        Me.eps50hLbl0.Text = "Deformazione 50h  (Kent, Park)"
        '
        'epsCuLbl4
        '
        Me.epsCuLbl4.AutoSize = True
        Me.epsCuLbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsCuLbl4.Location = New System.Drawing.Point(382, 139)
        Me.epsCuLbl4.Name = "epsCuLbl4"
        Me.epsCuLbl4.Size = New System.Drawing.Size(12, 9)
        Me.epsCuLbl4.TabIndex = 66
        Me.epsCuLbl4.Text = "-3"
        '
        'epsCuLbl3
        '
        Me.epsCuLbl3.AutoSize = True
        Me.epsCuLbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsCuLbl3.Location = New System.Drawing.Point(359, 140)
        Me.epsCuLbl3.Name = "epsCuLbl3"
        Me.epsCuLbl3.Size = New System.Drawing.Size(27, 13)
        Me.epsCuLbl3.TabIndex = 65
        Me.epsCuLbl3.Text = "x 10"
        '
        'epsCuLbl2
        '
        Me.epsCuLbl2.AutoSize = True
        Me.epsCuLbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsCuLbl2.Location = New System.Drawing.Point(243, 147)
        Me.epsCuLbl2.Name = "epsCuLbl2"
        Me.epsCuLbl2.Size = New System.Drawing.Size(13, 9)
        Me.epsCuLbl2.TabIndex = 64
        Me.epsCuLbl2.Text = "cu"
        '
        'epsCuLbl1
        '
        Me.epsCuLbl1.AutoSize = True
        Me.epsCuLbl1.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.epsCuLbl1.Location = New System.Drawing.Point(235, 140)
        Me.epsCuLbl1.Name = "epsCuLbl1"
        Me.epsCuLbl1.Size = New System.Drawing.Size(32, 13)
        Me.epsCuLbl1.TabIndex = 63
        Me.epsCuLbl1.Text = "e     ="
        '
        'epsC0Lbl4
        '
        Me.epsC0Lbl4.AutoSize = True
        Me.epsC0Lbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsC0Lbl4.Location = New System.Drawing.Point(382, 109)
        Me.epsC0Lbl4.Name = "epsC0Lbl4"
        Me.epsC0Lbl4.Size = New System.Drawing.Size(12, 9)
        Me.epsC0Lbl4.TabIndex = 59
        Me.epsC0Lbl4.Text = "-3"
        '
        'epsC0Lbl3
        '
        Me.epsC0Lbl3.AutoSize = True
        Me.epsC0Lbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsC0Lbl3.Location = New System.Drawing.Point(359, 110)
        Me.epsC0Lbl3.Name = "epsC0Lbl3"
        Me.epsC0Lbl3.Size = New System.Drawing.Size(27, 13)
        Me.epsC0Lbl3.TabIndex = 58
        Me.epsC0Lbl3.Text = "x 10"
        '
        'epsCuTxt
        '
        Me.epsCuTxt.Enabled = False
        Me.epsCuTxt.Location = New System.Drawing.Point(268, 137)
        Me.epsCuTxt.Name = "epsCuTxt"
        Me.epsCuTxt.Size = New System.Drawing.Size(85, 20)
        Me.epsCuTxt.TabIndex = 11
        '
        'epsCuLbl0
        '
        Me.epsCuLbl0.AutoSize = True
        Me.epsCuLbl0.Location = New System.Drawing.Point(14, 140)
        Me.epsCuLbl0.Name = "epsCuLbl0"
        Me.epsCuLbl0.Size = New System.Drawing.Size(102, 13)
        Me.epsCuLbl0.TabIndex = 53
        Me.epsCuLbl0.Text = "Deformazione ultima"
        '
        'epsC0Lbl2
        '
        Me.epsC0Lbl2.AutoSize = True
        Me.epsC0Lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsC0Lbl2.Location = New System.Drawing.Point(243, 117)
        Me.epsC0Lbl2.Name = "epsC0Lbl2"
        Me.epsC0Lbl2.Size = New System.Drawing.Size(13, 9)
        Me.epsC0Lbl2.TabIndex = 52
        Me.epsC0Lbl2.Text = "co"
        '
        'epsC0Txt
        '
        Me.epsC0Txt.Enabled = False
        Me.epsC0Txt.Location = New System.Drawing.Point(268, 107)
        Me.epsC0Txt.Name = "epsC0Txt"
        Me.epsC0Txt.Size = New System.Drawing.Size(85, 20)
        Me.epsC0Txt.TabIndex = 10
        '
        'epsC0Lbl1
        '
        Me.epsC0Lbl1.AutoSize = True
        Me.epsC0Lbl1.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.epsC0Lbl1.Location = New System.Drawing.Point(235, 110)
        Me.epsC0Lbl1.Name = "epsC0Lbl1"
        Me.epsC0Lbl1.Size = New System.Drawing.Size(32, 13)
        Me.epsC0Lbl1.TabIndex = 51
        Me.epsC0Lbl1.Text = "e     ="
        '
        'epsC0Lbl0
        '
        Me.epsC0Lbl0.AutoSize = True
        Me.epsC0Lbl0.Location = New System.Drawing.Point(13, 110)
        Me.epsC0Lbl0.Name = "epsC0Lbl0"
        Me.epsC0Lbl0.Size = New System.Drawing.Size(189, 13)
        Me.epsC0Lbl0.TabIndex = 50
        Me.epsC0Lbl0.Text = "Deformazione di picco a compressione"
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
        Me.fcTxt.Enabled = False
        Me.fcTxt.Location = New System.Drawing.Point(268, 77)
        Me.fcTxt.Name = "fcTxt"
        Me.fcTxt.Size = New System.Drawing.Size(85, 20)
        Me.fcTxt.TabIndex = 9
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
        Me.fcLbl0.Size = New System.Drawing.Size(103, 13)
        Me.fcLbl0.TabIndex = 38
        Me.fcLbl0.Text = "Resistenza cilindrica"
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
        Me.VisualizzaBtn.Location = New System.Drawing.Point(21, 417)
        Me.VisualizzaBtn.Name = "VisualizzaBtn"
        Me.VisualizzaBtn.Size = New System.Drawing.Size(125, 23)
        Me.VisualizzaBtn.TabIndex = 13
        Me.VisualizzaBtn.Text = "Visualizza legame"
        Me.VisualizzaBtn.UseVisualStyleBackColor = True
        '
        'RhoLbl1
        '
        Me.RhoLbl1.AutoSize = True
        Me.RhoLbl1.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.RhoLbl1.Location = New System.Drawing.Point(19, 220)
        Me.RhoLbl1.Name = "RhoLbl1"
        Me.RhoLbl1.Size = New System.Drawing.Size(23, 13)
        Me.RhoLbl1.TabIndex = 100
        Me.RhoLbl1.Text = "r ="
        '
        'AlfOmLbl3
        '
        Me.AlfOmLbl3.AutoSize = True
        Me.AlfOmLbl3.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.AlfOmLbl3.Location = New System.Drawing.Point(200, 220)
        Me.AlfOmLbl3.Name = "AlfOmLbl3"
        Me.AlfOmLbl3.Size = New System.Drawing.Size(40, 13)
        Me.AlfOmLbl3.TabIndex = 99
        Me.AlfOmLbl3.Text = "a w   ="
        '
        'NotaLbl
        '
        Me.NotaLbl.AutoSize = True
        Me.NotaLbl.Location = New System.Drawing.Point(18, 133)
        Me.NotaLbl.Name = "NotaLbl"
        Me.NotaLbl.Size = New System.Drawing.Size(283, 65)
        Me.NotaLbl.TabIndex = 101
        Me.NotaLbl.Text = resources.GetString("NotaLbl.Text")
        '
        'RhoVLbl
        '
        Me.RhoVLbl.AutoSize = True
        Me.RhoVLbl.Location = New System.Drawing.Point(48, 220)
        Me.RhoVLbl.Name = "RhoVLbl"
        Me.RhoVLbl.Size = New System.Drawing.Size(54, 13)
        Me.RhoVLbl.TabIndex = 102
        Me.RhoVLbl.Text = "valore rho"
        '
        'AlfOmVLbl
        '
        Me.AlfOmVLbl.AutoSize = True
        Me.AlfOmVLbl.Location = New System.Drawing.Point(246, 220)
        Me.AlfOmVLbl.Name = "AlfOmVLbl"
        Me.AlfOmVLbl.Size = New System.Drawing.Size(91, 13)
        Me.AlfOmVLbl.TabIndex = 103
        Me.AlfOmVLbl.Text = "valore alfa omega"
        '
        'rhoTxt
        '
        Me.rhoTxt.Location = New System.Drawing.Point(76, 292)
        Me.rhoTxt.MaxLength = 6
        Me.rhoTxt.Name = "rhoTxt"
        Me.rhoTxt.Size = New System.Drawing.Size(85, 20)
        Me.rhoTxt.TabIndex = 105
        '
        'rhoLbl0
        '
        Me.rhoLbl0.AutoSize = True
        Me.rhoLbl0.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.rhoLbl0.Location = New System.Drawing.Point(51, 295)
        Me.rhoLbl0.Name = "rhoLbl0"
        Me.rhoLbl0.Size = New System.Drawing.Size(23, 13)
        Me.rhoLbl0.TabIndex = 109
        Me.rhoLbl0.Text = "r ="
        '
        'alfOmLbl2
        '
        Me.alfOmLbl2.AutoSize = True
        Me.alfOmLbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.alfOmLbl2.Location = New System.Drawing.Point(252, 303)
        Me.alfOmLbl2.Name = "alfOmLbl2"
        Me.alfOmLbl2.Size = New System.Drawing.Size(11, 9)
        Me.alfOmLbl2.TabIndex = 108
        Me.alfOmLbl2.Text = "st"
        '
        'alfOmTxt
        '
        Me.alfOmTxt.Location = New System.Drawing.Point(273, 292)
        Me.alfOmTxt.MaxLength = 7
        Me.alfOmTxt.Name = "alfOmTxt"
        Me.alfOmTxt.Size = New System.Drawing.Size(85, 20)
        Me.alfOmTxt.TabIndex = 106
        '
        'alfOmLbl1
        '
        Me.alfOmLbl1.AutoSize = True
        Me.alfOmLbl1.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.alfOmLbl1.Location = New System.Drawing.Point(232, 295)
        Me.alfOmLbl1.Name = "alfOmLbl1"
        Me.alfOmLbl1.Size = New System.Drawing.Size(40, 13)
        Me.alfOmLbl1.TabIndex = 107
        Me.alfOmLbl1.Text = "a w   ="
        '
        'AutoRappStaffeCkb
        '
        Me.AutoRappStaffeCkb.AutoSize = True
        Me.AutoRappStaffeCkb.Location = New System.Drawing.Point(21, 268)
        Me.AutoRappStaffeCkb.Name = "AutoRappStaffeCkb"
        Me.AutoRappStaffeCkb.Size = New System.Drawing.Size(320, 17)
        Me.AutoRappStaffeCkb.TabIndex = 104
        Me.AutoRappStaffeCkb.Text = "determina automaticamente i rapporti volumetrico e meccanico"
        Me.AutoRappStaffeCkb.UseVisualStyleBackColor = True
        '
        'CalcestruzzoConfFrm
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.EscBtn
        Me.ClientSize = New System.Drawing.Size(854, 452)
        Me.Controls.Add(Me.rhoTxt)
        Me.Controls.Add(Me.rhoLbl0)
        Me.Controls.Add(Me.alfOmLbl2)
        Me.Controls.Add(Me.alfOmTxt)
        Me.Controls.Add(Me.alfOmLbl1)
        Me.Controls.Add(Me.AutoRappStaffeCkb)
        Me.Controls.Add(Me.AlfOmVLbl)
        Me.Controls.Add(Me.RhoVLbl)
        Me.Controls.Add(Me.NotaLbl)
        Me.Controls.Add(Me.RhoLbl1)
        Me.Controls.Add(Me.AlfOmLbl3)
        Me.Controls.Add(Me.VisualizzaBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.EscBtn)
        Me.Controls.Add(Me.parametriGrb)
        Me.Controls.Add(Me.modelloGrb)
        Me.Name = "CalcestruzzoConfFrm"
        Me.Text = "Calcestruzzo confinato"
        Me.modelloGrb.ResumeLayout(False)
        Me.modelloGrb.PerformLayout()
        Me.parametriGrb.ResumeLayout(False)
        Me.parametriGrb.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents modelloGrb As System.Windows.Forms.GroupBox
    Friend WithEvents clsTesoCmb As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents clsCompressoCmb As System.Windows.Forms.ComboBox
    Friend WithEvents parametriGrb As System.Windows.Forms.GroupBox
    Friend WithEvents epsCuLbl4 As System.Windows.Forms.Label
    Friend WithEvents epsCuLbl3 As System.Windows.Forms.Label
    Friend WithEvents epsCuLbl2 As System.Windows.Forms.Label
    Friend WithEvents epsCuLbl1 As System.Windows.Forms.Label
    Friend WithEvents epsC0Lbl4 As System.Windows.Forms.Label
    Friend WithEvents epsC0Lbl3 As System.Windows.Forms.Label
    Friend WithEvents epsCuTxt As System.Windows.Forms.TextBox
    Friend WithEvents epsCuLbl0 As System.Windows.Forms.Label
    Friend WithEvents epsC0Lbl2 As System.Windows.Forms.Label
    Friend WithEvents epsC0Txt As System.Windows.Forms.TextBox
    Friend WithEvents epsC0Lbl1 As System.Windows.Forms.Label
    Friend WithEvents epsC0Lbl0 As System.Windows.Forms.Label
    Friend WithEvents fcLb2 As System.Windows.Forms.Label
    Friend WithEvents fcTxt As System.Windows.Forms.TextBox
    Friend WithEvents fcLbl1 As System.Windows.Forms.Label
    Friend WithEvents fcLbl0 As System.Windows.Forms.Label
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents EscBtn As System.Windows.Forms.Button
    Friend WithEvents ConfTlt As System.Windows.Forms.ToolTip
    Friend WithEvents VisualizzaBtn As System.Windows.Forms.Button
    Friend WithEvents eps50hLbl4 As System.Windows.Forms.Label
    Friend WithEvents eps50hLbl3 As System.Windows.Forms.Label
    Friend WithEvents eps50hLbl2 As System.Windows.Forms.Label
    Friend WithEvents eps50hLbl1 As System.Windows.Forms.Label
    Friend WithEvents eps50hTxt As System.Windows.Forms.TextBox
    Friend WithEvents eps50hLbl0 As System.Windows.Forms.Label
    Friend WithEvents AutoClsCkb As System.Windows.Forms.CheckBox
    Friend WithEvents expnTxt As System.Windows.Forms.TextBox
    Friend WithEvents expnLbl As System.Windows.Forms.Label
    Friend WithEvents expnLbl0 As System.Windows.Forms.Label
    Friend WithEvents RhoLbl1 As System.Windows.Forms.Label
    Friend WithEvents AlfOmLbl3 As System.Windows.Forms.Label
    Friend WithEvents NotaLbl As System.Windows.Forms.Label
    Friend WithEvents RhoVLbl As System.Windows.Forms.Label
    Friend WithEvents AlfOmVLbl As System.Windows.Forms.Label
    Friend WithEvents rhoTxt As System.Windows.Forms.TextBox
    Friend WithEvents rhoLbl0 As System.Windows.Forms.Label
    Friend WithEvents alfOmLbl2 As System.Windows.Forms.Label
    Friend WithEvents alfOmTxt As System.Windows.Forms.TextBox
    Friend WithEvents alfOmLbl1 As System.Windows.Forms.Label
    Friend WithEvents AutoRappStaffeCkb As System.Windows.Forms.CheckBox
End Class
