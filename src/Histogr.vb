''' <summary>
''' Draws the five per-channel histograms held by Hemisfer in a picture box, plus a cyan
''' brightness-enhancement curve when that threshold method is active and a vertical line at the
''' current threshold. Radio buttons switch between a linear or gamma X axis and a linear or
''' logarithmic Y axis. Every redraw goes through RafraichHisto, whose Refresh repaints the box and
''' so runs Tracer, which first asks Hemisfer to recompute the frequencies. Moving the mouse shows
''' the level under the pointer, and releasing a click offers to make that level the threshold,
''' writing it back to Hemisfer. The form position is kept in Hemisfer.poshisto between openings.
''' </summary>
Public Class Histogr

    'Params pendant pendant le chargement
    Private Sub Initialiser() Handles Me.Load

        'Position de la feuille
        If Hemisfer.poshisto.X > 0 Then Me.Left = Hemisfer.poshisto.X
        If Hemisfer.poshisto.Y > 0 Then Me.Top = Hemisfer.poshisto.Y
        'Titre de la feuille
        Me.Text = Hemisfer.MajIn(Hemisfer.ch(44))
        'Textes du cadre
        GrpEchX.Text = "X (" + Hemisfer.ch(46) + ")"
        GrpEchY.Text = "Y (" + Hemisfer.ch(45) + ")"
        SelXLin.Text = Hemisfer.ch(86)
        ' Format "0.0#" shows one or two decimals, e.g. a gamma of 2 reads "γ = 2.0" and 0.45
        ' reads "γ = 0.45".
        SelXGamma.Text = "γ = " + Format(Hemisfer.gam, "0.0#")
        SelYLin.Text = Hemisfer.ch(86)
        SelYLog.Text = Hemisfer.ch(64)
        'Affichage de l'histogramme
        RafraichHisto()

    End Sub

    'Dessiner l'histogramme
    Private Sub Tracer(ByVal origine As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles BteHisto.Paint
        Dim Couleurs As Pen()
        Dim crd As Short
        Dim pt1, pt2 As Point
        Dim dimens As Size
        Dim fx As Short
        Dim fy As Integer
        Dim dim0 As Integer = 0
        ' Frequences runs before every paint so the drawing follows current data; a negative
        ' histocalc afterwards stops drawing and leaves the box empty.
        Hemisfer.Frequences()
        If Hemisfer.histocalc < 0 Then Exit Sub
        dimens = BteHisto.ClientSize
        ' Removing one pixel keeps a zero value, mapped to y = Height, on the last visible row.
        dimens.Height -= 1
        'Seuil et courbe de réhaussement des couleurs
        ' A picture with no brightness change leaves gradmax at 0: there is no curve to scale.
        If Hemisfer.seuilcalc And Hemisfer.methseuil = 0 And Hemisfer.gradmax > 0 Then
            If SelYLin.Checked Then
                ' Zero maps to the bottom and gradmax to the top; with a height of 200, half of
                ' gradmax gives fy = 100.
                fy = dimens.Height * (1 - Hemisfer.gradnh(1) / Hemisfer.gradmax)
            Else
                fy = dimens.Height * (1 - Math.Log(0.1 + Hemisfer.gradnh(1)) / Math.Log(Hemisfer.gradmax))
            End If
            pt1 = New Point(0, fy)
            ' The curve starts at entry 1 on the left edge and then joins entries 2 to 255 segment
            ' by segment.
            For crd = 2 To 255
                If SelXLin.Checked Then
                    fx = dimens.Width * (crd / 255.5)
                Else
                    ' With width 512 and gam 0.5, level 128 lands at 512 * (128/255.5)^0.5 ≈ 362
                    ' instead of about 256 on the linear axis.
                    fx = dimens.Width * (crd / 255.5) ^ Hemisfer.gam
                End If
                If SelYLin.Checked Then
                    fy = dimens.Height * (1 - Hemisfer.gradnh(crd) / Hemisfer.gradmax)
                Else
                    fy = dimens.Height * (1 - Math.Log(0.1 + Hemisfer.gradnh(crd)) / Math.Log(Hemisfer.gradmax))
                End If
                pt2 = New Point(fx, fy)
                e.Graphics.DrawLine(Pens.Cyan, pt1, pt2)
                pt1 = pt2
            Next crd
        End If
        'Histogrammes individuels
        Couleurs = {Pens.Yellow, Pens.Red, Pens.Green, Pens.Blue, Pens.White}
        For coul As Byte = 0 To 4
            For crd = 1 To 255
                ' The scale is the largest count of levels 1 to 255 over all five channels; level
                ' 0 is not part of it.
                If Hemisfer.histo(coul, crd, 0) > dim0 Then dim0 = Hemisfer.histo(coul, crd, 0)
            Next crd
        Next coul
        ' Adding 1 % keeps the highest peak just under the top edge; the Integer result is
        ' rounded, e.g. 100 becomes 101.
        dim0 *= 1.01
        ' An empty histogram still gets a scale (the logarithmic one needs more than 1).
        If dim0 < 2 Then dim0 = 2
        For coul As Byte = 0 To 4
            If SelYLin.Checked Then
                fy = dimens.Height * (1 - Hemisfer.histo(coul, 0, 0) / dim0)
            Else
                fy = dimens.Height * (1 - Math.Log(0.01 + Hemisfer.histo(coul, 0, 0)) / Math.Log(dim0))
            End If
            pt1 = New Point(0, fy)
            For crd = 1 To 255
                If SelXLin.Checked Then
                    fx = dimens.Width * (crd / 255.5)
                Else
                    fx = dimens.Width * (crd / 255.5) ^ Hemisfer.gam
                End If
                If SelYLin.Checked Then
                    fy = dimens.Height * (1 - Hemisfer.histo(coul, crd, 0) / dim0)
                Else
                    fy = dimens.Height * (1 - Math.Log(0.01 + Hemisfer.histo(coul, crd, 0)) / Math.Log(dim0))
                End If
                pt2 = New Point(fx, fy)
                e.Graphics.DrawLine(Couleurs(coul), pt1, pt2)
                pt1 = pt2
            Next crd
        Next coul
        'Seuil rehaussement couleurs
        If SelXLin.Checked Then
            ' The threshold uses the same X mapping as the histograms, so the line sits over its
            ' level.
            fx = dimens.Width * (Hemisfer.seuil(0) / 255.5)
        Else
            fx = dimens.Width * (Hemisfer.seuil(0) / 255.5) ^ Hemisfer.gam
        End If
        pt1 = New Point(fx, dimens.Height)
        pt2 = New Point(fx, 0)
        e.Graphics.DrawLine(Couleurs(0), pt1, pt2)

    End Sub

    'Redessine tout
    Friend Sub RafraichHisto() Handles Me.Paint, SelXLin.CheckedChanged, SelXGamma.CheckedChanged, SelYLin.CheckedChanged, SelYLog.CheckedChanged
        ' Refresh repaints the picture box at once, raising its Paint event and so running Tracer.
        BteHisto.Refresh()
    End Sub

    'Coordonnees du point designe par la souris dans l'histogramme
    Private Sub InfoBulle(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BteHisto.MouseMove
        Dim Valeur As Integer

        If SelXLin.Checked Then
            ' Inverse of the X mapping: with width 512 and gam 0.5, a pointer at x = 362 gives
            ' 255.5 * (362/512)^2 ≈ 128.
            Valeur = 255.5 * e.X / BteHisto.ClientSize.Width
        Else
            Valeur = 255.5 * (e.X / BteHisto.ClientSize.Width) ^ (1 / Hemisfer.gam)
        End If
        TipHisto.SetToolTip(BteHisto, Format(Valeur, "0"))

    End Sub

    'Cliquer pour definir un seuil
    Private Sub MetSeuil(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BteHisto.MouseUp
        Dim rp As DialogResult
        Dim msg As String

        Dim Valeur As Integer
        msg = Hemisfer.MajIn(Hemisfer.ch(71))
        If SelXLin.Checked Then
            Valeur = 255.5 * e.X / BteHisto.ClientSize.Width
        Else
            Valeur = 255.5 * (e.X / BteHisto.ClientSize.Width) ^ (1 / Hemisfer.gam)
        End If
        ' Clamping keeps the threshold within 1 to 255 even when the release happens beyond the
        ' box edges.
        If Valeur < 1 Then Valeur = 1
        If Valeur > 255 Then Valeur = 255
        rp = MessageBox.Show(msg + " = " + Format(Valeur, "0") + " ?", msg, MessageBoxButtons.YesNo)
        If rp = DialogResult.Yes Then
            ' On confirmation the threshold is stored, modeseuil is set to 0 and the main form
            ' shows its numeric control instead of the text box before refreshing its numbers and
            ' this drawing.
            Hemisfer.seuil(0) = Valeur
            Hemisfer.modeseuil = 0
            Hemisfer.NumSeuil.Visible = True
            Hemisfer.TxtSeuil.Visible = False
            Hemisfer.AfficheNombres()
            'Redessiner
            RafraichHisto()
        End If

    End Sub

    'Actions avant de quitter
    Private Sub Quitter() Handles Me.FormClosing
        'On memorise la position de la feuille
        Hemisfer.poshisto.X = Me.Left
        Hemisfer.poshisto.Y = Me.Top
    End Sub

End Class
