' Converts data coordinates into picture pixels and draws a simple line diagram. AutoScaleL1 picks
' a rounded scale so that a range fills about 80% of the available pixels. Punto then uses the
' module-level scales ScalaLx/ScalaLy and ScalaPx/ScalaPy, which must be set first, to map a point
' relative to an origin. DisegnaUnDiagramma uses the Min/Max scans to draw the axes, then joins
' the consecutive 1-based points.
#Region "Option"

Option Explicit On
Option Compare Binary

#End Region

Module Grafica

    Public Function AutoScaleL(ByVal Xmin, ByVal Xmax, ByVal Ymin, ByVal Ymax) ' Sceglie la scala per un intervallo

        'Sceglie la scala in modo che l'intervallo occupi circa l'80% dell'area disponibile
        ' minima scala 1

        Dim ScalaX As Single
        Dim ScalaY As Single


        ' Each axis is scaled on its own, and the larger factor is returned so that both ranges
        ' fit at one common scale.
        ScalaX = AutoScaleL1(Xmin, Xmax, PixW, ScalaPx)
        ScalaY = AutoScaleL1(Ymin, Ymax, PixH, ScalaPy)
        AutoScaleL = CSng(Math.Max(ScalaX, ScalaY))
    End Function
    Public Function AutoScaleL1(ByVal Xmin, ByVal Xmax, ByVal PixW, ByVal ScalaPx) ' Sceglie la scala per un intervallo

        'Sceglie la scala in modo che l'intervallo occupi circa l'80% dell'area disponibile
        ' minima scala 1

        Dim Aux As Double
        Dim Esp As Double
        ' Aux is the number of data units per pixel needed for the range to span 80% of PixW
        ' pixels.
        Aux = (Xmax - Xmin) / (0.8 * PixW * ScalaPx)
        Esp = Int(Math.Log10(Aux)) + 1
        ' Rounds Aux to Esp decimal places: 2.37 gives Esp 1 and Int(24.2)/10 = 2.4. Any Aux below
        ' 1 ends as 0 or 1, and 0 is replaced by 1 below.
        AutoScaleL1 = Int(Aux * (10 ^ Esp) + 0.5) / (10 ^ Esp)
        If AutoScaleL1 = 0 Then
            AutoScaleL1 = 1
        End If


    End Function

    Public Sub DisegnaUnDiagramma(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal nPun As Integer, ByVal xPun() As Double, ByVal yPun() As Double, ByVal Op As Point, ByVal Penna As Pen)

        Dim j As Integer
        Dim A1, A2 As Point
        Dim PennaAss As Pen = Pens.Black

        ' The axes run through the origin, but only across the data's extent, using indices 1 to
        ' nPun.
        A1 = Punto(Op, Min1D(1, nPun, xPun), 0)
        A2 = Punto(Op, Max1D(1, nPun, xPun), 0)
        e.Graphics.DrawLine(PennaAss, A1, A2)
        A1 = Punto(Op, 0, Min1D(1, nPun, yPun))
        A2 = Punto(Op, 0, Max1D(1, nPun, yPun))
        e.Graphics.DrawLine(PennaAss, A1, A2)

        ' Segment j joins point j to point j+1, so an nPun below 2 draws no curve.
        For j = 1 To nPun - 1
            A1 = Punto(Op, xPun(j), yPun(j))
            A2 = Punto(Op, xPun(j + 1), yPun(j + 1))
            e.Graphics.DrawLine(Penna, A1, A2)

        Next

    End Sub

    Public Function Max1(ByVal Ini As Integer, ByVal Fin As Integer, ByVal V() As Single) As Double
        Dim i As Integer
        ' Scans V(Ini) through V(Fin) inclusive; if Fin is below Ini, the loop is skipped and
        ' V(Ini) is returned.
        Max1 = V(Ini)
        For i = Ini + 1 To Fin
            If V(i) > Max1 Then
                Max1 = V(i)
            End If
        Next
    End Function
    Public Function Max1D(ByVal Ini As Integer, ByVal Fin As Integer, ByVal V() As Double) As Double
        Dim i As Integer
        Max1D = V(Ini)
        For i = Ini + 1 To Fin
            If V(i) > Max1D Then
                Max1D = V(i)
            End If
        Next
    End Function
    Public Function Min1(ByVal Ini As Integer, ByVal Fin As Integer, ByVal V() As Single) As Double
        Dim i As Integer
        Min1 = V(Ini)
        For i = Ini + 1 To Fin
            If V(i) < Min1 Then
                Min1 = V(i)
            End If
        Next
    End Function
    Public Function Min1D(ByVal Ini As Integer, ByVal Fin As Integer, ByVal V() As Double) As Double
        Dim i As Integer
        Min1D = V(Ini)
        For i = Ini + 1 To Fin
            If V(i) < Min1D Then
                Min1D = V(i)
            End If
        Next
    End Function

    Public Function Punto(ByVal Op As Point, ByVal X As Double, ByVal Y As Double) As Point
        '-----------------------------------------------------------
        ' INVERSIONE ASSE Y E VERSO OPPOSTO !!!!! 
        '-----------------------------------------------------------
        Punto.X = Op.X + (X / ScalaLx) / ScalaPx
        ' Subtracting makes larger Y values go upward on screen: with Op.Y 200, Y 40, ScalaLy 2
        ' and ScalaPy 1, the pixel row is 180.
        Punto.Y = Op.Y - (Y / ScalaLy) / ScalaPy

    End Function


End Module
