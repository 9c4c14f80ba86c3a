<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StaffeFrm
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
        Me.components = New System.ComponentModel.Container
        Me.OkBtn = New System.Windows.Forms.Button
        Me.EscBtn = New System.Windows.Forms.Button
        Me.AlfaTxt = New System.Windows.Forms.TextBox
        Me.AlfaLbl1 = New System.Windows.Forms.Label
        Me.AlfaLbl0 = New System.Windows.Forms.Label
        Me.sTxt = New System.Windows.Forms.TextBox
        Me.sLbl2 = New System.Windows.Forms.Label
        Me.sLbl1 = New System.Windows.Forms.Label
        Me.sLbl0 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lStTxt = New System.Windows.Forms.TextBox
        Me.lStLbl2 = New System.Windows.Forms.Label
        Me.lStLbl1 = New System.Windows.Forms.Label
        Me.lStLbl0 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.fiTxt = New System.Windows.Forms.TextBox
        Me.fiLbl2 = New System.Windows.Forms.Label
        Me.fiLbl1 = New System.Windows.Forms.Label
        Me.fiLbl0 = New System.Windows.Forms.Label
        Me.AlfaTlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'OkBtn
        '
        Me.OkBtn.Location = New System.Drawing.Point(245, 180)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 4
        Me.OkBtn.Text = "Ok"
        Me.OkBtn.UseVisualStyleBackColor = True
        '
        'EscBtn
        '
        Me.EscBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EscBtn.Location = New System.Drawing.Point(345, 180)
        Me.EscBtn.Name = "EscBtn"
        Me.EscBtn.Size = New System.Drawing.Size(75, 23)
        Me.EscBtn.TabIndex = 5
        Me.EscBtn.Text = "Annulla"
        Me.EscBtn.UseVisualStyleBackColor = True
        '
        'AlfaTxt
        '
        Me.AlfaTxt.Location = New System.Drawing.Point(318, 128)
        Me.AlfaTxt.Name = "AlfaTxt"
        Me.AlfaTxt.Size = New System.Drawing.Size(55, 20)
        Me.AlfaTxt.TabIndex = 3
        '
        'AlfaLbl1
        '
        Me.AlfaLbl1.AutoSize = True
        Me.AlfaLbl1.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.AlfaLbl1.Location = New System.Drawing.Point(293, 131)
        Me.AlfaLbl1.Name = "AlfaLbl1"
        Me.AlfaLbl1.Size = New System.Drawing.Size(23, 13)
        Me.AlfaLbl1.TabIndex = 91
        Me.AlfaLbl1.Text = "a ="
        '
        'AlfaLbl0
        '
        Me.AlfaLbl0.AutoSize = True
        Me.AlfaLbl0.Location = New System.Drawing.Point(12, 131)
        Me.AlfaLbl0.Name = "AlfaLbl0"
        Me.AlfaLbl0.Size = New System.Drawing.Size(132, 13)
        Me.AlfaLbl0.TabIndex = 90
        Me.AlfaLbl0.Text = "Efficacia del confinamento"
        '
        'sTxt
        '
        Me.sTxt.Location = New System.Drawing.Point(318, 88)
        Me.sTxt.Name = "sTxt"
        Me.sTxt.Size = New System.Drawing.Size(55, 20)
        Me.sTxt.TabIndex = 2
        '
        'sLbl2
        '
        Me.sLbl2.AutoSize = True
        Me.sLbl2.Location = New System.Drawing.Point(375, 91)
        Me.sLbl2.Name = "sLbl2"
        Me.sLbl2.Size = New System.Drawing.Size(21, 13)
        Me.sLbl2.TabIndex = 89
        Me.sLbl2.Text = "cm"
        '
        'sLbl1
        '
        Me.sLbl1.AutoSize = True
        Me.sLbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sLbl1.Location = New System.Drawing.Point(295, 91)
        Me.sLbl1.Name = "sLbl1"
        Me.sLbl1.Size = New System.Drawing.Size(21, 13)
        Me.sLbl1.TabIndex = 88
        Me.sLbl1.Text = "s ="
        '
        'sLbl0
        '
        Me.sLbl0.AutoSize = True
        Me.sLbl0.Location = New System.Drawing.Point(12, 91)
        Me.sLbl0.Name = "sLbl0"
        Me.sLbl0.Size = New System.Drawing.Size(91, 13)
        Me.sLbl0.TabIndex = 87
        Me.sLbl0.Text = "Passo tra le staffe"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(308, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 9)
        Me.Label5.TabIndex = 86
        '
        'lStTxt
        '
        Me.lStTxt.Location = New System.Drawing.Point(318, 58)
        Me.lStTxt.Name = "lStTxt"
        Me.lStTxt.Size = New System.Drawing.Size(55, 20)
        Me.lStTxt.TabIndex = 1
        '
        'lStLbl2
        '
        Me.lStLbl2.AutoSize = True
        Me.lStLbl2.Location = New System.Drawing.Point(375, 61)
        Me.lStLbl2.Name = "lStLbl2"
        Me.lStLbl2.Size = New System.Drawing.Size(21, 13)
        Me.lStLbl2.TabIndex = 85
        Me.lStLbl2.Text = "cm"
        '
        'lStLbl1
        '
        Me.lStLbl1.AutoSize = True
        Me.lStLbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lStLbl1.Location = New System.Drawing.Point(291, 61)
        Me.lStLbl1.Name = "lStLbl1"
        Me.lStLbl1.Size = New System.Drawing.Size(25, 13)
        Me.lStLbl1.TabIndex = 84
        Me.lStLbl1.Text = "Lo="
        '
        'lStLbl0
        '
        Me.lStLbl0.AutoSize = True
        Me.lStLbl0.Location = New System.Drawing.Point(12, 61)
        Me.lStLbl0.Name = "lStLbl0"
        Me.lStLbl0.Size = New System.Drawing.Size(241, 13)
        Me.lStLbl0.TabIndex = 83
        Me.lStLbl0.Text = "Lunghezza totale staffe (incluso eventuali tirantini)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(308, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 9)
        Me.Label4.TabIndex = 82
        '
        'fiTxt
        '
        Me.fiTxt.Location = New System.Drawing.Point(318, 28)
        Me.fiTxt.Name = "fiTxt"
        Me.fiTxt.Size = New System.Drawing.Size(55, 20)
        Me.fiTxt.TabIndex = 0
        '
        'fiLbl2
        '
        Me.fiLbl2.AutoSize = True
        Me.fiLbl2.Location = New System.Drawing.Point(375, 31)
        Me.fiLbl2.Name = "fiLbl2"
        Me.fiLbl2.Size = New System.Drawing.Size(23, 13)
        Me.fiLbl2.TabIndex = 81
        Me.fiLbl2.Text = "mm"
        '
        'fiLbl1
        '
        Me.fiLbl1.AutoSize = True
        Me.fiLbl1.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.fiLbl1.Location = New System.Drawing.Point(296, 31)
        Me.fiLbl1.Name = "fiLbl1"
        Me.fiLbl1.Size = New System.Drawing.Size(21, 13)
        Me.fiLbl1.TabIndex = 80
        Me.fiLbl1.Text = "f ="
        '
        'fiLbl0
        '
        Me.fiLbl0.AutoSize = True
        Me.fiLbl0.Location = New System.Drawing.Point(12, 31)
        Me.fiLbl0.Name = "fiLbl0"
        Me.fiLbl0.Size = New System.Drawing.Size(103, 13)
        Me.fiLbl0.TabIndex = 79
        Me.fiLbl0.Text = "Diametro delle staffe"
        '
        'StaffeFrm
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.EscBtn
        Me.ClientSize = New System.Drawing.Size(439, 217)
        Me.Controls.Add(Me.AlfaTxt)
        Me.Controls.Add(Me.AlfaLbl1)
        Me.Controls.Add(Me.AlfaLbl0)
        Me.Controls.Add(Me.sTxt)
        Me.Controls.Add(Me.sLbl2)
        Me.Controls.Add(Me.sLbl1)
        Me.Controls.Add(Me.sLbl0)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lStTxt)
        Me.Controls.Add(Me.lStLbl2)
        Me.Controls.Add(Me.lStLbl1)
        Me.Controls.Add(Me.lStLbl0)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.fiTxt)
        Me.Controls.Add(Me.fiLbl2)
        Me.Controls.Add(Me.fiLbl1)
        Me.Controls.Add(Me.fiLbl0)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.EscBtn)
        Me.Name = "StaffeFrm"
        Me.Text = "Dati relativi alle staffe"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents EscBtn As System.Windows.Forms.Button
    Friend WithEvents AlfaTxt As System.Windows.Forms.TextBox
    Friend WithEvents AlfaLbl1 As System.Windows.Forms.Label
    Friend WithEvents AlfaLbl0 As System.Windows.Forms.Label
    Friend WithEvents sTxt As System.Windows.Forms.TextBox
    Friend WithEvents sLbl2 As System.Windows.Forms.Label
    Friend WithEvents sLbl1 As System.Windows.Forms.Label
    Friend WithEvents sLbl0 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lStTxt As System.Windows.Forms.TextBox
    Friend WithEvents lStLbl2 As System.Windows.Forms.Label
    Friend WithEvents lStLbl1 As System.Windows.Forms.Label
    Friend WithEvents lStLbl0 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents fiTxt As System.Windows.Forms.TextBox
    Friend WithEvents fiLbl2 As System.Windows.Forms.Label
    Friend WithEvents fiLbl1 As System.Windows.Forms.Label
    Friend WithEvents fiLbl0 As System.Windows.Forms.Label
    Friend WithEvents AlfaTlt As System.Windows.Forms.ToolTip
End Class
