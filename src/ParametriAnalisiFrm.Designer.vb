<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParametriAnalisiFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.EscBtn = New System.Windows.Forms.Button()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PassoTxt = New System.Windows.Forms.TextBox()
        Me.PassoLbl1 = New System.Windows.Forms.Label()
        Me.ScarCbox = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.EsattaCbox = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dyTxt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PassoLbl2 = New System.Windows.Forms.Label()
        Me.PassoLbl4 = New System.Windows.Forms.Label()
        Me.PassoLbl3 = New System.Windows.Forms.Label()
        Me.PassoLbl5 = New System.Windows.Forms.Label()
        Me.PassoLbl6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PassoChiTxt = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.nConciTxt = New System.Windows.Forms.TextBox()
        Me.nConciLbl0 = New System.Windows.Forms.Label()
        Me.PercRidChk = New System.Windows.Forms.CheckBox()
        Me.PercRidLbl1 = New System.Windows.Forms.Label()
        Me.PercRidTxt = New System.Windows.Forms.TextBox()
        Me.PercRidLbl2 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.StopCrVChk = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'EscBtn
        '
        Me.EscBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EscBtn.Location = New System.Drawing.Point(340, 460)
        Me.EscBtn.Name = "EscBtn"
        Me.EscBtn.Size = New System.Drawing.Size(75, 23)
        Me.EscBtn.TabIndex = 11
        Me.EscBtn.Text = "Annulla"
        Me.EscBtn.UseVisualStyleBackColor = True
        '
        'OkBtn
        '
        Me.OkBtn.Location = New System.Drawing.Point(240, 460)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 10
        Me.OkBtn.Text = "Ok"
        Me.OkBtn.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(12, 188)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(181, 13)
        Me.Label14.TabIndex = 38
        Me.Label14.Text = "Diagramma momento curvatura"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(159, 13)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "Modellazione della sezione"
        '
        'PassoTxt
        '
        Me.PassoTxt.Location = New System.Drawing.Point(298, 281)
        Me.PassoTxt.Name = "PassoTxt"
        Me.PassoTxt.Size = New System.Drawing.Size(59, 20)
        Me.PassoTxt.TabIndex = 5
        '
        'PassoLbl1
        '
        Me.PassoLbl1.AutoSize = True
        Me.PassoLbl1.Location = New System.Drawing.Point(12, 284)
        Me.PassoLbl1.Name = "PassoLbl1"
        Me.PassoLbl1.Size = New System.Drawing.Size(241, 13)
        Me.PassoLbl1.TabIndex = 34
        Me.PassoLbl1.Text = "Passo del ciclo di carico-scarico (come curvatura)"
        '
        'ScarCbox
        '
        Me.ScarCbox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ScarCbox.FormattingEnabled = True
        Me.ScarCbox.Items.AddRange(New Object() {"Monotono", "Carico-scarico", "Ciclo incrementale"})
        Me.ScarCbox.Location = New System.Drawing.Point(269, 249)
        Me.ScarCbox.Name = "ScarCbox"
        Me.ScarCbox.Size = New System.Drawing.Size(140, 21)
        Me.ScarCbox.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 252)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(115, 13)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "Procedimento di carico" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'EsattaCbox
        '
        Me.EsattaCbox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EsattaCbox.FormattingEnabled = True
        Me.EsattaCbox.Items.AddRange(New Object() {"Si", "No"})
        Me.EsattaCbox.Location = New System.Drawing.Point(353, 60)
        Me.EsattaCbox.Name = "EsattaCbox"
        Me.EsattaCbox.Size = New System.Drawing.Size(56, 21)
        Me.EsattaCbox.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 68)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(323, 13)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Adattare l'altezza minima se l'altezza della sezione non ne è multiplo"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(410, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 13)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "mm"
        '
        'dyTxt
        '
        Me.dyTxt.Location = New System.Drawing.Point(353, 34)
        Me.dyTxt.Name = "dyTxt"
        Me.dyTxt.Size = New System.Drawing.Size(56, 20)
        Me.dyTxt.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(326, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 13)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "dy="
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 41)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(134, 13)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Altezza minima delle strisce"
        '
        'PassoLbl2
        '
        Me.PassoLbl2.AutoSize = True
        Me.PassoLbl2.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.PassoLbl2.Location = New System.Drawing.Point(266, 284)
        Me.PassoLbl2.Name = "PassoLbl2"
        Me.PassoLbl2.Size = New System.Drawing.Size(26, 13)
        Me.PassoLbl2.TabIndex = 39
        Me.PassoLbl2.Text = "Dc="
        '
        'PassoLbl4
        '
        Me.PassoLbl4.AutoSize = True
        Me.PassoLbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PassoLbl4.Location = New System.Drawing.Point(384, 284)
        Me.PassoLbl4.Name = "PassoLbl4"
        Me.PassoLbl4.Size = New System.Drawing.Size(12, 9)
        Me.PassoLbl4.TabIndex = 68
        Me.PassoLbl4.Text = "-6"
        '
        'PassoLbl3
        '
        Me.PassoLbl3.AutoSize = True
        Me.PassoLbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PassoLbl3.Location = New System.Drawing.Point(361, 285)
        Me.PassoLbl3.Name = "PassoLbl3"
        Me.PassoLbl3.Size = New System.Drawing.Size(27, 13)
        Me.PassoLbl3.TabIndex = 67
        Me.PassoLbl3.Text = "x 10"
        '
        'PassoLbl5
        '
        Me.PassoLbl5.AutoSize = True
        Me.PassoLbl5.Location = New System.Drawing.Point(396, 284)
        Me.PassoLbl5.Name = "PassoLbl5"
        Me.PassoLbl5.Size = New System.Drawing.Size(23, 13)
        Me.PassoLbl5.TabIndex = 69
        Me.PassoLbl5.Text = "mm"
        '
        'PassoLbl6
        '
        Me.PassoLbl6.AutoSize = True
        Me.PassoLbl6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PassoLbl6.Location = New System.Drawing.Point(414, 285)
        Me.PassoLbl6.Name = "PassoLbl6"
        Me.PassoLbl6.Size = New System.Drawing.Size(12, 9)
        Me.PassoLbl6.TabIndex = 70
        Me.PassoLbl6.Text = "-1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 220)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(203, 13)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "Incremento di curvatura nel singolo passo"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(414, 221)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 9)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "-1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(396, 220)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 13)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "mm"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(384, 220)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(12, 9)
        Me.Label7.TabIndex = 75
        Me.Label7.Text = "-6"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(361, 221)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 13)
        Me.Label10.TabIndex = 74
        Me.Label10.Text = "x 10"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label12.Location = New System.Drawing.Point(266, 220)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(26, 13)
        Me.Label12.TabIndex = 73
        Me.Label12.Text = "Dc="
        '
        'PassoChiTxt
        '
        Me.PassoChiTxt.Location = New System.Drawing.Point(298, 217)
        Me.PassoChiTxt.Name = "PassoChiTxt"
        Me.PassoChiTxt.Size = New System.Drawing.Size(59, 20)
        Me.PassoChiTxt.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 112)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(132, 13)
        Me.Label13.TabIndex = 78
        Me.Label13.Text = "Modellazione dell'asta"
        '
        'nConciTxt
        '
        Me.nConciTxt.Location = New System.Drawing.Point(353, 141)
        Me.nConciTxt.Name = "nConciTxt"
        Me.nConciTxt.Size = New System.Drawing.Size(56, 20)
        Me.nConciTxt.TabIndex = 2
        '
        'nConciLbl0
        '
        Me.nConciLbl0.AutoSize = True
        Me.nConciLbl0.Location = New System.Drawing.Point(12, 144)
        Me.nConciLbl0.Name = "nConciLbl0"
        Me.nConciLbl0.Size = New System.Drawing.Size(179, 13)
        Me.nConciLbl0.TabIndex = 80
        Me.nConciLbl0.Text = "Numero di conci in cui dividere l'asta"
        '
        'PercRidChk
        '
        Me.PercRidChk.AutoSize = True
        Me.PercRidChk.Checked = True
        Me.PercRidChk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PercRidChk.Location = New System.Drawing.Point(15, 316)
        Me.PercRidChk.Name = "PercRidChk"
        Me.PercRidChk.Size = New System.Drawing.Size(366, 17)
        Me.PercRidChk.TabIndex = 6
        Me.PercRidChk.Text = "Interrompere quando il momento si riduce ad una percentuale assegnata"
        Me.PercRidChk.UseVisualStyleBackColor = True
        '
        'PercRidLbl1
        '
        Me.PercRidLbl1.AutoSize = True
        Me.PercRidLbl1.Location = New System.Drawing.Point(30, 348)
        Me.PercRidLbl1.Name = "PercRidLbl1"
        Me.PercRidLbl1.Size = New System.Drawing.Size(302, 13)
        Me.PercRidLbl1.TabIndex = 82
        Me.PercRidLbl1.Text = "Percentuale del momento massimo a cui si interrompe il calcolo"
        '
        'PercRidTxt
        '
        Me.PercRidTxt.Location = New System.Drawing.Point(350, 345)
        Me.PercRidTxt.Name = "PercRidTxt"
        Me.PercRidTxt.Size = New System.Drawing.Size(59, 20)
        Me.PercRidTxt.TabIndex = 7
        '
        'PercRidLbl2
        '
        Me.PercRidLbl2.AutoSize = True
        Me.PercRidLbl2.Location = New System.Drawing.Point(410, 348)
        Me.PercRidLbl2.Name = "PercRidLbl2"
        Me.PercRidLbl2.Size = New System.Drawing.Size(15, 13)
        Me.PercRidLbl2.TabIndex = 84
        Me.PercRidLbl2.Text = "%"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(12, 392)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(176, 13)
        Me.Label15.TabIndex = 85
        Me.Label15.Text = "Diagramma forza spostamento"
        '
        'StopCrVChk
        '
        Me.StopCrVChk.AutoSize = True
        Me.StopCrVChk.Checked = True
        Me.StopCrVChk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StopCrVChk.Location = New System.Drawing.Point(15, 424)
        Me.StopCrVChk.Name = "StopCrVChk"
        Me.StopCrVChk.Size = New System.Drawing.Size(219, 17)
        Me.StopCrVChk.TabIndex = 8
        Me.StopCrVChk.Text = "Interrompere quando si ha rottura a taglio"
        Me.StopCrVChk.UseVisualStyleBackColor = True
        '
        'ParametriAnalisiFrm
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.EscBtn
        Me.ClientSize = New System.Drawing.Size(434, 502)
        Me.Controls.Add(Me.StopCrVChk)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.PercRidLbl2)
        Me.Controls.Add(Me.PercRidTxt)
        Me.Controls.Add(Me.PercRidLbl1)
        Me.Controls.Add(Me.PercRidChk)
        Me.Controls.Add(Me.nConciTxt)
        Me.Controls.Add(Me.nConciLbl0)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.PassoChiTxt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PassoLbl6)
        Me.Controls.Add(Me.PassoLbl5)
        Me.Controls.Add(Me.PassoLbl4)
        Me.Controls.Add(Me.PassoLbl3)
        Me.Controls.Add(Me.PassoLbl2)
        Me.Controls.Add(Me.EscBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.PassoTxt)
        Me.Controls.Add(Me.PassoLbl1)
        Me.Controls.Add(Me.ScarCbox)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.EsattaCbox)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dyTxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Name = "ParametriAnalisiFrm"
        Me.Text = "Parametri analisi"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EscBtn As System.Windows.Forms.Button
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PassoTxt As System.Windows.Forms.TextBox
    Friend WithEvents PassoLbl1 As System.Windows.Forms.Label
    Friend WithEvents ScarCbox As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents EsattaCbox As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dyTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PassoLbl2 As System.Windows.Forms.Label
    Friend WithEvents PassoLbl4 As System.Windows.Forms.Label
    Friend WithEvents PassoLbl3 As System.Windows.Forms.Label
    Friend WithEvents PassoLbl5 As System.Windows.Forms.Label
    Friend WithEvents PassoLbl6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PassoChiTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents nConciTxt As System.Windows.Forms.TextBox
    Friend WithEvents nConciLbl0 As System.Windows.Forms.Label
    Friend WithEvents PercRidChk As System.Windows.Forms.CheckBox
    Friend WithEvents PercRidLbl1 As System.Windows.Forms.Label
    Friend WithEvents PercRidTxt As System.Windows.Forms.TextBox
    Friend WithEvents PercRidLbl2 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents StopCrVChk As System.Windows.Forms.CheckBox
End Class
