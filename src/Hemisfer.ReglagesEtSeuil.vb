Imports System.Drawing.Imaging
Imports System.Math
Imports System.ComponentModel

Partial Public Class Hemisfer
   Inherits Form

#Region "Photos suivante et dernière"

   Private Sub Suivant() Handles MnuSuivant.Click, BtnSuivant.Click

      If numimage < nbimages Then

         ' Pending changes are saved before leaving the photo unless modeconf is 2 or more.
         If paramodif And modeconf < 2 Then SauveParam(modeconf)

         If param Then
            ChargeParam(numimage + 1)
         Else : fichierini = ""
         End If

         ChargeImage(numimage + 1)
         ' The display mode is capped by the image type.
         AfficheImage(Min(modeaff, typeimg))
         AfficheNombres()
         Activer()

      End If
   End Sub

   Private Sub Dernier() Handles MnuDernier.Click

      If numimage < nbimages Then

         If paramodif And modeconf < 2 Then SauveParam(modeconf)

         If param Then
            ChargeParam(nbimages)
         Else : fichierini = ""
         End If

         ChargeImage(nbimages)
         AfficheImage(Min(modeaff, typeimg))
         AfficheNombres()
         Activer()

      End If
   End Sub

   Private Sub Editer(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles MnuFichLum.Click, MnuFichIsf.Click, _
      ImgFichLum.Click, ImgFichIsf.Click

      ' Paramètres

      Dim rep As String = "" ' Fichier à ouvrir 
      Dim err As String = "" ' Deuxième fichier à ouvrir en cas d'erreur
      ' sender is late-bound and matched by name, so menu items and images share this handler.
      If sender.name.contains("FichIsf") Then
         rep = fichisf
      ElseIf sender.name.contains("FichLum") Then
         rep = fichlum
      End If

      ' Si aucun fichier n'est disponible pour ouvrir
      ' La boîte de dialogue des options est ouverte

      If rep = "" Then

         ' With no linked file, the options dialog opens on tab 8, and the photo is redrawn
         ' afterwards.
         numopt = 8
         DlgOptions.ShowDialog()
         AfficheImage(modeaff)

         Exit Sub
      End If

      ' Premier essai sur le fichier

      Dim ess1 As Boolean = False
      Try
         Process.Start(rep)
      Catch ex1 As Win32Exception
         ' 1155 is the Windows error for a file with no associated program. Only that case retries
         ' with Notepad; other errors are reported.
         If ex1.NativeErrorCode = 1155 Then
            ess1 = True
            err = ex1.Message
         Else
            MsgBox(rep & vbCrLf & ex1.Message)
         End If
      Catch ex2 As Exception
         MsgBox(ex2.Message)
      End Try

      ' Deuxième essai sur le fichier par le bloc-notes

      If ess1 Then
         Try
            Process.Start("notepad.exe", rep)
         Catch ex3 As Exception
            MsgBox(rep & vbCrLf & err)
         End Try
      End If

   End Sub

#End Region

#Region "Couleurs, gris et noir et blanc"

   Private Sub ClicCouleurs() Handles BtnCouleurs.Click, MnuAfficheCouleurs.Click
      AfficheImage(2) ' Affichage des couleurs
   End Sub

   Private Sub ClicGris() Handles BtnGris.Click, MnuAfficheGris.Click
      AfficheImage(1) ' Affichage en gris
   End Sub

   Private Sub ClicNoirBlanc() Handles BtnNoirBlanc.Click, MnuAfficheNB.Click
      AfficheImage(0) ' Affichage en noir et blanc
   End Sub

#End Region

#Region "Zooms"

#Region "Zoom moins"

   Private Sub ZoomMoins() Handles BtnZoomMoins.Click, MnuZoomMoins.Click

      Dim centre As Point

      ' Recherche des centres

      If DefX.Visible Then centre.X = CInt((DefX.Value + place.Width / 2 - 10) / zoomreel)
      If DefY.Visible Then centre.Y = CInt((DefY.Value + place.Height / 2 - 10) / zoomreel)

      ' Nouveau facteur de zoom et nouvelle taille

      zoom -= 1
      ' Zoom skips 0 and −1, so one step down from 1 halves the size. zoomreel is then −1/zoom: −2
      ' gives 0.5 and −3 gives 0.33.
      If zoom = 0 Then zoom = -2

      If zoom < 0 Then
         zoomreel = -1 / zoom
      Else : zoomreel = zoom
      End If

      AdapTaille()

      ' Placement de l'image

      Dim x As Short

      If DefX.Visible Then
         x = CShort(centre.X * zoomreel - place.Width / 2 + 10)
         ' An out-of-range position is not assigned, so the scrollbar keeps its old value.
         If x <= (DefX.Maximum - DefX.LargeChange + 1) And x >= 0 Then _
         DefX.Value = x

      End If

      If DefY.Visible Then
         x = CShort(centre.Y * zoomreel - place.Height / 2 + 10)
         If x <= (DefY.Maximum - DefY.LargeChange + 1) And x >= 0 Then _
         DefY.Value = x
      End If

      AfficheImage(modeaff)

      ' The lowest reachable zoom is −9, or 1/9. ZoomPlus stops at 9.
      If zoom < -8 Then
         BtnZoomMoins.Enabled = False
         MnuZoomMoins.Enabled = False
      End If

      BtnZoomPlus.Enabled = True
      MnuZoomPlus.Enabled = True

   End Sub

#End Region

#Region "Zoom plus"

   Private Sub ZoomPlus() Handles BtnZoomPlus.Click, MnuZoomPlus.Click

      Dim centre As Point

      ' Recherche des centres

      If DefX.Visible Then
         centre.X = CInt((DefX.Value + place.Width / 2 - 10) / zoomreel)
      Else : centre.X = CInt(taille.Width / 2)
      End If
      If DefY.Visible Then
         centre.Y = CInt((DefY.Value + place.Height / 2 - 10) / zoomreel)
      Else : centre.Y = CInt(taille.Height / 2)
      End If

      ' Nouveau facteur de zoom et nouvelle taille

      zoom += 1
      ' Going up from −2 jumps straight to 1, the mirror of the skip in ZoomMoins.
      If zoom = -1 Then zoom = 1

      AdapTaille()

      ' Placement de l'image

      If DefX.Visible Then _
         DefX.Value = CInt(Max(centre.X * zoomreel - place.Width / 2, 0))
      If DefY.Visible Then _
         DefY.Value = CInt(Max(centre.Y * zoomreel - place.Height / 2, 0))

      AfficheImage(modeaff)

      If zoom > 8 Then
         BtnZoomPlus.Enabled = False
         MnuZoomPlus.Enabled = False
      End If

      BtnZoomMoins.Enabled = True
      MnuZoomMoins.Enabled = True

   End Sub

#End Region

#Region "Garder zoom"

   Private Sub GardeZoom() Handles MnuGardeZoom.Click
      garderzoom = Not garderzoom
      MnuGardeZoom.Text = MajIn(ch(29)) & IIf(garderzoom, " ✓", "")
   End Sub

#End Region

#End Region

#Region "Paramètres"

#Region "Centres et rayon du cercle de l'orifice"

   Private Sub ChangeCentreX() Handles NumX.ValueChanged

      ' Outlines, thresholds and all ring histograms are invalidated even when the value is
      ' unchanged.
      trajcalc = False
      seuilcalc = False
      histocalc = 0

      If centre.X <> NumX.Value Then

         centre.X = NumX.Value
         ' A change only counts as unsaved when a photo is loaded.
         If numimage > 0 Then paramodif = True

         Cadre.Refresh()

      End If
   End Sub

   Private Sub ChangeCentreY() Handles NumY.ValueChanged

      trajcalc = False
      seuilcalc = False
      histocalc = 0

      If centre.Y <> NumY.Value Then

         centre.Y = NumY.Value
         If numimage > 0 Then paramodif = True

         Cadre.Refresh()

      End If
   End Sub

   Private Sub ChangeRayon() Handles NumRayon.ValueChanged

      trajcalc = False
      seuilcalc = False
      histocalc = 0

      If rc <> NumRayon.Value Then

         rc = NumRayon.Value
         If numimage > 0 Then paramodif = True

         Cadre.Refresh()

      End If
   End Sub

#End Region

#End Region

#Region "Paramètres nord et déclinaison"

#Region "Nord magnétique"

   Private Sub ChangeNord() Handles NumNord.ValueChanged

      Dim centre As Point ' Centre du soleil

      trajcalc = False

      ' Déplacement vers le Nord Vrai

      If NumNord.Value < 0 Then NumNord.Value += 360
      If NumNord.Value >= 360 Then NumNord.Value -= 360

      If magn <> NumNord.Value Then
         magn = NumNord.Value
         ' The sum is shifted by 180 and wrapped at 360. For example, expos 90, magn 10 and declin
         ' 5 give 275. Mod keeps the sign of the left side.
         monte = ((expos + magn - declin) + 180) Mod 360
         If numimage > 0 Then paramodif = True

         ' This is the rim point in the north direction: 0 is straight up, and 90 lies left of the
         ' centre. The scrollbars are then moved to bring it into view.
         centre = New Point(CInt(Me.centre.X - rc * Sin(Trigo.Radians(magn))), _
                            CInt(Me.centre.Y - rc * Cos(Trigo.Radians(magn))))

         ' Maximum − LargeChange + 1 is the highest value a user can scroll to, so the clamp keeps
         ' the view inside the image.
         If DefX.Visible Then DefX.Value = _
            CInt(Max(0, Min(CInt(DefX.Maximum - DefX.LargeChange + 1), _
                 centre.X * zoomreel - place.Width / 2 + 10)))

         If DefY.Visible Then DefY.Value = _
            CInt(Max(0, Min(CInt(DefY.Maximum - DefY.LargeChange + 1), _
                 centre.Y * zoomreel - place.Height / 2 + 10)))

         Cadre.Refresh()

      End If
   End Sub

#End Region

#Region "Déclinaison"

   Private Sub ChangeDecli() Handles NumDecli.ValueChanged

      trajcalc = False

      If declin <> NumDecli.Value Then

         declin = NumDecli.Value
         monte = ((expos + magn - declin) + 180) Mod 360
         If numimage > 0 Then paramodif = True

         Cadre.Refresh()

      End If
   End Sub

#End Region

#End Region

#Region "Pente et exposition de la lentille"

   Private Sub ChangePente() Handles NumPente.ValueChanged

      seuilcalc = False
      ' Only histograms of rings lying fully within 90 − the new slope are kept. For example, a
      ' slope of 15 and da = 10 keep rings up to 7.
      histocalc = CShort(Min(histocalc, Floor((90 - NumPente.Value) / da)))

      If pente <> NumPente.Value Then

         pente = NumPente.Value
         If numimage > 0 Then paramodif = True

         Cadre.Refresh()

      End If
   End Sub

   Private Sub ChangeExpos() Handles NumExpos.ValueChanged

      seuilcalc = False
      histocalc = CShort(Min(histocalc, Floor((90 - pente) / da)))

      If expos <> NumExpos.Value Then

         expos = NumExpos.Value
         monte = ((expos + magn - declin) + 180) Mod 360
         If numimage > 0 Then paramodif = True

         Cadre.Refresh()

      End If
   End Sub

#End Region

#Region "Largeur des anneaux et nombre de secteurs"

   Private Sub ChangeAnneaux() Handles NumAnneaux.ValueChanged

      seuilcalc = False

      na = CShort(NumAnneaux.Value)

      ' Réajustement du maximum de la largeur des anneaux

      If obj IsNot Nothing Then
         ' The width limit is rounded down to one decimal. For example, 90° over 7 rings gives
         ' 12.8.
         NumLargAn.Maximum = _
            CDec(Int((obj.angle * 10) / na) / 10)
      Else
         NumLargAn.Maximum = CDec(Int((90 * 10) / na) / 10)
      End If

      ' With sfarbre the sector count follows the rings. For example, 4 rings give 21 sectors.
      If sfarbre Then NumSecteurs.Value = 6 * na - 3

      Cadre.Refresh()

   End Sub

   Private Sub ChangeLargAn() Handles NumLargAn.ValueChanged

      seuilcalc = False
      histocalc = 0
      da = NumLargAn.Value

      ' Réajustement du maximum du nombre d'anneaux en fonction de
      ' la largeur des anneaux

      If obj IsNot Nothing Then
         ' For example, 90° with 7.5° rings allows 12 rings.
         NumAnneaux.Maximum = CDec(Int((obj.angle) / da))
      Else
         NumAnneaux.Maximum = CDec(Int(90 / da))
      End If

      Cadre.Refresh()

   End Sub

   Private Sub ChangeSecteurs() Handles NumSecteurs.ValueChanged

      If sfarbre = False Then nz = NumSecteurs.Value

      Cadre.Refresh()

   End Sub

#End Region

#Region "Seuil de luminosité"

   Private Sub ChangeSeuil() Handles NumSeuil.ValueChanged

      seuildef = NumSeuil.Value

      ' Below mode 2 a single threshold is used, stored in seuil(0).
      If modeseuil < 2 Then seuil(0) = seuildef

      seuilcalc = False
      ' The black-and-white palette must be rebuilt, and only the black-and-white view shows the
      ' change at once.
      palnbcalc = False

      If modeaff = 0 Then AfficheImage(modeaff)

      If numimage > 0 Then paramodif = True

      AfficheNombres()

      ' Si l'histogrammge des luminosités est visible, il est rafraichi

      If Histogr.Visible Then Histogr.RafraichHisto()

   End Sub

#End Region

#Region "Supprimer le bruit lorsque la touche Entrée est enfoncée"

   Private Sub SupprSon(ByVal origine As Object, _
   ByVal e As _
   KeyEventArgs) Handles NumSeuil.KeyDown, NumX.KeyDown, NumY.KeyDown, _
                         NumNord.KeyDown, NumRayon.KeyDown, NumDecli.KeyDown, _
                         NumPente.KeyDown, NumExpos.KeyDown, _
                         NumAnneaux.KeyDown, NumLargAn.KeyDown, _
                         NumSecteurs.KeyDown

      ' Suppressing Enter stops the system beep in the numeric fields.
      If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True
   End Sub

#End Region

#Region "Selectionné dans son intégralité lorsque le champs obtient le FocusSon"

   Private Sub SelectNum(ByVal origine As Object, _
                         ByVal e As _
                         EventArgs) Handles NumSeuil.GotFocus, NumX.GotFocus, NumY.GotFocus, _
                         NumNord.GotFocus, NumRayon.GotFocus, NumDecli.GotFocus, _
                         NumPente.GotFocus, NumExpos.GotFocus, NumAnneaux.GotFocus, _
                         NumLargAn.GotFocus, NumSecteurs.GotFocus

      ' origine is late-bound, and the whole text is selected so typing replaces it.
      origine.Select(0, origine.Text.Length)
   End Sub


#End Region

#Region "Seuillage"

   Private Sub CalculSeuil() Handles BtnCalcSeuil.Click, MnuCalcSeuil.Click
      '---------------------------------------------------------------------------
      ' Cette procédure applique la méthode de seuillage de façon globale mais
      ' par anneau au lieu d'être par segment ce qui rend notre méthode plus
      ' globale 
      '---------------------------------------------------------------------------

      Dim seuilsauve() As Short         ' Sauvegarde des seuils

      If numimage = 0 Or modeseuil < 2 Then Exit Sub  ' Pas d'image ou pas de seuillage
      If seuilcalc = True Then Exit Sub                 ' Seuil déjà calculé

      ' ReDim below allocates a new array, so this reference still holds the previous thresholds
      ' for the restore after a stop.
      seuilsauve = seuil

      ' Le nombre d'anneaux est varié en fonction du diamètre de
      ' l'objectif, ce qui permet d'avoir des bases de calculs similaires

      If modeseuil = 3 And nb > na Then
         nab = nb
      Else
         nab = na
      End If

      ' With façades, the ring count covers the full 90°, rounded up, within the lens angle that rr
      ' covers. For example, da = 7 gives 13 and da = 10 gives 9.
      If calclum Then nab = CShort(Ceiling(Min(90, obj.angle) / da))

      ReDim seuil(nab)

      CalculRr()
      Desactiver()
      arret = False

      Select Case bpp

         Case 24
            If Not griscalc Then CalculGris()

         Case Else
            If Not palcalc Then PaletteGris()

      End Select


      If bpp = 1 Then
         ' A 1-bit image has two palette entries, and the threshold is their rounded midpoint. For
         ' example, 0 and 255 give 127.75, which becomes 128.
         seuil(0) = CShort((palgris.Entries(0).R + palgris.Entries(1).R + 0.5) / 2)
      Else

         If Not lumincalc Then Luminosites()

         Select Case methseuil
            Case 0
               Nobis()

            Case Else
               Ridler()
         End Select

      End If

      ' After a stop the previous thresholds come back and seuilcalc stays False. Otherwise the
      ' result is marked as a parameter change, so it is offered for saving. The black-and-white
      ' palette is rebuilt in both cases.
      If arret = True Then
         seuil = seuilsauve

      Else
         seuilcalc = True
         paramodif = True
      End If

      PaletteNB()

      AfficheNombres()
      Activer()

   End Sub

   Private Sub Nobis()
      '---------------------------------------------------------------------------
      ' Cette subroutine permet de transformer une image en niveau de gris
      ' en image noire et blanche en calculant le seuil de luminosité par
      ' anneau d'après la méthode de Nobis.
      '---------------------------------------------------------------------------

      Dim grad(,) As Long               ' Gradient de luminosité
      Dim difrgb As Byte

      Dim cardinh(,) As Integer
      Dim go(3) As Byte
      Dim co(3) As Byte

      Dim lx As Short                   ' Abscisse d'un orifice de pointé
      Dim ly As Short                   ' Ordonnée d'un orifice de pointé
      Dim r As Single                   ' Distance du point par rapport au centre
      Dim i As Single                   ' Inclinaison du point
      Dim sx, ex, sy, ey As Short       ' Limite de balayage de la base
      Dim k As Short                    ' Niveau de gris du gradient maximal
      Dim n As Short                    ' Numéro d'anneau
      Dim no As Short                   ' Pixel voisin comparé
      Dim y As Short                    ' Octet (0 à 255)

      ReDim grad(nab, 255)
      ReDim cardinh(nab, 255)

      AfficheEtat(ch(305)) ' début de la procédure
      TxtSeuil.Text = "..."

      ' Calcul des sommes des gradients et de leur nombre par secteur

      Dim y1 As Single = rc * rr(nab)

      ' The scan box is the bounding square of the disc plus one pixel. Its start is clamped to 1
      ' because each pixel is compared with the pixel to its left and the pixel above.
      sx = CShort(centre.X - y1 - 1)
      ex = CShort(centre.X + y1 + 1)
      sy = CShort(centre.Y - y1 - 1)
      ey = CShort(centre.Y + y1 + 1)

      If sx < 1 Then sx = 1
      If ex > taille.Width - 1 Then ex = taille.Width - 1
      If sy < 1 Then sy = 1
      If ey > taille.Height - 1 Then ey = taille.Height - 1

      Dim yy As Short
      Dim x As Short

      Try
         For ly = sy To ey
            yy = CShort(ly - centre.Y)

            ' DoEvents lets a stop request set arret while the scan runs. Exiting here leaves the
            ' thresholds for CalculSeuil to restore.
            Application.DoEvents()
            If arret Then Exit Sub

            For lx = sx To ex

               x = CShort(lx - centre.X)
               r = CSng(Sqrt((x - 0.5) ^ 2 + (yy - 0.5) ^ 2))
               If r > y1 Then GoTo suivx1s

               i = obj.Inclinaison(r / rc)

               ' -Int(-x) rounds up, so rings start at 1. A value of 2.3 falls in ring 3, and
               ' exactly 2 stays in ring 2. The clamps below put the centre in ring 1 and the rim
               ' in ring nab.
               n = CShort(-Int(Trigo.Degres(-i / da)))

               If n > nab Then n = nab
               If n < 1 Then n = 1

               Select Case bpp

                  Case 4
                     ' go=règle de calcul du gris origine,
                     ' co = couleur du pixel orifce suivant origine
                     If lx Mod 2 = 1 Then
                        co(0) = octets(opl * ly + ((lx - 1) / 2))
                        co(2) = octets(opl * (ly - 1) + ((lx - 1) / 2))
                        go(0) = palgris.Entries((co(0) Mod 16)).R
                        go(1) = palgris.Entries((co(0) \ 16)).R
                        go(2) = palgris.Entries((co(2) Mod 16)).R
                        go(3) = palgris.Entries((co(2) \ 16)).R
                     Else
                        co(0) = octets(opl * ly + (lx / 2))
                        co(1) = octets(opl * ly + (lx / 2 - 1))
                        co(2) = octets(opl * (ly - 1) + (lx / 2))
                        co(3) = octets(opl * (ly - 1) + (lx / 2 - 1))
                        go(0) = palgris.Entries((co(0) \ 16)).R
                        go(1) = palgris.Entries((co(1) Mod 16)).R
                        go(2) = palgris.Entries((co(2) \ 16)).R
                        go(3) = palgris.Entries((co(3) Mod 16)).R
                     End If

                  ' go(0) is the pixel, go(1) its left neighbour, go(2) the one above and go(3)
                  ' the one above-left.
                  Case 8
                     go(0) = palgris.Entries(octets(opl * ly + lx)).R
                     go(1) = palgris.Entries(octets(opl * ly + lx - 1)).R
                     go(2) = palgris.Entries(octets(opl * (ly - 1) + lx)).R
                     go(3) = palgris.Entries(octets(opl * (ly - 1) + lx - 1)).R

                  Case 24
                     go(0) = octets(opl * ly + lx)
                     go(1) = octets(opl * ly + lx - 1)
                     go(2) = octets(opl * (ly - 1) + lx)
                     go(3) = octets(opl * (ly - 1) + lx - 1)

               End Select

               If ignore Then
                  difrgb = DiffRGB(CouleurPixel(lx, ly), cignore)
               End If

               ' Pixels within tignore of cignore are left out of the sums. difrgb is only
               ' refreshed when ignore is set.
               If Not ignore Or difrgb > tignore Then

                  ' Each neighbour pair adds its luminosity difference to every grey level between
                  ' the two values, inclusive. For example, 97 and 100 add lumin(100) − lumin(97)
                  ' at levels 97 to 100, each with one count. An equal pair adds only a count at
                  ' its level.
                  For no = 1 To 3
                     If go(0) > go(no) Then
                        For y = go(no) To go(0)
                           grad(n, y) += lumin(go(0)) - lumin(go(no))
                           cardinh(n, y) += 1
                        Next
                     ElseIf go(no) > go(0) Then
                        For y = go(0) To go(no)
                           grad(n, y) += lumin(go(no)) - lumin(go(0))
                           cardinh(n, y) += 1
                        Next
                     Else
                        cardinh(n, go(0)) += 1
                     End If
                  Next
               End If
suivx1s:
            Next
            AfficheEtat(ch(305), (ly - sy) / (ey - sy), Color.Orchid)
         Next
      Catch erreur As Exception
         ' After an exception the message is shown and thresholds are still derived from the sums
         ' gathered so far.
         MsgBox(erreur.Message)
      End Try
      ' Calcul du gradient moyen par niveau de gris
      For y = 1 To 255
         grad(0, y) = 0
         cardinh(0, y) = 0
         gradnh(0) = 0

         For n = 1 To nab
            grad(0, y) += grad(n, y)
            cardinh(0, y) += cardinh(n, y)
         Next

         If cardinh(0, y) > 0 Then gradnh(y) = grad(0, y) / cardinh(0, y) Else gradnh(y) = 0

      Next

      ' Because of >=, the highest level with the greatest mean gradient between seuilmin and
      ' seuilmax wins a tie.
      For n = nab To 0 Step -1

         gradmax = 0

         For y = seuilmin To seuilmax
            If cardinh(n, y) > 0 AndAlso grad(n, y) / cardinh(n, y) >= gradmax _
            Then
               gradmax = grad(n, y) / cardinh(n, y)
               k = y
            End If
         Next

         ' 255 is lowered to 254 so that k + 1 stays inside the 0–255 range. Otherwise k moves
         ' down one when the level below has the larger mean.
         If k = 255 Then
            k = 254
         ElseIf k > seuilmin AndAlso grad(n, k - 1) / cardinh(n, k - 1) > _
         grad(n, k + 1) / cardinh(n, k + 1) Then
            k -= 1
         End If

         seuil(n) = k

      Next
   End Sub

   Private Sub Ridler()
      '---------------------------------------------------------------------------
      ' Cette subroutine permet de transformer une image en niveau de gris
      ' en image noire et blanche en calculant le seuil par la méthode de Ridler et Calvard
      '---------------------------------------------------------------------------

      Dim an As Short                   ' Anneau du pointé
      Dim n As Short                    ' Nombre de passages
      Dim s1, s2 As Long                ' Sommes des luminosité de chaque côté
      Dim p As Integer                  ' Nombre de pixels du côté analysé
      Dim y As Short                    ' Octet analysé
      Dim t As Short                    ' Seuil
      Dim t2 As Short                   ' Nouveau seuil
      Dim a As Long                     ' Nombre de pixels par nuance

      AfficheEtat(ch(305)) ' début de la procédure
      TxtSeuil.Text = "..."

      ' Histograms are only rebuilt when they do not reach ring nab. A stop request during that
      ' work leaves the thresholds untouched here.
      If histocalc < nab Then Frequences()
      If arret Then Exit Sub

      ' Addition des gradients

      For y = 0 To 255
         ' Row an = 0 is rebuilt as the sum of rings 1 to nab. The loop below then also gives
         ' seuil(0) a threshold over the whole disc.
         histo(0, y, 0) = 0
         For an = 1 To nab
            histo(0, y, 0) += histo(0, y, an)
         Next
      Next

      ' boucle de recherche du seuil pour les niveaux présents

      For an = 0 To nab ' boucle sur tous les anneaux de 0 à nab

         t = 128 ' valeur initiale pour le calcul du seuil n pour l'anneau an
         n = 1

         Do

            ' zone 1 avant le seuil : calcul du nombre p de pixels de cette
            ' zone et calcul de la somme s1 des luminosités avant le seuil
            p = 0
            s1 = 0
            For y = 0 To t
               a = histo(0, y, an)
               p += a
               s1 += a * CLng(lumin(y))
            Next
            ' An empty side falls back to lumin(t), so the midpoint stays defined when every pixel
            ' of the ring lies on one side of t.
            If p > 0 Then
               s1 = s1 / p
            Else : s1 = lumin(t)
            End If

            ' zone 2 après le seuil : calcul du nombre p de pixels de cette
            ' zone et calcul de la somme s2 des luminosités après le seuil
            p = 0
            s2 = 0
            For y = t + 1 To 255
               a = histo(0, y, an)
               p += a
               s2 += a * CLng(lumin(y))
            Next
            If p > 0 Then
               s2 = s2 / p
            Else : s2 = lumin(t)
            End If

            ' The midpoint of the two side means, divided by 1020, is raised to 1/gam and scaled
            ' back to a grey level. With gam = 1 and s1 + s2 = 1020 this gives 255 × 0.5 − 0.5 =
            ' 127.
            t2 = CShort(255 * ((s1 + s2) / 2040) ^ (1 / gam) - 0.5)
            ' t and t2 are whole numbers, so this exits only when the new threshold equals the old
            ' one. At most 32 passes are made, and the last t2 is kept even if it has not settled.
            If Abs(t - t2) < 1 Then Exit Do

            t = t2
            n += 1
            ' si on a fait plus de 32 passages, on en reste sur cette valeur 
            ' mais le seuil n'est pas très bien calculé

            If n > 32 Then Exit Do

         Loop

         ' sauvegarde du seuil pour cet anneau
         seuil(an) = t2

      Next

      seuilcalc = True

   End Sub

#End Region

End Class
