' Stand-in for the chart control (System.Windows.Forms.DataVisualization.Charting), because the
' one shipped with Mono throws NotImplementedException in ChartAreas.Add and Series.Add. It keeps
' only the members RC_NL uses. This file holds the data classes; Chart.vb holds the control.

Imports System.Collections.ObjectModel
Imports System.Drawing

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line
        FastLine
    End Enum

    Public Class LabelStyle
        ' Format string for Double.ToString; empty means the default format.
        Public Property Format As String = ""
    End Class

    Public Class Axis
        Public Property Title As String = ""
        Public Property TitleAlignment As StringAlignment = StringAlignment.Center
        Public Property TitleFont As Font = New Font("Microsoft Sans Serif", 8.0F)
        ' NaN or Maximum <= Minimum: the range comes from the points.
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        ' Not positive: no ticks and no labels.
        Public Property Interval As Double = 0
        Public ReadOnly Property LabelStyle As New LabelStyle()
    End Class

    Public Class ChartArea
        Public Property Name As String = ""
        Public ReadOnly Property AxisX As New Axis()
        Public ReadOnly Property AxisY As New Axis()
    End Class

    Public Class ChartAreaCollection
        Inherits Collection(Of ChartArea)
    End Class

    Public Class Legend
        Public Property Enabled As Boolean = True
        Public Property Font As Font
        Public Property IsTextAutoFit As Boolean = True
        Public Property Name As String = ""
    End Class

    Public Class LegendCollection
        Inherits Collection(Of Legend)
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Public Function AddXY(xValue As Double, yValue As Double) As Integer
            Add(New DataPoint With {.XValue = xValue, .YValues = {yValue}})
            Return Count - 1
        End Function
    End Class

    Public Class Series
        Public Property Name As String = ""
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public ReadOnly Property Points As New DataPointCollection()

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)

        Public Overloads Function Add(name As String) As Series
            Dim s As New Series(name)
            Add(s)
            Return s
        End Function

        Default Public Overloads ReadOnly Property Item(name As String) As Series
            Get
                For Each s As Series In Me
                    If s.Name = name Then Return s
                Next
                Throw New ArgumentException("No series named '" & name & "'.", NameOf(name))
            End Get
        End Property
    End Class

End Namespace
