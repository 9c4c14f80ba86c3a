<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AssegnaNFrm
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
        Me.NLbl = New System.Windows.Forms.Label()
        Me.NTxt = New System.Windows.Forms.TextBox()
        Me.AlfaOpb = New System.Windows.Forms.RadioButton()
        Me.AlfaLbl = New System.Windows.Forms.Label()
        Me.AlfaTxt = New System.Windows.Forms.TextBox()
        Me.BetaOpb = New System.Windows.Forms.RadioButton()
        Me.BetaLbl = New System.Windows.Forms.Label()
        Me.BetaTxt = New System.Windows.Forms.TextBox()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.EscBtn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'NLbl
        '
        Me.NLbl.AutoSize = True
        Me.NLbl.Location = New System.Drawing.Point(12, 20)
        Me.NLbl.Name = "NLbl"
        Me.NLbl.Size = New System.Drawing.Size(235, 13)
        Me.NLbl.TabIndex = 7
        Me.NLbl.Text = "Sforzo normale [kN] (negativo se di compressione)"
        '
        'NTxt
        '
        Me.NTxt.Location = New System.Drawing.Point(270, 17)
        Me.NTxt.Name = "NTxt"
        Me.NTxt.Size = New System.Drawing.Size(60, 20)
        Me.NTxt.TabIndex = 0
        '
        'AlfaOpb
        '
        Me.AlfaOpb.AutoSize = True
        Me.AlfaOpb.Location = New System.Drawing.Point(15, 55)
        Me.AlfaOpb.Name = "AlfaOpb"
        Me.AlfaOpb.Size = New System.Drawing.Size(222, 17)
        Me.AlfaOpb.TabIndex = 1
        Me.AlfaOpb.TabStop = True
        Me.AlfaOpb.Text = "Opera con alfa (inclinazione asse neutro)"
        Me.AlfaOpb.UseVisualStyleBackColor = True
        '
        'AlfaLbl
        '
        Me.AlfaLbl.AutoSize = True
        Me.AlfaLbl.Location = New System.Drawing.Point(32, 82)
        Me.AlfaLbl.Name = "AlfaLbl"
        Me.AlfaLbl.Size = New System.Drawing.Size(61, 13)
        Me.AlfaLbl.TabIndex = 8
        Me.AlfaLbl.Text = "alfa [gradi]"
        '
        'AlfaTxt
        '
        Me.AlfaTxt.Location = New System.Drawing.Point(270, 79)
        Me.AlfaTxt.Name = "AlfaTxt"
        Me.AlfaTxt.Size = New System.Drawing.Size(60, 20)
        Me.AlfaTxt.TabIndex = 2
        '
        'BetaOpb
        '
        Me.BetaOpb.AutoSize = True
        Me.BetaOpb.Location = New System.Drawing.Point(15, 115)
        Me.BetaOpb.Name = "BetaOpb"
        Me.BetaOpb.Size = New System.Drawing.Size(252, 17)
        Me.BetaOpb.TabIndex = 3
        Me.BetaOpb.TabStop = True
        Me.BetaOpb.Text = "Opera con beta (inclinazione asse di curvatura)"
        Me.BetaOpb.UseVisualStyleBackColor = True
        '
        'BetaLbl
        '
        Me.BetaLbl.AutoSize = True
        Me.BetaLbl.Location = New System.Drawing.Point(32, 142)
        Me.BetaLbl.Name = "BetaLbl"
        Me.BetaLbl.Size = New System.Drawing.Size(66, 13)
        Me.BetaLbl.TabIndex = 9
        Me.BetaLbl.Text = "beta [gradi]"
        '
        'BetaTxt
        '
        Me.BetaTxt.Location = New System.Drawing.Point(270, 139)
        Me.BetaTxt.Name = "BetaTxt"
        Me.BetaTxt.Size = New System.Drawing.Size(60, 20)
        Me.BetaTxt.TabIndex = 4
        '
        'OkBtn
        '
        Me.OkBtn.Location = New System.Drawing.Point(15, 185)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 5
        Me.OkBtn.Text = "Ok"
        Me.OkBtn.UseVisualStyleBackColor = True
        '
        'EscBtn
        '
        Me.EscBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EscBtn.Location = New System.Drawing.Point(255, 185)
        Me.EscBtn.Name = "EscBtn"
        Me.EscBtn.Size = New System.Drawing.Size(75, 23)
        Me.EscBtn.TabIndex = 6
        Me.EscBtn.Text = "Annulla"
        Me.EscBtn.UseVisualStyleBackColor = True
        '
        'AssegnaNFrm
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.EscBtn
        Me.ClientSize = New System.Drawing.Size(354, 222)
        Me.Controls.Add(Me.EscBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.BetaTxt)
        Me.Controls.Add(Me.BetaLbl)
        Me.Controls.Add(Me.BetaOpb)
        Me.Controls.Add(Me.AlfaTxt)
        Me.Controls.Add(Me.AlfaLbl)
        Me.Controls.Add(Me.AlfaOpb)
        Me.Controls.Add(Me.NTxt)
        Me.Controls.Add(Me.NLbl)
        Me.Name = "AssegnaNFrm"
        Me.Text = "Sforzo normale e inclinazione asse"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NLbl As System.Windows.Forms.Label
    Friend WithEvents NTxt As System.Windows.Forms.TextBox
    Friend WithEvents AlfaOpb As System.Windows.Forms.RadioButton
    Friend WithEvents AlfaLbl As System.Windows.Forms.Label
    Friend WithEvents AlfaTxt As System.Windows.Forms.TextBox
    Friend WithEvents BetaOpb As System.Windows.Forms.RadioButton
    Friend WithEvents BetaLbl As System.Windows.Forms.Label
    Friend WithEvents BetaTxt As System.Windows.Forms.TextBox
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents EscBtn As System.Windows.Forms.Button
End Class
