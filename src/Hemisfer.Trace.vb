' Draws the overlays on a hemispherical image and handles a few image-level actions for the
' Hemisfer form. Tracer runs on every Paint of Cadre. It projects the sky limit, a tree model, the
' grid of rings and sectors, the slope lune and the sun paths onto the picture through Homothetie
' and TranslatPol, with obj.RayonRel turning a zenith angle into a fraction of the image radius.
' Sun paths and analemmas are cached in form fields and rebuilt only when the station or the hour
' type changes. InfoBulle reverses the same mapping for the mouse position, Sauver writes the
' shown image to disk, and Precedent and Premier move back through the image series.
Imports System.Runtime.InteropServices
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Imaging

Partial Public Class Hemisfer
    Inherits System.Windows.Forms.Form

''''''''''''''''''''''''''''''''''''''''''
'FONCTIONS GRAPHIQUES
''''''''''''''''''''''''''''''''''''''''''

    Private Sub Tracer(ByVal origine As Object, ByVal e As PaintEventArgs) _
    Handles Cadre.Paint
        ' With no image loaded nothing is drawn, and the pens below are never created.
        If nbimages < 1 Then Exit Sub
        Dim epais As Byte
        ' Line width grows with zoom, so zoom 6 gives 3 pixels; below zoom 3 epais stays 0, which
        ' GDI+ draws as a one-pixel line.
        If zoom > 2 Then epais = CByte(zoom / 2)
        Dim pjaune As New Pen(Color.Yellow, epais)
        Dim porange As New Pen(Color.Orange, epais)
        Dim prouge As New Pen(Color.Red, epais)
        Dim pcyan As New Pen(Color.Cyan, epais)
        Dim pvert As New Pen(Color.Green, epais)
        Dim pmagenta As New Pen(Color.Magenta, epais)
        Dim pclair As New Pen(Color.Lime, epais)
        Dim pbrun As New Pen(Color.Brown, epais)
        ' The thicker brown pens mark the lower axis and the trunk so they stand out from the thin
        ' upper axis.
        Dim pbrun2 As New Pen(Color.Brown, epais + 1)
        Dim pbrun3 As New Pen(Color.Brown, epais + 2)
        Dim pcrayon As Pen
        Dim rayon, rlim As Single
        Dim azpente, ang, incl, rel, zen, decal, rsoleil As Single
        Dim pol1, pol2 As Polaire3d
        Dim orig, pt1, pt2, pt3, pt4 As Point
        orig = Homothetie(centre)
        If zoom > 2 Then epais = CByte(zoom / 2)

        'dessin du ciel
        If rc > 10 And zoom <> 0 And (BtnCercles.Checked Or _
         BtnTraject.Checked) Then
            ' rayon is rc less half a pixel, in display pixels; rlim is the radius at the lens
            ' field angle obj.angle and bounds the ticks and sector lines drawn later.
            rayon = (rc - 0.5) * zoomreel
            rlim = rayon * obj.RayonRel(Radians(obj.angle))
            If obj.angle < 90 Then pcrayon = pcyan Else pcrayon = pvert
            e.Graphics.DrawEllipse(pcrayon, orig.X - rlim, orig.Y - rlim, _
             2 * rlim, 2 * rlim)
        End If

        'dessin de l'arbre
        If sfarbre And Not arb Is Nothing Then
            Dim mp(1), maille(1), mi(1), pp(2) As Vecteur3d
            Dim lrd(1), detz(1) As Single
            Dim formes(1) As Byte
            Dim circ As New List(Of Vecteur3d)
            Dim er As New List(Of List(Of Vecteur3d))
            Dim angdec As Single
            Dim dep, posrel, vec As Vecteur3d
            Dim vet As List(Of Vecteur3d)
            Dim forme As Forme3d
            Dim n, deg As Short
            Dim niv, part As Byte
            angdec = Radians(magn - declin)

            ' Section 1 builds a rectangle of 40 points, 10 per side; the last point (-dlon,-dlar)
            ' is the starting corner, so the outline closes. Any other section builds an ellipse
            ' of 360 points, one per degree.
            If arb.section = 1 Then
                For n = 1 To 10
                    circ.Add(New Vecteur3d(arb.dlon * _
                     (n / 5 - 1), -arb.dlar, 0))
                Next
                For n = 1 To 10
                    circ.Add(New Vecteur3d(arb.dlon, _
                     arb.dlar * (n / 5 - 1), 0))
                Next
                For n = 1 To 10
                    circ.Add(New Vecteur3d(arb.dlon * _
                     (1 - n / 5), arb.dlar, 0))
                Next
                For n = 1 To 10
                    circ.Add(New Vecteur3d(-arb.dlon, _
                     arb.dlar * (1 - n / 5), 0))
                Next
            Else
                For deg = 1 To 360
                    circ.Add(New Vecteur3d(arb.dlon * Cos(Radians(deg)), _
                     arb.dlar * Sin(Radians(deg)), 0))
                Next
            End If
            ' Turns the outline by the tree orientation so that its semi-axes dlon and dlar follow
            ' it.
            For Each vec In circ
                vec.RotationZ(Radians(arb.orient))
            Next

            ' dep runs from the viewpoint pdv to the crown junction, hbase+hinf above ground,
            ' where the lower and upper parts meet; every crown point is an offset from it.
            dep = arb.pdv * -1
            dep.z = arb.hbase + arb.hinf - arb.pdv.z
            pol1 = dep.EnPolaire
            ' Projection used throughout: azimuth a plus angdec, and radius from the zenith angle
            ' PI/2 - e through RayonRel, clamped to 1 so that points below the horizon stay on the
            ' rim.
            pt1 = TranslatPol(orig, pol1.a + angdec, _
             rayon * Min(1, obj.RayonRel(PI / 2 - pol1.e)))
            ' pp(1) is the crown top on the axis and pp(0) its base at hbase; the thin line joins
            ' the junction to the top, the thicker one joins it to the base.
            pp(1) = arb.pdv * -1
            pp(1).z = arb.hbase + arb.hinf + arb.hsup - arb.pdv.z
            pol2 = pp(1).EnPolaire
            pt2 = TranslatPol(orig, pol2.a + angdec, _
             rayon * Min(1, obj.RayonRel(PI / 2 - pol2.e)))
            e.Graphics.DrawLine(pbrun, pt1, pt2)
            pp(0) = arb.pdv * -1
            pp(0).z = arb.hbase - arb.pdv.z
            pol2 = pp(0).EnPolaire
            pt2 = TranslatPol(orig, pol2.a + angdec, _
             rayon * Min(1, obj.RayonRel(PI / 2 - pol2.e)))
            e.Graphics.DrawLine(pbrun2, pt1, pt2)

            ' In the loops below, form 1 narrows linearly to a point, form 2 follows a quarter
            ' ellipse, and any other value keeps full width.
            formes(0) = arb.formeinf
            formes(1) = arb.formesup
            ' Eleven horizontal rings per part go from the junction outward; for example niv 5
            ' with form 2 gives sqrt(1-0.25) = 0.866 of full width at half the part's height.
            For niv = 0 To 10
                lrd(0) = -niv * arb.hinf / 10
                lrd(1) = niv * arb.hsup / 10
                For part = 0 To 1
                    Select Case formes(part)
                        Case 1
                            detz(part) = 1 - niv / 10
                        Case 2
                            detz(part) = Sqrt(1 - niv ^ 2 / 100)
                        Case Else
                            detz(part) = 1
                    End Select
                    maille(part) = dep + New Vecteur3d(0, 0, lrd(part))
                    ' Starting from the outline's last point makes the first segment join it to
                    ' the first point, closing each ring.
                    maille(part) += circ(circ.Count - 1) * detz(part)
                    pol1 = maille(part).EnPolaire
                    For Each vec In circ
                        mi(part) = dep + New Vecteur3d(0, 0, lrd(part))
                        mi(part) += vec * detz(part)
                        pol2 = mi(part).EnPolaire
                        pt1 = TranslatPol(orig, pol1.a + angdec, _
                         rayon * Min(1, obj.RayonRel(PI / 2 - pol1.e)))
                        pol2 = mi(part).EnPolaire
                        pt2 = TranslatPol(orig, pol2.a + angdec, _
                         rayon * Min(1, obj.RayonRel(PI / 2 - pol2.e)))
                        e.Graphics.DrawLine(pclair, pt1, pt2)
                        pol1 = pol2.Clone
                        maille(part) = mi(part).Clone
                    Next
                Next
            Next

            ' For the elliptic section the vertical lines use only 24 outline points, 15° apart,
            ' instead of 360; the rectangle keeps its 40 points.
            If arb.section = 0 Then
                circ.Clear()
                For deg = 15 To 360 Step 15
                    circ.Add(New Vecteur3d(arb.dlon * _
                     Cos(Radians(deg)), arb.dlar * _
                     Sin(Radians(deg)), 0))
                Next
                For Each vec In circ
                    vec.RotationZ(Radians(arb.orient))
                Next
            End If

            ' Each vertical line is cut into 100 steps because a straight segment in space bends
            ' under the fisheye projection; lrd now holds one step's height, negative for the
            ' lower part.
            lrd(0) = -arb.hinf / 100
            lrd(1) = arb.hsup / 100
            For Each vec In circ
                For part = 0 To 1
                    maille(part) = dep + New Vecteur3d(vec.x, vec.y, 0)
                    pol1 = maille(part).EnPolaire
                    For niv = 1 To 100
                        Select Case formes(part)
                            Case 1
                                detz(part) = 1 - niv / 100
                            Case 2
                                detz(part) = Sqrt(1 - niv ^ 2 / 10000)
                            Case Else
                                detz(part) = 1
                        End Select
                        pt1 = TranslatPol(orig, pol1.a + angdec, _
                         rayon * Min(1, obj.RayonRel(PI / 2 - pol1.e)))
                        mi(part) = dep + New Vecteur3d( _
                         detz(part) * vec.x, detz(part) * vec.y, _
                         niv * lrd(part))
                        pol2 = mi(part).EnPolaire
                        pt2 = TranslatPol(orig, pol2.a + angdec, _
                         rayon * Min(1, obj.RayonRel(PI / 2 - pol2.e)))
                        e.Graphics.DrawLine(pclair, pt1, pt2)
                        pol1 = pol2.Clone
                        maille(part) = mi(part).Clone
                    Next
                    ' A form 0 part ends at full width, so its flat end is drawn from the last
                    ' point, still held in pt1, to the axis end pp(part) in 10 interpolated steps.
                    If formes(part) = 0 Then
                        For n = 1 To 10
                            pol2 = ((pp(part) * n + _
                             maille(part) * (10 - n)) / 10).EnPolaire
                            pt2 = TranslatPol(orig, pol2.a + angdec, _
                             rayon * Min(1, obj.RayonRel(PI / 2 - pol2.e)))
                            e.Graphics.DrawLine(pclair, pt1, pt2)
                            pt1 = pt2
                        Next
                    End If
                Next
            Next

            ' For the elliptic section the silhouette from Forme3d.Contour is drawn twice per
            ' part: tol 0 at nominal size, and tol 1 scaled by 1+toler/100 and shifted by mp(1).
            ' With toler 10, hinf 4 and hsup 6 this gives a scale of 1.1 and a shift of -0.1.
            If arb.section = 0 Then
                lrd(0) = -arb.hinf : lrd(1) = arb.hsup
                detz(0) = 1 : detz(1) = 1 + arb.toler / 100
                mp(0) = New Vecteur3d(0, 0, 0)
                mp(1) = New Vecteur3d(0, 0, _
                 arb.toler / 200 * (arb.hinf - arb.hsup))
                For part = 0 To 1
                    For tol As Integer = 0 To 1
                        ' Contour works in the shape's own frame, so the viewpoint is given
                        ' relative to the shifted junction and turned by -orient; the returned
                        ' polylines are turned back by +orient before projection.
                        posrel = (dep + mp(tol)) * -1
                        posrel.RotationZ(-Radians(arb.orient))
                        forme = New Forme3d(arb.section, _
                         formes(part), arb.dlon * detz(tol), _
                         arb.dlar * detz(tol), lrd(part) * detz(tol))
                        er = forme.Contour(posrel)
                        For Each vet In er
                            ' Empty polylines are skipped because vet(0) is read just below.
                            If vet.Count > 0 Then
                                For Each vec In vet
                                    vec.RotationZ(Radians(arb.orient))
                                Next
                                maille(part) = dep + mp(tol) + vet(0)
                                pol1 = maille(part).EnPolaire
                                For Each vec In vet
                                    pt1 = TranslatPol(orig, _
                                     pol1.a + angdec, rayon * _
                                     Min(1, obj.RayonRel(PI / 2 - pol1.e)))
                                    mi(part) = dep + mp(tol) + vec
                                    pol2 = mi(part).EnPolaire
                                    pt2 = TranslatPol(orig, _
                                     pol2.a + angdec, rayon * _
                                     Min(1, obj.RayonRel(PI / 2 - pol2.e)))
                                    e.Graphics.DrawLine(pclair, pt1, pt2)
                                    pol1 = pol2.Clone
                                    maille(part) = mi(part).Clone
                                Next
                            End If
                        Next
                    Next
                Next
            End If

            ' The trunk is drawn only when the crown base is above eye height, from that base down
            ' to relative height 0, which is the horizon; this projection has no clamp.
            If pp(0).z > 0 Then
                pol1 = pp(0).EnPolaire
                pt1 = TranslatPol(orig, pol1.a + angdec, _
                 rayon * obj.RayonRel(PI / 2 - pol1.e))
                pp(2) = arb.pdv * -1
                pp(2).z = 0
                pol2 = pp(2).EnPolaire
                pt2 = TranslatPol(orig, pol2.a + angdec, _
                 rayon * obj.RayonRel(PI / 2 - pol2.e))
                e.Graphics.DrawLine(pbrun3, pt1, pt2)
            End If
        End If

        'dessin du quadrillage
        If rc > 10 And zoom <> 0 And BtnCercles.Checked Then
            ' Refreshes rr for the current lens before the rings and circles use it.
            CalculRr()
            azpente = Radians(monte)
            If sfarbre Then
                ' Ring anneau spans zenith angles (anneau-1)*da to anneau*da and is split every
                ' 120/(2*anneau-1) degrees: 3 sectors for ring 1, 9 for ring 2, 15 for ring 3.
                ' Every ring loops to 6*na-3, so inner rings redraw the same lines after a full
                ' turn.
                For anneau As Integer = 1 To na
                    For secteur As Integer = 1 To 6 * na - 3
                        ang = Radians(magn - declin + (secteur * 120) / (2 * anneau - 1))
                        pt1 = TranslatPol(orig, ang, rayon * obj.RayonRel( _
                         Radians((anneau - 1) * da)))
                        pt2 = TranslatPol(orig, ang, _
                         rayon * obj.RayonRel(Radians(anneau * da)))
                        e.Graphics.DrawLine(pjaune, pt1, pt2)
                    Next
                Next
            ElseIf nz > 1 Then
                ' Without a tree, nz lines run from the centre to rlim, offset by half a sector so
                ' that azpente falls mid-sector; with nz 4 they sit at azpente+45°, +135° and so
                ' on.
                For rayonq As Integer = 1 To nz
                    pt1 = TranslatPol(orig, azpente + Radians((rayonq - 0.5) * _
                     360 / nz), rlim)
                    e.Graphics.DrawLine(pjaune, orig, pt1)
                Next
            End If

            'marque du centre
            e.Graphics.DrawRectangle(prouge, orig.X, orig.Y, 1, 1)
            ' Red tick toward magn and green tick toward magn-declin, both on the outer 8% of
            ' rlim.
            pt1 = TranslatPol(orig, Radians(magn), rlim)
            pt2 = TranslatPol(orig, Radians(magn), 0.92 * rlim)
            e.Graphics.DrawLine(prouge, pt1, pt2)
            pt1 = TranslatPol(orig, Radians(magn - declin), rlim)
            pt2 = TranslatPol(orig, Radians(magn - declin), 0.92 * rlim)
            e.Graphics.DrawLine(pvert, pt1, pt2)
            ' Circle cercle marks zenith angle cercle*da, as filled by CalculRr.
            For cercle As Integer = 1 To na
                e.Graphics.DrawEllipse(pjaune, orig.X - rayon * rr(cercle), _
                 orig.Y - rayon * rr(cercle), 2 * rayon * rr(cercle), _
                 2 * rayon * rr(cercle))
            Next

            'lune d'azimut
            If pente > 0 Then
                ' Traces the tilted ground plane: at ang 0 the point lies toward azpente at
                ' elevation pente, and as ang nears 90° the zenith and the offset both approach
                ' 90°. For example pente 30 and ang 45 give zen 69.3° and decal 49.1°. The two
                ' mirrored halves start from the same point.
                incl = Radians(pente)
                rel = obj.RayonRel(PI / 2 - incl)
                pt1 = TranslatPol(orig, azpente, rayon * rel)
                pt2 = Identite(pt1)
                For ideg As Integer = 1 To 89
                    ang = Radians(ideg)
                    zen = Acos(Cos(ang) * Sin(incl))
                    decal = Atan(Tan(ang) / Cos(incl))
                    rel = obj.RayonRel(zen)
                    pt3 = TranslatPol(orig, azpente + decal, rayon * rel)
                    pt4 = TranslatPol(orig, azpente - decal, rayon * rel)
                    e.Graphics.DrawLine(pmagenta, pt1, pt3)
                    e.Graphics.DrawLine(pmagenta, pt2, pt4)
                    pt1 = Identite(pt3)
                    pt2 = Identite(pt4)
                Next
                ' Tick on the rim opposite the slope azimuth.
                pt1 = TranslatPol(orig, azpente + PI, rlim)
                pt2 = TranslatPol(orig, azpente + PI, 0.92 * rlim)
                e.Graphics.DrawLine(pmagenta, pt1, pt2)
            End If
        End If

        'trajectoires du soleil aux solstices et aux équinoxes
        If BtnTraject.Checked Then
            ' The photo's day of year comes first and is drawn red, the others orange; Min caps
            ' day 366 at 365, the last index of trajets.
            Dim jours() As Short = {Math.Min(DatePart("y", datephoto), 365), 356, 20, _
             298, 80, 235, 204, 173}
            ' A station change or an empty cache forces all listed days to be recomputed;
            ' otherwise the stored paths are reused.
            If Not station.Equals(statraj) Then trajcalc = False
            If Not trajcalc Then
                ReDim trajets(365)
                For Each jour As Short In jours
                    trajets(jour) = Trajectoire(jour)
                Next
            End If
            pcrayon = prouge
            For Each jour As Short In jours
                pt1 = trajets(jour)(0)
                For Each pt2 In trajets(jour)
                    e.Graphics.DrawLine(pcrayon, Homothetie(pt1), Homothetie(pt2))
                    pt1 = pt2
                Next
                pcrayon = porange
            Next
            ' trajcalc is still False here after a station change, so analemmas are rebuilt with
            ' the paths; a change of typeheure alone rebuilds only the analemmas.
            If analheure <> typeheure Or Not trajcalc Then
                ReDim analemmes(23)
                For h As Integer = 0 To 23
                    analemmes(h) = Analemme(h)
                Next
            End If
            For h As Integer = 0 To 23
                ' Hours with no analemma points are skipped; the noon curve is red.
                If analemmes(h).Count > 0 Then
                    pt1 = analemmes(h)(0)
                    For Each pt2 In analemmes(h)
                        If h = 12 Then
                            pcrayon = prouge
                        Else
                            pcrayon = porange
                        End If
                        e.Graphics.DrawLine(pcrayon, Homothetie(pt1), Homothetie(pt2))
                        pt1 = pt2
                    Next
                End If
            Next
            ' The sun disc radius is 0.29% of rayon with a 3-pixel minimum: rayon 2000 gives 5.8,
            ' rayon 500 gives 3.
            rsoleil = Max(3, 0.0029 * rayon)
            pt1 = Homothetie(PosSoleil(datephoto))
            e.Graphics.FillEllipse(Brushes.Yellow, pt1.X - rsoleil, _
             pt1.Y - rsoleil, 2 * rsoleil, 2 * rsoleil)
            e.Graphics.DrawEllipse(prouge, pt1.X - rsoleil, pt1.Y - rsoleil, _
             2 * rsoleil, 2 * rsoleil)
            ' Stores the station and hour type for the next Paint's cache test; trajcalc is set
            ' last so this pass rebuilds both caches.
            statraj = station.Clone
            analheure = typeheure
            trajcalc = True
        End If
        ' The pens are created anew on each Paint, so each one is released here.
        For Each p As Pen In {pjaune, porange, prouge, pcyan, pvert, pmagenta, pclair, pbrun, pbrun2, pbrun3}
            p.Dispose()
        Next
    End Sub

    Private Sub CalculRr()
        ' rr holds ring radii every da degrees up to the lens angle: with angle 90 and da 10,
        ' ReDim rr(10) and the loop fills rr(1) to rr(9), rr(9) being the 90° limit; rr(0) and
        ' rr(10) stay zero.
        ReDim rr(1 + Ceiling(obj.angle / da))
        For i As Integer = 1 To UBound(rr) - 1
            rr(i) = obj.RayonRel(Radians(i * da))
        Next
    End Sub

    ''' <summary>
    ''' Shows pixel position, zenith angle, azimuth and colour under the mouse as a tooltip on
    ''' Cadre.
    ''' </summary>
    Private Sub InfoBulle(ByVal sender As Object, _
    ByVal e As MouseEventArgs) Handles Cadre.MouseMove
        Dim zen, dec As Single, clr As Color
        Dim act, ax, ay, px, py As Single
        Dim ipx, ipy As Integer, s As String = ""
        If nbimages < 1 Then Exit Sub
        ' Any exception is swallowed, leaving the tooltip as it was.
        Try
            If DefX.Visible Then px = DefX.Value Else px = 0
            If DefY.Visible Then py = DefY.Value Else py = 0
            ' Adds the scroll offsets, divides by zoomreel and subtracts half a pixel, and the
            ' Integer assignment rounds: zoomreel 2 and e.X 101 with no scroll give pixel 50.
            ipx = (e.X + px) / zoomreel - 0.5
            ipy = (e.Y + py) / zoomreel - 0.5
            ax = ipx - centre.X : ay = ipy - centre.Y
            ' act is the distance from the centre relative to rc; outside the circle s stays
            ' empty, which clears the tooltip.
            act = Sqrt(ax ^ 2 + ay ^ 2) / rc
            If act < 1 Then
                zen = Degres(obj.Inclinaison(act))
                ' Azimuth is measured as in the drawing, less magn plus declin; adding 720 keeps
                ' the value positive before Mod.
                dec = Degres(AnglePolaire(ax, ay, 2)) - magn + declin + 720
                dec = dec Mod 360
                clr = CouleurPixel(ipx, ipy)
                s = "(" & Format(ipx, "0") & ";" & Format(ipy, "0") & _
                ") : (" & Format(zen, "0.0°") & ";" & _
                Format(dec, "0.0°") & ") : (" & _
                Format(clr.R, "0") & ";" & Format(clr.G, "0") & ";" & _
                Format(clr.B, "0") & ")"
            End If
            TipPrincipal.SetToolTip(Cadre, s)
        Catch ex As Exception
        End Try
    End Sub

