<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParametriBilateraFrm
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

    'NOTA. Progettazione Windows Form richiede la procedura che segue.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParametriBilateraFrm))
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.EscBtn = New System.Windows.Forms.Button()
        Me.Bil1Lbl = New System.Windows.Forms.Label()
        Me.Bil2Lbl = New System.Windows.Forms.Label()
        Me.Bil3Lbl = New System.Windows.Forms.Label()
        Me.Bil4Lbl = New System.Windows.Forms.Label()
        Me.ParYintTxt = New System.Windows.Forms.TextBox()
        Me.ParK2Txt = New System.Windows.Forms.TextBox()
        Me.ParY2Txt = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'OkBtn
        '
        Me.OkBtn.Location = New System.Drawing.Point(428, 231)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 3
        Me.OkBtn.Text = "Ok"
        Me.OkBtn.UseVisualStyleBackColor = True
        '
        'EscBtn
        '
        Me.EscBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EscBtn.Location = New System.Drawing.Point(528, 231)
        Me.EscBtn.Name = "EscBtn"
        Me.EscBtn.Size = New System.Drawing.Size(75, 23)
        Me.EscBtn.TabIndex = 4
        Me.EscBtn.Text = "Annulla"
        Me.EscBtn.UseVisualStyleBackColor = True
        '
        'Bil1Lbl
        '
        Me.Bil1Lbl.AutoSize = True
        Me.Bil1Lbl.Location = New System.Drawing.Point(30, 24)
        Me.Bil1Lbl.Name = "Bil1Lbl"
        Me.Bil1Lbl.Size = New System.Drawing.Size(438, 91)
        Me.Bil1Lbl.TabIndex = 17
        Me.Bil1Lbl.Text = resources.GetString("Bil1Lbl.Text")
        '
        'Bil2Lbl
        '
        Me.Bil2Lbl.AutoSize = True
        Me.Bil2Lbl.Location = New System.Drawing.Point(30, 137)
        Me.Bil2Lbl.Name = "Bil2Lbl"
        Me.Bil2Lbl.Size = New System.Drawing.Size(419, 13)
        Me.Bil2Lbl.TabIndex = 18
        Me.Bil2Lbl.Text = "ParYint:   lasciare in bianco se non assegnato, oppure indicare n (tra 0 e 1) - Yi" & _
            "nt = n Y1"
        '
        'Bil3Lbl
        '
        Me.Bil3Lbl.AutoSize = True
        Me.Bil3Lbl.Location = New System.Drawing.Point(30, 167)
        Me.Bil3Lbl.Name = "Bil3Lbl"
        Me.Bil3Lbl.Size = New System.Drawing.Size(465, 13)
        Me.Bil3Lbl.TabIndex = 19
        Me.Bil3Lbl.Text = "ParK2:   lasciare in bianco se non assegnato, oppure indicare la pendenza k2 del t" & _
            "ratto ""plastico"""
        '
        'Bil4Lbl
        '
        Me.Bil4Lbl.AutoSize = True
        Me.Bil4Lbl.Location = New System.Drawing.Point(30, 197)
        Me.Bil4Lbl.Name = "Bil4Lbl"
        Me.Bil4Lbl.Size = New System.Drawing.Size(471, 13)
        Me.Bil4Lbl.TabIndex = 20
        Me.Bil4Lbl.Text = "ParY2:   lasciare in bianco se non assegnato, oppure indicare n (tra 0 e 1) - Y2 " & _
            "= n Ymax + (1-n) Yu"
        '
        'ParYintTxt
        '
        Me.ParYintTxt.Location = New System.Drawing.Point(503, 134)
        Me.ParYintTxt.Name = "ParYintTxt"
        Me.ParYintTxt.Size = New System.Drawing.Size(100, 20)
        Me.ParYintTxt.TabIndex = 0
        '
        'ParK2Txt
        '
        Me.ParK2Txt.Location = New System.Drawing.Point(503, 164)
        Me.ParK2Txt.Name = "ParK2Txt"
        Me.ParK2Txt.Size = New System.Drawing.Size(100, 20)
        Me.ParK2Txt.TabIndex = 1
        '
        'ParY2Txt
        '
        Me.ParY2Txt.Location = New System.Drawing.Point(503, 194)
        Me.ParY2Txt.Name = "ParY2Txt"
        Me.ParY2Txt.Size = New System.Drawing.Size(100, 20)
        Me.ParY2Txt.TabIndex = 2
        '
        'ParametriBilateraFrm
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.EscBtn
        Me.ClientSize = New System.Drawing.Size(624, 273)
        Me.Controls.Add(Me.ParY2Txt)
        Me.Controls.Add(Me.ParK2Txt)
        Me.Controls.Add(Me.ParYintTxt)
        Me.Controls.Add(Me.Bil4Lbl)
        Me.Controls.Add(Me.Bil3Lbl)
        Me.Controls.Add(Me.Bil2Lbl)
        Me.Controls.Add(Me.Bil1Lbl)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.EscBtn)
        Me.Name = "ParametriBilateraFrm"
        Me.Text = "Parametri bilatera"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents EscBtn As System.Windows.Forms.Button
    Friend WithEvents Bil1Lbl As System.Windows.Forms.Label
    Friend WithEvents Bil2Lbl As System.Windows.Forms.Label
    Friend WithEvents Bil3Lbl As System.Windows.Forms.Label
    Friend WithEvents Bil4Lbl As System.Windows.Forms.Label
    Friend WithEvents ParYintTxt As System.Windows.Forms.TextBox
    Friend WithEvents ParK2Txt As System.Windows.Forms.TextBox
    Friend WithEvents ParY2Txt As System.Windows.Forms.TextBox
End Class
