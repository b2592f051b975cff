' Runs the requested analyses over every loaded hemispherical image, one image per pass of the
' outer loop. Each pass loads the image, prepares grey or luminance values and thresholds, then
' scans each pixel inside the analysis circle. The scan classifies each pixel and counts it by
' zenith ring, sector and incidence degree. When sun-path sums are requested it also adds the
' pixel to day-by-minute tables. The counts then give, depending on the flags, gap fractions,
' extinction coefficients and ISF variants, per-cell foliage for a tree crown, or sun-path
' figures. Results are written for each image, and validity-weighted sums build up until a new
' site starts, when ParSite summarizes them.
Partial Public Class Hemisfer
    Inherits Form

#Region "Analyse"

    ''' <summary>
    ''' Runs only when at least one analysis is switched on. Otherwise it returns before any array
    ''' is reset or any control is disabled.
    ''' </summary>
    Private Sub Analyser() Handles BtnAnalyse.Click, MnuAnalyse.Click
        If Not (calclum Or calcisf Or sfarbre Or modeseuil > 1) Then Exit Sub
        Dim bacg, bg, gammall, g2, incall, deminv As Single
        Dim cossd, expo As Single
        Dim it As Short
        Dim tbar, sbar As Object
        Dim vecep As Vecteur3d
        Dim diro As Polaire3d
        Dim decpix As Single
        Dim bis1, bis2 As Single
        Dim it2 As Short
        Dim phimoy1, phimoy2, pasdr, pasth, ttan As Single
        Dim img As Short
        Dim imp, imag As Short
        Dim knew, kini As Single
        Dim itz1, imw, ilever, itz4 As Short
        Dim nval, imgt As Integer
        Dim nnmax As Short
        Dim ttlever As Single
        Dim iank As Byte
        Dim dsurf, phir2, latrad, dist, declin0, rayon As Single
        ' These day-by-minute tables have 366 by 1441 cells each. A new, zero-filled copy is made
        ' for each image when sun sums are computed, so EcritLum gets only that image's sums.
        Dim tpa2(365, 1440), tpa2n(365, 1440) As Short
        Dim e1(365, 1440), e(365, 1440), tn(365, 1440), teta2(365, 1440), ts(365, 1440), alfa2(365, 1440), tr(365, 1440), alfa2n(365, 1440), taupente(365, 1440) As Single
        Dim tantetan(365) As Single
        Dim t11, npt, t12 As Integer
        Dim phi, sx1, tg2, sx2 As Single
        Dim kai As Short
        Dim inttmp, kat, tec, transm, kturb, ttap, suri As Single
        Dim kwt(1) As Single, kx(1, 1) As Single
        Dim vecisf(1) As Single
        ' Index of the final status message. It stays 301 unless some image writes results (303)
        ' or asks for the sun path without coordinates (505).
        Dim jred As Short = 301
        Dim horva As New List(Of Vecteur3d)
        ' Mid-range leaf angle, passed to Projection for every crown cell hit.
        Dim alfa As Single = (alphamin + alphamax) / 2
        Dim bootarbre As New Vecteur3d(0, 0, 0)
        Dim bisogb, bisogcc, phi1r, phi2r, incl0, c1, c1r As Single
        Dim wch As Byte
        Dim imz, i, imax, imin, xx, j, jmax, jmin, yy, cr3 As Short
        ' ReDim without Preserve creates zero-filled arrays, so the validity-weighted site sums
        ' added after each image start from zero at the start of every run, not at each image.
        ReDim qli(na), qmi(na), qk(na), thetas(na), proj(na, 90)
        ReDim sommek(na), skbrut(na), skcc(na), sksc(na), sklx(na)
        ReDim strans(na), stbrut(na), stranscc(na), stranssc(na), stranslx(na)
        ReDim svalid(na), svalidlx(na), strous(na), zeros(na), omegas(na)
        Desactiver()
        ' CalculRr has to run before the scan, because rr(na) sets the scan radius when the sun
        ' path is not computed.
        Constantes()
        CalculRr()
        ' arret is the stop flag that is checked after each long step. nparsite counts the images
        ' that have added to the current site's sums.
        arret = False : nparsite = 0 : compvar = 1 : lot = nbimages
        nouveau = False
        ' Saves the displayed image's modified parameters before other images replace them.
        If paramodif And numimage > 1 And modeconf < 2 Then SauveParam(modeconf)
        For imgt = 1 To nbimages
            ' The displayed image is already loaded. Every other image gets its own parameters, or
            ' none, and is loaded and shown first.
            If imgt <> numimage Then
                If param Then
                    ChargeParam(imgt)
                Else
                    fichierini = ""
                End If
                ChargeImage(imgt)
                AfficheImage(typeimg)
                AfficheNombres()
            End If
            ' A file that could not be read as a picture gives no results.
            If dib Is Nothing Then Continue For
            ' Once nouveau is found set, the previous site's sums are summarized if more than one
            ' image added to them. The counter then restarts for the new site.
            If nouveau Then
                If synthese And nparsite > 1 Then
                    ParSite()
                End If
                nparsite = 0
                nouveau = False
            End If
            ' 24-bit images need grey values and other depths need luminances. The flags stop
            ' these from being computed again for the same image.
            If bpp = 24 Then
                If Not griscalc Then CalculGris()
            Else
                If Not lumincalc Then Luminosites()
            End If
            ' The threshold table must reach one entry per da-wide ring up to 90°; with da=5 it
            ' needs at least 18 entries past index 0. A shorter table forces a new threshold
            ' calculation.
            If modeseuil > 3 And calclum And seuil.Length - 1 < Math.Ceiling(90 / da) Then
                seuilcalc = False
            End If
            If modeseuil >= 2 And bpp > 1 And Not seuilcalc Then
                CalculSeuil()
                Desactiver()
            End If
            AfficheEtat(ch(306))
            If arret Then Arreter() : Exit Sub
            ' With the sun path and station coordinates, the whole circle of radius rc is scanned.
            ' Otherwise the scan stops at rc scaled by rr(na).
            If calclum And station.CoordDef() Then
                rayon = rc
            Else
                rayon = rc * rr(na)
            End If
            ' Bounding square of the circle with a one-pixel margin, clipped to the image so
            ' indices stay inside it.
            imin = CShort(centre.X - rayon - 1.0!)
            imax = CShort(centre.X + rayon + 1.0!)
            jmin = CShort(centre.Y - rayon - 1.0!)
            jmax = CShort(centre.Y + rayon + 1.0!)
            If imin < 0 Then imin = 0
            If imax > taille.Width - 1 Then imax = CShort(taille.Width - 1)
            If jmin < 0 Then jmin = 0
            If jmax > taille.Height - 1 Then jmax = CShort(taille.Height - 1)
            latrad = Trigo.Radians(station.latit)
            ' declin0 is subtracted from each pixel's polar angle, giving phir2 for the crown
            ' cells and for the sun geometry.
            declin0 = Trigo.Radians(magn - declin)
            ' pasth is the slope and pasdr its direction. They feed the incidence angle and the
            ' sector offset.
            pasth = Trigo.Radians(pente) : pasdr = Trigo.Radians(monte)
            If calclum And station.CoordDef() Then
                ' Fills one declination value per day, 1 to 365. Each sky pixel's declination is
                ' matched against these values further down.
                For it = 1 To 365
                    ttan = 0.01721420632103996 * (it - 1)
                    tantetan(it) = CSng(Heures.DeclinSolaire(ttan))
                Next
            End If
            If (calclum And station.CoordDef()) Or calcisf Or sfarbre Then
                ' Tree mode: a default crown is created when none exists. Rays start from the
                ' viewpoint, which is lowered by hbase+hinf and rotated by minus the tree's
                ' orientation.
                If sfarbre Then
                    ' Without a crown of its own, the default crown is analysed, as the options dialog shows it.
                    If arb Is Nothing Then arb = New Arbre
                    bootarbre = arb.pdv.Clone()
                    bootarbre.z += -arb.hbase - arb.hinf
                    bootarbre.RotationZ(-Trigo.Radians(arb.orient))
                    Couronnes(arb)
                    ' Ring img holds 6*img-3 cells, so the outermost ring sets the sector size.
                    ' With na=9 that is 51 cells.
                    nnmax = 6 * na - 3
                Else
                    nnmax = nz
                End If
                ' Reset for each image. Index 0 of the incidence and sector dimensions is left
                ' empty during the scan and holds totals after it.
                ReDim pxb(na, 90, nnmax), pxn(na, 90, nnmax), pxi(na, 90, nnmax), pxs(na, nnmax)
                ReDim pab(90, 90), pan(90, 90), pai(90, 90), pas(90)
                ReDim kwt(na), kx(na, nnmax)
                ReDim validite(na), validitez(na), validitelx(na), validites(nnmax)
                ReDim tbrut(na), trans(na), transz(na), translx(na), transaz(na, nnmax)
                If calcisf Then
                    ReDim kbrut(na), ks(na), g(na), pli(na), pmi(na), pk(na), kz(na), klx(na), kcc(na), kaz(na, nnmax), transcc(na), transp(na)
                    ReDim trouees(na), kbrutcc(na), tbrutcc(na), w(na)
                    ReDim isfz(6, nz), alphaz(6, nz)
                ElseIf sfarbre Then
                    ReDim pxcell(na, nnmax), d2cell(na, nnmax), projcell(na, nnmax), distcell(na, nnmax), sfol(na, nnmax)
                End If
                If calclum Then
                    ReDim tpa2(365, 1440), tpa2n(365, 1440)
                    ReDim e1(365, 1440), e(365, 1440), tn(365, 1440), teta2(365, 1440), ts(365, 1440), alfa2(365, 1440), tr(365, 1440), alfa2n(365, 1440), taupente(365, 1440)
                End If
                ' Pixel scan: only pixels within rayon of the centre are used, and each is given a
                ' ring, a zenith degree, an incidence degree, a sector and a class.
                For j = jmin To jmax
                    yy = CShort(j - centre.Y)
                    For i = imin To imax
                        xx = CShort(i - centre.X)
                        dist = CSng(Math.Sqrt(Math.Pow(xx, 2) + Math.Pow(yy, 2)))
                        If dist <= rayon Then
                            ' Zenith angle comes from the lens function of the radius as a
                            ' fraction of rc. On a slope, suri is the angle measured against the
                            ' slope plane instead of the vertical.
                            incl0 = obj.Inclinaison(dist / rc) : phi = Trigo.AnglePolaire(xx, yy, 2)
                            phir2 = phi - declin0
                            If pente > 0 Then
                                suri = Trigo.Incidence(incl0, pasth, phi - pasdr)
                            Else
                                suri = incl0
                            End If
                            ' -Int(-x) is a ceiling. A zenith of 12.3° with da=5 gives 2.46,
                            ' so the pixel lands in ring 3. A pixel past ring na keeps a ring
                            ' above na, so the counts below, which check img <= na, leave it out.
                            img = -Int(Trigo.Degres(-incl0 / da))
                            ' Caps the ring at the larger of na+1 and the threshold table's last
                            ' index.
                            If img > Math.Max(na + 1, seuil.Length - 1) Then img = Math.Max(na + 1, seuil.Length - 1)
                            If img < 1 Then img = 1
                            ' Zenith and incidence are rounded up to whole degrees and kept within
                            ' 1..90; a zenith of 12.3° gives imag 13.
                            imag = -Int(Trigo.Degres(-incl0))
                            If imag > 90 Then imag = 90
                            If imag < 1 Then imag = 1
                            imp = -Int(Trigo.Degres(-suri))
                            If imp > 90 Then imp = 90
                            If imp < 1 Then imp = 1
                            If sfarbre Then
                                ' Crown cell within ring img, with 6*img-3 equal azimuth cells;
                                ' the +2 keeps the argument positive. For img=2 (9 cells) and
                                ' phir2=100°, (100/360+2)*9=20.5, Int 20 Mod 9 = 2, so cr3 is 3.
                                cr3 = 1 + Int((Trigo.Degres(phir2) / 360 + 2) * (6 * img - 3)) Mod (6 * img - 3)
                                ' Ray direction relative to the tree's orientation, with elevation
                                ' π/2 minus the zenith angle.
                                diro = New Polaire3d(1, phir2 - Trigo.Radians(arb.orient), CSng(Math.PI / 2 - incl0))
                                vecep = diro.EnCart()
                                horva.Clear() : iank = 0
                                ' Tests both crowns (iank 0 and 1) at tolerance arb.toler. If
                                ' anything is hit, the loop below finds the smallest tolerance kai
                                ' that still gives hits and keeps those points.
                                Do
                                    horva.AddRange(couronne(iank, arb.toler).InterDroite(bootarbre, vecep))
                                    iank += 1
                                Loop Until iank > 1
                                If horva.Count > 0 Then
                                    For kai = 0 To arb.toler
                                        horva.Clear() : iank = 0
                                        Do
                                            horva.AddRange(couronne(iank, kai).InterDroite(bootarbre, vecep))
                                            iank += 1
                                        Loop Until iank > 1
                                        If horva.Count > 0 Then Exit For
                                    Next
                                    ' Nearest (tbar) and farthest (sbar) hit distances from the
                                    ' viewpoint.
                                    tbar = (horva(0) - bootarbre).Longueur()
                                    sbar = tbar
                                    For iank = 1 To horva.Count - 1
                                        tbar = Math.Min(tbar, (horva(iank) - bootarbre).Longueur())
                                        sbar = Math.Max(sbar, (horva(iank) - bootarbre).Longueur())
                                    Next
                                    ' Both branches give tbar*sbar, since (s-t)/(1/t-1/s)
                                    ' simplifies to t*s; with tbar=2 and sbar=4 this gives 2/0.25
                                    ' = 8.
                                    If tbar = sbar Then
                                        expo = tbar ^ 2
                                    Else
                                        expo = (sbar - tbar) / ((1 / tbar) - (1 / sbar))
                                    End If
                                    ' Per-cell sums of expo and projection, with the pixel count
                                    ' that later turns them into means. Only rings up to na are
                                    ' kept.
                                    If img <= na Then
                                        d2cell(img, cr3) += expo
                                        projcell(img, cr3) += Projection(incl0, alfa)
                                        pxcell(img, cr3) += 1
                                    End If
                                    wch = ClasserPixel(i, j, img)
                                Else
                                    ' A ray that misses every crown goes to class 2. It then drops
                                    ' out of a cell's counted pixels but stays in that cell's
                                    ' validity denominator.
                                    wch = 2
                                End If
                            Else
                                If nz > 1 Then
                                    ' Sector among nz, centred on multiples of 360/nz by the +0.5.
                                    ' With nz=8 and an angle of 100°: 18.22+0.5, Int 18 Mod 8 = 2,
                                    ' so cr3 is 3, the sector centred on 90°.
                                    cr3 = 1 + Int((Trigo.Degres(phi - pasdr) / 360 + 2) * nz + 0.5) Mod nz
                                Else
                                    cr3 = 1
                                End If
                                ' A direction more than 90° from the slope normal lies behind the
                                ' slope plane, so it goes to class 3 without being classified.
                                If suri > Math.PI / 2 Then
                                    wch = 3
                                Else
                                    wch = ClasserPixel(i, j, img)
                                End If
                            End If
                            ' Classes 0, 1 and 2 are counted per ring, incidence degree and sector
                            ' for ISF, and per zenith and incidence degree for the sun figures;
                            ' class 3 has no incidence dimension.
                            Select Case wch
                                Case 0
                                    If img <= na Then
                                        pxn(img, imp, cr3) += 1
                                    End If
                                    pan(imag, imp) += 1
                                Case 1
                                    If img <= na Then
                                        pxb(img, imp, cr3) += 1
                                    End If
                                    pab(imag, imp) += 1
                                Case 2
                                    If img <= na Then
                                        pxi(img, imp, cr3) += 1
                                    End If
                                    pai(imag, imp) += 1
                                Case 3
                                    If img <= na Then
                                        pxs(img, cr3) += 1
                                    End If
                                    pas(imag) += 1
                            End Select
                            ' Sums incidence angles of classes 0 and 1; divided by the sector's
                            ' pixel count, this gives the mean angle used for sector extinction.
                            If nz > 1 And wch <= 1 And img <= na Then kx(img, cr3) += suri
                            If calclum And station.CoordDef() Then
                                ' Declination of the sky direction, from the zenith angle, azimuth
                                ' and latitude by the usual spherical relation; only values within
                                ' ±0.414 rad are matched.
                                decpix = Trigo.Asin(CSng(Math.Cos(phir2) * Math.Sin(incl0) * Math.Cos(latrad) + Math.Sin(latrad) * Math.Cos(incl0)))
                                If Math.Abs(decpix) <= 0.414 Then
                                    ' Cosine of the hour angle, clamped to [-1, 1] against
                                    ' rounding before Acos; the sign of sin(phir2) picks the side
                                    ' of the meridian.
                                    cossd = CSng((Math.Cos(incl0) - Math.Sin(latrad) * Math.Sin(decpix)) / (Math.Cos(latrad) * Math.Cos(decpix)))
                                    If cossd > 1 Then cossd = 1
                                    If cossd < -1 Then cossd = -1
                                    ttlever = Trigo.Acos(cossd)
                                    If Math.Sin(phir2) > 0 Then ttlever = -ttlever
                                    ' Maps an angle of π to 720 columns. With ttlever=π/2,
                                    ' (1.5708-0.004654)/π*720 rounds to 359, and the four columns
                                    ' 359..362 include 360, which equals π/2 exactly.
                                    ilever = CShort((ttlever - 0.004654) / Math.PI * 720)
                                    For it = 1 To 365
                                        ' A column is kept only when the day's declination is
                                        ' close and the squared distance in hour angle and
                                        ' declination is within 0.00002166.
                                        If Math.Abs(decpix - tantetan(it)) <= 0.004654 Then
                                            For itz1 = ilever To ilever + 3
                                                If Math.Pow(itz1 / 720 * Math.PI - ttlever, 2) + Math.Pow(decpix - tantetan(it), 2) <= 0.00002166 Then
                                                    ' Transmissivity for the day varies as a cosine over
                                                    ' the year and peaks at day jmaxb. transm is at
                                                    ' least 0.8 and kturb holds the remainder; ttap=0.7
                                                    ' gives transm 0.8 and kturb 0.875.
                                                    ttap = CSng((tatmbn + tamplib * Math.Cos(2 * Math.PI * (it - jmaxb) / 365)) / 100)
                                                    transm = CSng(Math.Max(ttap, 0.8))
                                                    kturb = ttap / transm
                                                    If corbar Then
                                                        ' Air-mass exponent 1/cos(0.99*zenith) stays finite
                                                        ' at the horizon: zenith π/2 gives about 64.
                                                        ' Barometre scales it for altitude when corbar is
                                                        ' set.
                                                        tec = CSng(transm ^ (Atmos.Barometre(station.alt) / Math.Cos(0.99 * incl0)))
                                                    Else
                                                        tec = CSng(transm ^ (1 / Math.Cos(0.99 * incl0)))
                                                    End If
                                                    kat = tec * kturb
                                                    ' Shifts the column by 720 into 1..1440; past 1440
                                                    ' it wraps to the next day, and day 365 wraps to day
                                                    ' 1.
                                                    it2 = it : itz4 = CShort(itz1 + 720)
                                                    If itz4 > 1440 Then
                                                        itz4 -= 1440
                                                        it2 = CShort(it2 Mod 365 + 1)
                                                    End If
                                                    ' Each matched pixel is counted. e1 sums all
                                                    ' classes, e classes 0-2 and tn class 1 only,
                                                    ' weighted by cosine of zenith; teta2/ts use cosine
                                                    ' of incidence, alfa2/tr that cosine divided by
                                                    ' cos(pasth).
                                                    tpa2(it2, itz4) += 1
                                                    If Math.Cos(incl0) > 0 Then
                                                        e1(it2, itz4) += Math.Cos(incl0) * kat
                                                        If wch < 3 Then e(it2, itz4) += Math.Cos(incl0) * kat
                                                        If wch = 1 Then tn(it2, itz4) += Math.Cos(incl0) * kat
                                                    End If
                                                    If Math.Cos(suri) > 0 Then
                                                        teta2(it2, itz4) += Math.Cos(suri) * kat
                                                        If wch = 1 Then ts(it2, itz4) += Math.Cos(suri) * kat
                                                    End If
                                                    If Math.Cos(suri) / Math.Cos(pasth) > 0 Then
                                                        alfa2(it2, itz4) += Math.Cos(suri) / Math.Cos(pasth) * kat
                                                        If wch = 1 Then tr(it2, itz4) += Math.Cos(suri) / Math.Cos(pasth) * kat
                                                    End If
                                                    If wch = 1 Then tpa2n(it2, itz4) += 1
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    Next
                    ' Progress is updated once per row. DoEvents lets a stop request set arret,
                    ' which ends the method through Arreter.
                    AfficheEtat(ch(306), CSng((j - jmin) / (jmax - jmin)), Color.Cyan)
                    System.Windows.Forms.Application.DoEvents()
                    If arret Then Arreter() : Exit Sub
                Next
            End If
            ' Builds the totals. pxb(img,imp,0) sums the sectors, pxb(img,0,0) sums the whole
            ' ring, and pxb(img,0,cr3) sums the incidence degrees of one sector. pxs has its total
            ' in pxs(img,0).
            If calcisf Or sfarbre Then
                validite(0) = 0
                For img = 1 To na
                    For imp = 1 To 90
                        For cr3 = 1 To nnmax
                            pxb(img, imp, 0) += pxb(img, imp, cr3)
                            pxn(img, imp, 0) += pxn(img, imp, cr3)
                            pxi(img, imp, 0) += pxi(img, imp, cr3)
                        Next
                        pxb(img, 0, 0) += pxb(img, imp, 0)
                        pxn(img, 0, 0) += pxn(img, imp, 0)
                        pxi(img, 0, 0) += pxi(img, imp, 0)
                    Next
                    For cr3 = 1 To nnmax
                        For imp = 1 To 90
                            pxb(img, 0, cr3) += pxb(img, imp, cr3)
                            pxn(img, 0, cr3) += pxn(img, imp, cr3)
                            pxi(img, 0, cr3) += pxi(img, imp, cr3)
                        Next
                        pxs(img, 0) += pxs(img, cr3)
                    Next
                Next
            End If
            If calcisf Then
                validite(0) = 0
                For img = 1 To na
                    ' Only classes 0 and 1 count as seen pixels. Validity is their share of all
                    ' pixels in the ring, and a ring without any keeps a transmission of 0 from
                    ' the ReDim.
                    pxv = pxb(img, 0, 0) + pxn(img, 0, 0)
                    If pxv = 0 Then
                        validite(img) = 0
                    Else
                        validite(img) = CSng(pxv / (pxv + pxi(img, 0, 0) + pxs(img, 0)))
                        tbrut(img) = CSng(pxb(img, 0, 0) / pxv)
                        ' A ring with no class-1 pixels gets half a pixel's share so the logarithm
                        ' stays finite; 200 class-0 pixels give 0.0025.
                        If tbrut(img) = 0 Then tbrut(img) = CSng(0.5 / pxv)
                        kbrut(img) = CSng(-Math.Cos(thetas(img)) * Math.Log(tbrut(img)))
                        ' Grand totals at index 0, taken only from rings that have seen pixels.
                        pxb(0, 0, 0) += pxb(img, 0, 0)
                        pxn(0, 0, 0) += pxn(img, 0, 0)
                        pxi(0, 0, 0) += pxi(img, 0, 0)
                        pxs(0, 0) += pxs(img, 0)
                        ' Fixed-point iteration. Starting from the raw coefficient, each pass
                        ' weights exp(-k·cos(pasth)/cos(incidence)) by the pixel counts of each
                        ' incidence degree and rescales kbrut by knew over the coefficient this
                        ' implies. It ends when a pass changes k by less than 0.0001.
                        If (methcorr And 1) > 0 Or pente > 0 Then
                            kini = kbrut(img)
                            Do
                                knew = kini : inttmp = 0
                                For imp = 1 To 90
                                    pxv = pxb(img, imp, 0) + pxn(img, imp, 0)
                                    If pxv > 0 Then
                                        inttmp += pxv * Math.Exp(-knew * Math.Cos(pasth) / Math.Cos(Trigo.Radians(imp - 0.5)))
                                    End If
                                Next
                                inttmp /= pxb(img, 0, 0) + pxn(img, 0, 0)
                                If inttmp < 1 Then
                                    kini = kbrut(img) * knew / (-Math.Cos(thetas(img)) * Math.Log(inttmp))
                                Else
                                    ' A mean transmission of at least 1 sets k to 0. The next pass
                                    ' then gives 1 again, so the loop stops.
                                    kini = 0
                                End If
                            Loop Until Math.Abs(knew - kini) < 0.0001
                            ks(img) = kini
                            trans(img) = CSng(Math.Exp(-ks(img) / Math.Cos(thetas(img))))
                        End If
                    End If
                    validite(0) += validite(img)
                Next
                If validite(0) > 0 Then
                    ' Clumping correction. Agregation fills transp and trouees; omega is
                    ' ln(tbrut)/ln(transp)/(1-trouees). tbrut 0.2, transp 0.4 and trouees 0.1 give
                    ' omega 1.951 and tbrutcc 0.438.
                    If (methcorr And 8) > 0 Then
                        Agregation()
                        If arret Then Arreter() : Exit Sub
                        For img = 1 To na
                            If validite(img) > 0 Then  ' images valides
                                If transp(img) = 0 Then transp(img) = CSng(0.5 / (pxb(img, 0, 0) + pxn(img, 0, 0)))
                                If trouees(img) = 1 Then
                                    ' trouees of 1 would divide by zero, so omega is set to 1.
                                    omegas(img) = 1
                                Else
                                    omegas(img) = CSng(Math.Log(tbrut(img)) / Math.Log(transp(img)) / (1 - trouees(img)))  ' find omega
                                End If
                                kbrutcc(img) = kbrut(img) / omegas(img)  ' find k_cc
                                tbrutcc(img) = CSng(Math.Exp(Math.Log(tbrut(img)) / omegas(img)))  ' find T_cc
                                If (methcorr And 1) > 0 Or pente > 0 Then
                                    kcc(img) = ks(img) / omegas(img)
                                    transcc(img) = CSng(Math.Exp(Math.Log(trans(img)) / omegas(img)))
                                End If
                            End If
                        Next
                    End If
                    g2 = 0 : bg = 0 : gammall = 0 : incall = 0 : deminv = 0
                    For img = 1 To na
                        ' Solid angle of ring img: 2π(cos of its inner edge minus cos of its outer
                        ' edge). With da=5, ring 1 gives about 0.0239 sr.
                        bacg = CSng(2 * Math.PI * (Math.Cos(Trigo.Radians(da * (img - 1))) - Math.Cos(Trigo.Radians(da * img))))
                        pxt = pxn(img, 0, 0) + pxb(img, 0, 0) + pxi(img, 0, 0) + pxs(img, 0)
                        If pxt > 0 Then
                            g2 += bacg * pxn(img, 0, 0) / pxt
                            bg += bacg * pxb(img, 0, 0) / pxt
                            gammall += bacg * pxi(img, 0, 0) / pxt
                            incall += bacg * pxs(img, 0) / pxt
                            If (methcorr And 8) > 0 Then deminv += bacg * pxb(img, 0, 0) / pxt * trouees(img) / tbrut(img)
                        End If
                    Next
                    If bg + g2 > 0 Then
                        ' ouvert is the class-1 share of the solid angle weighted by classes 0 and
                        ' 1. It is left unchanged when neither class occurs.
                        ouvert = bg / (bg + g2)
                        If (methcorr And 8) > 0 Then trousang = deminv / (bg + g2)
                    End If
                    ReDim vecisf(1)
                    ' Raw ISF comes first; the slope or iterative, clumping, and combined variants
                    ' follow only when their flags hold. The clumping variants pass trouees in
                    ' place of zeros.
                    CalculIsf(tbrut, kbrut, thetas, zeros, validite, isf, alpha)
                    vecisf = MinMaxPos(isf, vecisf)
                    If (methcorr And 1) > 0 Or pente > 0 Then
                        CalculIsf(trans, ks, thetas, zeros, validite, isfs, alphas)
                        vecisf = MinMaxPos(isfs, vecisf)
                    End If
                    If (methcorr And 8) > 0 Then
                        CalculIsf(tbrutcc, kbrutcc, thetas, trouees, validite, isfcc, alphacc)
                        vecisf = MinMaxPos(isfcc, vecisf)
                    End If
                    If (methcorr And 8) > 0 And ((methcorr And 1) > 0 Or pente > 0) Then
                        CalculIsf(transcc, kcc, thetas, trouees, validite, isfsc, alphasc)
                        vecisf = MinMaxPos(isfsc, vecisf)
                    End If
                    ' Sector analysis. The per-ring arrays transz, kz, kwt and validitez are
                    ' refilled for each sector, so each CalculIsf call sees one sector only.
                    If (methcorr And 6) > 0 Or isfparsect Or nz > 1 Then
                        If (methcorr And 2) > 0 Then
                            validites(0) = 0
                            nsval = 0
                            For imw = 1 To 6
                                isfwt(imw) = 0
                                alphawt(imw) = 0
                            Next
                        End If
                        For cr3 = 1 To nz
                            nval = 0
                            For img = 1 To na
                                pxb(0, 0, cr3) += pxb(img, 0, cr3)
                                pxn(0, 0, cr3) += pxn(img, 0, cr3)
                                pxi(0, 0, cr3) += pxi(img, 0, cr3)
                                pxs(0, cr3) += pxs(img, cr3)
                                pxv = pxb(img, 0, cr3) + pxn(img, 0, cr3)
                                If pxv > 0 Then
                                    transaz(img, cr3) = CSng(pxb(img, 0, cr3) / pxv)
                                    transz(img) = transaz(img, cr3)
                                    ' Mean incidence angle of the sector's seen pixels. It
                                    ' replaces the ring angle in this sector's extinction.
                                    kwt(img) = kx(img, cr3) / pxv
                                    If transaz(img, cr3) > 0 Then
                                        nval += 1
                                        validitez(img) = CSng(pxv / (pxv + pxi(img, 0, cr3) + pxs(img, cr3)))
                                        kz(img) = CSng(-Math.Cos(kwt(img)) * Math.Log(transz(img)))
                                        kaz(img, cr3) = kz(img)
                                    Else
                                        validitez(img) = 0
                                        kz(img) = 0
                                        ' -1 marks a sector cell with no class-1 pixels or no seen
                                        ' pixels, and 0 validity keeps it out of the ISF.
                                        kaz(img, cr3) = -1
                                    End If
                                Else  ' no transp data
                                    transz(img) = 0
                                    transaz(img, cr3) = -1
                                    kz(img) = 0
                                    kaz(img, cr3) = -1
                                    validitez(img) = 0
                                    kwt(img) = thetas(img)
                                End If
                            Next
                            ' A sector needs at least two rings with nonzero transmission. It is
                            ' then weighted by its validity, and the weighted sums are divided by
                            ' the total validity further down.
                            If nval >= 2 Then
                                pxv = pxb(0, 0, cr3) + pxn(0, 0, cr3)
                                validites(cr3) = CSng(pxv / (pxv + pxi(0, 0, cr3) + pxs(0, cr3)))
                                validites(0) += validites(cr3)
                                nsval += 1
                                CalculIsf(transz, kz, kwt, zeros, validitez, isfaz, alphaaz)
                                For imw = 1 To 6
                                    isfwt(imw) += isfaz(imw) * validites(cr3)
                                    isfz(imw, cr3) = isfaz(imw)
                                    alphawt(imw) += alphaaz(imw) * validites(cr3)
                                    alphaz(imw, cr3) = alphaaz(imw)
                                Next
                            End If
                        Next
                        For imw = 1 To 6
                            If validites(0) > 0 Then
                                isfwt(imw) /= validites(0)
                                alphawt(imw) /= validites(0)
                            End If
                        Next
                        vecisf = MinMaxPos(isfwt, vecisf)
                    End If
                    ' Per ring, a window of mz sectors slides round the circle. With nz=8 and
                    ' mz=3, the window at sector 7 covers 7, 8 and 1.
                    If (methcorr And 4) > 0 And nz > 1 Then
                        For img = 1 To na
                            sx1 = 0 : sx2 = 0
                            For cr3 = 1 To nz
                                t11 = 0 : t12 = 0 : npt = 0
                                For imp = 1 To mz
                                    imz = (cr3 + imp - 2) Mod nz + 1
                                    t11 += pxb(img, 0, imz) : t12 += pxn(img, 0, imz)
                                    npt += pxi(img, 0, imz) + pxs(img, imz)
                                Next
                                If t11 + t12 > 0 Then
                                    sx2 += (t11 + t12) / (t11 + t12 + npt)
                                    If t11 > 0 Then
                                        ' sx1 sums log transmissions weighted by the window's seen
                                        ' share, and sx2 sums those weights; a window without
                                        ' class 1 uses half a pixel. translx is their weighted
                                        ' geometric mean.
                                        sx1 += (t11 + t12) / (t11 + t12 + npt) * Math.Log(t11 / (t11 + t12))
                                    Else
                                        sx1 += t12 / (t12 + npt) * Math.Log(0.5 / t12)
                                    End If
                                End If
                            Next
                            ' Validity is the mean seen share over all nz windows.
                            validitelx(img) = sx2 / nz
                            If sx2 > 0 Then
                                translx(img) = CSng(Math.Exp(sx1 / sx2))
                                klx(img) = CSng(-Math.Cos(thetas(img)) * sx1 / sx2)
                            Else
                                translx(img) = 0
                                klx(img) = 0
                            End If
                        Next
                        CalculIsf(translx, klx, thetas, zeros, validitelx, isflx, alphalx)
                        vecisf = MinMaxPos(isflx, vecisf)
                    End If

                    ' Methods 5 and 6 run only when isfmeth has bit 16 or 32 set. ProjVerticale
                    ' overwrites isf and alpha in place first, and the other variants are
                    ' projected from those results.
                    For imw = 5 To 6
                        If (isfmeth And 2 ^ (imw - 1)) > 0 Then
                            ProjVerticale(isf(imw), alpha(imw), isf(imw), alpha(imw), fm(imw), fr(imw))
                            If (methcorr And 1) > 0 Or pente > 0 Then
                                ProjVerticale(isfs(imw), alphas(imw), isfs(imw), alphas(imw), fms(imw), fr(imw))
                            End If
                            fr(imw) = -1
                            If (methcorr And 2) > 0 And nz > 1 Then ProjVerticale(isf(imw), alpha(imw), isfwt(imw), alphawt(imw), fmwt(imw), frwt(imw))
                            If (methcorr And 4) > 0 And nz > 1 Then ProjVerticale(isf(imw), alpha(imw), isflx(imw), alphalx(imw), fmlx(imw), frlx(imw))
                            If (methcorr And 8) > 0 Then ProjVerticale(isf(imw), alpha(imw), isfcc(imw), alphacc(imw), fmcc(imw), frcc(imw))
                            If ((methcorr And 1) > 0 Or pente > 0) And (methcorr And 8) > 0 Then ProjVerticale(isfs(imw), alphas(imw), isfsc(imw), alphasc(imw), fmsc(imw), frsc(imw))
                        End If
                    Next
                    ' Validity-weighted site sums build up over the images until ParSite
                    ' summarizes them.
                    For img = 1 To na
                        stbrut(img) += tbrut(img) * validite(img)
                        strans(img) += trans(img) * validite(img)
                        stranscc(img) += tbrutcc(img) * validite(img)
                        stranssc(img) += transcc(img) * validite(img)
                        stranslx(img) += translx(img) * validitelx(img)
                        skbrut(img) += kbrut(img) * validite(img)
                        sommek(img) += ks(img) * validite(img)
                        skcc(img) += kbrutcc(img) * validite(img)
                        sksc(img) += kcc(img) * validite(img)
                        sklx(img) += klx(img) * validitelx(img)
                        strous(img) += trouees(img) * validite(img)
                        svalid(img) += validite(img)
                        svalidlx(img) += validitelx(img)
                    Next
                    ' Sector-weighted ISF and its weight are added to the site sums only when the
                    ' sector correction ran.
                    If (methcorr And 2) > 0 And nz > 1 Then
                        For imp = 1 To 6
                            sisfwt(imp) += isfwt(imp) * validites(0)
                            salphawt(imp) += alphawt(imp) * validites(0)
                        Next
                    End If
                    svalidwt += validites(0)
                    sangb += bg
                    sangn += g2
                    sangi += gammall
                    sangs += incall
                    sangt += deminv
                    nparsite += 1
                End If
            End If
            If sfarbre Then
                For img = 1 To na
                    pxb(0, 0, 0) += pxb(img, 0, 0)
                    pxn(0, 0, 0) += pxn(img, 0, 0)
                    pxi(0, 0, 0) += pxi(img, 0, 0)
                    ' Solid angle of one cell, the ring's solid angle split over its 6*img-3
                    ' cells. With da=5, each of ring 1's three cells gets about 0.00797 sr.
                    tg2 = CSng(2 * Math.PI * (Math.Cos(Trigo.Radians((img - 1) * da)) - Math.Cos(Trigo.Radians(img * da))) / (6 * img - 3))
                    For cr3 = 1 To 6 * img - 3
                        pxv = pxb(img, 0, cr3) + pxn(img, 0, cr3)
                        ' Classes 0 and 1 occur only for rays that hit a crown, and each such ray
                        ' also raised pxcell. So pxv > 0 gives nonzero divisors for the means.
                        If pxv > 0 Then
                            projcell(img, cr3) = projcell(img, cr3) / pxcell(img, cr3)
                            d2cell(img, cr3) = d2cell(img, cr3) / pxcell(img, cr3)
                            If pxb(img, 0, cr3) = 0 Then
                                transaz(img, cr3) = CSng(0.5 / pxv)
                            Else
                                transaz(img, cr3) = CSng(pxb(img, 0, cr3) / pxv)
                            End If
                            ' Foliage of the cell is -ln(T) times mean distance product times cell
                            ' solid angle over mean projection. It is then scaled by the seen
                            ' share of the cell's hit pixels.
                            sfol(img, cr3) = CSng(-Math.Log(transaz(img, cr3)) * d2cell(img, cr3) * tg2 / projcell(img, cr3))
                            sfol(img, cr3) *= pxv / (pxv + pxi(img, 0, cr3))
                            sfol(img, 0) += sfol(img, cr3)
                            ' Ring and overall sums weight distance and projection by foliage, so
                            ' dividing by total foliage gives foliage-weighted means.
                            d2cell(img, 0) += d2cell(img, cr3) * sfol(img, cr3)
                            projcell(img, 0) += projcell(img, cr3) * sfol(img, cr3)
                        End If
                    Next
                    sfol(0, 0) += sfol(img, 0)
                    d2cell(0, 0) += d2cell(img, 0)
                    projcell(0, 0) += projcell(img, 0)
                Next
                d2cell(0, 0) /= sfol(0, 0)
                projcell(0, 0) /= sfol(0, 0)
            End If
            ' Results are written whenever any ISF, tree or threshold mode ran, and the status
            ' becomes 303.
            If calcisf Or sfarbre Or modeseuil > 1 Then
                EcritIsf(imgt)
                jred = 303
            End If
            If calclum Then
                If station.CoordDef() Then
                    bis1 = 0 : bis2 = 0 : phimoy2 = 0 : phimoy1 = 0 : bisogb = 0 : bisogcc = 0
                    For imag = 1 To 90
                        ' c1 is the area-weighted mean angle of the one-degree zenith band:
                        ' (2/3)(φ2³-φ1³)/(φ2²-φ1²). For the first band it is two thirds of 1°.
                        phi1r = Trigo.Radians(imag - 1) : phi2r = Trigo.Radians(imag)
                        c1 = CSng(2 / 3 * (Math.Pow(phi2r, 3) - Math.Pow(phi1r, 3)) / (Math.Pow(phi2r, 2) - Math.Pow(phi1r, 2)))
                        ' Band area, with weight (1+socb·cos c1)/(1+socb), so socb=0 leaves the
                        ' plain area 2(cos φ1 - cos φ2).
                        dsurf = CSng(2 * (Math.Cos(phi1r) - Math.Cos(phi2r)) * (1 + socb * Math.Cos(c1)) / (1 + socb))
                        pxt = pas(imag)
                        For imp = 1 To 90  ' azimuth
                            ' Class 2 is merged into class 0 here, and this also changes pan. pxt
                            ' counts every class in the band.
                            pan(imag, imp) += pai(imag, imp)
                            pxt += pab(imag, imp) + pan(imag, imp)
                        Next
                        If pxt > 0 Then
                            For imp = 1 To 90  ' azimuth
                                ' bis2 adds classes 0 to 2 and, after this loop, class 3; bis1
                                ' adds class 1 only. phimoy does the same by incidence band, using
                                ' c1r in place of c1, and leaves class 3 out.
                                bis2 += (pab(imag, imp) + pan(imag, imp)) / pxt * dsurf * Math.Cos(c1)
                                bis1 += pab(imag, imp) / pxt * dsurf * Math.Cos(c1)
                                c1r = 2 / 3 * (Trigo.Radians(imp) ^ 3 - Trigo.Radians(imp - 1) ^ 3) / (Trigo.Radians(imp) ^ 2 - Trigo.Radians(imp - 1) ^ 2)
                                phimoy2 += (pab(imag, imp) + pan(imag, imp)) / pxt * dsurf * Math.Cos(c1r)
                                phimoy1 += pab(imag, imp) / pxt * dsurf * Math.Cos(c1r)
                            Next
                            bis2 += pas(imag) / pxt * dsurf * Math.Cos(c1)
                        End If
                    Next
                    ' Ratios of class 1 to the whole are passed with the sun tables. Neither ratio
                    ' is checked for a zero denominator.
                    bisogb = bis1 / bis2
                    bisogcc = phimoy1 / phimoy2
                    EcritLum(imgt, tpa2, tpa2n, e1, e, tn, teta2, ts, alfa2, tr, alfa2n, taupente, bisogb, bisogcc, phimoy2 / bis2)
                    jred = 303
                Else
                    ' 505 reports that the sun path was requested without station coordinates.
                    jred = 505
                End If
            End If
            ' With modeconf 0, modified parameters are saved after every image.
            If paramodif And modeconf = 0 Then SauveParam(3)
        Next
        siteprec = station.nom
        ' The last site gets its summary here, since no new site follows it to trigger one.
        If synthese And nparsite > 1 Then
            ParSite()
        End If
        Activer()
        ' Shows the status chosen during the loop: 301, 303 or 505.
        AfficheNombres(ch(jred))
    End Sub

#End Region

End Class
