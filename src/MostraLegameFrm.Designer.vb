<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MostraLegameFrm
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
        Dim ChartArea1 As Windows.Forms.DataVisualization.Charting.ChartArea = New Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As Windows.Forms.DataVisualization.Charting.Legend = New Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As Windows.Forms.DataVisualization.Charting.Series = New Windows.Forms.DataVisualization.Charting.Series()
        Me.DiagrammaChr = New System.Windows.Forms.DataVisualization.Charting.Chart()
        CType(Me.DiagrammaChr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DiagrammaChr
        '
        ChartArea1.AxisX.Title = "epsilon   x 1000"
        ChartArea1.AxisX.TitleAlignment = System.Drawing.StringAlignment.Far
        ChartArea1.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.AxisY.Title = "sigma [MPa]"
        ChartArea1.AxisY.TitleAlignment = System.Drawing.StringAlignment.Far
        ChartArea1.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.Name = "ChartArea1"
        Me.DiagrammaChr.ChartAreas.Add(ChartArea1)
        Legend1.Enabled = False
        Legend1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Legend1.IsTextAutoFit = False
        Legend1.Name = "Legend1"
        Me.DiagrammaChr.Legends.Add(Legend1)
        Me.DiagrammaChr.Location = New System.Drawing.Point(0, 0)
        Me.DiagrammaChr.Name = "DiagrammaChr"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.DiagrammaChr.Series.Add(Series1)
        Me.DiagrammaChr.Size = New System.Drawing.Size(317, 206)
        Me.DiagrammaChr.TabIndex = 3
        Me.DiagrammaChr.Text = "Chart1"
        '
        'MostraLegameFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 332)
        Me.Controls.Add(Me.DiagrammaChr)
        Me.Name = "MostraLegameFrm"
        Me.Text = "Legame costitutivo"
        CType(Me.DiagrammaChr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DiagrammaChr As System.Windows.Forms.DataVisualization.Charting.Chart

End Class
