<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SezioneRettFrm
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
        Me.Misura2Lbl = New System.Windows.Forms.Label()
        Me.Misura1Lbl = New System.Windows.Forms.Label()
        Me.EscBtn = New System.Windows.Forms.Button()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.hTxt = New System.Windows.Forms.TextBox()
        Me.bTxt = New System.Windows.Forms.TextBox()
        Me.AltezzaLbl = New System.Windows.Forms.Label()
        Me.BaseLbl = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ViewBtn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Misura2Lbl
        '
        Me.Misura2Lbl.AutoSize = True
        Me.Misura2Lbl.Location = New System.Drawing.Point(261, 64)
        Me.Misura2Lbl.Name = "Misura2Lbl"
        Me.Misura2Lbl.Size = New System.Drawing.Size(21, 13)
        Me.Misura2Lbl.TabIndex = 29
        Me.Misura2Lbl.Text = "cm"
        '
        'Misura1Lbl
        '
        Me.Misura1Lbl.AutoSize = True
        Me.Misura1Lbl.Location = New System.Drawing.Point(261, 31)
        Me.Misura1Lbl.Name = "Misura1Lbl"
        Me.Misura1Lbl.Size = New System.Drawing.Size(21, 13)
        Me.Misura1Lbl.TabIndex = 28
        Me.Misura1Lbl.Text = "cm"
        '
        'EscBtn
        '
        Me.EscBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EscBtn.Location = New System.Drawing.Point(240, 115)
        Me.EscBtn.Name = "EscBtn"
        Me.EscBtn.Size = New System.Drawing.Size(75, 23)
        Me.EscBtn.TabIndex = 3
        Me.EscBtn.Text = "Annulla"
        Me.EscBtn.UseVisualStyleBackColor = True
        '
        'OkBtn
        '
        Me.OkBtn.Location = New System.Drawing.Point(15, 115)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 2
        Me.OkBtn.Text = "Ok"
        Me.OkBtn.UseVisualStyleBackColor = True
        '
        'hTxt
        '
        Me.hTxt.Location = New System.Drawing.Point(214, 61)
        Me.hTxt.Name = "hTxt"
        Me.hTxt.Size = New System.Drawing.Size(45, 20)
        Me.hTxt.TabIndex = 1
        '
        'bTxt
        '
        Me.bTxt.Location = New System.Drawing.Point(214, 28)
        Me.bTxt.Name = "bTxt"
        Me.bTxt.Size = New System.Drawing.Size(45, 20)
        Me.bTxt.TabIndex = 0
        '
        'AltezzaLbl
        '
        Me.AltezzaLbl.AutoSize = True
        Me.AltezzaLbl.Location = New System.Drawing.Point(193, 64)
        Me.AltezzaLbl.Name = "AltezzaLbl"
        Me.AltezzaLbl.Size = New System.Drawing.Size(19, 13)
        Me.AltezzaLbl.TabIndex = 26
        Me.AltezzaLbl.Text = "h="
        '
        'BaseLbl
        '
        Me.BaseLbl.AutoSize = True
        Me.BaseLbl.Location = New System.Drawing.Point(193, 31)
        Me.BaseLbl.Name = "BaseLbl"
        Me.BaseLbl.Size = New System.Drawing.Size(19, 13)
        Me.BaseLbl.TabIndex = 24
        Me.BaseLbl.Text = "b="
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Base della sezione"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 13)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Altezza della sezione"
        '
        'ViewBtn
        '
        Me.ViewBtn.Location = New System.Drawing.Point(115, 115)
        Me.ViewBtn.Name = "ViewBtn"
        Me.ViewBtn.Size = New System.Drawing.Size(100, 23)
        Me.ViewBtn.TabIndex = 41
        Me.ViewBtn.Text = "Mostra sezione"
        Me.ViewBtn.UseVisualStyleBackColor = True
        '
        'SezioneRettFrm
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.EscBtn
        Me.ClientSize = New System.Drawing.Size(334, 152)
        Me.Controls.Add(Me.ViewBtn)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Misura2Lbl)
        Me.Controls.Add(Me.Misura1Lbl)
        Me.Controls.Add(Me.EscBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.hTxt)
        Me.Controls.Add(Me.bTxt)
        Me.Controls.Add(Me.AltezzaLbl)
        Me.Controls.Add(Me.BaseLbl)
        Me.Name = "SezioneRettFrm"
        Me.Text = "Sezione rettangolare"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Misura2Lbl As System.Windows.Forms.Label
    Friend WithEvents Misura1Lbl As System.Windows.Forms.Label
    Friend WithEvents EscBtn As System.Windows.Forms.Button
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents hTxt As System.Windows.Forms.TextBox
    Friend WithEvents bTxt As System.Windows.Forms.TextBox
    Friend WithEvents AltezzaLbl As System.Windows.Forms.Label
    Friend WithEvents BaseLbl As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ViewBtn As System.Windows.Forms.Button
End Class
