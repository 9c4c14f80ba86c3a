<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SezioneConfFrm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Misura1Lbl = New System.Windows.Forms.Label()
        Me.EscBtn = New System.Windows.Forms.Button()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.cTxt = New System.Windows.Forms.TextBox()
        Me.BaseLbl = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ViewBtn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Copriferro di calcolo"
        '
        'Misura1Lbl
        '
        Me.Misura1Lbl.AutoSize = True
        Me.Misura1Lbl.Location = New System.Drawing.Point(261, 31)
        Me.Misura1Lbl.Name = "Misura1Lbl"
        Me.Misura1Lbl.Size = New System.Drawing.Size(21, 13)
        Me.Misura1Lbl.TabIndex = 38
        Me.Misura1Lbl.Text = "cm"
        '
        'EscBtn
        '
        Me.EscBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EscBtn.Location = New System.Drawing.Point(240, 125)
        Me.EscBtn.Name = "EscBtn"
        Me.EscBtn.Size = New System.Drawing.Size(75, 23)
        Me.EscBtn.TabIndex = 36
        Me.EscBtn.Text = "Annulla"
        Me.EscBtn.UseVisualStyleBackColor = True
        '
        'OkBtn
        '
        Me.OkBtn.Location = New System.Drawing.Point(15, 125)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 35
        Me.OkBtn.Text = "Ok"
        Me.OkBtn.UseVisualStyleBackColor = True
        '
        'cTxt
        '
        Me.cTxt.Location = New System.Drawing.Point(214, 28)
        Me.cTxt.Name = "cTxt"
        Me.cTxt.Size = New System.Drawing.Size(45, 20)
        Me.cTxt.TabIndex = 34
        '
        'BaseLbl
        '
        Me.BaseLbl.AutoSize = True
        Me.BaseLbl.Location = New System.Drawing.Point(193, 31)
        Me.BaseLbl.Name = "BaseLbl"
        Me.BaseLbl.Size = New System.Drawing.Size(19, 13)
        Me.BaseLbl.TabIndex = 37
        Me.BaseLbl.Text = "c="
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(276, 39)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "La sezione confinata viene determinata automaticamente" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "traslando i lati della sezione geom" & _
            "etrica di una quantità" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "pari al copriferro di calcolo"
        '
        'ViewBtn
        '
        Me.ViewBtn.Location = New System.Drawing.Point(115, 125)
        Me.ViewBtn.Name = "ViewBtn"
        Me.ViewBtn.Size = New System.Drawing.Size(100, 23)
        Me.ViewBtn.TabIndex = 41
        Me.ViewBtn.Text = "Mostra sezione"
        Me.ViewBtn.UseVisualStyleBackColor = True
        '
        'SezioneConfFrm
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.EscBtn
        Me.ClientSize = New System.Drawing.Size(334, 162)
        Me.Controls.Add(Me.ViewBtn)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Misura1Lbl)
        Me.Controls.Add(Me.EscBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.cTxt)
        Me.Controls.Add(Me.BaseLbl)
        Me.Name = "SezioneConfFrm"
        Me.Text = "Sezione confinata"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Misura1Lbl As System.Windows.Forms.Label
    Friend WithEvents EscBtn As System.Windows.Forms.Button
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents cTxt As System.Windows.Forms.TextBox
    Friend WithEvents BaseLbl As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ViewBtn As System.Windows.Forms.Button
End Class
