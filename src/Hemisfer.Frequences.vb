Imports System.Drawing.Imaging
Imports System.Math

Partial Public Class Hemisfer
    Inherits System.Windows.Forms.Form

#Region " Méthodes standards liées à l'utilisation de l'interface "

    '****                                           ****
    '**** Méthodes standards liées à l'utilisation ****
    '**** de l'interface - Fréquences et histogramme ****
    '****                                           ****

    Friend Sub Frequences()
        ' Cette routine détermine histo(composante, valeur 0-255, couronne) pour tous les pixels de la zone utile.

        ' Calcul de Nab
        ' -------------

        ' Nab est la valeur la plus grande. Il sert à limiter ainsi les calculs.

        If modeseuil = 3 And nb > na Then
            nab = nb
        Else
            nab = na
        End If

        If calclum = True Then
            ' Covers the whole hemisphere for light calculations, e.g. da = 5 gives 18 rings, within
            ' the lens angle that rr covers.
            nab = Ceiling(Min(90, obj.angle) / da)
        End If

        ' Rings 1..nab are already counted, so a call needing the same or fewer rings does
        ' nothing.
        If histocalc >= nab Then Exit Sub

        ' Si le tableau est en cours de calcul ou si la zone utile est vide
        If histocalc < 0 Then Exit Sub
        ' Nothing to count with no image, no ring or a zero ring width.
        If nbimages * na * da = 0 Then Exit Sub

        ' Indique que le tableau est en cours de calcul
        histocalc = -1
        CalculRr()

        ' Définit les variables utilisées
        ' -------------------------------

        Dim fact As Single = 0.1
        Dim i As Short, k As Byte, px As Integer, luminosite As Short, b As Byte, inc As Short, oc As Byte, x As Short, moyenne As Short
        arret = False

        Desactiver()

        AfficheEtat(ch(312))

        Dim dist As Single

        ' Pixel radius of the outer edge of ring nab; pixels beyond it are never counted.
        Dim R As Single = rc * rr(nab), couleur As Color
        Dim xg As Single

        ' Délimite la plage de calcul
        Dim dxmin As Short = centre.X - R - 1
        Dim dxmax As Short = centre.X + R + 1
        Dim dx As Short
        Dim y As Short, dymin As Short = centre.Y - R - 1, dymax As Short = centre.Y + R + 1

        If dxmin < 0 Then dxmin = 0
        If dxmax > taille.Width - 1 Then dxmax = taille.Width - 1

        If dymin < 0 Then dymin = 0
        If dymax > taille.Height - 1 Then dymax = taille.Height - 1

        ' ReDim clears all counts; ring index 0 is kept for the total over all rings.
        ReDim histo(4, 255, nab)

        Dim hy As Short

        Try
            For y = dymin To dymax
                hy = y - centre.Y
                ' Empêche l'interface de se bloquer
                Application.DoEvents()

                ' Arrête le calcul si commande : le tableau est à refaire et les commandes reviennent
                If arret = True Then histocalc = 0 : Activer() : Exit Sub

                For x = dxmin To dxmax
                    dx = x - centre.X

                    ' Calcule la valeur du pixel actuellement sélectionné
                    dist = CSng(Sqrt(dx ^ 2 + hy ^ 2))

                    If dist <= R Then
                        xg = obj.Inclinaison(dist / rc)

                        ' -Int(-v) is the ceiling, so an angle of 12° with da = 5 falls in ring 3
                        ' (2.4 rounded up); the result is then clamped to rings 1..nab.
                        inc = -Int(Degres(-xg / da))
                        If inc > nab Then inc = nab
                        If inc < 1 Then inc = 1

                        ' Repère la couleur du pixel
                        Select Case bpp
                            Case 24
                                ' Rows are oplrvb bytes long and each pixel is stored as blue,
                                ' green, red.
                                px = oplrvb * y + 3 * x
                                couleur = Color.FromArgb(triplets(px + 2), triplets(px + 1), triplets(px))
                            Case 8
                                couleur = pal.Entries(octets(opl * y + x))
                            Case 4
                                If x Mod 2 = 1 Then
                                    oc = octets(opl * y + (x - 1) / 2)
                                    couleur = pal.Entries(oc Mod 16)
                                Else
                                    oc = octets(opl * y + x / 2)
                                    couleur = pal.Entries(oc \ 16)
                                End If
                            Case 1
                                oc = octets(opl * y + x \ 8)
                                couleur = pal.Entries((oc >> (7 - x Mod 8)) And 1)
                        End Select

                        If ignore = True Then
                            b = DiffRGB(couleur, cignore)
                        End If

                        If ignore = False Or b > tignore Then
                            ' Weights are percentages, so dividing by 100 keeps the result in
                            ' 0–255 when they sum to 100 (all channels at 200 give 200). The ±0.1
                            ' offset flips sign on each counted pixel, so exact .5 cases do not
                            ' all round the same way.
                            luminosite = (fact + prouge * couleur.R + pvert * couleur.G + pbleu * couleur.B) / 100
                            If luminosite < 0 Then luminosite = 0
                            If luminosite > 255 Then luminosite = 255
                            fact = -fact

                            ' Each third is rounded only on assignment, so the sum stays within
                            ' 0–255.
                            moyenne = couleur.R / 3 + couleur.G / 3 + couleur.B / 3

                            ' Luminosité pondérée
                            histo(0, luminosite, inc) += 1

                            ' Teinte rouge
                            histo(1, couleur.R, inc) += 1

                            ' Teinte verte
                            histo(2, couleur.G, inc) += 1

                            ' Teinte bleue
                            histo(3, couleur.B, inc) += 1

                            ' Classification par les trois composantes
                            histo(4, moyenne, inc) += 1
                        End If

                    End If
                Next

                AfficheEtat(ch(312), CSng((y - dymin) / (dymax - dymin)), Color.DeepSkyBlue)
            Next
        Catch ex As Exception
            ' After an error the rings are still summed with the counts gathered so far.
            MsgBox(ex.Message)
        End Try

        ' Somme de toutes les couronnes dans la couronne 0
        For k = 0 To 4
            For i = 0 To 255
                histo(k, i, 0) = 0

                For inc = 1 To nab
                    histo(k, i, 0) += histo(k, i, inc)
                Next
            Next

        Next

        ' Set only after a full pass, so later calls can skip the work.
        histocalc = nab

        AfficheNombres()

        Activer()
    End Sub

    Private Sub AfficheHisto() Handles MnuFreq.Click
        If Histogr.Visible = True Then
            Histogr.Close()
        Else
            ' Same ring count as in Frequences, without the calclum case, which Frequences handles
            ' itself.
            If modeseuil = 3 And nb > na Then
                nab = nb
            Else
                nab = na
            End If

            If histocalc < nab Then
                Frequences()
            End If

            Histogr.Show()
        End If
    End Sub

