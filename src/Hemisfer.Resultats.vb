' Builds the plain-text report blocks for one image (numero > 0, an entry of ensembleimg) or for
' the site average (numero = 0), each function returning a string whose cells are assembled
' through SepAp, SepAv and Rempl with the separator s. All blocks read the form's shared fields
' (methcorr, isfmeth, pente, nz, na, the pixel-count and result arrays) and change none of them.
' Each header and its rows test identical conditions so columns stay aligned. BlocEnteteA,
' BlocGlobalA, BlocSecteursA and BlocTotauxA form a second layout built on projcell, d2cell and
' sfol, and BlocIsf drives LigneIsf and LigneFmFr for its per-type rows.
Partial Public Class Hemisfer
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    Private Function BlocEnteteA(ByVal numero As Integer, ByVal s As String) As String
        ' Header for the row built by BlocGlobalA: a 15-wide title cell, three -7 cells, then the
        ' last label with no separator after it.
        Dim enteteligne As String

        enteteligne = SepAp(ch(321), s, 15) 'titre
        enteteligne = enteteligne & SepAp(ch(73), s, -7)  'seuil
        enteteligne = enteteligne & SepAp(ch(421), s, -7)  'srot
        enteteligne = enteteligne & SepAp(ch(420), s, -7)  'dstd
        enteteligne = enteteligne & ch(422)  'fol
        BlocEnteteA = enteteligne
    End Function
    '---------------------------------------------------------------------------------
    Private Function BlocGlobal(ByVal numero As Integer, ByVal s As String) As String
        Dim [global] As String
        Dim entete As String
        Dim ligne As String

        ' entete is repeated at the start of every method row, so each row carries its own name
        ' and threshold: "-" for the average, seuil(0) for an image.
        If numero = 0 Then
            entete = SepAp(ch(169), s, 15) 'moyenne
            entete = entete & SepAp("-", s, -7)
        Else
            entete = SepAp(ensembleimg(numero), s, 15)
            entete = entete & SepAp(seuil(0), s, -7)
        End If
        ' The first row always holds the raw values: a dash filler in the method-label cell, then
        ' LigneGlobal over the uncorrected isf, alpha, fm and fr arrays.
        [global] = entete & Rempl("-", s, 15)
        [global] = [global] & LigneGlobal(numero, isf, alpha, fm, fr, s)
        ' Bitwise test used as a condition: And binds before Or, and CInt(pente > 0) is -1 when a
        ' slope exists, so the result is nonzero whenever bit 1 of methcorr is set or pente > 0
        ' (methcorr = 0, pente = 12 gives 0 Or -1 = -1, true).
        If (methcorr And 1 Or CInt(pente > 0)) Then
            ' Each extra row starts with vbCrLf, so the finished block has no trailing line break.
            ligne = vbCrLf & entete
            ligne = ligne & Rempl(ch(213), s, 15)
            ligne = ligne & LigneGlobal(numero, isfs, alphas, fms, fr, s)
            [global] = [global] & ligne
        End If
        ' Rows for bits 2 and 4 also need nz > 1; the bit 8 row does not. These five conditions
        ' are repeated in the same order in BlocIsf and in the average row of LigneIsf, and all
        ' three must change together to keep labels and values aligned.
        If (methcorr And 2) > 0 And nz > 1 Then
            ligne = vbCrLf & entete
            ligne = ligne & Rempl(ch(217), s, 15)
            ligne = ligne & LigneGlobal(numero, isfwt, alphawt, fmwt, frwt, s)
            [global] = [global] & ligne
        End If
        If (methcorr And 4) > 0 And nz > 1 Then
            ligne = vbCrLf & entete
            ligne = ligne & Rempl(ch(216), s, 15)
            ligne = ligne & LigneGlobal(numero, isflx, alphalx, fmlx, frlx, s)
            [global] = [global] & ligne
        End If
        If (methcorr And 8) > 0 Then
            ligne = vbCrLf & entete
            ligne = ligne & Rempl(ch(214), s, 15)
            ligne = ligne & LigneGlobal(numero, isfcc, alphacc, fmcc, frcc, s)
            [global] = [global] & ligne
        End If
        ' The last row combines bit 8 with the same slope condition as the first corrected row.
        If (methcorr And 8) > 0 And ((methcorr And 1) > 0 Or pente > 0) Then
            ligne = vbCrLf & entete
            ligne = ligne & Rempl(ch(215), s, 15)
            ligne = ligne & LigneGlobal(numero, isfsc, alphasc, fmsc, frsc, s)
            [global] = [global] & ligne
        End If
        BlocGlobal = [global]
    End Function
    '------------------------------------------------------------------------------------------------------
    Private Function LigneGlobal(ByVal numero As Short, ByVal isf() As Single, ByVal alpha() As Single, ByVal fm() As Single, ByVal fr() As Single, ByVal s As String) As String
        Dim i As Integer
        Dim [global] As String = ""

        ' Bit i-1 of isfmeth selects ISF type i: isfmeth = 81 (1 + 16 + 64) outputs types 1 and 5,
        ' and type 5 also gets its fm/fr cells because bit value 64 = 2^(5+1) is set. The isf,
        ' alpha, fm and fr parameters hide the form arrays of the same names, so each call formats
        ' whichever set BlocGlobal passes.
        For i = 1 To 6
            If (isfmeth And CLng(2 ^ (i - 1))) > 0 Then
                [global] = [global] & SepAv(Format(isf(i), "0.00"), s, -7)
                ' Only types 2, 5 and 6 carry an alpha cell here; types 1, 3 and 4 get none, while
                ' LigneIsf writes "-" for them.
                If i = 2 Or i = 5 Or i = 6 Then [global] = [global] & SepAv(Format(alpha(i), "0"), s, -7)
                If (i = 5 Or i = 6) Then
                    If (isfmeth And CLng(2 ^ (i + 1))) > 0 Then
                        [global] = [global] & SepAv(FPourcent(fm(i), 3, 4), s, -7)
                        ' A negative fr counts as absent. A dash keeps its cell when methcorr has
                        ' bit 2 or 4 with nz > 1, or has bit 8 (And binds before Or); otherwise
                        ' the cell is simply left out.
                        If fr(i) >= 0 Then
                            [global] = [global] & SepAv(FPourcent(fr(i), 3, 4), s, -7)
                        ElseIf (methcorr And 6) > 0 And nz > 1 _
                         Or (methcorr And 8) > 0 Then
                            [global] = [global] & SepAv("-", s, -7)
                        End If
                    End If
                End If
            End If
        Next
        LigneGlobal = [global]
    End Function
    '-----------------------------------------------------------------------------------------------------------
    Private Function BlocGlobalA(ByVal numero As Integer, ByVal s As String) As String
        Dim enteteligne As String

        ' The average fills only the name and a dash threshold; the projcell, d2cell and sfol
        ' cells are written only for an image.
        If numero = 0 Then
            enteteligne = SepAp(ch(169), s, 15)
            enteteligne = enteteligne & SepAp("-", s, -7)
        Else
            enteteligne = SepAp(ensembleimg(numero), s, 15)
            enteteligne = enteteligne & seuil(0)

            ' Whole-image values sit at index (0, 0); d2cell is written as its square root, and
            ' FSignif receives 5 and 7 for each of the three cells.
            enteteligne = enteteligne & SepAv(FSignif(projcell(0, 0), 5, 7), s, 7)
            enteteligne = enteteligne & SepAv(FSignif(Math.Sqrt(d2cell(0, 0)), 5, 7), s, 7)
            enteteligne = enteteligne & SepAv(FSignif(sfol(0, 0), 5, 7), s, 7)
        End If
        BlocGlobalA = enteteligne
    End Function
    '--------------------------------------------------------------------------------------------
    Private Function LigneTitre(ByVal numero As Integer, ByVal s As String) As String
        Dim titre As String = ""
        ' UCase makes the extension test case-insensitive (ini, Ini and INI all match); the
        ' comparison is evaluated before And, so the "[Results]" line is added only when resmult
        ' is also true.
        If resmult And UCase(extisf) = "INI" Then
            titre = "[Results]" & vbCrLf
        End If
        ' The average title shows siteprec and the count nparsite, e.g. "(n=12)"; an image title
        ' shows its ensembleimg entry after a 15-wide label.
        If numero = 0 Then
            LigneTitre = titre & ch(169) & ": " & siteprec & " (n=" & nparsite & ")"
        Else
            LigneTitre = titre & SepAp(ch(21), s, 15) & ensembleimg(numero)
        End If
    End Function
    '------------------------------------------------------------------------------------------------
    Private Function BlocMeta(ByVal numero As Integer, ByVal s As String) As String
        Dim meta As String
        Dim ligne As String

        ' Each metadata entry is a 15-wide label cell followed by its value and a line break;
        ' width, height and bpp share one line.
        meta = SepAp(ch(22), s, 15)
        meta = meta & SepAp(Format(datephoto, "g"), s, 0) & vbCrLf
        meta = meta & SepAp(ch(24), s, 15)
        meta = meta & SepAp(Format(taille.Width, "0"), s, 0) 'largeur
        meta = meta & SepAp(Format(taille.Height, "0"), s, 0) 'hauteur
        meta = meta & Format(bpp, "0") & vbCrLf
        ' An empty station name prints "-", so the line never ends right after its label.
        meta = meta & SepAp(ch(121), s, 15) & IIf(station.nom = "", "-", station.nom) & vbCrLf
        ' Slope and exposure lines appear only when pente > 0, the same slope test that adds
        ' corrected columns in the other blocks.
        If pente > 0 Then
            meta = meta & SepAp(ch(130), s, 15) & Format(pente, "0.0") & vbCrLf 'pente
            meta = meta & SepAp(ch(131), s, 15) & Format(expos, "0.0") & vbCrLf 'exposition de la pente
        End If
        meta = meta & SepAp(ch(101), s, 15) & obj.nom & vbCrLf 'objectif
        meta = meta & SepAp(" " & ch(104), s, 15) & Format(obj.angle, "0") & vbCrLf 'angle de la correction
        ligne = SepAp(" " & ch(112), s, 15)
        ' Five polynomial coefficients, each passed through SepAp; RTrim below strips trailing
        ' spaces from the finished line.
        For i As Byte = 1 To 5 'coefficients du polynome
            ligne = ligne & SepAp(Format(obj.coeff(i), "0.0####"), s, 0) 'polynome utilisé
        Next
        meta = meta & RTrim(ligne) & vbCrLf
        ' BlocSeuil is called with gamma = True, so both the threshold and gamma lines land here;
        ' it returns without a final line break, hence the vbCrLf.
        meta = meta & BlocSeuil(s, True) & vbCrLf
        ligne = SepAp(ch(41), s, 15)
        ' Red is written with "0", while green and blue use "+0", which puts a literal plus sign
        ' before the digits (pvert = 10 gives "+10").
        ligne = ligne & Format(prouge, "0") & "%" & ch(59)
        ligne = ligne & Format(pvert, "+0") & "%" & ch(60)
        ligne = ligne & Format(pbleu, "+0") & "%" & ch(61)
        ' When negatif is set the line is passed once more through SepAp and ch(52) is appended in
        ' brackets.
        If negatif Then
            ligne = SepAp(ligne, s, 0) & "(" & ch(52) & ")" '(Inversé) 
        End If
        meta = meta & ligne & vbCrLf
        ' na is written as an integer and da with one decimal and a degree sign, e.g. 7 and 13.0°.
        meta = meta & SepAp(ch(35), s, 15) & SepAp(Format(na, "0"), s, 0) & Format(da, "0.0") & "°" & vbCrLf 'nombre et taille d'anneaux
        ' The sector line appears when per-sector ISF is on or methcorr has bit 2 or 4, and only
        ' with nz > 1.
        If (isfparsect Or (methcorr And 6) > 0) And nz > 1 Then
            meta = meta & SepAp(ch(38), s, 15) & SepAp(Format(nz, "0"), s, 0) & Format(mz, "0") & vbCrLf 'nombre et taille de secteurs azimutaux
        End If
        ' With sfarbre a single mean angle is printed (alphamin = 30, alphamax = 60 gives 45°);
        ' otherwise a range is printed only when it is narrower than 0 to 90, so 0 and 90 leave
        ' the line out.
        If sfarbre Then
            meta = meta & SepAp(ch(158), s, 15) & Format((alphamin + alphamax) / 2, "0.#") & "°" & vbCrLf 'angle moyen de la surface foliaire
        ElseIf alphamin > 0 Or alphamax < 90 Then 'alpha
            meta = meta & SepAp(ch(158), s, 15) & Format(alphamin, "0") & "° - " & Format(alphamax, "0") & "°" & vbCrLf
        End If
        BlocMeta = meta
    End Function
    '----------------------------------------------------------------------------------------------------
    Private Function BlocSeuil(ByVal s As String, ByVal gamma As Boolean) As String
        Dim ligne As String
        ligne = SepAp(ch(72), s, 15)
        ' Modes 2 and 3 print seuil(0) with extra detail, mode 3 adding the count nb; mode 4
        ' prints no number because BlocAnneaux then adds a per-ring seuil(i) column. The label
        ' index 2 * methseuil + 88 steps by two: methseuil = 0 gives ch(88) and 1 gives ch(90).
        Select Case modeseuil
            Case 2
                ligne = ligne & SepAp(Format(seuil(0), "0"), s, 0) & "(" & ch(77) & ", " & ch(2 * methseuil + 88) & ")"
            Case 3
                ligne = ligne & SepAp(Format(seuil(0), "0"), s, 0) & " (n=" & Format(nb, "0") & ", " & ch(2 * methseuil + 88) & ")"
            Case 4
                ligne = ligne & ch(84) & ", " & ch(2 * methseuil + 88)
            Case Else
                ligne = ligne & Format(seuil(0), "0")
        End Select
        ' Gamma uses "0.0#": 1 prints 1.0 and 2.25 prints 2.25. The block ends without a line
        ' break.
        If gamma Then
            ligne = ligne & vbCrLf & SepAp(" " & ch(85), s, 15) & Format(gam, "0.0#")
        End If
        BlocSeuil = ligne

    End Function
    ''' <summary>
    ''' One header row, then one row per ring 1 to na. Optional columns are chosen from the (0, ...)
    ''' entries, which BlocTotaux prints as totals, so every ring row has the same columns as the
    ''' header. With na = 0 only the header line is returned.
    ''' </summary>
    Private Function BlocAnneaux(ByVal numero As Integer, ByVal s As String) As String
        Dim bloc_anneau As String
        Dim ligne As String
        bloc_anneau = Rempl(ch(34), s, -7) 'anneau
        bloc_anneau = bloc_anneau & SepAv(ch(104), s, -7) 'angle
        ' The per-ring threshold column appears only in threshold mode 4 and only for an image.
        If modeseuil = 4 And numero > 0 Then
            bloc_anneau = bloc_anneau & SepAv(ch(73), s, -7) 'seuil
        End If
        ' The indeterminate column is decided once from pxi(0,0,0) + pxs(0,0), not ring by ring,
        ' which keeps every row the same width.
        If (ignore Or pxi(0, 0, 0) + pxs(0, 0) > 0) And numero > 0 Then
            bloc_anneau = bloc_anneau & SepAv(ch(50), s, -7) 'Nbre de pixel INDET
        End If
        If numero > 0 Then
            bloc_anneau = bloc_anneau & SepAv(ch(62), s, -7)  'nbre de pixel bleus
            bloc_anneau = bloc_anneau & SepAv(ch(63), s, -7)  'nbre de pixel NOIRs
        End If

        ' Header order must match the rows: ch(173) always, ch(177) with slope correction, then
        ' ch(174). Corrected rows write tbrut, trans and ks; uncorrected rows write tbrut and
        ' kbrut, giving three or two values under these labels.
        bloc_anneau = bloc_anneau & SepAv(ch(173), s, -7) 'trans brute
        If (methcorr And 1 Or CInt(pente > 0)) Then
            bloc_anneau = bloc_anneau & SepAv(ch(177), s, -7) 'trans corrigée
        End If
        bloc_anneau = bloc_anneau & SepAv(ch(174), s, -7) 'K moy
        ' methcorr And 8 is either 8 or 0, converted to True or False.
        If (methcorr And 8) Then
            bloc_anneau = bloc_anneau & SepAv(ch(178), s, -7) 'trouees
            bloc_anneau = bloc_anneau & SepAv(ch(180), s, -7) 'omega
        End If
        ' (methcorr And 8) And CInt(numero > 0) gives 8 only for a single image, because
        ' CInt(True) is -1 with every bit set. For the site average (numero = 0) it gives 0, and
        ' the w header is left out, as the rows leave w out too.
        If (methcorr And 8 And CInt(numero > 0)) Then
            bloc_anneau = bloc_anneau & SepAv(ch(179), s, -7) 'w
        End If
        bloc_anneau = bloc_anneau & vbCrLf
        For i As Integer = 1 To na
            ligne = Rempl(Format(i, "0"), s, -7) 'anneau
            ligne = ligne & SepAv(Format(Trigo.Degres(thetas(i)), "0.0"), s, -7) 'angle
            If modeseuil = 4 And numero > 0 Then
                ligne = ligne & SepAv(Format(seuil(i), "0"), s, -7) 'seuil
            End If
            If (ignore Or pxi(0, 0, 0) + pxs(0, 0) > 0) And numero > 0 Then
                ligne = ligne & SepAv(Format(pxi(i, 0, 0) + pxs(i, 0), "0"), s, -7) 'Nbre de pixel INDET
            End If
            If numero > 0 Then
                ligne = ligne & SepAv(Format(pxb(i, 0, 0), "0"), s, -7) 'nbre de pixels bleus
            End If
            If numero > 0 Then
                ligne = ligne & SepAv(Format(pxn(i, 0, 0), "0"), s, -7) 'nbre de pixels noirs
            End If
            If (methcorr And 1 Or CInt(pente > 0)) Then
                ligne = ligne & SepAv(Format(tbrut(i), ".00000"), s, -7) 'trans brute
            End If
            ' Without slope correction trans and ks are not computed: the raw values stand for them.
            If (methcorr And 1 Or CInt(pente > 0)) Then
                ligne = ligne & SepAv(Format(trans(i), ".00000"), s, -7) 'trans corrigée
                ligne = ligne & SepAv(Format(ks(i), "#0.000"), s, -7) 'K moy
            Else
                ligne = ligne & SepAv(Format(tbrut(i), ".00000"), s, -7) & SepAv(Format(kbrut(i), "#0.000"), s, -7)
            End If
            If (methcorr And 8) Then
                ligne = ligne & SepAv(Format(trouees(i), "#0.0000"), s, -7) 'trou
                ' A non-positive omega replaces both the omega and w cells with "---"; w itself is
                ' written only when it is positive and for an image.
                If omegas(i) > 0 Then
                    ligne = ligne & SepAv(Format(omegas(i), "#0.000"), s, -7) 'omega
                    If w(i) > 0 And numero > 0 Then
                        ligne = ligne & SepAv(Format(w(i), "#0.0"), s, -7) 'w
                    End If
                Else
                    ligne = ligne & "---"
                End If
            End If
            bloc_anneau = bloc_anneau & ligne & vbCrLf
        Next
        BlocAnneaux = bloc_anneau
    End Function
    '--------------------------------------------------------------------------------------------------------
    Private Function BlocSecteurs(ByVal numero As Integer, ByVal s As String) As String
        Dim bloc_secteurs As String
        Dim ligne As String
        ' Rows run ring by ring over nz equal azimuth sectors: ring 1 sectors 1 to nz, then ring
        ' 2, and so on.
        bloc_secteurs = Rempl(ch(34), s, -7) 'anneau
        bloc_secteurs = bloc_secteurs & SepAv(ch(37), s, -7) 'secteur
        bloc_secteurs = bloc_secteurs & SepAv(ch(39), s, -7) 'angle
        If (ignore Or pxi(0, 0, 0) + pxs(0, 0) > 0) And numero > 0 Then
            bloc_secteurs = bloc_secteurs & SepAv(ch(50), s, -7) 'Nbre de pixel INDET
        End If
        If numero > 0 Then
            bloc_secteurs = bloc_secteurs & SepAv(ch(62), s, -7)  'nbre de pixel bleus
            bloc_secteurs = bloc_secteurs & SepAv(ch(63), s, -7)  'nbre de pixels noirs
        End If
        bloc_secteurs = bloc_secteurs & SepAv(ch(173), s, -7) 'trans moy
        bloc_secteurs = bloc_secteurs & SepAv(ch(174), s, -7) 'K moy
        bloc_secteurs = bloc_secteurs & vbCrLf
        For i As Integer = 1 To na
            For j As Integer = 1 To nz
                ligne = Rempl(Format(i, "0"), s, -7) & SepAv(Format(j, "0"), s, -7) 'secteur et anneau
                ' The sector angle starts half a turn from expos and steps 360 / nz, wrapped by
                ' Mod 360: expos = 30, nz = 4 gives 210, 300, 30 and 120 for j = 1 to 4; "000.0"
                ' pads 30 to 030.0.
                ligne = ligne & SepAv(Format((expos + 180 + (j - 1) * (360 / nz)) Mod 360, "000.0"), s, -7) 'angle
                If (ignore Or pxi(0, 0, 0) + pxs(0, 0) > 0) And numero > 0 Then
                    ligne = ligne & SepAv(Format(pxi(i, 0, j) + pxs(i, j), "0"), s, -7) 'Nbre de pixel INDET
                End If
                If numero > 0 Then
                    ligne = ligne & SepAv(Format(pxb(i, 0, j), "0"), s, -7) 'nbre de pixels bleus
                    ligne = ligne & SepAv(Format(pxn(i, 0, j), "0"), s, -7) 'nbre de pixels noirs
                End If
                ' A negative transaz marks a sector with no value; its row then stops after the
                ' pixel counts, without trans and K cells.
                If transaz(i, j) >= 0 Then
                    ligne = ligne & SepAv(Format(transaz(i, j), ".00000"), s, -7) 'trans moy
                    ligne = ligne & SepAv(Format(kaz(i, j), "0.000"), s, -7) 'K moy
                End If
                bloc_secteurs = bloc_secteurs & ligne & vbCrLf
            Next
        Next
        BlocSecteurs = bloc_secteurs
    End Function
    '-------------------------------------------------------------------------------------
    Private Function BlocSecteursA(ByVal numero As Integer, ByVal s As String) As String
        Dim blocsecteurs As String
        Dim ligne As String
        Dim j As Short
        blocsecteurs = Rempl(ch(34), s, -7) 'anneau
        blocsecteurs = blocsecteurs & SepAv(ch(37), s, -7) 'secteur
        blocsecteurs = blocsecteurs & SepAv(ch(39), s, -7) 'angle
        ' This layout tests pxi alone for the indeterminate column and later writes pxi(i, 0, k)
        ' without adding pxs.
        If (ignore Or pxi(0, 0, 0) > 0) And numero > 0 Then
            blocsecteurs = blocsecteurs & SepAv(ch(50), s, -7) 'Nbre de pixel INDET
        End If
        If numero > 0 Then
            blocsecteurs = blocsecteurs & SepAv(ch(62), s, -7)  'nbre de pixel bleus
            blocsecteurs = blocsecteurs & SepAv(ch(63), s, -7)  'nbre de pixels noirs
        End If
        blocsecteurs = blocsecteurs & SepAv(ch(173), s, -7) 'trans moy
        blocsecteurs = blocsecteurs & SepAv(ch(421), s, -7)  'srot
        blocsecteurs = blocsecteurs & SepAv(ch(420), s, -7)  'dstd
        blocsecteurs = blocsecteurs & SepAv(ch(422), s, -7)  'fol
        blocsecteurs = blocsecteurs & vbCrLf
        For i As Integer = 1 To na
            ' Ring i has 6i - 3 sectors, so rings 1, 2 and 3 have 3, 9 and 15. Here j holds that
            ' count, not a sector index.
            j = 6 * i - 3 'le nombre de secteurs correspondant à l'anneau
            For k As Integer = 1 To j
                ' Sectors with no blue and no black pixels are left out, so the table can have
                ' fewer rows than the sum of 6i - 3.
                If pxn(i, 0, k) + pxb(i, 0, k) > 0 Then
                    ligne = Rempl(Format(i, "0"), s, -7) & SepAv(Format(k, "0"), s, -7) 'secteur et anneau
                    ' The angle is the sector centre: k - 0.5 steps of 360 / j from expos, wrapped
                    ' by Mod 360, with no half-turn offset; ring 1 with expos = 0 gives 60, 180
                    ' and 300.
                    ligne = ligne & SepAv(Format((expos + (k - 0.5) * (360 / j)) Mod 360, "000.0"), s, -7) 'angle
                    If (ignore Or pxi(0, 0, 0) > 0) And numero > 0 Then
                        ligne = ligne & SepAv(Format(pxi(i, 0, k), "0"), s, -7) 'Nbre de pixel INDET
                    End If
                    If numero > 0 Then
                        ligne = ligne & SepAv(Format(pxb(i, 0, k), "0"), s, -7) 'nbre de pixels bleus
                        ligne = ligne & SepAv(Format(pxn(i, 0, k), "0"), s, -7) 'nbre de pixels noirs
                    End If
                    ' transaz, projcell and sfol get three decimals and d2cell its square root
                    ' with two, the same formats as the Σ row of BlocTotauxA.
                    ligne = ligne & SepAv(Format(transaz(i, k), "0.000"), s, -7) 'trans moy
                    ligne = ligne & SepAv(Format(projcell(i, k), "0.000"), s, -7) 'srot
                    ligne = ligne & SepAv(Format(Math.Sqrt(d2cell(i, k)), "0.00"), s, -7) 'dstd
                    ligne = ligne & SepAv(Format(sfol(i, k), "0.000"), s, -7) 'fol
                    blocsecteurs = blocsecteurs & ligne & vbCrLf
                End If
            Next
        Next
        BlocSecteursA = blocsecteurs
    End Function
    '----------------------------------------------------------------------------------
    Private Function BlocTotaux(ByVal numero As Integer, ByVal s As String) As String
        Dim blocouvert As String = ""

        ' Pixel counts come from the (0, ...) entries and appear only for an image; the
        ' indeterminate count adds pxi and pxs and is shown when ignore is set or that sum is
        ' positive.
        If numero > 0 Then
            blocouvert = blocouvert & SepAp(ch(62), s, 15) & Format(pxb(0, 0, 0), "0") & vbCrLf  'Nbre de pixels bleus
            blocouvert = blocouvert & SepAp(ch(63), s, 15) & Format(pxn(0, 0, 0), "0") & vbCrLf  'Nbre de pixels noirs
            If ignore Or (pxi(0, 0, 0) + pxs(0, 0)) > 0 Then
                blocouvert = blocouvert & SepAp(ch(50), s, 15) & Format(pxi(0, 0, 0) + pxs(0, 0), "0") & vbCrLf  'Nbre de pixels indéterminés
            End If
        End If
        ' FPourcent receives 3 and 5 for every percentage here. The two bit 8 lines begin their
        ' label with a space so they read as sub-lines of the entry above.
        blocouvert = blocouvert & SepAp(ch(172), s, 15) & FPourcent(tbrut(0), 3, 5) & vbCrLf  'pourcentage total de vide
        If (methcorr And 8) Then
            blocouvert = blocouvert & SepAp(" " & ch(178), s, 15) & FPourcent(trouees(0), 3, 5) & vbCrLf  'pourcentage de trouées
        End If
        blocouvert = blocouvert & SepAp(ch(181), s, 15) & FPourcent(ouvert, 3, 5) & vbCrLf  'pourcentage ouvert
        If (methcorr And 8) Then
            blocouvert = blocouvert & SepAp(" " & ch(178), s, 15) & FPourcent(trousang, 3, 5) & vbCrLf  'Correction des trouées
        End If
        BlocTotaux = blocouvert
    End Function
    '--------------------------------------------------------------------------------------------------
    Private Function BlocTotauxA(ByVal numero As Integer, ByVal s As String) As String
        Dim blocouvert As String = ""
        Dim ligne As String
        ' A single Σ row closes the BlocSecteursA table; Σ stands in the ring, sector and angle
        ' cells so the later cells line up under the header.
        ligne = Rempl("Σ", s, -7) 'anneau
        ligne = ligne & SepAv("Σ", s, -7) 'secteur
        ligne = ligne & SepAv("Σ", s, -7) 'angle
        If (ignore Or pxi(0, 0, 0) > 0) And numero > 0 Then
            ligne = ligne & SepAv(Format(pxi(0, 0, 0), "0"), s, -7) 'Nbre de pixel INDET
        End If
        If numero > 0 Then
            ligne = ligne & SepAv(Format(pxb(0, 0, 0), "0"), s, -7) 'nbre de pixels bleus
            ligne = ligne & SepAv(Format(pxn(0, 0, 0), "0"), s, -7) 'nbre de pixels noirs
        End If
        ' The overall fraction comes from the totals: pxb(0,0,0) = 300 and pxn(0,0,0) = 700 give
        ' 300 / 1000 = 0.300.
        ligne = ligne & SepAv(Format(pxb(0, 0, 0) / (pxb(0, 0, 0) + pxn(0, 0, 0)), "0.000"), s, -7) 'trans moy
        ligne = ligne & SepAv(Format(projcell(0, 0), "0.000"), s, -7) 'srot
        ligne = ligne & SepAv(Format(Math.Sqrt(d2cell(0, 0)), "0.00"), s, -7) 'dstd
        ligne = ligne & SepAv(Format(sfol(0, 0), "0.000"), s, -7) 'fol
        blocouvert = blocouvert & ligne & vbCrLf
        BlocTotauxA = blocouvert
    End Function
    '--------------------------------------------------------------------------------------
    Private Function BlocIsf(ByVal numero As Integer, ByVal s As String) As String
        Dim bloc_isf As String
        Dim ligne As String
        ' espace and esplong are dash runs of 7 and 15 for separator rows; the 15-dash run stands
        ' under the ISF-type label and each 7-dash run under a value cell.
        Dim espace As String = New String("-", 7) 'pour les valeurs type n°1 nze isf alpha
        Dim esplong As String = New String("-", 15)
        Dim ecart As String = SepAv(esplong, s, 0)  'séparation
        Dim valeur As String = SepAv(espace, s, 0) & SepAv(espace, s, 0)  'pour les valeurs type isf alpha
        Dim esperf As Boolean   'spécial les espaces sont "perforants" pour le fichier ISF
        ' With a space or tab separator, each method keeps one 15-dash separator piece. With any
        ' other separator, ecart becomes valeur (two 7-dash pieces), so separator rows hold as
        ' many cells as the two values per method in the data rows.
        If s = " " Or s = vbTab Then esperf = True Else esperf = False
        Dim valsd As String      'pour les valeurs de type Fm Fr
        If esperf = False Then ecart = valeur
        Dim isolement As String  'pour la colonne isolement de la methode de correction
        Dim isolsd As String
        isolement = SepAv(ch(152), s, -7) 'isolement
        isolement = isolement & SepAv(ch(104), s, -7) 'contact local
        ' valsd is the Fm/Fr label pair, repeated once per method column in the Fm/Fr header row.
        valsd = SepAv("Fmv", s, -7) & SepAv("Frv", s, -7)
        ' With per-sector ISF and nz > 1, every row of this block gets a leading 7-wide column:
        ' blank in the header, dashes in separators, ch(37) in the sub-header, and the sector
        ' number or "1-nz" in the rows from LigneIsf.
        If isfparsect And nz > 1 Then ligne = SepAp("", s, 7) Else ligne = ""
        ligne = ligne & SepAp(" " & ch(159), s, 15) 'isf type
        ligne = ligne & Rempl(" -", s, 15) 'isf
        ' Method columns follow the same five conditions and order as BlocGlobal and the average
        ' row of LigneIsf; adding a column here without its value there shifts every later cell.
        If (methcorr And 1) > 0 Or pente > 0 Then
            ligne = ligne & SepAv(ch(213), s, 15) 'Pente
        End If
        If (methcorr And 2) > 0 And nz > 1 Then
            ligne = ligne & SepAv(ch(217), s, 15) 'weautemps
        End If
        If (methcorr And 4) > 0 And nz > 1 Then
            ligne = ligne & SepAv(ch(216), s, 15) 'Letourneux
        End If
        If (methcorr And 8) > 0 Then
            ligne = ligne & SepAv(ch(214), s, 15) 'cour clump
        End If
        If (methcorr And 8) > 0 And ((methcorr And 1) > 0 Or pente > 0) Then
            ligne = ligne & SepAv(ch(215), s, 15) 'cour clump Pente
        End If
        ' isolsd gathers the header, separator, sub-header and second separator rows before any
        ' data row.
        isolsd = ligne & vbCrLf
        If isfparsect And nz > 1 Then ligne = SepAp(espace, s, 0) Else ligne = ""
        ligne = ligne & esplong & ecart
        If (methcorr And 1) > 0 Or pente > 0 Then
            ligne = ligne & ecart 'Pente
        End If
        If (methcorr And 2) > 0 And nz > 1 Then
            ligne = ligne & ecart 'weautemps
        End If
        If (methcorr And 4) > 0 And nz > 1 Then
            ligne = ligne & ecart 'Letourneux
        End If
        If (methcorr And 8) > 0 Then
            ligne = ligne & ecart 'cour clump
        End If
        If (methcorr And 8) > 0 And ((methcorr And 1) > 0 Or pente > 0) Then
            ligne = ligne & ecart 'cour Clump Pente
        End If
        isolsd = isolsd & ligne & vbCrLf
        If isfparsect And nz > 1 Then ligne = SepAp(ch(37), s, 7) Else ligne = ""
        ligne = ligne & Rempl(ch(157), s, 15) & isolement 'type isolement
        If (methcorr And 1) > 0 Or pente > 0 Then
            ligne = ligne & isolement 'Pente
        End If
        If (methcorr And 2) > 0 And nz > 1 Then
            ligne = ligne & isolement 'weautemps
        End If
        If (methcorr And 4) > 0 And nz > 1 Then
            ligne = ligne & isolement 'Letourneux
        End If
        If (methcorr And 8) > 0 Then
            ligne = ligne & isolement 'cour clump
        End If
        If (methcorr And 8) > 0 And ((methcorr And 1) > 0 Or pente > 0) Then
            ligne = ligne & isolement 'cour clump Pente
        End If
        isolsd = isolsd & ligne & vbCrLf
        If isfparsect And nz > 1 Then ligne = SepAp(espace, s, 0) Else ligne = ""
        ligne = ligne & esplong & valeur
        If (methcorr And 1) > 0 Or pente > 0 Then
            ligne = ligne & valeur 'Pente
        End If
        If (methcorr And 2) > 0 And nz > 1 Then
            ligne = ligne & valeur 'weautemps
        End If
        If (methcorr And 4) > 0 And nz > 1 Then
            ligne = ligne & valeur 'Letourneux
        End If
        If (methcorr And 8) > 0 Then
            ligne = ligne & valeur 'cour clump
        End If
        If (methcorr And 8) > 0 And ((methcorr And 1) > 0 Or pente > 0) Then
            ligne = ligne & valeur 'cour Clump Pente
        End If
        isolsd = isolsd & ligne & vbCrLf
        bloc_isf = isolsd
        ' For each ISF type selected in isfmeth, the sector rows 1 to nz come first (only with
        ' per-sector ISF), then the average row with z = 0.
        For i As Byte = 1 To 6 ' pour toutes les méthodes on donne
            If (isfmeth And CLng(2 ^ (i - 1))) > 0 Then '...les valeurs correspondantes
                If isfparsect And nz > 1 Then '...par anneau ET par azimut
                    For j As Short = 1 To nz
                        bloc_isf = bloc_isf & LigneIsf(s, i, j)
                    Next
                End If
                bloc_isf = bloc_isf & LigneIsf(s, i, 0)  '...pour le niveau average
            End If
        Next
        If isfparsect And nz > 1 Then
            ligne = SepAp(espace, s, 0)
        Else
            ligne = ""
        End If
        ligne = ligne & esplong & ecart
        If (methcorr And 1) > 0 Or pente > 0 Then
            ligne = ligne & ecart 'Pente
        End If
        If (methcorr And 2) > 0 And nz > 1 Then
            ligne = ligne & ecart 'weautemps
        End If
        If (methcorr And 4) > 0 And nz > 1 Then
            ligne = ligne & ecart 'Letourneux
        End If
        If (methcorr And 8) > 0 Then
            ligne = ligne & ecart 'cour clump
        End If
        If (methcorr And 8) > 0 And ((methcorr And 1) > 0 Or pente > 0) Then
            ligne = ligne & ecart 'cour Clump Pente
        End If
        bloc_isf = bloc_isf & ligne & vbCrLf
        ' The Fm/Fr section follows the separator: its own label row, a separator, then rows only
        ' for types 5 and 6 from LigneFmFr.
        If isfparsect And nz > 1 Then
            ligne = SepAp("", s, 7)
        Else
            ligne = ""
        End If
        ligne = ligne & Rempl(ch(157), s, 15) & valsd 'type isolement
        If (methcorr And 1) > 0 Or pente > 0 Then
            ligne = ligne & valsd 'Pente
        End If
        If (methcorr And 2) > 0 And nz > 1 Then
            ligne = ligne & valsd 'weautemps
        End If
        If (methcorr And 4) > 0 And nz > 1 Then
            ligne = ligne & valsd 'Letourneux
        End If
        If (methcorr And 8) > 0 Then
            ligne = ligne & valsd 'cour clump
        End If
        If (methcorr And 8) > 0 And ((methcorr And 1) > 0 Or pente > 0) Then
            ligne = ligne & valsd 'cour clump Pente
        End If
        bloc_isf = bloc_isf & ligne & vbCrLf
        If isfparsect And nz > 1 Then
            ligne = SepAp(espace, s, 0)
        Else
            ligne = ""
        End If
        ligne = ligne & esplong & valeur
        If (methcorr And 1) > 0 Or pente > 0 Then
            ligne = ligne & valeur 'Pente
        End If
        If (methcorr And 2) > 0 And nz > 1 Then
            ligne = ligne & valeur 'weautemps
        End If
        If (methcorr And 4) > 0 And nz > 1 Then
            ligne = ligne & valeur 'Letourneux
        End If
        If (methcorr And 8) > 0 Then
            ligne = ligne & valeur 'cour clump
        End If
        If (methcorr And 8) > 0 And ((methcorr And 1) > 0 Or pente > 0) Then
            ligne = ligne & valeur 'cour Clump Pente
        End If
        bloc_isf = bloc_isf & ligne & vbCrLf
        ' Here types 5 and 6 are gated only by their own isfmeth bit values, 16 and 32, not by the
        ' extra Fm/Fr bits tested in LigneGlobal.
        For i As Byte = 5 To 6 ' pour toutes les méthodes on donne
            If (isfmeth And CLng(2 ^ (i - 1))) > 0 Then 'les valeurs correspondantes
                bloc_isf = bloc_isf & LigneFmFr(s, i, 0) 'pour le niveau average
            End If
        Next
        If isfparsect And nz > 1 Then
            ligne = SepAp(espace, s, 0)
        Else
            ligne = ""
        End If
        ligne = ligne & esplong & ecart
        If (methcorr And 1) > 0 Or pente > 0 Then
            ligne = ligne & ecart 'Pente
        End If
        If (methcorr And 2) > 0 And nz > 1 Then
            ligne = ligne & ecart 'weautemps
        End If
        If (methcorr And 4) > 0 And nz > 1 Then
            ligne = ligne & ecart 'Letourneux
        End If
        If (methcorr And 8) > 0 Then
            ligne = ligne & ecart 'cour clump
        End If
        If (methcorr And 8) > 0 And ((methcorr And 1) > 0 Or pente > 0) Then
            ligne = ligne & ecart 'cour Clump Pente
        End If
        ' Only the closing separator row is right-trimmed.
        bloc_isf = bloc_isf & RTrim(ligne) & vbCrLf
        BlocIsf = bloc_isf
    End Function
    '------------------------------------------------------------------------------------------
    Private Function LigneIsf(ByVal s As String, ByVal j As Byte, ByVal z As Short) As String
        Dim ligne As String = ""
        Dim presencealpha As Boolean
        ' Types 1, 3 and 4 have no alpha and print "-" in its place, so every method still fills
        ' two cells.
        If j = 1 Or j = 3 Or j = 4 Then
            presencealpha = False
        Else
            presencealpha = True
        End If
        ' A sector row (z > 0) shows only the raw isfz and alphaz for sector z, with no method
        ' columns.
        If z > 0 Then ' pour un secteur donné
            ligne = ligne & SepAp(Format(z, "###0"), s, 7) 'secteur
            ' The type label index is 199 + 2j: type 1 reads ch(201) and type 6 reads ch(211).
            ligne = ligne & SepAp(ch(199 + 2 * j), s, 15) 'Type ISF
            ligne = ligne & SepAp(Format(isfz(j, z), "#0.00"), s, -7) 'isf
            If presencealpha Then ligne = ligne & SepAp(Format(alphaz(j, z), "0"), s, -7) Else ligne = ligne & SepAp("-", s, -7)
        Else 'pour la moyenne des secteurs
            If isfparsect And nz > 1 Then 'si calcul de l'isf par secteur
                ligne = ligne & SepAp("1-" & Format(nz, "###0"), s, 7) 'les secteurs
            End If
            ' The average row uses Rempl and SepAv, as the header row in BlocIsf does, then writes
            ' one isf/alpha pair per active method in BlocIsf's column order.
            ligne = ligne & Rempl(ch(199 + 2 * j), s, 15)
            ligne = ligne & SepAv(Format(isf(j), "#0.00"), s, -7) 'isf
            If presencealpha Then ligne = ligne & SepAv(Format(alpha(j), "0"), s, -7) Else ligne = ligne & SepAv("-", s, -7)
            If (methcorr And 1) > 0 Or pente > 0 Then
                ligne = ligne & SepAv(Format(isfs(j), "#0.00"), s, -7) 'isf pente
                If presencealpha Then ligne = ligne & SepAv(Format(alphas(j), "0"), s, -7) Else ligne = ligne & SepAv("-", s, -7)
            End If
            If (methcorr And 2) > 0 And nz > 1 Then
                ligne = ligne & SepAv(Format(isfwt(j), "#0.00"), s, -7) 'isf weautemps
                If presencealpha Then ligne = ligne & SepAv(Format(alphawt(j), "0"), s, -7) Else ligne = ligne & SepAv("-", s, -7)
            End If
            If (methcorr And 4) > 0 And nz > 1 Then
                ligne = ligne & SepAv(Format(isflx(j), "#0.00"), s, -7) 'isf Letourneux
                If presencealpha Then ligne = ligne & SepAv(Format(alphalx(j), "0"), s, -7) Else ligne = ligne & SepAv("-", s, -7)
            End If
            If (methcorr And 8) > 0 Then
                ligne = ligne & SepAv(Format(isfcc(j), "#0.00"), s, -7) 'isf cour clump
                If presencealpha Then ligne = ligne & SepAv(Format(alphacc(j), "0"), s, -7) Else ligne = ligne & SepAv("-", s, -7)
            End If
            If (methcorr And 8) > 0 And ((methcorr And 1) > 0 Or pente > 0) Then
                ligne = ligne & SepAv(Format(isfsc(j), "#0.00"), s, -7) 'isf cour clump pente
                If presencealpha Then ligne = ligne & SepAv(Format(alphasc(j), "0"), s, -7) Else ligne = ligne & SepAv("-", s, -7)
            End If
        End If
        ' Every row carries its own line break, so BlocIsf joins the rows directly.
        LigneIsf = ligne & vbCrLf
    End Function
End Class
