Partial Public Class Hemisfer
    Inherits System.Windows.Forms.Form

#Region "Modélisation"

#Region "Indices Ouverture Foliaire (ISF)"

    '=====================================================================================================================
    'calcul de la fraction de trouées et de la transmittance corrigée par analyse de la taille des trous
    '=====================================================================================================================
    Private Sub Agregation()

        ' Samples the image along one outward spiral from the centre, builds per-ring histograms
        ' of run lengths for pixel classes 0 and 1, then strips large gaps to split tbrut into
        ' trouees (large gaps) and transp (corrected transmittance).
        Dim area As Double
        ' pasmax is the spiral angle in radians; the radius is always pasmax/2, so the spiral
        ' starts at radius 1 pixel.
        Dim pasmax As Single = 2
        Dim h() As Double
        Dim lambdak() As Double
        Dim hist1() As Single
        Dim tbrutc As Single
        Dim im As Integer = 1
        Dim hist2() As Double
        Dim k, sn, n, s, rm As Long
        Dim ic, j, naz, nazp As Integer
        Dim nazper As Single
        Dim axeprec As Single = 2
        Dim pt1prec As Byte
        Dim xprec, yprec As Integer
        Dim d As Single = 0

        Dim xcour, ycour As Integer
        Dim pt1cour As Byte
        Dim n0() As Integer
        Dim s0() As Integer
        Dim sj, strou As Long

        h = New Double(1) {}
        omegas = New Single(na) {}
        w = New Single(na) {}
        AfficheEtat(ch(309))

        ' Class-level flag set before the ring loop starts.
        compvar = 1

        '2 compteurs :
        '   s compte le nombre de pixels jaunes (plus petit axe) ou vert (plus grand axe) ayant la valeur 1 consécutifs
        '   n compte le nombre de pixels jaunes (plus petit axe) ou vert (plus grand axe) ayant la valeur 0 consécutifs

        'point origine
        xcour = centre.X
        ycour = centre.Y
        xprec = xcour
        yprec = ycour
        ' ClasserPixel returns 0, 1 or 2; 2 means outside the component, so no run is open until a
        ' 0 or 1 is met.
        pt1prec = ClasserPixel(xcour, ycour, im)
        If pt1prec = 0 Then
            'le vert (axe court) ou le jaune (axe long) est un pixel de ciel
            'on commence le comptage des trous
            s = 1
            n = 0
        ElseIf pt1prec = 1 Then
            'on commence le comptage des points transmis
            s = 0
            n = 1
        Else
            'hors composante, on attend de tomber sur la composante
            s = 0
            n = 0
        End If

        ' d, pasmax and the previous point are not reset between rings, so the spiral keeps going
        ' outward and each ring only receives the annulus beyond the previous ring's limit.
        Do While im <= na
            'rayon maximum pour cet angle en pixel
            rm = CLng(rr(im) * 2.1 * rc)

            ' A run joins two points inside radius rr·rc, so it is at most 2·rr·rc long; the
            ' factor 2.1 leaves headroom for the Int(n) and Int(s) indices.
            ReDim s0(rm)
            ReDim n0(rm)

            'incrémenter le rayon maximum tant qu'on est dans la composante
            Do While d < rr(im) * rc
                'incrémenter le rayon
                d = pasmax / 2
                ' The angle step 1/d keeps the arc step near one pixel, and the radius grows by
                ' 1/(2d) per step, so one turn adds about π pixels; from pasmax=2, d=1 gives
                ' pasmax=3, then d=1.5 gives pasmax≈3.667.
                pasmax += 1 / d

                If Not xcour = centre.X + d * Math.Cos(pasmax) And Not ycour = centre.Y + d * Math.Sin(pasmax) Then

                    'coordonnées cartésiennes du pixel dans l'image
                    xcour = CInt(centre.X + d * Math.Cos(pasmax))
                    ycour = CInt(centre.Y + d * Math.Sin(pasmax))

                    'pt1 : valeur du pixel
                    If xcour < 0 Or xcour > taille.Width - 1 Or ycour < 0 Or ycour > taille.Height - 1 Then
                        'pixel hors composante (non transmis ou non opaque) ou dans le trou dans le ciel de l'archi
                        pt1cour = 2
                    Else
                        'typage du pixel dans l'ensemble
                        pt1cour = ClasserPixel(xcour, ycour, im)
                    End If

                    ' A run ends only when the class changes; its length is the straight distance
                    ' from the last transition point, truncated to an integer histogram class.
                    If pt1cour = 0 And Not pt1prec = 0 Then
                        'on passe sur un pixel de ciel (vert si alpha=360; jaune si alpha=0)
                        If pt1prec = 1 Then
                            'on vient d'une zone transmise ou on attrapé un trou dans la composante
                            n = Math.Sqrt((xcour - xprec) ^ 2 + (ycour - yprec) ^ 2)
                            ' n0(0) is not filled here; it is rebuilt below as the total count.
                            n0(Int(n)) += 1
                        End If
                        axeprec = pasmax
                        xprec = xcour
                        yprec = ycour
                    ElseIf pt1cour = 1 And Not pt1prec = 1 Then
                        'On passe sur un pixel transmis (on sort du feuillage)
                        If pt1prec = 0 Then
                            s = Math.Sqrt((xcour - xprec) ^ 2 + (ycour - yprec) ^ 2)
                            s0(Int(s)) += 1
                        End If
                        axeprec = pasmax
                        xprec = xcour
                        yprec = ycour
                    ElseIf pt1cour = 2 Then
                        'pixel hors composante
                        If pt1prec = 1 Then
                            'on attrape un trou dans le feuillage
                            n = Math.Sqrt((xcour - xprec) ^ 2 + (ycour - yprec) ^ 2)
                            n0(Int(n)) += 1
                        ElseIf pt1prec = 0 Then
                            s = Math.Sqrt((xcour - xprec) ^ 2 + (ycour - yprec) ^ 2)
                            s0(Int(s)) += 1
                        End If
                    End If
                    'le jaune ou le vert ne passe pas à 1 ou à 0 ou est hors composante, on ne fait rien
                    pt1prec = pt1cour
                End If
            Loop
            ' Progress for this ring is shown at 30 % after sampling; the rest is the fitting
            ' stage.
            AfficheEtat(ch(309), (im - 0.7) / na, Color.LimeGreen)
            If arret Then Exit Sub

            ' With a gap fraction of 0 or 1, −ln(tbrut) would be infinite or zero, so no fit is
            ' tried.
            If tbrut(im) = 0 Or tbrut(im) = 1 Then
                trouees(im) = tbrut(im)
                transp(im) = 0
            Else
                'ajustement de la transmittance corrigée en bord de forêt
                tbrutc = tbrut(im)

                'parcours de n jusqu'à rm
                strou = 0
                ' Each pass fits the gap-size distribution, compares the observed count in the
                ' largest class sn with the model's expected count, removes the excess whole gaps,
                ' and refits on a histogram capped at sn, until nothing exceeds the model.
                Do
                    'n0[0] : nombre de zones nulles consécutives
                    sn = 0

                    'recherche des valeurs des zone nulles
                    n0(0) = 0
                    sj = 0
                    ' sj is the summed length of all counted gaps; sn ends as the largest class
                    ' with a count.
                    For k = 1 To rm
                        If n0(k) > 0 Then
                            n0(0) += n0(k)
                            sj += n0(k) * k
                            'sn : taille de la dernière zone nulle échantillonnée
                            sn = k
                        End If
                    Next
                    'recherche de fgp
                    If sn > 2 Then

                        'une valeur de départ très stable
                        lp = -Math.Log(tbrutc)

                        ReDim hist1(sn)
                        j = 0

                        'normaliser histo(1) des zones nulles à 1
                        For k = 1 To sn
                            ' The class shares are scaled so they sum to tbrutc.
                            hist1(k) = (n0(k) / n0(0)) * tbrutc
                            If n0(k) > 0 Then j += 1
                        Next

                        ReDim hist2(j + 1)
                        ReDim lambdak(j + 1)

                        'Inversion
                        ic = j + 1
                        ' lambdak(i) is the share of gaps in classes above position i, and hist2
                        ' holds the class sizes in ascending order. Since lambdak(j) is the share
                        ' of the largest class alone, naz below works out to n0(sn).
                        lambdak(ic) = 0
                        For k = sn To 1 Step -1
                            If n0(k) > 0 Then
                                hist2(ic) = k
                                lambdak(ic - 1) = lambdak(ic) + hist1(k)
                                ic -= 1
                            End If
                        Next

                        'calculer sa valeur
                        h(1) = 1.5 * lp
                        ' The fit starts from h(1)=1.5·lp, with lp=−ln(tbrutc) from the
                        ' Beer-Lambert law. A negative area is taken below as a failed fit and
                        ' ends the loop.
                        LevenMarquart.LevenMar(hist2, lambdak, h, area)

                        If area < 0 Then
                            'ajustement impossible : on sort de la boucle
                            nazp = 0
                        Else
                            'valeur de fgp
                            w(im) = lp / h(1)

                            ' Expected number of gaps of size sn or more under the fitted model;
                            ' lp/w(im) equals h(1).
                            nazper = (1 + lp / w(im) * sn) * Math.Exp(-lp - lp / w(im) * sn) * n0(0) / tbrutc
                            naz = lambdak(j) * n0(0) / tbrutc
                            ' The −0.5 and the conversion to Integer mean only whole excess gaps
                            ' are removed; tolerance shifts that threshold.
                            nazp = naz - nazper - 0.5 + tolerance

                            If nazp > 0 Then
                                'correction fgap
                                n0(sn) -= nazp
                                ' Removes the excess gap length from both the gap sum and the
                                ' sampled total sj/tbrutc. With sj=100, tbrutc=0.25, nazp=2 and
                                ' sn=10, this gives 80/380≈0.211.
                                tbrutc = (sj - nazp * sn) / (sj / tbrutc - nazp * sn)
                                sj -= nazp * sn
                                strou += nazp * sn
                                ' The next pass only scans up to the current largest class.
                                rm = sn
                            End If
                        End If
                    Else
                        nazp = 0
                    End If

                    ' Keeps the form responsive and lets arret be set during long fits.
                    Application.DoEvents()

                Loop Until nazp <= 0

                If strou > 0 And area >= 0 Then
                    ' sj+strou restores the original gap length, so trouees is the removed share
                    ' of the raw gap fraction. With tbrut=0.3 and trouees=0.1,
                    ' transp=0.2/0.9≈0.222.
                    trouees(im) = strou / (sj + strou) * tbrut(im)
                    transp(im) = (tbrut(im) - trouees(im)) / (1 - trouees(im))
                Else
                    trouees(im) = 0
                    transp(im) = tbrut(im)
                End If
            End If
            AfficheEtat(ch(309), im / na, Color.LimeGreen)
            If arret Then Exit Sub
            im += 1
        Loop

    End Sub

    ''' <summary>
    ''' Only rings with valid(im) &gt; valmin contribute. The weights pli, pmi and pk are normalised
    ''' to sum to 1 over those rings, and later enabled methods overwrite visf(0) and valpha(0) in
    ''' the order classic, Norman, ellipsoidal.
    ''' </summary>
    Private Sub CalculIsf(ByRef transm() As Single,
                          ByRef contacts() As Single,
                          ByRef angles() As Single,
                          ByRef trous() As Single,
                          ByRef valid() As Single,
                          ByRef visf() As Single,
                          ByRef valpha() As Single)

        ' visf(0) -> ISF final
        ' visf(1) -> Vfm
        ' visf(2) -> Vfi classique
        ' visf(3) -> Arden (Warren Wilson, Ross, Miller)
        ' visf(4) -> Chen (regression robuste)
        ' visf(5) -> Norman (projection verticale)
        ' visf(6) -> Ellipsoidal (projection verticale)

        'valpha(0) -> alpha final
        'valpha(2) -> Alpha2 formule empirique
        'valpha(5) -> Alpha4 inversion directe (Norman)
        'valpha(6) -> Alpha5 inversion directe (modèle ellipsoidal)
        Dim ui As Integer
        Dim x() As Single
        Dim im As Integer
        Dim C1 As Single
        Dim sjpm, spk, spli, spmi, sjpi, sommeijpo, sommes2 As Single

        ' Without a usable image radius, all outputs keep their previous values.
        If rc < 1 Then Exit Sub

        x = New Single(na) {}

        transm(0) = 0
        trous(0) = 0
        visf(1) = 0
        visf(2) = 0
        'Classique (visf(2))
        ui = 0
        For im = 1 To na
            If valid(im) > valmin Then
                ui += 1
                pli(im) = qli(im) * valid(im)
                pmi(im) = qmi(im) * valid(im)
                pk(im) = qk(im) * valid(im) * (1 - trous(im))
                spli += pli(im)
                spmi += pmi(im)
                spk += pk(im)
                sjpi += angles(im)
                sjpm += contacts(im)
                sommes2 = sommes2 + angles(im) ^ 2
                sommeijpo += angles(im) * contacts(im)
            Else
                pli(im) = 0
                pmi(im) = 0
                pk(im) = 0
            End If
        Next

        For im = 1 To na
            If valid(im) > valmin Then
                pli(im) = pli(im) / spli
                pmi(im) = pmi(im) / spmi
                If spk > 0 Then
                    pk(im) = pk(im) / spk
                Else
                    ' When every valid ring is fully taken by large gaps, spk is 0, so pmi weights
                    ' are used instead.
                    pk(im) = pmi(im)
                End If
                trous(0) += trous(im) * pk(im)
                'transmittance de tout le secteur (centrée au centroide)
                transm(0) += transm(im) * pk(im)
                'éléments de la somme du numérateur de l'isf (contact *pmi (pondéré) dans le total)
                visf(2) += 2 * contacts(im) * pli(im)
                ' Twice the weighted contact number, following Miller's formula.
                visf(1) += 2 * contacts(im) * pmi(im)

            End If
        Next

        'Arden (visf(3))
        If ui > 1 Then
            ' Least-squares slope of contacts against angles; it needs at least two rings.
            C1 = (ui * sommeijpo - sjpi * sjpm) / (ui * sommes2 - sjpi ^ 2)
            ' Twice the regression line evaluated at angle 1 radian, the angle where the
            ' projection is nearly independent of leaf angle.
            visf(3) = 2 * (sjpm / ui + (1 - sjpi / ui) * C1)

            ' Empirical polynomial giving a mean leaf angle in degrees from the slope C1; it is
            ' clamped to 0–90 below.
            valpha(2) = 56.81964 + 46.84833 * C1 - 64.62133 * C1 ^ 2 - 158.6914 * C1 ^ 3 + _
                   522.0626 * C1 ^ 4 + 1008.149 * C1 ^ 5

            If valpha(2) < 0 Then valpha(2) = 0
            If valpha(2) > 90 Then valpha(2) = 90

            If (isfmeth And 8) > 0 Then
                'methode de Chen (regression robuste)
                Dim b(1) As Single
                b = RegRob(angles, contacts)
                ' Same evaluation at angle 1 radian as Arden, using the robust line.
                visf(4) = 2 * (b(0) + b(1))
            End If
        Else
            visf(3) = 0
            valpha(2) = 0
        End If

        visf(0) = visf(2)
        valpha(0) = valpha(2)

        If (isfmeth And 16) > 0 Then
            'inversion directe de la fonction de densité d'ouverture (Norman)
            Norman(transm, angles, valid, visf(5), valpha(5))
            visf(0) = visf(5)
            valpha(0) = valpha(5)
        End If

        If (isfmeth And 32) > 0 Then
            'inversion directe de la formule de Miller (Warren Wilson)
            Eladp(pk, angles)
            ' Eladp must fill proj, weighted with the normalised pk, before Ellipsoidal reads it.
            Ellipsoidal(contacts, pk, visf(6), valpha(6))
            visf(0) = visf(6)
            valpha(0) = valpha(6)
        End If
    End Sub

    ''' <summary>
    ''' Tries the line through every pair of points with distinct abscissae in indices 1 to Length−1
    ''' and keeps the one with the least sum of absolute residuals; ties are averaged. It returns
    ''' {0, 0} if no pair qualifies.
    ''' </summary>
    Public Function RegRob(ByVal x() As Single, ByVal y() As Single) As Single()
        Dim a, b As Single	'a=vecteur contenant l'ordonnée à l'origine de la retaine et la pente de la retaine
        Dim sp As Integer	'sp = Nombre de points expérimentaux
        Dim noblig As Single	'noblig = Nombre d'obligation
        Dim dam As Single
        Dim sommea As Single	 'valeur temporaire en vue de l'ordonnée à l'origine de la retaines
        Dim sommeb As Single	'Valeur temporaire en vue de la pente de la retaine
        Dim i, j, k As Integer
        Dim biaismin As Single
        Dim paramrob(1) As Single

        paramrob(0) = 0
        paramrob(1) = 0
        sp = x.Length
        If y.Length < sp Then sp = y.Length
        For i = 1 To sp - 2
            For j = i + 1 To sp - 1
                If (x(i) <> x(j)) Then
                    'si les deux valeurs des abscisses choisies ne sont pas égales
                    b = (y(j) - y(i)) / (x(j) - x(i)) 'calul de la pente de la droite
                    'obligation
                    a = y(i) - b * x(i)	'calcul de l'ordonnée de la droite
                    'DROITE DE REGRESSION CALCULEE
                    'verification du nombre d'obligation
                    dam = 0
                    For k = 1 To sp - 1
                        dam += Math.Abs(y(k) - a - b * x(k))
                    Next
                    ' The pair (1,2) seeds the minimum.
                    If (dam < biaismin) Or (i = 1 And j = 2) Then
                        'si début de la boucle ou valeur nouvelle : meilleur déplacement trouvé
                        'noblig=nombre de points abérrants par rapport à la droite de regression calculé en nombre d'obligations.
                        biaismin = dam
                        noblig = 1
                        sommea = a
                        sommeb = b
                    ElseIf (dam = biaismin) Then
                        noblig += 1 'calcul du nombre d'obligations
                        sommea += a 'calcul sommea en cas d'equiressemblance des valeurs d'obligation
                        sommeb += b
                    End If
                End If
            Next
        Next
        If (noblig > 0) Then 'si le nombre de point abérrant par rapport à la droite de regression calculé en nombre d'obligations
            paramrob(0) = sommea / noblig 'calcul de l'ordonnée à l'origine de la droite de retaine
            paramrob(1) = sommeb / noblig 'calcul de la pente de la droite de retaine
        End If

        RegRob = paramrob
    End Function 'Fin de la fonction

    ''' <summary>
    ''' Fills proj(im, alpha) for alpha 0–90 degrees and the weighted mean in proj(0, alpha); ponder
    ''' is expected to sum to 1.
    ''' </summary>
    Public Sub Eladp(ByVal ponder() As Single, ByVal thetael() As Single)
        'calcule la projection verticale avec la formule d'elipsoidal

        Dim im, alp As Integer

        'calcule la Projection verticale du feuillage des angles zenitaux incidents en fonction des valeurs d'ouverture foliaire
        For im = 1 To na
            ' Alpha 0 stands for horizontal leaves, whose projection is cos(theta).
            proj(im, 0) = Math.Cos(thetael(im))
            For alp = 1 To 90
                proj(im, alp) = Projection(thetael(im), alp)
            Next
        Next
        'Calculer la projection verticale moyenne du feuillage (pour plusieurs P)
        For alp = 0 To 90
            proj(0, alp) = 0
            For im = 1 To na
                proj(0, alp) = proj(0, alp) + ponder(im) * proj(im, alp)
            Next
        Next
    End Sub

    ''' <summary>
    ''' theta is in radians and alpha is a mean leaf angle in degrees. p is the ellipsoid parameter:
    ''' α=56.25 gives p=1 (spherical, b=2), α=45 gives p≈1.53, and α=90 gives p=0 (vertical).
    ''' </summary>
    Public Function Projection(ByVal theta As Single, ByVal alpha As Single) As Double
        'calcule la projection g(theta) d'une surface foliaire inclinée
        'sous le zénith theta, lorsque le paramètre de forme est alpha (alpha=0 -> surface horizontale)
        'sous la même forme que la formule d'Ellipsoidal
        'F. Warren-Wilson in Instrumentation for environmental monitoring
        'Biometeorology, University of Edinburgh, UK, Blackwell Scientific Publications

        Dim p As Double
        Dim b As Double
        Dim r As Double

        If alpha = 0 Then
            'surface foliaire horizontale
            Projection = Math.Cos(theta)
        Else
            ' For alpha above 90, the base is negative and the power is undefined.
            p = ((450 - 5 * alpha) / 3 / alpha) ^ (5 / 6)
            If p > 1 Then
                b = p + (Math.Log((1 + Math.Sqrt(1 - 1 / p ^ 2)) / (1 - Math.Sqrt(1 - 1 / p ^ 2)))) / (2 * p * Math.Sqrt(1 - 1 / p ^ 2))
            ElseIf p < 1 Then
                If p > 0 Then
                    ' This equals arccos(p).
                    r = Math.Atan(Math.Sqrt(1 - p ^ 2) / Math.Sqrt(-Math.Sqrt(1 - p ^ 2) * Math.Sqrt(1 - p ^ 2) + 1))
                Else
                    ' p=0 would divide by zero in the arctangent.
                    r = Math.PI / 2
                End If
                b = p + r / Math.Sqrt(1 - p ^ 2)
            Else
                b = 2
            End If
            Projection = (Math.Sqrt(p ^ 2 + Math.Tan(theta) ^ 2)) / b * Math.Cos(theta)
        End If
    End Function

    ''' <summary>
    ''' Alternates between a leaf area estimate and the alpha in alphamin–alphamax that best matches
    ''' the normalised contact profile, stopping when alpha repeats its previous or second-previous
    ''' value, which also ends two-value cycles. alphamax must not exceed 90, the last index of
    ''' projelmoy and proj.
    ''' </summary>
    Public Sub Ellipsoidal(ByRef kel() As Single, ByRef pkel() As Single, ByRef isfel As Single, ByRef alphael As Single)
        Dim alphamrel, alphamal, alphaant, im, alpha As Integer	'K moyen de tout le secteur (avec le fit), ISF surfacique, Alpha vrai
        Dim projelmoy(90) As Double
        Dim projeltot As Double

        'calcul de K moyen projeté (vertical ET horizontal)
        'et du mini de l'erreur quadratique de la projection moyenne

        If na > 1 Then

            kel(0) = 0
            For im = 1 To na
                kel(0) += pkel(im) * kel(im)
            Next
            isfel = kel(0) * 2
            If isfel > 0 Then
                ' Starting at −1 against alphamal=0 makes the loop run at least once.
                alphamrel = -1
                Do While alphamrel <> alphamal And alphamrel <> alphaant
                    alphaant = alphamal
                    alphamal = alphamrel

                    For alpha = alphamin To alphamax
                        projelmoy(alpha) = 0
                        For im = 1 To na
                            g(im) = kel(im) / isfel
                            projelmoy(alpha) += pkel(im) * (proj(im, alpha) - g(im)) ^ 2
                        Next
                        'On cherche à minimiser cette information projetée moyenne
                        'référence Pisek p.941
                        If alpha = alphamin Or projelmoy(alpha) < projeltot Then
                            projeltot = projelmoy(alpha)
                            alphamrel = alpha
                        End If
                    Next
                    ' The next area estimate comes from the weighted mean contact divided by the
                    ' mean projection for the chosen alpha.
                    isfel = kel(0) / proj(0, alphamrel)
                Loop
                alphael = alphamrel
            Else
                alphael = 0
            End If
        Else
            isfel = 0
            alphael = 0
        End If
    End Sub

    ''' <summary>
    ''' Bisection on expon for the zero of the derivative of the least-squares misfit of ln(T) =
    ''' −L·k; transnc must be above 0 for every valid ring.
    ''' </summary>
    Public Sub Norman(ByRef transnc() As Single, _
                      ByRef thetanc() As Single, _
                      ByRef valnc() As Single, _
                      ByRef isfnc As Single, _
                      ByRef alphanc As Single)

        'routine de détermination de la densité de contact par inversion de la loi de Beer-Lambert

        Dim k2 As Double
        Dim proj2 As Double
        Dim n As Single
        Dim numer As Single
        Dim im, nbang, innc As Short
        Dim sommeint(4) As Single
        Dim expon1, expon2, expon As Single

        innc = 0
        nbang = 0

        For im = 1 To na
            If valnc(im) > valmin Then
                nbang += 1
            End If
        Next
        ' With no valid ring, isfnc and alphanc keep their values.
        If nbang = 0 Then Exit Sub
        ' The bounds mirror the p formula in Projection; alphamin=0 and alphamax=90 map to the
        ' fixed limits 120 and 0.01.
        If alphamin > 0 Then
            expon2 = ((450 - 5 * alphamin) / 3 / alphamin) ^ (5 / 6)
        Else
            expon2 = 120
        End If

        If alphamax < 90 Then
            expon1 = ((450 - 5 * alphamax) / 3 / alphamax) ^ (5 / 6)
        Else
            expon1 = 1 / 100
        End If
        expon = Math.Max(expon1, Math.Min(expon2, 1))

        n = 0.001

        ' Stops when the interval is within 0.1 % of its lower bound; innc=0 forces one pass so
        ' sommeint is always filled.
        Do While expon2 - expon1 > n * expon1 Or innc = 0
            sommeint(1) = 0
            sommeint(2) = 0
            sommeint(3) = 0
            sommeint(4) = 0

            For im = 1 To na
                If valnc(im) > valmin Then
                    k2 = Trigo.EProj(thetanc(im), Math.Exp(expon))
                    ' Forward difference of the projection with step n.
                    proj2 = Trigo.EProj(thetanc(im), Math.Exp(expon + n)) - k2

                    sommeint(1) += k2 * Math.Log(transnc(im))
                    sommeint(2) += k2 ^ 2
                    sommeint(3) += k2 * proj2
                    sommeint(4) += proj2 * Math.Log(transnc(im))
                End If
            Next
            numer = sommeint(2) * sommeint(4) - sommeint(1) * sommeint(3)

            ' The sign of numer tells which half holds the zero of the derivative.
            If numer < 0 Then
                expon1 = expon
            Else
                expon2 = expon
            End If
            expon = (expon1 + expon2) / 2
            innc += 1
        Loop

        ' Least-squares slope through the origin of −ln(T) against k.
        isfnc = -sommeint(1) / sommeint(2)
        ' Maps the exponent back to degrees: expon=0 gives 90, and expon=2 gives about 38.8; the
        ' result is then clamped to alphamin–alphamax.
        alphanc = 90 * (0.1 + 0.9 * Math.Exp(-expon / 2))

        If alphanc > alphamax Then alphanc = alphamax
        If alphanc < alphamin Then alphanc = alphamin

    End Sub

    '----------------------------------------------------------------------------
    Private Function MinMaxPos(ByVal vecteur() As Single, ByVal extremes() As Single) As Single()
        'retourne le minimum et le maximum strictement positifs d'un vecteur
        Dim i As Integer

        ' extremes(1) only grows from its incoming value. The array is a reference, so the
        ' caller's array is updated and also returned.
        For i = LBound(vecteur) To UBound(vecteur)
            If vecteur(i) > extremes(1) Then extremes(1) = vecteur(i)
        Next
        ' A zero minimum means unset; it starts from the maximum so any positive entry can lower
        ' it.
        If extremes(0) = 0 Then extremes(0) = extremes(1)
        ' Zero and negative entries never become the minimum.
        For i = LBound(vecteur) To UBound(vecteur)
            If vecteur(i) < extremes(0) And vecteur(i) > 0 Then extremes(0) = vecteur(i)
        Next
        MinMaxPos = extremes
    End Function

    '----------------------------------------------------------------------------
    Private Sub ProjVerticale(ByRef le As Single, _
                       ByRef alphae As Single, _
                       ByRef lc As Single, _
                       ByRef alphac As Single, _
                       ByRef fmv As Single, _
                       ByRef frv As Single)
        'calcule la projection verticale avec la formule de Miller
        'à partir des isf calculés avec les différentes méthodes

        Dim prec As Single
        ' Gap fraction at the zenith, with Projection(0, alpha).
        fmv = Math.Exp(-Projection(0, alphae) * le)

        'corrections en bord de forêt pour les inventaires non at random
        Dim ymin As Single
        ymin = Math.Exp(-Projection(0, alphac) * lc)
        ' When the crown alone is at least as open as the whole, there is no separate sky-island
        ' share.
        If ymin >= fmv Then
            ' With fmv=1, the loop would reach lc/(1−1).
            frv = 0
        ElseIf fmv = 1 Then
            frv = 1
        Else
            'recherche du îlots de ciel dans la couronne
            Do
                ' Fixed-point iteration: frv is the open share and the crown's gap fraction is
                ' recomputed over the remaining share. With fmv=0.3 and ymin=0.2, the first frv is
                ' 0.1/0.8=0.125.
                prec = ymin
                'frv ( = 1-A /alpha du papier de Leblon)
                'raisonne en % d'ouverture du secteur pour le calcul de A
                frv = (fmv - ymin) / (1 - ymin)

                'calcule la nouvelle valeur de ymin=exp(-k*ltouronne/(1-Frv))
                ymin = Math.Exp(-Projection(0, alphac) * lc / (1 - frv))

            Loop Until (prec - ymin < 0.000001)
            frv = (fmv - ymin) / (1 - ymin)
        End If
    End Sub

    ''' <summary>
    ''' Turns the per-site sums into means over the valid images, computes the site indices, writes
    ''' them, then zeroes every sum for the next site; writing must come before the reset.
    ''' </summary>
    Private Sub ParSite()
        Dim im, attrib As Integer

        For im = 1 To na
            If svalid(im) > 0 Then
                tbrut(im) = stbrut(im) / svalid(im)
                kbrut(im) = skbrut(im) / svalid(im)
                trans(im) = strans(im) / svalid(im)
                ks(im) = sommek(im) / svalid(im)
                If (methcorr And 8) > 0 Then
                    tbrutcc(im) = stranscc(im) / svalid(im)
                    kbrutcc(im) = skcc(im) / svalid(im)
                    transcc(im) = stranssc(im) / svalid(im)
                    kcc(im) = sksc(im) / svalid(im)
                    trouees(im) = strous(im) / svalid(im)
                    ' The clumping ratio is 1 when no corrected contact exists.
                    If kbrutcc(im) > 0 Then
                        omegas(im) = kbrut(im) / kbrutcc(im)
                    Else
                        omegas(im) = 1
                    End If
                End If
                ' validite is the share of the site's nparsite images that had this ring valid.
                validite(im) = svalid(im) / nparsite
            Else
                validite(im) = 0
            End If
            If svalidlx(im) > 0 Then
                translx(im) = stranslx(im) / svalidlx(im)
                klx(im) = sklx(im) / svalidlx(im)
                'granularité constante (=nparsite) saut de 360/nparsite sauf si plusieurs cercles
                validitelx(im) = svalidlx(im) / (nparsite)
            Else
                validitelx(im) = 0
            End If
        Next

        If sangb + sangn > 0 Then
            ouvert = sangb / (sangb + sangn)
            If (methcorr And 8) > 0 Then trousang = sangt / (sangb + sangn)
        End If

        ' tbrut,kbrut,ks à la fin doivent être pondérés pour être intégrés à ttbrut etc.
        CalculIsf(tbrut, kbrut, thetas, zeros, validite, isf, alpha)

        If (methcorr And 1) > 0 Or pente > 0 Then
            CalculIsf(trans, ks, thetas, zeros, validite, isfs, alphas)
        End If

        If (methcorr And 8) > 0 Then
            'isfs corrigés des trous
            CalculIsf(tbrutcc, kbrutcc, thetas, trouees, validite, isfcc, alphacc)
        End If
        If (methcorr And 8) > 0 And ((methcorr And 1) > 0 Or pente > 0) Then
            CalculIsf(transcc, kcc, thetas, trouees, validite, isfsc, alphasc)
        End If
        If (methcorr And 4) > 0 And nz > 1 Then
            'variation des trous suivant ksi (Lang)
            CalculIsf(translx, klx, thetas, zeros, validitelx, isflx, alphalx)
        End If

        'at random sur toute la hauteur (méthode de Lang & Xiang)
        If (methcorr And 2) > 0 And nz > 1 Then
            For im = 1 To 6
                If svalidwt > 0 Then
                    isfwt(im) = sisfwt(im) / svalidwt
                    alphawt(im) = salphawt(im) / svalidwt
                Else
                    isfwt(im) = 0
                    alphawt(im) = 0
                End If
            Next
        End If
        For attrib = 5 To 6
            ' The loop covers only the Norman (16) and ellipsoidal (32) bits, whose methods yield
            ' an angle for the vertical projection.
            If (isfmeth And CLng(2 ^ (attrib - 1))) > 0 Then
                'ISFs
                ProjVerticale(isf(attrib), alpha(attrib), isf(attrib), alpha(attrib), fm(attrib), fr(attrib))
                If (methcorr And 1) > 0 Or pente > 0 Then
                    'ISFs
                    ProjVerticale(isfs(attrib), alphas(attrib), isfs(attrib), alphas(attrib), fms(attrib), fr(attrib))
                End If
                'ISFs at random
                fr(attrib) = -1
                If (methcorr And 2) > 0 And nz > 1 Then
                    ProjVerticale(isf(attrib), alpha(attrib), isfwt(attrib), alphawt(attrib), fmwt(attrib), frwt(attrib))
                End If
                'ISFs Sr variation With ksi
                If (methcorr And 4) > 0 And nz > 1 Then
                    ProjVerticale(isf(attrib), alpha(attrib), isflx(attrib), alphalx(attrib), fmlx(attrib), frlx(attrib))
                End If
                'ISFs corrigé des trous
                If (methcorr And 8) > 0 Then
                    ProjVerticale(isf(attrib), alpha(attrib), isfcc(attrib), alphacc(attrib), fmcc(attrib), frcc(attrib))
                End If
                'ISFsc
                If (methcorr And 8) > 0 And ((methcorr And 1) > 0 Or pente > 0) Then
                    ProjVerticale(isfs(attrib), alphas(attrib), isfsc(attrib), alphasc(attrib), fmsc(attrib), frsc(attrib))
                End If
            End If
        Next

        ' Numero 0 means a per-site record named after siteprec.
        EcritIsf(0)

        ReDim sommek(na)
        ReDim skbrut(na)
        ReDim skcc(na)
        ReDim sksc(na)
        ReDim sklx(na)
        ReDim strans(na)
        ReDim stbrut(na)
        ReDim stranscc(na)
        ReDim stranssc(na)
        ReDim stranslx(na)
        ReDim svalid(na)
        ReDim svalidlx(na)
        ReDim strous(na)
        svalidwt = 0
        sangb = 0
        sangn = 0
        sangi = 0
        sangs = 0
        sangt = 0
        For attrib = 1 To 6
            sisfwt(attrib) = 0
            salphawt(attrib) = 0
        Next
    End Sub

    ''' <summary>
    ''' Numero 0 is a site record, and numero &gt; 0 is the index into ensembleimg. Records are
    ''' appended, and headers are written only with the first image or when each result has its own
    ''' file.
    ''' </summary>
    Private Sub EcritIsf(ByVal numero As Integer)

        'Ecriture du fichier de sortie
        If resmult = True Then
            If numero = 0 Then
                fichisf = dossierpar & siteprec & "." & extisf
            Else
                fichisf = dossierpar & System.IO.Path.GetFileNameWithoutExtension(ensembleimg(numero)) & "." & extisf
            End If
            TxtFichIsf.Text = System.IO.Path.GetFileName(fichisf)
        ElseIf fichisf = "" Then
            ' When results share one file, its name is chosen once and kept in fichisf for later
            ' calls.
            If calcisf = True Then
                fichisf = dossierpar & "LAI.dat"
            ElseIf sfarbre = True Then
                fichisf = dossierpar & "LA.dat"
            ElseIf methseuil = 1 Then
                fichisf = dossierpar & "R&C.dat"
            Else
                fichisf = dossierpar & "N&H.dat"
            End If
        End If

        Try
            ' Opened in append mode with encoding jeu.
            Dim flux As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(fichisf, True, jeu)
            'commentaire en et-tête
            If (resmult = True Or numero = 1) And commisf <> "" Then
                flux.WriteLine(commisf)
                flux.WriteLine()
            End If
            If moderes = 0 Or (calcisf = False And sfarbre = False) Then
                If calcisf = True Then
                    'écriture de l'entete du bloc global
                    If resmult = True Or numero = 1 Then
                        flux.Write(BlocEntete(numero, sepisf) & vbNewLine)
                    End If
                    'écriture du bloc global
                    flux.Write(BlocGlobal(numero, sepisf) & vbNewLine)

                ElseIf sfarbre = True Then
                    'écriture de l'entete du bloc global des surfaces d'arbre
                    If resmult = True Or numero = 1 Then
                        flux.Write(BlocEnteteA(numero, sepisf) & vbNewLine)
                    End If
                    flux.Write(BlocGlobalA(numero, sepisf) & vbNewLine)
                ElseIf numero > 0 Then
                    'SEUIL
                    flux.Write(LigneSeuil(numero, sepisf) & vbNewLine)
                End If
            Else
                'Multi-images : écriture entête du bloc principal
                flux.Write(LigneTitre(numero, sepisf) & vbNewLine)
                If moderes = 2 Then
                    If numero > 0 Then
                        'écriture bloc des paramètres de traitement de chaque image
                        flux.Write(BlocMeta(numero, sepisf) & vbNewLine)
                    End If
                    If calcisf = True Then
                        'écriture bloc des indices de surface foliaire par anneaux
                        flux.Write(BlocAnneaux(numero, sepisf) & vbNewLine)
                    End If
                ElseIf moderes = 1 Then
                    If numero > 0 Then
                        flux.Write(BlocSeuil(sepisf, False) & vbNewLine)
                    End If
                End If
                If sfarbre = True Then
                    flux.Write(BlocSecteursA(numero, sepisf))
                    flux.Write(BlocTotauxA(numero, sepisf) & vbNewLine)
                Else
                    If nz > 1 Then
                        flux.Write(BlocSecteurs(numero, sepisf) & vbNewLine)
                    End If
                    flux.Write(BlocTotaux(numero, sepisf) & vbNewLine)
                    flux.Write(BlocIsf(numero, sepisf) & vbNewLine)
                End If
            End If
            'fermeture du fichier
            flux.Close()

        Catch ex As Exception
            ' Write errors are shown to the user and the run goes on.
            MsgBox(ex.Message)
        End Try

    End Sub

    'formate un nombre en pourcentage selon le nombre de chiffres significatifs
    Private Function FPourcent(ByVal nombre As Double, ByVal signif As Byte, ByVal max As Byte) As String
        Dim dl As Integer
        ' Log(0) is undefined, so zero gets a fixed width.
        If nombre = 0 Then
            FPourcent = "0.".PadRight(max + 1, "0"c) & "%"
        Else
            ' dl is the number of integer digits of the percentage; for 0.1234, Int(−0.909)+3 = 2,
            ' that is 12 %.
            dl = Int(Math.Log(nombre) / Math.Log(10)) + 3
            If dl >= signif Then
                FPourcent = Format(nombre, "0%")
            Else
                If signif - dl > max Then
                    FPourcent = Format(nombre, "0.".PadRight(max - 2, "0"c) & "%")
                Else
                    ' With signif=3 and dl=2, the format is "0.0%", giving 12.3%.
                    FPourcent = Format(nombre, "0.".PadRight(signif - dl + 2, "0"c) & "%")
                End If
            End If
        End If
    End Function

    Private Function FSignif(ByVal nombre As Double, ByVal signif As Byte, ByVal max As Byte) As String
        Dim dl As Integer
        ' dl is floor(log10): 45.6 gives 1, so with signif=3 the format is "0.0" and the result is
        ' 45.6. Log has no value for zero or less (nor for NaN), which keep dl = 0.
        If nombre > 0 Then dl = Int(Math.Log(nombre) / Math.Log(10))
        If dl >= signif Then
            FSignif = Format(nombre, "0")
        Else
            If signif - dl > max Then
                FSignif = Format(nombre, "0.".PadRight(max, "0"c))
            Else
                FSignif = Format(nombre, "0.".PadRight(signif - dl + 1, "0"c))
            End If
        End If

    End Function
    Private Function SepAp(ByVal source As String, ByVal sep As String, ByVal taille As Short) As String
        'à l'intérieur d'un tableau, entoure une chaîne d'un même string pour aider à la lecture
        Return Rempl(source, sep, taille) & sep
    End Function

    Private Function SepAv(ByVal source As String, ByVal sep As String, ByVal taille As Short) As String
        'à l'intérieur d'un tableau, entoure une chaîne d'un même string pour aider à la lecture
        Return sep & Rempl(source, sep, taille)
    End Function

    Private Function Rempl(ByVal source As String, ByVal sep As String, ByVal taille As Short) As String
        ' A negative taille right-aligns with spaces and a positive one left-aligns with spaces or
        ' tabs; any other separator leaves the string unchanged. Rempl("12", " ", −7) gives five
        ' spaces and then "12".
        If IsNothing(source) Then source = ""
        'complète pour avoir une longueur constante in/ou
        If taille < 0 And sep = " " And (-taille) > source.Length Then
            source = Space(-taille - source.Length) & source
        ElseIf taille > 0 And (sep = " " Or sep = ControlChars.Tab) And taille > source.Length Then
            source = source & Space(taille - source.Length)
        End If
        Return source
    End Function
    Private Function LigneSeuil(ByVal numero As Integer, ByVal s As String) As String
        'Cas de la méthode du seuil seule
        Dim bloc As String = ""
        If resmult = True Or numero = 1 Then
            bloc = Rempl(ch(321), s, 15) & SepAv(ch(73), s, -7) & vbNewLine
        End If
        bloc = bloc & SepAp(ensembleimg(numero), s, 15) & SepAp(seuil(0), s, -7)
        Return bloc
    End Function

    Private Function BlocEntete(ByVal numero As Integer, ByVal s As String) As String
        Dim iat As Integer
        Dim bloc As String = Rempl(ch(321), s, 15) & SepAv(ch(73), s, -7)
        If isfmeth > 0 Then
            bloc &= SepAv(ch(159), s, 15)
        End If

        For iat = 1 To 6
            If (isfmeth And CLng(2 ^ (iat - 1))) > 0 Then
                bloc &= SepAv(ch(200 + 2 * iat), s, -7)  'isf
                If iat = 2 Then bloc &= SepAv("°", s, -7) 'alpha
                If iat = 5 Or iat = 6 Then
                    bloc &= SepAv("°", s, 7) 'alpha
                    ' Bits 64 and 128 request the vertical-projection columns for methods 5 and 6.
                    If (isfmeth And CLng(2 ^ (iat + 1))) > 0 Then
                        bloc &= SepAv("Fmv", s, -7)
                        If (methcorr And 6) > 0 And nz > 1 Or (methcorr And 8) > 0 Then
                            bloc &= SepAv("Frv", s, -7)
                        End If
                    End If
                End If
            End If
        Next
        BlocEntete = bloc
    End Function
#End Region

#End Region

End Class
