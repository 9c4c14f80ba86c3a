<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SezioneGenFrm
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
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EscBtn = New System.Windows.Forms.Button()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.nNodiTxt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CoordinateDgv = New System.Windows.Forms.DataGridView()
        Me.Vertice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CoordX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CoordY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ViewBtn = New System.Windows.Forms.Button()
        CType(Me.CoordinateDgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 13)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "Numero di vertici (almeno 3)"
        '
        'EscBtn
        '
        Me.EscBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EscBtn.Location = New System.Drawing.Point(267, 225)
        Me.EscBtn.Name = "EscBtn"
        Me.EscBtn.Size = New System.Drawing.Size(75, 23)
        Me.EscBtn.TabIndex = 3
        Me.EscBtn.Text = "Annulla"
        Me.EscBtn.UseVisualStyleBackColor = True
        '
        'OkBtn
        '
        Me.OkBtn.Location = New System.Drawing.Point(15, 225)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 2
        Me.OkBtn.Text = "Ok"
        Me.OkBtn.UseVisualStyleBackColor = True
        '
        'nNodiTxt
        '
        Me.nNodiTxt.Location = New System.Drawing.Point(156, 12)
        Me.nNodiTxt.Name = "nNodiTxt"
        Me.nNodiTxt.Size = New System.Drawing.Size(45, 20)
        Me.nNodiTxt.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 13)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "Coordinate dei vertici"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(141, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(202, 26)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "i vertici devono essere numerati " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "percorrendo il contorn" & _
    "o in verso antiorario"
        '
        'CoordinateDgv
        '
        Me.CoordinateDgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CoordinateDgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Vertice, Me.CoordX, Me.CoordY})
        Me.CoordinateDgv.Location = New System.Drawing.Point(15, 110)
        Me.CoordinateDgv.Name = "CoordinateDgv"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CoordinateDgv.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.CoordinateDgv.RowHeadersVisible = False
        Me.CoordinateDgv.Size = New System.Drawing.Size(328, 59)
        Me.CoordinateDgv.TabIndex = 1
        '
        'Vertice
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Vertice.DefaultCellStyle = DataGridViewCellStyle4
        Me.Vertice.HeaderText = "  vertice"
        Me.Vertice.Name = "Vertice"
        Me.Vertice.ReadOnly = True
        Me.Vertice.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Vertice.Width = 60
        '
        'CoordX
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CoordX.DefaultCellStyle = DataGridViewCellStyle5
        Me.CoordX.HeaderText = "         x (cm)"
        Me.CoordX.Name = "CoordX"
        Me.CoordX.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CoordX.Width = 132
        '
        'CoordY
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CoordY.DefaultCellStyle = DataGridViewCellStyle6
        Me.CoordY.HeaderText = "         y (cm)"
        Me.CoordY.Name = "CoordY"
        Me.CoordY.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CoordY.Width = 132
        '
        'ViewBtn
        '
        Me.ViewBtn.Location = New System.Drawing.Point(131, 225)
        Me.ViewBtn.Name = "ViewBtn"
        Me.ViewBtn.Size = New System.Drawing.Size(100, 23)
        Me.ViewBtn.TabIndex = 40
        Me.ViewBtn.Text = "Mostra sezione"
        Me.ViewBtn.UseVisualStyleBackColor = True
        '
        'SezioneGenFrm
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.EscBtn
        Me.ClientSize = New System.Drawing.Size(361, 262)
        Me.Controls.Add(Me.ViewBtn)
        Me.Controls.Add(Me.CoordinateDgv)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.EscBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.nNodiTxt)
        Me.Name = "SezioneGenFrm"
        Me.Text = "Sezione generica"
        CType(Me.CoordinateDgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents EscBtn As System.Windows.Forms.Button
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents nNodiTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CoordinateDgv As System.Windows.Forms.DataGridView
    Friend WithEvents Vertice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CoordX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CoordY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ViewBtn As System.Windows.Forms.Button
End Class