#End Region

#Region " Méthodes standards liées à la méthode "

    '****                                                  ****
    '**** Méthodes standards liées à la méthode détaillée ****
    '****                                                  ****

    Private Sub Constantes()
        ' Cosinus de l'angle zénithal maximal
        Dim tu As Single = Cos(Radians(na * da)), i As Short, xi1 As Single, xi2 As Single

        ' Calcule des couronnes servant à déterminer les constantes de calcul
        For i = 1 To na
            xi1 = Radians(da * (i - 1))
            xi2 = Radians(da * i)

            ' Theta_s (i) : theta moyen de la couronne, moyenne pondérée
            ' calculée comme le rapport entre les primitives entre Theta(i-1) et Theta(i)
            thetas(i) = 2 / 3 * (xi2 ^ 3 - xi1 ^ 3) / (xi2 ^ 2 - xi1 ^ 2)

            ' Quotient lumineux pour la couronne i, correspondant à [Theta(i-1),Theta(i)]
            qli(i) = Cos(xi1) - Cos(xi2)
            ' Rescaled so rings 1..na sum to 1 over the useful zone.
            qmi(i) = qli(i) / (1 - tu)
            ' Share of the image disc taken by ring i when rings have equal width; for na = 3 this
            ' gives 1/9, 3/9, 5/9.
            qk(i) = (i * 2 - 1) / na ^ 2

        Next

        ' Runs after qmi is filled, so only qli changes: the area beyond the last ring goes into
        ' ring na and qli(1..na) then sums to 1 (cos 0 = 1).
        qli(na) += tu

    End Sub

    Public Sub Couronnes(ByVal a As Arbre)
        ReDim couronne(1, a.toler)
        Dim coefftemp As Single, i As Integer

        ' La tolérance se traduit par un agrandissement progressif de la forme du modèle.

        For i = 0 To a.toler
            ' Calcule le coefficient d'agrandissement
            coefftemp = 1 + i / 100

            ' Forme 3D inférieure
            couronne(0, i) = New Forme3d(a.section, a.formeinf, coefftemp * a.dlon, coefftemp * a.dlar, -coefftemp * a.hinf)

            ' Forme 3D supérieure
            couronne(1, i) = New Forme3d(a.section, a.formesup, coefftemp * a.dlon, coefftemp * a.dlar, coefftemp * a.hsup)
        Next
    End Sub

    Private Function CouleurPixel(ByVal x As Short, ByVal y As Short) As Color
        Dim px As Integer, mask As Byte, po As Short, v As Byte

        Select Case bpp
            Case 24
                ' Sélectionne le pixel
                px = oplrvb * y + 3 * x
                Return Color.FromArgb(triplets(px + 2), triplets(px + 1), triplets(px))
            Case 8
                Return palgris.Entries(octets(opl * y + x))
            Case 4
                po = Int(x / 2)
                If 2 * po = x Then
                    Return palgris.Entries(octets(opl * y + po) \ 16)
                Else
                    Return palgris.Entries(octets(opl * y + po) Mod 16)
                End If
            Case 1
                po = Int(x / 8)
                mask = 8 * (po + 1) - 1 - x
                v = 2 ^ mask
                ' Noir ou blanc
                Return palgris.Entries((v And octets(opl * y + po)) / v)
            Case Else
                ' For a structure, Nothing gives its default value.
                Return Nothing
        End Select

    End Function

    Private Function ClasserPixel(ByVal x As Short, ByVal y As Short, ByVal n As Short) As Byte
        Dim c As Color, tl As Short

        ' Only mode 4 uses one threshold per ring, and a ring past the table takes its last one; all
        ' other modes use seuil(0).
        If modeseuil <> 4 Then n = 0 Else n = Math.Min(n, seuil.Length - 1)

        Select Case bpp
            Case 24
                ' At 24 bits the threshold is tested on the grey byte in octets, and triplets is
                ' read only for the colour to ignore.
                Dim octet As Byte = octets(opl * y + x), px As Integer
                ' Prend en compte la couleur à ignorer
                If ignore = True Then
                    px = oplrvb * y + 3 * x
                    c = Color.FromArgb(triplets(px + 2), triplets(px + 1), triplets(px))
                    tl = DiffRGB(c, cignore)

                    ' Zone ignorée
                    If tl <= tignore Then
                        Return 2
                    Else
                        ' CInt(True) is -1 in VB, so this gives 0 below the threshold and 1 at or
                        ' above it; 2 marks an ignored pixel and 0 also comes back for an
                        ' unhandled depth.
                        Return CInt(octet < seuil(n)) + 1
                    End If
                End If

                Return CInt(octet < seuil(n)) + 1
            Case 8
                Dim o As Byte = octets(opl * y + x)
                c = pal.Entries(o)

                ' Prend en compte la couleur à ignorer
                If ignore = True Then
                    tl = DiffRGB(c, cignore)

                    ' Zone ignorée
                    If tl <= tignore Then
                        Return 2
                    Else
                        Return CInt(palgris.Entries(o).R < seuil(n)) + 1
                    End If
                End If

                Return CInt(palgris.Entries(o).R < seuil(n)) + 1
            Case 4
                Dim po As Short, ipal As Byte

                ' Si x est pair, prendre les 4 bits de poids fort, sinon prendre les 4 bits de poids faible
                po = Int(x / 2)
                ipal = octets(opl * y + po)
                If 2 * po = x Then
                    c = pal.Entries(ipal \ 16)

                    If ignore = True Then
                        tl = DiffRGB(c, cignore)

                        ' Zone ignorée
                        If tl <= tignore Then
                            Return 2
                        Else
                            Return CInt(palgris.Entries(ipal \ 16).R < seuil(n)) + 1
                        End If
                    End If

                    Return CInt(palgris.Entries(ipal \ 16).R < seuil(n)) + 1
                Else
                    c = pal.Entries(ipal Mod 16)

                    ' Prend en compte la couleur à ignorer
                    If ignore = True Then
                        tl = DiffRGB(c, cignore)

                        ' Zone ignorée
                        If tl <= tignore Then
                            Return 2
                        Else
                            Return CInt(palgris.Entries(ipal Mod 16).R < seuil(n)) + 1
                        End If
                    End If

                    Return CInt(palgris.Entries(ipal Mod 16).R < seuil(n)) + 1
                End If
            Case 1
                Dim po As Short, mask As Byte, isb As Byte
                po = Int(x / 8)
                mask = 8 * (po + 1) - 1 - x
                isb = 2 ^ mask
                ' One-bit images always use seuil(0) and skip the ignored-colour test.
                Return CInt(palgris.Entries((isb And octets(opl * y + po)) / isb).R < seuil(0)) + 1
            Case Else
                Return 0
        End Select

    End Function

    Private Function DiffRGB(ByVal couleur1 As Color, ByVal couleur2 As Color) As Byte
        Dim r1 As Short = couleur1.R
        Dim v1 As Short = couleur1.G
        Dim b1 As Short = couleur1.B
        Dim r2 As Short = couleur2.R
        Dim v2 As Short = couleur2.G
        Dim b2 As Short = couleur2.B

        ' Short operands let the subtraction go negative before Abs; the mean of the three gaps is
        ' 0–255, e.g. pure red against black gives 85.
        Return (Abs(r1 - r2) + Abs(v1 - v2) + Abs(b1 - b2)) / 3
    End Function

#End Region
End Class
