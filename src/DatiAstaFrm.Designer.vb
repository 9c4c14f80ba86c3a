<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatiAstaFrm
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
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lAstaTxt = New System.Windows.Forms.TextBox()
        Me.lAstaLbl2 = New System.Windows.Forms.Label()
        Me.lAstaLbl1 = New System.Windows.Forms.Label()
        Me.lAstaLbl0 = New System.Windows.Forms.Label()
        Me.lNodoTxt = New System.Windows.Forms.TextBox()
        Me.lNodoLbl2 = New System.Windows.Forms.Label()
        Me.lNodoLbl1 = New System.Windows.Forms.Label()
        Me.lNodoLbl0 = New System.Windows.Forms.Label()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.EscBtn = New System.Windows.Forms.Button()
        Me.fdLbl0 = New System.Windows.Forms.Label()
        Me.fdLbl2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fbTxt = New System.Windows.Forms.TextBox()
        Me.fdLbl1 = New System.Windows.Forms.Label()
        Me.TipoAncorLbl0 = New System.Windows.Forms.Label()
        Me.TipoAncorCmb = New System.Windows.Forms.ComboBox()
        Me.DescrizLbl = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(278, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 9)
        Me.Label5.TabIndex = 40
        '
        'lAstaTxt
        '
        Me.lAstaTxt.Location = New System.Drawing.Point(288, 27)
        Me.lAstaTxt.Name = "lAstaTxt"
        Me.lAstaTxt.Size = New System.Drawing.Size(55, 20)
        Me.lAstaTxt.TabIndex = 0
        '
        'lAstaLbl2
        '
        Me.lAstaLbl2.AutoSize = True
        Me.lAstaLbl2.Location = New System.Drawing.Point(345, 30)
        Me.lAstaLbl2.Name = "lAstaLbl2"
        Me.lAstaLbl2.Size = New System.Drawing.Size(21, 13)
        Me.lAstaLbl2.TabIndex = 39
        Me.lAstaLbl2.Text = "cm"
        '
        'lAstaLbl1
        '
        Me.lAstaLbl1.AutoSize = True
        Me.lAstaLbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lAstaLbl1.Location = New System.Drawing.Point(261, 30)
        Me.lAstaLbl1.Name = "lAstaLbl1"
        Me.lAstaLbl1.Size = New System.Drawing.Size(28, 13)
        Me.lAstaLbl1.TabIndex = 38
        Me.lAstaLbl1.Text = "Lo ="
        '
        'lAstaLbl0
        '
        Me.lAstaLbl0.AutoSize = True
        Me.lAstaLbl0.Location = New System.Drawing.Point(12, 30)
        Me.lAstaLbl0.Name = "lAstaLbl0"
        Me.lAstaLbl0.Size = New System.Drawing.Size(127, 13)
        Me.lAstaLbl0.TabIndex = 37
        Me.lAstaLbl0.Text = "Lunghezza netta dell'asta"
        '
        'lNodoTxt
        '
        Me.lNodoTxt.Location = New System.Drawing.Point(288, 185)
        Me.lNodoTxt.Name = "lNodoTxt"
        Me.lNodoTxt.Size = New System.Drawing.Size(55, 20)
        Me.lNodoTxt.TabIndex = 4
        '
        'lNodoLbl2
        '
        Me.lNodoLbl2.AutoSize = True
        Me.lNodoLbl2.Location = New System.Drawing.Point(345, 188)
        Me.lNodoLbl2.Name = "lNodoLbl2"
        Me.lNodoLbl2.Size = New System.Drawing.Size(21, 13)
        Me.lNodoLbl2.TabIndex = 44
        Me.lNodoLbl2.Text = "cm"
        '
        'lNodoLbl1
        '
        Me.lNodoLbl1.AutoSize = True
        Me.lNodoLbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lNodoLbl1.Location = New System.Drawing.Point(261, 188)
        Me.lNodoLbl1.Name = "lNodoLbl1"
        Me.lNodoLbl1.Size = New System.Drawing.Size(28, 13)
        Me.lNodoLbl1.TabIndex = 43
        Me.lNodoLbl1.Text = "Ln ="
        '
        'lNodoLbl0
        '
        Me.lNodoLbl0.AutoSize = True
        Me.lNodoLbl0.Location = New System.Drawing.Point(12, 188)
        Me.lNodoLbl0.Name = "lNodoLbl0"
        Me.lNodoLbl0.Size = New System.Drawing.Size(115, 13)
        Me.lNodoLbl0.TabIndex = 42
        Me.lNodoLbl0.Text = "Lunghezza ancoraggio"
        '
        'OkBtn
        '
        Me.OkBtn.Location = New System.Drawing.Point(190, 225)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 5
        Me.OkBtn.Text = "Ok"
        Me.OkBtn.UseVisualStyleBackColor = True
        '
        'EscBtn
        '
        Me.EscBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EscBtn.Location = New System.Drawing.Point(290, 225)
        Me.EscBtn.Name = "EscBtn"
        Me.EscBtn.Size = New System.Drawing.Size(75, 23)
        Me.EscBtn.TabIndex = 6
        Me.EscBtn.Text = "Annulla"
        Me.EscBtn.UseVisualStyleBackColor = True
        '
        'fdLbl0
        '
        Me.fdLbl0.AutoSize = True
        Me.fdLbl0.Location = New System.Drawing.Point(12, 98)
        Me.fdLbl0.Name = "fdLbl0"
        Me.fdLbl0.Size = New System.Drawing.Size(188, 13)
        Me.fdLbl0.TabIndex = 51
        Me.fdLbl0.Text = "Tensione di aderenza del calcestruzzo"
        '
        'fdLbl2
        '
        Me.fdLbl2.AutoSize = True
        Me.fdLbl2.Location = New System.Drawing.Point(344, 98)
        Me.fdLbl2.Name = "fdLbl2"
        Me.fdLbl2.Size = New System.Drawing.Size(29, 13)
        Me.fdLbl2.TabIndex = 53
        Me.fdLbl2.Text = "MPa"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(278, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 9)
        Me.Label1.TabIndex = 45
        '
        'fbTxt
        '
        Me.fbTxt.Location = New System.Drawing.Point(288, 95)
        Me.fbTxt.Name = "fbTxt"
        Me.fbTxt.Size = New System.Drawing.Size(55, 20)
        Me.fbTxt.TabIndex = 2
        '
        'fdLbl1
        '
        Me.fdLbl1.AutoSize = True
        Me.fdLbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fdLbl1.Location = New System.Drawing.Point(260, 98)
        Me.fdLbl1.Name = "fdLbl1"
        Me.fdLbl1.Size = New System.Drawing.Size(25, 13)
        Me.fdLbl1.TabIndex = 52
        Me.fdLbl1.Text = "fb ="
        '
        'TipoAncorLbl0
        '
        Me.TipoAncorLbl0.AutoSize = True
        Me.TipoAncorLbl0.Location = New System.Drawing.Point(12, 128)
        Me.TipoAncorLbl0.Name = "TipoAncorLbl0"
        Me.TipoAncorLbl0.Size = New System.Drawing.Size(95, 13)
        Me.TipoAncorLbl0.TabIndex = 54
        Me.TipoAncorLbl0.Text = "Tipo di ancoraggio"
        '
        'TipoAncorCmb
        '
        Me.TipoAncorCmb.FormattingEnabled = True
        Me.TipoAncorCmb.Items.AddRange(New Object() {"da definire ...", "Ancoraggio diritto", "Ancoraggio con piega di estremità", "Nodo con momento flettente simmetrico", "Nodo con momento flettente emisimmetrico"})
        Me.TipoAncorCmb.Location = New System.Drawing.Point(113, 125)
        Me.TipoAncorCmb.Name = "TipoAncorCmb"
        Me.TipoAncorCmb.Size = New System.Drawing.Size(230, 21)
        Me.TipoAncorCmb.TabIndex = 3
        Me.TipoAncorCmb.Text = "da definire ..."
        '
        'DescrizLbl
        '
        Me.DescrizLbl.AutoSize = True
        Me.DescrizLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescrizLbl.Location = New System.Drawing.Point(110, 158)
        Me.DescrizLbl.Name = "DescrizLbl"
        Me.DescrizLbl.Size = New System.Drawing.Size(118, 13)
        Me.DescrizLbl.TabIndex = 54
        Me.DescrizLbl.Text = "Descrizione ancoraggio"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 13)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "Dati per ancoraggio"
        '
        'DatiAstaFrm
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.EscBtn
        Me.ClientSize = New System.Drawing.Size(384, 262)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TipoAncorCmb)
        Me.Controls.Add(Me.DescrizLbl)
        Me.Controls.Add(Me.TipoAncorLbl0)
        Me.Controls.Add(Me.fdLbl2)
        Me.Controls.Add(Me.fdLbl1)
        Me.Controls.Add(Me.fbTxt)
        Me.Controls.Add(Me.fdLbl0)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.EscBtn)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lNodoTxt)
        Me.Controls.Add(Me.lNodoLbl2)
        Me.Controls.Add(Me.lNodoLbl1)
        Me.Controls.Add(Me.lNodoLbl0)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lAstaTxt)
        Me.Controls.Add(Me.lAstaLbl2)
        Me.Controls.Add(Me.lAstaLbl1)
        Me.Controls.Add(Me.lAstaLbl0)
        Me.Name = "DatiAstaFrm"
        Me.Text = "Asta"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lAstaTxt As System.Windows.Forms.TextBox
    Friend WithEvents lAstaLbl2 As System.Windows.Forms.Label
    Friend WithEvents lAstaLbl1 As System.Windows.Forms.Label
    Friend WithEvents lAstaLbl0 As System.Windows.Forms.Label
    Friend WithEvents lNodoTxt As System.Windows.Forms.TextBox
    Friend WithEvents lNodoLbl2 As System.Windows.Forms.Label
    Friend WithEvents lNodoLbl1 As System.Windows.Forms.Label
    Friend WithEvents lNodoLbl0 As System.Windows.Forms.Label
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents EscBtn As System.Windows.Forms.Button
    Friend WithEvents fdLbl0 As System.Windows.Forms.Label
    Friend WithEvents fdLbl2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents fbTxt As System.Windows.Forms.TextBox
    Friend WithEvents fdLbl1 As System.Windows.Forms.Label
    Friend WithEvents TipoAncorLbl0 As System.Windows.Forms.Label
    Friend WithEvents TipoAncorCmb As System.Windows.Forms.ComboBox
    Friend WithEvents DescrizLbl As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
