<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AcciaioFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AcciaioFrm))
        Me.modelloGrb = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.acciaioCmb = New System.Windows.Forms.ComboBox()
        Me.resistenzaGrb = New System.Windows.Forms.GroupBox()
        Me.CommentoLbl = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.fattConfTxt = New System.Windows.Forms.TextBox()
        Me.fymLbl2 = New System.Windows.Forms.Label()
        Me.fymLbl1 = New System.Windows.Forms.Label()
        Me.fymSperTxt = New System.Windows.Forms.TextBox()
        Me.valSperOpb = New System.Windows.Forms.RadioButton()
        Me.classeAccOpb = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.classeAccCmb = New System.Windows.Forms.ComboBox()
        Me.parametriGrb = New System.Windows.Forms.GroupBox()
        Me.epsShLbl4 = New System.Windows.Forms.Label()
        Me.epsShLbl3 = New System.Windows.Forms.Label()
        Me.epsShLbl2 = New System.Windows.Forms.Label()
        Me.epsShLbl1 = New System.Windows.Forms.Label()
        Me.EincrLbl1 = New System.Windows.Forms.Label()
        Me.epsSuLbl4 = New System.Windows.Forms.Label()
        Me.epsSuLbl3 = New System.Windows.Forms.Label()
        Me.epsSuLbl2 = New System.Windows.Forms.Label()
        Me.epsSuLbl1 = New System.Windows.Forms.Label()
        Me.AutoAccCkb = New System.Windows.Forms.CheckBox()
        Me.EincrLbl2 = New System.Windows.Forms.Label()
        Me.epsShTxt = New System.Windows.Forms.TextBox()
        Me.epsShLbl0 = New System.Windows.Forms.Label()
        Me.epsSuTxt = New System.Windows.Forms.TextBox()
        Me.epsSuLbl0 = New System.Windows.Forms.Label()
        Me.EincrTxt = New System.Windows.Forms.TextBox()
        Me.EincrLbl0 = New System.Windows.Forms.Label()
        Me.EsLbl2 = New System.Windows.Forms.Label()
        Me.EsmTxt = New System.Windows.Forms.TextBox()
        Me.EsLbl1 = New System.Windows.Forms.Label()
        Me.EsLbl0 = New System.Windows.Forms.Label()
        Me.fuLbl2 = New System.Windows.Forms.Label()
        Me.fuTxt = New System.Windows.Forms.TextBox()
        Me.fuLbl1 = New System.Windows.Forms.Label()
        Me.fuLbl0 = New System.Windows.Forms.Label()
        Me.fyLb2 = New System.Windows.Forms.Label()
        Me.fyTxt = New System.Windows.Forms.TextBox()
        Me.fyLbl1 = New System.Windows.Forms.Label()
        Me.fyLbl0 = New System.Windows.Forms.Label()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.EscBtn = New System.Windows.Forms.Button()
        Me.AccTlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.VisualizzaBtn = New System.Windows.Forms.Button()
        Me.modelloGrb.SuspendLayout()
        Me.resistenzaGrb.SuspendLayout()
        Me.parametriGrb.SuspendLayout()
        Me.SuspendLayout()
        '
        'modelloGrb
        '
        Me.modelloGrb.Controls.Add(Me.Label27)
        Me.modelloGrb.Controls.Add(Me.acciaioCmb)
        Me.modelloGrb.Location = New System.Drawing.Point(12, 22)
        Me.modelloGrb.Name = "modelloGrb"
        Me.modelloGrb.Size = New System.Drawing.Size(827, 77)
        Me.modelloGrb.TabIndex = 3
        Me.modelloGrb.TabStop = False
        Me.modelloGrb.Text = "Modello per l'acciaio"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 43)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(42, 13)
        Me.Label27.TabIndex = 41
        Me.Label27.Text = "Acciaio"
        '
        'acciaioCmb
        '
        Me.acciaioCmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.acciaioCmb.FormattingEnabled = True
        Me.acciaioCmb.Items.AddRange(New Object() {"elastico-perfettamente plastico", "elastico-incrudente", "elastico-incrudente non lineare (Priestley)"})
        Me.acciaioCmb.Location = New System.Drawing.Point(136, 40)
        Me.acciaioCmb.Name = "acciaioCmb"
        Me.acciaioCmb.Size = New System.Drawing.Size(220, 21)
        Me.acciaioCmb.TabIndex = 0
        '
        'resistenzaGrb
        '
        Me.resistenzaGrb.Controls.Add(Me.CommentoLbl)
        Me.resistenzaGrb.Controls.Add(Me.Label2)
        Me.resistenzaGrb.Controls.Add(Me.fattConfTxt)
        Me.resistenzaGrb.Controls.Add(Me.fymLbl2)
        Me.resistenzaGrb.Controls.Add(Me.fymLbl1)
        Me.resistenzaGrb.Controls.Add(Me.fymSperTxt)
        Me.resistenzaGrb.Controls.Add(Me.valSperOpb)
        Me.resistenzaGrb.Controls.Add(Me.classeAccOpb)
        Me.resistenzaGrb.Controls.Add(Me.Label3)
        Me.resistenzaGrb.Controls.Add(Me.classeAccCmb)
        Me.resistenzaGrb.Location = New System.Drawing.Point(12, 133)
        Me.resistenzaGrb.Name = "resistenzaGrb"
        Me.resistenzaGrb.Size = New System.Drawing.Size(370, 261)
        Me.resistenzaGrb.TabIndex = 4
        Me.resistenzaGrb.TabStop = False
        Me.resistenzaGrb.Text = "Tensione di snervamento dell'acciaio"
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
        Me.Label2.Size = New System.Drawing.Size(126, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Tensione di snervamento"
        '
        'fattConfTxt
        '
        Me.fattConfTxt.Location = New System.Drawing.Point(229, 227)
        Me.fattConfTxt.Name = "fattConfTxt"
        Me.fattConfTxt.Size = New System.Drawing.Size(121, 20)
        Me.fattConfTxt.TabIndex = 5
        '
        'fymLbl2
        '
        Me.fymLbl2.AutoSize = True
        Me.fymLbl2.Location = New System.Drawing.Point(321, 192)
        Me.fymLbl2.Name = "fymLbl2"
        Me.fymLbl2.Size = New System.Drawing.Size(29, 13)
        Me.fymLbl2.TabIndex = 26
        Me.fymLbl2.Text = "MPa"
        '
        'fymLbl1
        '
        Me.fymLbl1.AutoSize = True
        Me.fymLbl1.Location = New System.Drawing.Point(226, 192)
        Me.fymLbl1.Name = "fymLbl1"
        Me.fymLbl1.Size = New System.Drawing.Size(24, 13)
        Me.fymLbl1.TabIndex = 25
        Me.fymLbl1.Text = "fy ="
        '
        'fymSperTxt
        '
        Me.fymSperTxt.Location = New System.Drawing.Point(256, 189)
        Me.fymSperTxt.Name = "fymSperTxt"
        Me.fymSperTxt.Size = New System.Drawing.Size(60, 20)
        Me.fymSperTxt.TabIndex = 4
        '
        'valSperOpb
        '
        Me.valSperOpb.AutoSize = True
        Me.valSperOpb.Location = New System.Drawing.Point(19, 190)
        Me.valSperOpb.Name = "valSperOpb"
        Me.valSperOpb.Size = New System.Drawing.Size(136, 17)
        Me.valSperOpb.TabIndex = 3
        Me.valSperOpb.TabStop = True
        Me.valSperOpb.Text = "usa valore sperimentale"
        Me.valSperOpb.UseVisualStyleBackColor = True
        '
        'classeAccOpb
        '
        Me.classeAccOpb.AutoSize = True
        Me.classeAccOpb.Location = New System.Drawing.Point(19, 160)
        Me.classeAccOpb.Name = "classeAccOpb"
        Me.classeAccOpb.Size = New System.Drawing.Size(120, 17)
        Me.classeAccOpb.TabIndex = 1
        Me.classeAccOpb.TabStop = True
        Me.classeAccOpb.Text = "scegli tipo di acciaio"
        Me.classeAccOpb.UseVisualStyleBackColor = True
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
        'classeAccCmb
        '
        Me.classeAccCmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.classeAccCmb.FormattingEnabled = True
        Me.classeAccCmb.Items.AddRange(New Object() {"FeB22k", "FeB32k", "FeB38k", "FeB44k", "B450C"})
        Me.classeAccCmb.Location = New System.Drawing.Point(224, 159)
        Me.classeAccCmb.Name = "classeAccCmb"
        Me.classeAccCmb.Size = New System.Drawing.Size(121, 21)
        Me.classeAccCmb.TabIndex = 2
        '
        'parametriGrb
        '
        Me.parametriGrb.Controls.Add(Me.epsShLbl4)
        Me.parametriGrb.Controls.Add(Me.epsShLbl3)
        Me.parametriGrb.Controls.Add(Me.epsShLbl2)
        Me.parametriGrb.Controls.Add(Me.epsShLbl1)
        Me.parametriGrb.Controls.Add(Me.EincrLbl1)
        Me.parametriGrb.Controls.Add(Me.epsSuLbl4)
        Me.parametriGrb.Controls.Add(Me.epsSuLbl3)
        Me.parametriGrb.Controls.Add(Me.epsSuLbl2)
        Me.parametriGrb.Controls.Add(Me.epsSuLbl1)
        Me.parametriGrb.Controls.Add(Me.AutoAccCkb)
        Me.parametriGrb.Controls.Add(Me.EincrLbl2)
        Me.parametriGrb.Controls.Add(Me.epsShTxt)
        Me.parametriGrb.Controls.Add(Me.epsShLbl0)
        Me.parametriGrb.Controls.Add(Me.epsSuTxt)
        Me.parametriGrb.Controls.Add(Me.epsSuLbl0)
        Me.parametriGrb.Controls.Add(Me.EincrTxt)
        Me.parametriGrb.Controls.Add(Me.EincrLbl0)
        Me.parametriGrb.Controls.Add(Me.EsLbl2)
        Me.parametriGrb.Controls.Add(Me.EsmTxt)
        Me.parametriGrb.Controls.Add(Me.EsLbl1)
        Me.parametriGrb.Controls.Add(Me.EsLbl0)
        Me.parametriGrb.Controls.Add(Me.fuLbl2)
        Me.parametriGrb.Controls.Add(Me.fuTxt)
        Me.parametriGrb.Controls.Add(Me.fuLbl1)
        Me.parametriGrb.Controls.Add(Me.fuLbl0)
        Me.parametriGrb.Controls.Add(Me.fyLb2)
        Me.parametriGrb.Controls.Add(Me.fyTxt)
        Me.parametriGrb.Controls.Add(Me.fyLbl1)
        Me.parametriGrb.Controls.Add(Me.fyLbl0)
        Me.parametriGrb.Location = New System.Drawing.Point(439, 133)
        Me.parametriGrb.Name = "parametriGrb"
        Me.parametriGrb.Size = New System.Drawing.Size(400, 261)
        Me.parametriGrb.TabIndex = 5
        Me.parametriGrb.TabStop = False
        Me.parametriGrb.Text = "Parametri che descrivono il legame costitutivo per l'acciaio"
        '
        'epsShLbl4
        '
        Me.epsShLbl4.AutoSize = True
        Me.epsShLbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsShLbl4.Location = New System.Drawing.Point(382, 229)
        Me.epsShLbl4.Name = "epsShLbl4"
        Me.epsShLbl4.Size = New System.Drawing.Size(12, 9)
        Me.epsShLbl4.TabIndex = 71
        Me.epsShLbl4.Text = "-3"
        '
        'epsShLbl3
        '
        Me.epsShLbl3.AutoSize = True
        Me.epsShLbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsShLbl3.Location = New System.Drawing.Point(359, 230)
        Me.epsShLbl3.Name = "epsShLbl3"
        Me.epsShLbl3.Size = New System.Drawing.Size(27, 13)
        Me.epsShLbl3.TabIndex = 70
        Me.epsShLbl3.Text = "x 10"
        '
        'epsShLbl2
        '
        Me.epsShLbl2.AutoSize = True
        Me.epsShLbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsShLbl2.Location = New System.Drawing.Point(243, 237)
        Me.epsShLbl2.Name = "epsShLbl2"
        Me.epsShLbl2.Size = New System.Drawing.Size(13, 9)
        Me.epsShLbl2.TabIndex = 69
        Me.epsShLbl2.Text = "sh"
        '
        'epsShLbl1
        '
        Me.epsShLbl1.AutoSize = True
        Me.epsShLbl1.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.epsShLbl1.Location = New System.Drawing.Point(235, 230)
        Me.epsShLbl1.Name = "epsShLbl1"
        Me.epsShLbl1.Size = New System.Drawing.Size(32, 13)
        Me.epsShLbl1.TabIndex = 68
        Me.epsShLbl1.Text = "e     ="
        '
        'EincrLbl1
        '
        Me.EincrLbl1.AutoSize = True
        Me.EincrLbl1.Location = New System.Drawing.Point(226, 170)
        Me.EincrLbl1.Name = "EincrLbl1"
        Me.EincrLbl1.Size = New System.Drawing.Size(40, 13)
        Me.EincrLbl1.TabIndex = 67
        Me.EincrLbl1.Text = "Eincr ="
        '
        'epsSuLbl4
        '
        Me.epsSuLbl4.AutoSize = True
        Me.epsSuLbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsSuLbl4.Location = New System.Drawing.Point(382, 199)
        Me.epsSuLbl4.Name = "epsSuLbl4"
        Me.epsSuLbl4.Size = New System.Drawing.Size(12, 9)
        Me.epsSuLbl4.TabIndex = 66
        Me.epsSuLbl4.Text = "-3"
        '
        'epsSuLbl3
        '
        Me.epsSuLbl3.AutoSize = True
        Me.epsSuLbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsSuLbl3.Location = New System.Drawing.Point(359, 200)
        Me.epsSuLbl3.Name = "epsSuLbl3"
        Me.epsSuLbl3.Size = New System.Drawing.Size(27, 13)
        Me.epsSuLbl3.TabIndex = 65
        Me.epsSuLbl3.Text = "x 10"
        '
        'epsSuLbl2
        '
        Me.epsSuLbl2.AutoSize = True
        Me.epsSuLbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.epsSuLbl2.Location = New System.Drawing.Point(243, 207)
        Me.epsSuLbl2.Name = "epsSuLbl2"
        Me.epsSuLbl2.Size = New System.Drawing.Size(13, 9)
        Me.epsSuLbl2.TabIndex = 64
        Me.epsSuLbl2.Text = "su"
        '
        'epsSuLbl1
        '
        Me.epsSuLbl1.AutoSize = True
        Me.epsSuLbl1.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.epsSuLbl1.Location = New System.Drawing.Point(235, 200)
        Me.epsSuLbl1.Name = "epsSuLbl1"
        Me.epsSuLbl1.Size = New System.Drawing.Size(32, 13)
        Me.epsSuLbl1.TabIndex = 63
        Me.epsSuLbl1.Text = "e     ="
        '
        'AutoAccCkb
        '
        Me.AutoAccCkb.AutoSize = True
        Me.AutoAccCkb.Location = New System.Drawing.Point(16, 36)
        Me.AutoAccCkb.Name = "AutoAccCkb"
        Me.AutoAccCkb.Size = New System.Drawing.Size(210, 17)
        Me.AutoAccCkb.TabIndex = 6
        Me.AutoAccCkb.Text = "determina automaticamente i parametri "
        Me.AutoAccCkb.UseVisualStyleBackColor = True
        '
        'EincrLbl2
        '
        Me.EincrLbl2.AutoSize = True
        Me.EincrLbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EincrLbl2.Location = New System.Drawing.Point(359, 170)
        Me.EincrLbl2.Name = "EincrLbl2"
        Me.EincrLbl2.Size = New System.Drawing.Size(29, 13)
        Me.EincrLbl2.TabIndex = 58
        Me.EincrLbl2.Text = "MPa"
        '
        'epsShTxt
        '
        Me.epsShTxt.Location = New System.Drawing.Point(268, 227)
        Me.epsShTxt.Name = "epsShTxt"
        Me.epsShTxt.Size = New System.Drawing.Size(85, 20)
        Me.epsShTxt.TabIndex = 12
        '
        'epsShLbl0
        '
        Me.epsShLbl0.AutoSize = True
        Me.epsShLbl0.Location = New System.Drawing.Point(14, 230)
        Me.epsShLbl0.Name = "epsShLbl0"
        Me.epsShLbl0.Size = New System.Drawing.Size(194, 13)
        Me.epsShLbl0.TabIndex = 56
        Me.epsShLbl0.Text = "Deformazione alla fine del tratto plastico"
        '
        'epsSuTxt
        '
        Me.epsSuTxt.Location = New System.Drawing.Point(268, 197)
        Me.epsSuTxt.Name = "epsSuTxt"
        Me.epsSuTxt.Size = New System.Drawing.Size(85, 20)
        Me.epsSuTxt.TabIndex = 11
        '
        'epsSuLbl0
        '
        Me.epsSuLbl0.AutoSize = True
        Me.epsSuLbl0.Location = New System.Drawing.Point(14, 200)
        Me.epsSuLbl0.Name = "epsSuLbl0"
        Me.epsSuLbl0.Size = New System.Drawing.Size(102, 13)
        Me.epsSuLbl0.TabIndex = 53
        Me.epsSuLbl0.Text = "Deformazione ultima"
        '
        'EincrTxt
        '
        Me.EincrTxt.Location = New System.Drawing.Point(268, 167)
        Me.EincrTxt.Name = "EincrTxt"
        Me.EincrTxt.Size = New System.Drawing.Size(85, 20)
        Me.EincrTxt.TabIndex = 10
        '
        'EincrLbl0
        '
        Me.EincrLbl0.AutoSize = True
        Me.EincrLbl0.Location = New System.Drawing.Point(13, 170)
        Me.EincrLbl0.Name = "EincrLbl0"
        Me.EincrLbl0.Size = New System.Drawing.Size(134, 13)
        Me.EincrLbl0.TabIndex = 50
        Me.EincrLbl0.Text = "Modulo elastico incrudente"
        '
        'EsLbl2
        '
        Me.EsLbl2.AutoSize = True
        Me.EsLbl2.Location = New System.Drawing.Point(359, 144)
        Me.EsLbl2.Name = "EsLbl2"
        Me.EsLbl2.Size = New System.Drawing.Size(29, 13)
        Me.EsLbl2.TabIndex = 49
        Me.EsLbl2.Text = "MPa"
        '
        'EsmTxt
        '
        Me.EsmTxt.Location = New System.Drawing.Point(268, 137)
        Me.EsmTxt.Name = "EsmTxt"
        Me.EsmTxt.Size = New System.Drawing.Size(85, 20)
        Me.EsmTxt.TabIndex = 9
        '
        'EsLbl1
        '
        Me.EsLbl1.AutoSize = True
        Me.EsLbl1.Location = New System.Drawing.Point(238, 140)
        Me.EsLbl1.Name = "EsLbl1"
        Me.EsLbl1.Size = New System.Drawing.Size(28, 13)
        Me.EsLbl1.TabIndex = 48
        Me.EsLbl1.Text = "Es ="
        '
        'EsLbl0
        '
        Me.EsLbl0.AutoSize = True
        Me.EsLbl0.Location = New System.Drawing.Point(13, 140)
        Me.EsLbl0.Name = "EsLbl0"
        Me.EsLbl0.Size = New System.Drawing.Size(81, 13)
        Me.EsLbl0.TabIndex = 47
        Me.EsLbl0.Text = "Modulo elastico"
        '
        'fuLbl2
        '
        Me.fuLbl2.AutoSize = True
        Me.fuLbl2.Location = New System.Drawing.Point(359, 110)
        Me.fuLbl2.Name = "fuLbl2"
        Me.fuLbl2.Size = New System.Drawing.Size(29, 13)
        Me.fuLbl2.TabIndex = 46
        Me.fuLbl2.Text = "MPa"
        '
        'fuTxt
        '
        Me.fuTxt.Location = New System.Drawing.Point(268, 107)
        Me.fuTxt.Name = "fuTxt"
        Me.fuTxt.Size = New System.Drawing.Size(85, 20)
        Me.fuTxt.TabIndex = 8
        '
        'fuLbl1
        '
        Me.fuLbl1.AutoSize = True
        Me.fuLbl1.Location = New System.Drawing.Point(241, 110)
        Me.fuLbl1.Name = "fuLbl1"
        Me.fuLbl1.Size = New System.Drawing.Size(25, 13)
        Me.fuLbl1.TabIndex = 45
        Me.fuLbl1.Text = "fu ="
        '
        'fuLbl0
        '
        Me.fuLbl0.AutoSize = True
        Me.fuLbl0.Location = New System.Drawing.Point(13, 110)
        Me.fuLbl0.Name = "fuLbl0"
        Me.fuLbl0.Size = New System.Drawing.Size(81, 13)
        Me.fuLbl0.TabIndex = 44
        Me.fuLbl0.Text = "Tensione ultima"
        '
        'fyLb2
        '
        Me.fyLb2.AutoSize = True
        Me.fyLb2.Location = New System.Drawing.Point(359, 80)
        Me.fyLb2.Name = "fyLb2"
        Me.fyLb2.Size = New System.Drawing.Size(29, 13)
        Me.fyLb2.TabIndex = 43
        Me.fyLb2.Text = "MPa"
        '
        'fyTxt
        '
        Me.fyTxt.Location = New System.Drawing.Point(268, 77)
        Me.fyTxt.Name = "fyTxt"
        Me.fyTxt.Size = New System.Drawing.Size(85, 20)
        Me.fyTxt.TabIndex = 7
        '
        'fyLbl1
        '
        Me.fyLbl1.AutoSize = True
        Me.fyLbl1.Location = New System.Drawing.Point(242, 80)
        Me.fyLbl1.Name = "fyLbl1"
        Me.fyLbl1.Size = New System.Drawing.Size(24, 13)
        Me.fyLbl1.TabIndex = 40
        Me.fyLbl1.Text = "fy ="
        '
        'fyLbl0
        '
        Me.fyLbl0.AutoSize = True
        Me.fyLbl0.Location = New System.Drawing.Point(13, 80)
        Me.fyLbl0.Name = "fyLbl0"
        Me.fyLbl0.Size = New System.Drawing.Size(126, 13)
        Me.fyLbl0.TabIndex = 38
        Me.fyLbl0.Text = "Tensione di snervamento"
        '
        'OkBtn
        '
        Me.OkBtn.Location = New System.Drawing.Point(660, 415)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 13
        Me.OkBtn.Text = "Ok"
        Me.OkBtn.UseVisualStyleBackColor = True
        '
        'EscBtn
        '
        Me.EscBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EscBtn.Location = New System.Drawing.Point(760, 415)
        Me.EscBtn.Name = "EscBtn"
        Me.EscBtn.Size = New System.Drawing.Size(75, 23)
        Me.EscBtn.TabIndex = 14
        Me.EscBtn.Text = "Annulla"
        Me.EscBtn.UseVisualStyleBackColor = True
        '
        'VisualizzaBtn
        '
        Me.VisualizzaBtn.Location = New System.Drawing.Point(21, 415)
        Me.VisualizzaBtn.Name = "VisualizzaBtn"
        Me.VisualizzaBtn.Size = New System.Drawing.Size(125, 23)
        Me.VisualizzaBtn.TabIndex = 17
        Me.VisualizzaBtn.Text = "Visualizza legame"
        Me.VisualizzaBtn.UseVisualStyleBackColor = True
        '
        'AcciaioFrm
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.EscBtn
        Me.ClientSize = New System.Drawing.Size(854, 452)
        Me.Controls.Add(Me.VisualizzaBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.EscBtn)
        Me.Controls.Add(Me.parametriGrb)
        Me.Controls.Add(Me.resistenzaGrb)
        Me.Controls.Add(Me.modelloGrb)
        Me.Name = "AcciaioFrm"
        Me.Text = "Acciaio"
        Me.modelloGrb.ResumeLayout(False)
        Me.modelloGrb.PerformLayout()
        Me.resistenzaGrb.ResumeLayout(False)
        Me.resistenzaGrb.PerformLayout()
        Me.parametriGrb.ResumeLayout(False)
        Me.parametriGrb.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents modelloGrb As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents acciaioCmb As System.Windows.Forms.ComboBox
    Friend WithEvents resistenzaGrb As System.Windows.Forms.GroupBox
    Friend WithEvents CommentoLbl As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fattConfTxt As System.Windows.Forms.TextBox
    Friend WithEvents fymLbl2 As System.Windows.Forms.Label
    Friend WithEvents fymLbl1 As System.Windows.Forms.Label
    Friend WithEvents fymSperTxt As System.Windows.Forms.TextBox
    Friend WithEvents valSperOpb As System.Windows.Forms.RadioButton
    Friend WithEvents classeAccOpb As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents classeAccCmb As System.Windows.Forms.ComboBox
    Friend WithEvents parametriGrb As System.Windows.Forms.GroupBox
    Friend WithEvents epsSuLbl4 As System.Windows.Forms.Label
    Friend WithEvents epsSuLbl3 As System.Windows.Forms.Label
    Friend WithEvents epsSuLbl2 As System.Windows.Forms.Label
    Friend WithEvents epsSuLbl1 As System.Windows.Forms.Label
    Friend WithEvents AutoAccCkb As System.Windows.Forms.CheckBox
    Friend WithEvents EincrLbl2 As System.Windows.Forms.Label
    Friend WithEvents epsShTxt As System.Windows.Forms.TextBox
    Friend WithEvents epsShLbl0 As System.Windows.Forms.Label
    Friend WithEvents epsSuTxt As System.Windows.Forms.TextBox
    Friend WithEvents epsSuLbl0 As System.Windows.Forms.Label
    Friend WithEvents EincrTxt As System.Windows.Forms.TextBox
    Friend WithEvents EincrLbl0 As System.Windows.Forms.Label
    Friend WithEvents EsLbl2 As System.Windows.Forms.Label
    Friend WithEvents EsmTxt As System.Windows.Forms.TextBox
    Friend WithEvents EsLbl1 As System.Windows.Forms.Label
    Friend WithEvents EsLbl0 As System.Windows.Forms.Label
    Friend WithEvents fuLbl2 As System.Windows.Forms.Label
    Friend WithEvents fuTxt As System.Windows.Forms.TextBox
    Friend WithEvents fuLbl1 As System.Windows.Forms.Label
    Friend WithEvents fuLbl0 As System.Windows.Forms.Label
    Friend WithEvents fyLb2 As System.Windows.Forms.Label
    Friend WithEvents fyTxt As System.Windows.Forms.TextBox
    Friend WithEvents fyLbl1 As System.Windows.Forms.Label
    Friend WithEvents fyLbl0 As System.Windows.Forms.Label
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents EscBtn As System.Windows.Forms.Button
    Friend WithEvents AccTlt As System.Windows.Forms.ToolTip
    Friend WithEvents EincrLbl1 As System.Windows.Forms.Label
    Friend WithEvents epsShLbl4 As System.Windows.Forms.Label
    Friend WithEvents epsShLbl3 As System.Windows.Forms.Label
    Friend WithEvents epsShLbl2 As System.Windows.Forms.Label
    Friend WithEvents epsShLbl1 As System.Windows.Forms.Label
    Friend WithEvents VisualizzaBtn As System.Windows.Forms.Button
End Class
