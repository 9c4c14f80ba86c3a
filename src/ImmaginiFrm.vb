#Region "Option"

Option Explicit On
Option Compare Binary

#End Region

Imports System.Math
Public Class ImmaginiFrm


    Private Sub ImmaginiFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' determina se ci sono armature longitudinali
        Dim ArmLongit As Boolean = False
        ' Only bars with diameter fi above zero count, matching what Paint draws.
        If ArmDaDis.nBarre > 0 Then
            Dim i As Short
            For i = 1 To ArmDaDis.nBarre
                If ArmDaDis.fi(i) > 0 Then
                    ArmLongit = True
                End If
            Next
        End If
        ' A polygon needs more than two vertices to enclose an area; with no outline and no bar
        ' there is nothing to draw.
        If SezDaDisNC.nP <= 2 And SezDaDisC.nP <= 2 And ArmLongit = False Then
            Me.Text = "Sezione non definita"
            PicImmagine.Visible = False
            Exit Sub
        End If
        Me.Text = "Sezione"
        PicImmagine.Visible = True
        ' Size is the outer window size, so the picture is made smaller to stay inside the border
        ' and caption.
        PicImmagine.Width = Size.Width - 20
        PicImmagine.Height = Size.Height - 40
        AggiornaImmagine()
    End Sub


    Private Sub Immagine_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        PicImmagine.Width = Size.Width - 20
        PicImmagine.Height = Size.Height - 40
        ' Skips redrawing when Load has hidden the picture for an undefined section.
        If PicImmagine.Visible Then
            AggiornaImmagine()
        End If

    End Sub

    Private Sub PicImmagine_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PicImmagine.Paint

        ' Extents of a missing outline or bar set stay at 0, which pulls the origin into the
        ' bounding box.
        Dim xM As Double = 0
        Dim xMin As Double = 0
        Dim yM As Double = 0
        Dim yMin As Double = 0
        Dim xMA As Double = 0
        Dim xMinA As Double = 0
        Dim yMA As Double = 0
        Dim yMinA As Double = 0

        Dim mh As Single
        Dim mv As Single

        Dim Xinf, Yinf As Double
        Dim Xsup, Ysup As Double
        Dim OP As Point
        Dim A1, A2 As Point
        Dim Pen As Pen
        Dim PenC As Pen = Pens.Red
        Dim PenCC As Pen = Pens.Green


        'Viene riidefinita la scalaLx e LY in modo che le coordinate estreme
        ' siano rappresentate con distanza dal bordo del contenitore pari al 10% 
        ' della dimensione più grande della immagine

        PixW = PicImmagine.Width
        PixH = PicImmagine.Height

        ' sezione cls
        If SezDaDisNC.nP > 2 Then
            xMin = Min1(1, SezDaDisNC.nP, SezDaDisNC.xP)
            xM = Max1(1, SezDaDisNC.nP, SezDaDisNC.xP)
            yMin = Min1(1, SezDaDisNC.nP, SezDaDisNC.yP)
            yM = Max1(1, SezDaDisNC.nP, SezDaDisNC.yP)
        End If
        ' armature

        If ArmDaDis.nBarre > 0 Then
            xMinA = Min1(1, ArmDaDis.nBarre, ArmDaDis.xB)
            xMA = Max1(1, ArmDaDis.nBarre, ArmDaDis.xB)
            yMinA = Min1(1, ArmDaDis.nBarre, ArmDaDis.yB)
            yMA = Max1(1, ArmDaDis.nBarre, ArmDaDis.yB)
        End If

        ' Drawing negates all coordinates, so the drawn minimum is the negated data maximum.
        Xinf = Min(-xM, -xMA)
        Xsup = Max(-xMin, -xMinA)
        Yinf = Min(-yM, -yMA)
        Ysup = Max(-yMin, -yMinA)

        ' Margin unit mh is 10% of the larger span; e.g. a 300 by 500 extent gives mh = 50, and
        ' 62.5 is added on every side.
        mh = Max(Xsup - Xinf, Ysup - Yinf) * 0.1

        Xinf = (Min(-xM, -xMA) - (1.25 * mh)) ' fattore di margine
        Xsup = (Max(-xMin, -xMinA) + (1.25 * mh))
        Yinf = (Min(-yM, -yMA) - (1.25 * mh))
        Ysup = (Max(-yMin, -yMinA) + (1.25 * mh))

        ' Garantisce sempre uno spazio attorno 
        If Xsup - Xinf > (Ysup - Yinf) * PixW / PixH Then
            mv = ((Xsup - Xinf) * PixH) / PixW - (Ysup - Yinf)
            Ysup = Ysup + (mv / 2)
            Yinf = Yinf - (mv / 2)
        Else
            mv = ((Ysup - Yinf) * PixW) / PixH - (Xsup - Xinf)
            Xsup = Xsup + (mv / 2)
            Xinf = Xinf - (mv / 2)
        End If
        ' calcolo il punto origine in modo che il disegno sia centrato
        ' nell'immagine presente
        Dim X0 As Double = (Xsup + Xinf) / 2
        Dim Y0 As Double = (Ysup + Yinf) / 2

        ScalaLx = AutoScaleL1(Xinf, Xsup, PixW, ScalaPx)
        ScalaLy = AutoScaleL1(Yinf, Ysup, PixH, ScalaPy)


        ' Places the box centre (X0, Y0) at the picture centre; Punto then maps it to (PixW/2,
        ' PixH/2).
        OP.X = -X0 / ScalaLx / ScalaPx + PixW / 2
        OP.Y = +Y0 / ScalaLy / ScalaPy + PixH / 2
        'disegno gli assi

        '-----------------
        Pen = Pens.Black
        '--------------------
        ' disegna assi
        '--------------------
        A1 = Punto(OP, Xsup, 0)
        ' The arrowhead sits at the Xinf end, with barbs mh back along the axis and mh/3 to
        ' either side.
        A2 = Punto(OP, Xinf, 0)
        e.Graphics.DrawLine(Pen, A1, A2)
        A1 = Punto(OP, Xinf + mh, mh / 3)
        e.Graphics.DrawLine(Pen, A1, A2)
        A1 = Punto(OP, Xinf + mh, -mh / 3)
        e.Graphics.DrawLine(Pen, A1, A2)


        ' The Y arrowhead is at Yinf, which Punto puts at the bottom of the picture.
        A1 = Punto(OP, 0, Ysup)
        A2 = Punto(OP, 0, Yinf)
        e.Graphics.DrawLine(Pen, A1, A2)
        A1 = Punto(OP, mh / 3, Yinf + mh)
        e.Graphics.DrawLine(Pen, A1, A2)
        A1 = Punto(OP, -mh / 3, Yinf + mh)
        e.Graphics.DrawLine(Pen, A1, A2)
        e.Graphics.DrawLine(Pen, A1, A2)


        If SezDaDisNC.nP > 2 Then
            DisegnaSezione(SezDaDisNC, OP, e, PenC)
        End If

        ' Drawn after the red outline, so shared edges show green.
        If SezDaDisC.nP > 2 Then
            DisegnaSezione(SezDaDisC, OP, e, PenCC)
        End If

        ' ----------------------
        ' disdgna armature-
        ' ----------------------
        If ArmDaDis.nBarre > 0 Then
            Dim j As Short
            For j = 1 To ArmDaDis.nBarre
                If ArmDaDis.fi(j) > 0 Then
                    ' Bar centres are negated like the outline vertices.
                    DisegnaBarra(-ArmDaDis.xB(j), -ArmDaDis.yB(j), ArmDaDis.fi(j), OP, e, Pen)
                End If
            Next
        End If


    End Sub


    Public Sub AggiornaImmagine()
        PicImmagine.Visible = False
        PicImmagine.Visible = True
    End Sub

    Private Sub DisegnaBarra(ByVal x As Single, ByVal y As Single, ByVal fi As Single, ByVal Op As Point, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal Penna As Pen)
        ' disegna una barra equivalente a una circonferenza di diametro fi
        Dim r As RectangleF

        ' Location is the top-left corner: the larger y, fi/2 above the centre, maps highest on
        ' screen.
        r.Location = Punto(Op, x - (fi / 2), y + (fi / 2))
        ' The diameter is converted per axis; different ScalaLx and ScalaLy give an ellipse.
        r.Width = fi / ScalaLx / ScalaPx
        r.Height = fi / ScalaLy / ScalaPy
        e.Graphics.DrawEllipse(Penna, r)
    End Sub


    Private Sub DisegnaSezione(ByVal Sez As SezioneGen, ByVal Op As Point, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal Penna As Pen)
        ' disegna la forma della selezione data 

        If Sez.nP <= 0 Then
            Exit Sub
        End If

        Dim j As Integer

        ' One extra slot repeats the first vertex to close the outline.
        nPun = Sez.nP + 1
        Dim xx(nPun) As Double
        Dim yy(nPun) As Double
        For j = 1 To nPun - 1
            ' devo invertire i segni delle coordinate x e e in quanto
            ' in acad l'asse y è rivolto verso l'alto ed il verso è opposto
            ' in queta w=form entrambi sono opposto rispetto allo standard 
            ' cartesiano
            xx(j) = -Sez.xP(j)
            yy(j) = -Sez.yP(j)
        Next
        xx(nPun) = xx(1)
        yy(nPun) = yy(1)

        DisegnaUnDiagramma(e, nPun, xx, yy, Op, Penna)

    End Sub

End Class
