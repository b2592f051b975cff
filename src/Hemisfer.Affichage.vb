Imports System.Math
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class Hemisfer
    Inherits System.Windows.Forms.Form

    '------------------------------------------------

    '--- Routines générales ---

    ' choix du nom du fichier de paramètres
    Private Function NomFichierParam(ByVal fichier As String) As String
        DlgSauver.Filter = MajIn(ch(323)) + " (" + ch(324) + ")|" + ch(324)
        DlgSauver.FileName = fichier
        If DlgSauver.ShowDialog = Windows.Forms.DialogResult.OK Then
            Return DlgSauver.FileName()
        Else
            ' An empty string means the dialog was cancelled.
            Return ""
        End If
    End Function

    ' affichage des nombres
    Friend Sub AfficheNombres()
        AfficheNombres(ch(301))
    End Sub

    Friend Sub AfficheNombres(ByVal txt As String)

        ' Signs are written apart from magnitudes. Only the first term gets a leading "- ", and
        ' the later ones are joined by " + " or " - ".
        TxtCouleurs.Text = IIf(prouge >= 0, "", "- ")
        TxtCouleurs.Text += CStr(Abs(prouge)) + " " + ch(59)
        TxtCouleurs.Text &= IIf(pvert >= 0, " + ", " - ")
        TxtCouleurs.Text += CStr(Abs(pvert)) + " " + ch(60)
        TxtCouleurs.Text &= IIf(pbleu >= 0, " + ", " - ")
        TxtCouleurs.Text += CStr(Abs(pbleu)) + " " + ch(61)

        If Not IsNothing(obj) Then
            ' The name "linear" is replaced by the localised text of ch(86).
            If obj.nom = "linear" Then
                TxtObjectif.Text = ch(86)
            Else
                TxtObjectif.Text = obj.nom
            End If
        End If

        NumLargAn.Value = da
        NumAnneaux.Value = na
        If sfarbre = True Then
            NumSecteurs.Enabled = False
            ' With one sector count tied to the rings, 3 rings give 6 * 3 - 3 = 15 sectors.
            NumSecteurs.Value = 6 * na - 3
        Else
            NumSecteurs.Enabled = True
            NumSecteurs.Value = nz
        End If

        ' With several results, only the extensions of the associated files are shown.
        If resmult Then
            TxtFichIsf.Text = "*." + extisf
            TxtFichLum.Text = "*." + extlum
        Else
            TxtFichIsf.Text = Path.GetFileName(fichisf)
            TxtFichLum.Text = Path.GetFileName(fichlum)
        End If

        AfficheEtat(txt)
        ' Before any image is loaded, the manual threshold spinner shows the stored parameter.
        If nbimages < 1 And modeseuil = 0 Then NumSeuil.Value = seuilpar

        If nbimages >= 1 Then

            If taille.Width * taille.Height > 0 Then TxtTaille.Text = Format(taille.Width, "0") + " x " + Format(taille.Height, "0") + " x " + Format(bpporig, "0") _
            Else TxtTaille.Text = ""

            If numimage > 0 Then TxtNumero.Text = Format(numimage, "0") + " / " + Format(nbimages, "0")
            TxtSite.Text = station.nom
            DatHeure.Value = datephoto
            DatDate.Value = datephoto

            If modeseuil = 0 Then
                ' A zero manual threshold is below the box's minimum and is not shown; the
                ' geometry fields and the zoom menu below are still updated.
                If seuil(0) > 0 Then NumSeuil.Value = seuil(0)
            ElseIf modeseuil = 1 Then
                TxtSeuil.Text = seuilpar
            Else
                TxtSeuil.Text = IIf(seuilcalc, Format(seuil(0), "0") + " ", "") & _
                                IIf(methseuil = 0, "(N&H)", "(R&C)")
            End If

            NumX.Value = centre.X
            NumY.Value = centre.Y
            NumRayon.Value = rc
            NumNord.Value = magn
            NumDecli.Value = declin
            NumPente.Value = pente
            NumExpos.Value = expos
            MnuGardeZoom.Text = MajIn(ch(29)) & IIf(garderzoom = True, " ✓", "")
        End If

    End Sub

    ' affichage du message d'état
    Private Sub AfficheEtat(ByVal txt As String)
        AfficheEtat(txt, 0.0, Color.Gray)
    End Sub
    Private Sub AfficheEtat(ByVal txt As String, ByVal prop As Single, ByVal coul As Color)
        TxtEtat.Text = txt
        ' While a progress fraction is shown, the text box is hidden and the text is drawn over
        ' the bar instead.
        TxtEtat.Visible = (prop = 0)
        ProEtat.ForeColor = coul
        ' prop is a fraction from 0 to 1. With Minimum 0 and Maximum 100, 0.25 gives 25. A value
        ' outside that range is refused by the ProgressBar.
        ProEtat.Value = ProEtat.Minimum + prop * (ProEtat.Maximum - ProEtat.Minimum)
        If Len(txt) > 0 Then
            Dim g As Graphics = ProEtat.CreateGraphics
            Dim sz As SizeF = g.MeasureString(txt, ProEtat.Font, ProEtat.Width)
            ' Centres the measured text in the bar, with a one-pixel lift upward.
            Dim x As Single = Int((ProEtat.Width - sz.Width) / 2)
            Dim y As Single = Int((ProEtat.Height - sz.Height) / 2) - 1
            ' The bar is repainted before drawing so that the repaint does not erase the text. Any
            ' later repaint still removes it.
            ProEtat.Refresh()
            g.DrawString(txt, ProEtat.Font, Brushes.Black, x, y)
            g.Dispose()
        End If
    End Sub

    ' calcul de la taille du cadre en fonction de la place disponible
    ' (modim : comme pour AfficheImage)
    Private Sub TailleCadre(ByRef modim As Byte)

        Dim prop As Single ' proportion

        DefY.Visible = False : DefX.Visible = False
        ' Mode 2 also brings both scroll positions back to the origin.
        If modim = 2 Then DefY.Value = 0 : DefX.Value = 0

        place.Width = ClientSize.Width - Cadre.Left - 5
        place.Height = ClientSize.Height - Cadre.Top - 5
        If place.Width < 1 Then place.Width = 1
        If place.Height < 1 Then place.Height = 1

        ' The place is computed before this exit so that TestDefil still finds it up to date when
        ' no image size is known.
        If taille.Width < 1 Or taille.Height < 1 Then Exit Sub

        prop = place.Width / taille.Width
        If place.Height / taille.Height < prop Then prop = place.Height / taille.Height

        ' prop is the smaller of the width and height ratios. For example, a place of 800 x 600
        ' and an image of 300 x 200 give 2.67 and 3, so prop is 2.67 and zoom becomes 2.
        If prop >= 1 Then
            If zoom <> Int(prop) Then
                zoom = Int(prop)
                Cadre.ClientSize = New Size(taille.Width * zoom, taille.Height * zoom)
                TxtZoom.Text = Format(zoom, "0") + " X"
            End If
        Else
            ' Int rounds toward minus infinity, so prop 0.4 gives -1/0.4 = -2.5 and zoom -3, a 1/3
            ' reduction that fits. A reduction stronger than needed is always relaxed to the
            ' fitting one. A weaker one is only replaced when modim is 2, otherwise the scrollbars
            ' take over.
            If (zoom < Int(-1 / prop)) Or ((zoom > Int(-1 / prop)) And (modim = 2)) Then
                zoom = Int(-1 / prop)
                ' zoom is negative here, so the division by -zoom gives positive sizes.
                Cadre.ClientSize = New Size((-taille.Width) / zoom, (-taille.Height) / zoom)
                TxtZoom.Text = " 1 / " + Format(-zoom, "0")
            End If
        End If
    End Sub

    Private Sub TailleFenetre() Handles Me.Resize
        ' TailleCadre sets the zoom before AdapTaille takes its scale and lays out the scrollbars,
        ' and the image is redrawn last.
        If nbimages > 0 Then TailleCadre(1) : AdapTaille() : AfficheImage(modeaff)
    End Sub

    ' calcule la palette en noir et blanc
    Private Sub PaletteNB()
        Dim nbcoul As Int16 = palgris.Entries.Length
        ' The black and white palette is taken from the grey palette, so the grey one is rebuilt
        ' first when it is stale.
        If Not palcalc Then PaletteGris()
        ' Only the entries present in both palettes are filled.
        If palnb.Entries.Length < nbcoul Then nbcoul = palnb.Entries.Length
        Dim l As Byte
        For i = 0 To nbcoul - 1
            ' A grey level equal to the threshold counts as white. With a threshold of 128, level
            ' 127 becomes black and 128 becomes white.
            If palgris.Entries(i).R < seuil(0) Then l = 0 Else l = 255
            palnb.Entries(i) = color.FromArgb(255, l, l, l)
        Next
        palnbcalc = True
    End Sub

    ' calcul de la palette de niveau de gris
    Private Sub PaletteGris()
        Dim nbcoul As Int16 = pal.Entries.Length
        If palgris.Entries.Length < nbcoul Then nbcoul = palgris.Entries.Length
        For i = 0 To nbcoul - 1
            ' Weights are in percent and may be negative. For example, weights 30, 59, 11 on (200,
            ' 100, 50) give 124.5, stored as an Integer and then kept within 0 to 255.
            Dim l As Integer = (prouge * pal.Entries(i).R + pvert * pal.Entries(i).G + pbleu * pal.Entries(i).B) / 100
            If l < 0 Then l = 0
            If l > 255 Then l = 255
            palgris.Entries(i) = color.FromArgb(255, l, l, l)
        Next
        palcalc = True
    End Sub

    ' calcule du tableau de luminosités
    Private Sub Luminosites()
        For i As Int16 = 0 To 255
            ' The scale runs from 0 to 1020. With gam 2, level 51 gives 1020 * 0.04 = 40.8, stored
            ' as 41. lumin must hold at least 256 entries.
            lumin(i) = 1020 * (i / 255) ^ gam
        Next
        lumincalc = True
    End Sub

    '------------------------------------------------

    '--- Routines de changement d'échelle ---

    ' adaptation de la taille au nouveau zoom
    Private Sub AdapTaille()
        If taille.Width < 1 Or taille.Height < 1 Then Exit Sub

        ' zoom -4 gives zoomreel 0.25 and zoom 3 gives 3. TailleCadre only sets zoom to 1 or more,
        ' or to -2 or less.
        If zoom < 0 Then zoomreel = -1 / zoom Else zoomreel = zoom

        ' calcul de la place disponible
        place.Width = ClientSize.Width - Cadre.Left - 5
        place.Height = ClientSize.Height - Cadre.Top - 5
        If place.Width < 1 Then place.Width = 1
        If place.Height < 1 Then place.Height = 1

        ' adaptation de la fenêtre de visualisation à la place disponible et au nouveau zoom
        TestDefil()

        ' affichage du zoom
        If zoom > 0 Then _
            TxtZoom.Text = Format(zoom, "0") + " X" _
        Else _
            TxtZoom.Text = "1 / " + Format(-zoom, "0")

    End Sub

    ' teste s'il faut des scrollbars et adapte chacun en conséquence
    Private Sub TestDefil()

        ' ajustement des scrollbars
        Dim tailcad As Size = New Size(place.Width - DefY.Width, place.Height - DefX.Height)
        If tailcad.Width < 1 Then tailcad.Width = 1
        If tailcad.Height < 1 Then tailcad.Height = 1

        Dim tailcont As Size = New Size(taille.Width * zoomreel, taille.Height * zoomreel)

        ' A scrollbar in one direction takes DefX.Height or DefY.Width from the other direction,
        ' so both bars are needed as soon as one side overflows the full place and the other
        ' overflows the reduced frame.
        If ((tailcont.Width > place.Width) And (tailcont.Height > tailcad.Height)) Or _
           ((tailcont.Width > tailcad.Width) And (tailcont.Height > place.Height)) Then
            '---- image plus grande que le cadre dans les deux dimensions ----
            Cadre.ClientSize = New Size(tailcad.Width, tailcad.Height)
            ' les deux scroll-bars sont nécessaires
            DefX.Minimum = 0
            DefY.Minimum = 0
            DefX.LargeChange = (tailcont.Width - tailcad.Width) / 8
            If DefX.LargeChange < 8 Then DefX.LargeChange = 8
            DefY.LargeChange = (tailcont.Height - tailcad.Height) / 8
            If DefY.LargeChange < 8 Then DefY.LargeChange = 8
            DefX.SmallChange = (tailcont.Width - tailcad.Width) / 24
            If DefX.SmallChange < 1 Then DefX.SmallChange = 1
            DefY.SmallChange = (tailcont.Height - tailcad.Height) / 24
            If DefY.SmallChange < 1 Then DefY.SmallChange = 1
            ' A scrollbar's Value can only reach Maximum - LargeChange + 1, so LargeChange - 1 is
            ' added for the last position to show the far edge of the image.
            DefX.Maximum = tailcont.Width - tailcad.Width + DefX.LargeChange - 1
            DefY.Maximum = tailcont.Height - tailcad.Height + DefY.LargeChange - 1
            'ajustement de la taille et des parametres des scrollbars
            DefX.Top = Cadre.Top + Cadre.Height + 1
            DefY.Left = Cadre.Left + Cadre.Width + 1
            DefX.Width = Cadre.Width
            DefY.Height = Cadre.Height
            DefX.Visible = True
            DefY.Visible = True
        ElseIf tailcont.Width > place.Width Then
            '---- image plus grande que le cadre horizontalement ----
            Cadre.ClientSize = New Size(place.Width, tailcont.Height)
            ' une seule scroll-bar horizontale
            DefX.Minimum = 0
            DefX.Maximum = tailcont.Width - tailcad.Width
            DefX.LargeChange = DefX.Maximum / 8
            If DefX.LargeChange < 8 Then DefX.LargeChange = 8
            DefX.SmallChange = DefX.Maximum / 24
            If DefX.SmallChange < 1 Then DefX.SmallChange = 1
            'ajustement de la position et du parametre de la scrollbar
            DefX.Top = Cadre.Top + Cadre.Height + 1
            DefX.Width = Cadre.Width
            DefX.Visible = True
            DefY.Value = 0 : DefY.Visible = False
        ElseIf tailcont.Height > place.Height Then
            '---- image plus grande que le cadre verticalement ----
            Cadre.ClientSize = New Size(tailcont.Width, place.Height)
            ' une seule scroll-bar verticale
            DefY.Minimum = 0
            DefY.Maximum = tailcont.Height - tailcad.Height
            DefY.LargeChange = DefY.Maximum / 8
            If DefY.LargeChange < 8 Then DefY.LargeChange = 8
            DefY.SmallChange = DefY.Maximum / 24
            If DefY.SmallChange < 1 Then DefY.SmallChange = 1
            'ajustement de la position et du parametre de la scrollbar
            DefY.Left = Cadre.Left + Cadre.Width + 1
            DefY.Height = Cadre.Height
            DefY.Visible = True
            DefX.Value = 0 : DefX.Visible = False
        Else
            '---- image plus petite que le cadre dans les deux dimensions ----
            Cadre.ClientSize = New Size(tailcont.Width, tailcont.Height)
            'invisibilité et raz des scrollbars
            DefX.Visible = False : DefX.Value = 0
            DefY.Visible = False : DefY.Value = 0
        End If

        ' affichage du zoom
        If zoom > 0 Then _
            TxtZoom.Text = Format(zoom, "0") + " X" _
        Else _
            TxtZoom.Text = "1 / " + Format(-zoom, "0")

    End Sub

    '------------------------------------------------

    '--- Routines de calculs mathématiques ---

    ' Passage entre repères tournés de pi/2

    Private Function Identite(ByVal pt As Point) As Point
        Identite.X = pt.X
        Identite.Y = pt.Y
    End Function

    '------------------------------------------------

    '--- Routines de changement d'échelle ---

    ' Homothétie

    Private Function Homothetie(ByVal pt As Point) As Point
        ' The point is scaled first, then shifted by the scroll position. For example, (100, 50)
        ' at zoomreel 0.5 with DefX at 10 gives (40, 25).
        Homothetie.X = pt.X * zoomreel - DefX.Value
        Homothetie.Y = pt.Y * zoomreel - DefY.Value
    End Function

    ' Passage entre repères cartésien et polaire

    Private Function PolEnCart(ByVal azimut As Single, ByVal zenith As Single) As Point
        Dim rayon As Single = rc * obj.RayonRel(zenith)
        ' Azimuth is in radians and counted from the top of the image, with positive angles going
        ' left. pi/2 gives (centre.X - rayon, centre.Y).
        PolEnCart.X = centre.X - Sin(azimut) * rayon
        PolEnCart.Y = centre.Y - Cos(azimut) * rayon
    End Function

    ' Translation en polaire

    Private Function TranslatPol(ByVal pt As Point, ByVal angle As Single, ByVal dist As Single) As Point
        ' Same angle convention as PolEnCart, applied from any starting point.
        TranslatPol.X = pt.X - Sin(angle) * dist
        TranslatPol.Y = pt.Y - Cos(angle) * dist
    End Function

End Class
