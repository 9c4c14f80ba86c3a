<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InfoFrm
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
        Me.InfoTxt = New System.Windows.Forms.TextBox()
        Me.InfoLbl = New System.Windows.Forms.Label()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'InfoTxt
        '
        Me.InfoTxt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoTxt.Location = New System.Drawing.Point(12, 12)
        Me.InfoTxt.Multiline = True
        Me.InfoTxt.Name = "InfoTxt"
        Me.InfoTxt.ReadOnly = True
        Me.InfoTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.InfoTxt.Size = New System.Drawing.Size(560, 405)
        Me.InfoTxt.TabIndex = 1
        '
        'InfoLbl
        '
        Me.InfoLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLbl.AutoSize = True
        Me.InfoLbl.Location = New System.Drawing.Point(12, 440)
        Me.InfoLbl.Name = "InfoLbl"
        Me.InfoLbl.Size = New System.Drawing.Size(0, 13)
        Me.InfoLbl.TabIndex = 2
        '
        'OkBtn
        '
        Me.OkBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkBtn.Location = New System.Drawing.Point(497, 435)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 0
        Me.OkBtn.Text = "Ok"
        Me.OkBtn.UseVisualStyleBackColor = True
        '
        'InfoFrm
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.OkBtn
        Me.ClientSize = New System.Drawing.Size(584, 470)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.InfoLbl)
        Me.Controls.Add(Me.InfoTxt)
        Me.Name = "InfoFrm"
        Me.Text = "Informazioni"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents InfoTxt As System.Windows.Forms.TextBox
    Friend WithEvents InfoLbl As System.Windows.Forms.Label
    Friend WithEvents OkBtn As System.Windows.Forms.Button
End Class
