Imports Hemisfer

Public Class ClassesTests

    <Fact>
    Public Sub InterDroiteDonneDesPointsSurLaDroiteEtSurLaForme()
        Dim p As New Vecteur3d(3, 0.2F, 0.1F), d As New Vecteur3d(-1, 0.05F, 0.05F)
        For Each f As Forme3d In {New Forme3d(0, 0, 1, 1, 1), New Forme3d(0, 1, 1, 1, 1), New Forme3d(0, 2, 1, 1, 1),
                                  New Forme3d(1, 0, 1, 1, 1), New Forme3d(1, 1, 1, 1, 1)}
            ' The assertion that follows requires InterDroite to return at least one point for
            ' each of the five shapes along this line.
            Dim pts As List(Of Vecteur3d) = f.InterDroite(p, d)
            Assert.NotEmpty(pts)
            For Each q As Vecteur3d In pts
                Dim t As Single = (q.x - p.x) / d.x
                Assert.Equal(0, (p + d * t - q).Longueur(), 3)
                Dim surface As Double
                ' Combining the two fields into a single key gives each shape its own surface
                ' expression, which must be zero at every intersection point.
                Select Case f.f + 10 * f.b
                    ' Points with z above 0.999 lie on the flat top and count as zero; other
                    ' points are measured against the unit circle in x and y.
                    Case 0 : surface = If(q.z > 0.999, 0, Math.Sqrt(q.x ^ 2 + q.y ^ 2) - 1)
                    ' The radius allowed at height z shrinks from 1 at z = 0 to 0 at z = 1.
                    Case 1 : surface = Math.Sqrt(q.x ^ 2 + q.y ^ 2) - (1 - q.z)
                    Case 2 : surface = q.x ^ 2 + q.y ^ 2 + q.z ^ 2 - 1
                    ' The max norm makes the sides |x| = 1 and |y| = 1 and the top z = 1 all give
                    ' zero.
                    Case 10 : surface = Math.Max(Math.Max(Math.Abs(q.x), Math.Abs(q.y)), q.z) - 1
                    Case 11 : surface = Math.Max(Math.Abs(q.x), Math.Abs(q.y)) - (1 - q.z)
                End Select
                Assert.Equal(0, surface, 3)
            Next
        Next
        'Une droite sans composante nord coupe aussi le flanc du cylindre
        Dim flanc As List(Of Vecteur3d) = New Forme3d(0, 0, 1, 1, 1).InterDroite(New Vecteur3d(0.5F, -3, 0.5F), New Vecteur3d(0, 1, 0))
        ' The line x = 0.5, z = 0.5 along y meets the unit circle at y = ±√(1 − 0.25) = ±0.866,
        ' which gives the two points checked below.
        Assert.Equal(2, flanc.Count)
        For Each q As Vecteur3d In flanc
            Assert.Equal(0.5, q.x, 3) : Assert.Equal(0.866, Math.Abs(q.y), 3) : Assert.Equal(0.5, q.z, 3)
        Next
    End Sub

    <Fact>
    Public Sub ContourDunEllipsoideRestePresDuBordVu()
        Dim f As New Forme3d(0, 2, 2, 1, 1)
        ' The viewpoint is at x = 5, z = 0.5; the test requires exactly two traces and inspects
        ' only the first.
        Dim traces = f.Contour(New Vecteur3d(5, 0, 0.5F))
        Assert.Equal(2, traces.Count)
        Assert.NotEmpty(traces(0))
        For Each q As Vecteur3d In traces(0)
            ' Dividing q componentwise by f.e maps the ellipsoid back onto the unit sphere, so a
            ' length within 1% of 1 puts q on the surface.
            Assert.InRange((q / f.e).Longueur(), 0.99, 1.01)
            ' No point of the first trace may lie below z = 0, within a small tolerance.
            Assert.True(q.z >= -0.001)
        Next
    End Sub

    <Fact>
    Public Sub VecteurPolaireEtRotation()
        Dim v As New Vecteur3d(1, 2, 3)
        ' A round trip through polar coordinates must give back the same vector to 4 decimals.
        Dim w As Vecteur3d = v.EnPolaire().EnCart()
        Assert.Equal(0, (v - w).Longueur(), 4)
        Dim r As Vecteur3d = v.Clone()
        ' A quarter turn about z maps (1, 2) to (−2, 1), with z unchanged.
        r.RotationZ(Math.PI / 2)
        Assert.Equal(-2, r.x, 4) : Assert.Equal(1, r.y, 4) : Assert.Equal(1, v.x)
        ' Division is componentwise: 1/0 gives infinity in x, and 3/−1 gives −3 in z.
        Dim z As Vecteur3d = v / New Vecteur3d(0, 1, -1)
        Assert.True(Single.IsInfinity(z.x)) : Assert.Equal(-3, z.z)
        ' A cross product is perpendicular to each of its factors, so its dot product with v must
        ' be zero.
        Assert.Equal(0, Vecteur3d.ProdScal(Vecteur3d.ProdVect(v, New Vecteur3d(4, 5, 6)), v), 4)
    End Sub

    <Fact>
    Public Sub SiteDuFichierGardeUnFuseauValide()
        Dim ids As New List(Of String)
        For Each z As TimeZoneInfo In TimeZoneInfo.GetSystemTimeZones
            ids.Add(z.Id)
        Next
        ' The first time zone id that the system reports is used, so the test does not depend on
        ' any fixed zone name.
        Dim connu As String = ids(0)
        Dim s As New SitePh({"Bois", "", "46.5", "6.6", "500", "1", connu})
        Assert.Equal(connu, s.fuseau)
        Assert.True(s.CoordDef())
        ' A site given only a name and a description has no coordinates, and Clone keeps that
        ' state.
        Assert.True(s.Clone().CoordDef()) : Assert.False(New SitePh({"Neuf", ""}).Clone().CoordDef())
        Dim inconnu As New SitePh({"Bois", "", "46.5", "6.6", "500", "1", "Nowhere/Nothing"})
        ' An id that the system does not know falls back to the local time zone.
        Assert.Equal(TimeZoneInfo.Local.Id, inconnu.fuseau)
    End Sub

    <Fact>
    Public Sub RayonRelEtInclinaisonSontInverses()
        Dim o As New Objectif({"fish", "", "90", "0", "0.6", "0.05"})
        For Each theta As Single In {0.2F, 0.7F, 1.3F}
            ' RayonRel and Inclinaison must undo each other: each of the three angles survives the
            ' round trip to 3 decimals.
            Assert.Equal(theta, o.Inclinaison(o.RayonRel(theta)), 3)
        Next
    End Sub

    <Fact>
    Public Sub LectureDesNombresEtDuSeparateur()
        ' Both a point and a comma are accepted as the decimal separator.
        Assert.Equal(2.5F, EnSimple("2.5")) : Assert.Equal(2.5F, EnSimple("2,5"))
        Assert.True(EstNum("1,5")) : Assert.False(EstSimple("abc"))
        Dim f As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(f, "a;b;c" & vbCrLf & "1;2,5;3")
        ' Both lines of the file contain semicolons, and the second also has a comma inside a
        ' number; ";" must still be detected.
        Assert.Equal(";", TestSepar(f))
        IO.File.Delete(f)
    End Sub

    <Fact>
    Public Sub LevenMarquartAjusteUneCourbeConnue()
        Global.Hemisfer.My.MyProject.Forms.Hemisfer.lp = 0.5F
        ' The fit starts from c(1) = 0.8 while the data come from 2; index 0 of x and y is never
        ' filled and stays zero.
        Dim c() As Double = {0, 0.8}, x(10), y(10) As Double, ch2 As Double
        For i As Integer = 1 To 10
            x(i) = i / 2 : y(i) = FNonLin(x(i), New Double() {0, 2})
        Next
        ' c is updated in place and ch2 receives the fit statistic; the fitted c(1) must reach 2
        ' to 2 decimals.
        LevenMar(x, y, c, ch2)
        Assert.Equal(2, c(1), 2)
    End Sub

    <Fact>
    Public Sub AtmosphereEtTurbidite()
        ' Barometre gives 1 at altitude 0 and between 0.88 and 0.89 at 1000.
        Assert.Equal(1, Atmos.Barometre(0), 4)
        Assert.InRange(Atmos.Barometre(1000), 0.88, 0.89)
        ' Turbidite undoes TransN, so 4 comes back out.
        Assert.Equal(4, Atmos.Turbidite(Atmos.TransN(4)), 3)
        Assert.Equal(0, Atmos.FElevation(3, -1.5))
    End Sub

    <Fact>
    Public Sub EquationDuTempsSigneEtTaille()
        'mi-février : le temps moyen avance d'environ 14 minutes sur le temps vrai ; début novembre il retarde de 16
        Dim fevrier As Single = Trigo.Degres(Heures.EqTemps(0.01721421F * 44)) * 4
        ' Degrees are turned into minutes at 4 minutes per degree, so each value can be compared
        ' directly with the minutes given in the comment above.
        Dim novembre As Single = Trigo.Degres(Heures.EqTemps(0.01721421F * 306)) * 4
        Assert.InRange(fevrier, 13, 15.5)
        Assert.InRange(novembre, -17, -15.5)
    End Sub

End Class