''''''''''''''''''''''''''''''''''''''''''''''''''
'FONCTIONS GENERALES DE TRAITEMENT DES IMAGES
''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub Sauver() Handles MnuSauver.Click
        With DlgSauver
            ' Builds the filter list; the third entry exists only when modeaff < 3, which shifts
            ' the later indexes.
            .Filter = MajIn(ch(341)) & " (" & ch(342) & ")|" & ch(342)
            .Filter &= "|" & MajIn(ch(337)) & " (" & ch(338) & _
            ")|" & ch(338)
            If modeaff < 3 Then .Filter &= "|" & MajIn(ch(339)) & _
             " (" & ch(340) & ")|" & ch(340)
            .Filter &= "|" & MajIn(ch(343)) & " (" & ch(344) & _
            ")|" & ch(344)
            .Filter &= "|" & MajIn(ch(345)) & " (" & ch(346) & _
            ")|" & ch(346)
            .FileName = fichier
            .FilterIndex = 1
        End With
        Dim fn As String, i As Integer, formatimg As Imaging.ImageFormat, _
        s As String

        'nom de fichier et format demandés
        If DlgSauver.ShowDialog() = DialogResult.OK Then
            fn = DlgSauver.FileName
            ' Takes the text after the last dot; with no dot InStrRev gives 0, the whole name is
            ' compared, and Case Else falls back on the chosen filter.
            i = InStrRev(fn, ".")
            s = LCase(Microsoft.VisualBasic.Right(fn, Len(fn) - i))
            Select Case s
                Case "bmp"
                    formatimg = ImageFormat.Bmp
                Case "gif"
                    formatimg = ImageFormat.Gif
                Case "jpg", "jpeg"
                    formatimg = ImageFormat.Jpeg
                Case "png"
                    formatimg = ImageFormat.Png
                Case "tif", "tiff"
                    formatimg = ImageFormat.Tiff
                Case Else
                    ' Without the GIF filter, the filters after BMP move up by one.
                    Select Case DlgSauver.FilterIndex + IIf(modeaff >= 3 And DlgSauver.FilterIndex > 2, 1, 0)
                        ' For example, with modeaff 3, FilterIndex 3 becomes 4 and gives PNG, and
                        ' FilterIndex 4 becomes 5 and gives TIFF.
                        Case 1
                            formatimg = ImageFormat.Jpeg
                        Case 2
                            formatimg = ImageFormat.Bmp
                        Case 3
                            formatimg = ImageFormat.Gif
                        Case 5
                            formatimg = ImageFormat.Tiff
                        Case Else
                            formatimg = ImageFormat.Png
                    End Select
            End Select

            'sauvegarde
            If modeaff = typeimg Then
                ' When the display mode equals the image type, the loaded bitmap is saved as it
                ' stands.
                dib.Save(fn, formatimg)
            Else 'copier mémoire
                ' Otherwise the displayed byte buffer octets is wrapped in a new bitmap, using the
                ' pixel format of dibgris above 16 bpp and of dib otherwise.
                If bpp > 16 Then pixformat = dibgris.PixelFormat _
                Else pixformat = dib.PixelFormat
                Dim rect As New Rectangle(0, 0, taille.Width, _
                taille.Height), bd As BitmapData
                Dim copie As New Bitmap(taille.Width, taille.Height, _
                pixformat)
                bd = copie.LockBits(rect, ImageLockMode.WriteOnly, _
                pixformat)
                ' All of octets is copied unchanged from Scan0, so its layout must match the
                ' locked bitmap's rows.
                Marshal.Copy(octets, 0, bd.Scan0, octets.Length)
                copie.UnlockBits(bd)
                ' Mode 1 gets the grey palette and the other modes get palnb.
                If modeaff = 1 Then copie.Palette = palgris _
                Else copie.Palette = palnb
                copie.Save(fn, formatimg)
                copie.Dispose()
                copie = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing at the first image. Changed parameters are saved when modeconf &lt; 2, and the
    ''' target image's parameters are loaded if param is set; otherwise fichierini is cleared. The
    ''' display mode is capped at the new image's type.
    ''' </summary>
    Private Sub Precedent() Handles MnuPreced.Click, BtnPreced.Click
        If numimage <= 1 Then Exit Sub
        If paramodif And modeconf < 2 Then SauveParam(modeconf)
        If param Then ChargeParam(numimage - 1) Else fichierini = ""
        ChargeImage(numimage - 1)
        AfficheImage(Min(modeaff, typeimg))
        AfficheNombres() : Activer()
    End Sub

    ''' <summary>
    ''' Same steps as Precedent, but it jumps to image 1.
    ''' </summary>
    Private Sub Premier() Handles MnuPremier.Click
        If numimage <= 1 Then Exit Sub
        If paramodif And modeconf < 2 Then SauveParam(modeconf)
        If param Then ChargeParam(1) Else fichierini = ""
        ChargeImage(1)
        AfficheImage(Min(modeaff, typeimg))
        AfficheNombres() : Activer()
    End Sub

End Class
