<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ArmatureGenFrm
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
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Me.CoordinateDgv = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EscBtn = New System.Windows.Forms.Button()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.nBarreTxt = New System.Windows.Forms.TextBox()
        Me.ViewBtn = New System.Windows.Forms.Button()
        Me.nBarra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CoordX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CoordY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Diametro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.CoordinateDgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CoordinateDgv
        '
        Me.CoordinateDgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CoordinateDgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.nBarra, Me.CoordX, Me.CoordY, Me.Diametro})
        Me.CoordinateDgv.Location = New System.Drawing.Point(18, 110)
        Me.CoordinateDgv.Name = "CoordinateDgv"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CoordinateDgv.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.CoordinateDgv.RowHeadersVisible = False
        Me.CoordinateDgv.Size = New System.Drawing.Size(328, 59)
        Me.CoordinateDgv.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(217, 13)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Coordinate e diametro della barra di armatura"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 13)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Numero di barre di armatura"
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
        Me.OkBtn.Location = New System.Drawing.Point(18, 225)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 2
        Me.OkBtn.Text = "Ok"
        Me.OkBtn.UseVisualStyleBackColor = True
        '
        'nBarreTxt
        '
        Me.nBarreTxt.Location = New System.Drawing.Point(159, 12)
        Me.nBarreTxt.Name = "nBarreTxt"
        Me.nBarreTxt.Size = New System.Drawing.Size(45, 20)
        Me.nBarreTxt.TabIndex = 0
        '
        'ViewBtn
        '
        Me.ViewBtn.Location = New System.Drawing.Point(131, 225)
        Me.ViewBtn.Name = "ViewBtn"
        Me.ViewBtn.Size = New System.Drawing.Size(100, 23)
        Me.ViewBtn.TabIndex = 45
        Me.ViewBtn.Text = "Mostra sezione"
        Me.ViewBtn.UseVisualStyleBackColor = True
        '
        'nBarra
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.nBarra.DefaultCellStyle = DataGridViewCellStyle2
        Me.nBarra.HeaderText = "barra"
        Me.nBarra.Name = "nBarra"
        Me.nBarra.ReadOnly = True
        Me.nBarra.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.nBarra.Width = 60
        '
        'CoordX
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CoordX.DefaultCellStyle = DataGridViewCellStyle4
        Me.CoordX.HeaderText = "    x (cm)"
        Me.CoordX.Name = "CoordX"
        Me.CoordX.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CoordX.Width = 82
        '
        'CoordY
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CoordY.DefaultCellStyle = DataGridViewCellStyle5
        Me.CoordY.HeaderText = "    y (cm)"
        Me.CoordY.Name = "CoordY"
        Me.CoordY.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CoordY.Width = 82
        '
        'Diametro
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Diametro.DefaultCellStyle = DataGridViewCellStyle6
        Me.Diametro.HeaderText = " diametro (mm)"
        Me.Diametro.Name = "Diametro"
        '
        'ArmatureGenFrm
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.EscBtn
        Me.ClientSize = New System.Drawing.Size(361, 262)
        Me.Controls.Add(Me.ViewBtn)
        Me.Controls.Add(Me.CoordinateDgv)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.EscBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.nBarreTxt)
        Me.Name = "ArmatureGenFrm"
        Me.Text = "Armature per sezione generica"
        CType(Me.CoordinateDgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CoordinateDgv As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents EscBtn As System.Windows.Forms.Button
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents nBarreTxt As System.Windows.Forms.TextBox
    Friend WithEvents ViewBtn As System.Windows.Forms.Button
    Friend WithEvents nBarra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CoordX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CoordY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Diametro As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
