Public Class Forme3d
    Public b As Byte               'base de la forme : 0 - circulaire, 1 - polygonale
    Public f As Byte               'forme d'assise : 0 - cylindre, 1 - cône, 2 - sphère, 3 - cuboïde, 4 - pyramide
    Public e As Vecteur3d          'dimensions

    Public Sub New(ByVal base As Byte, ByVal forme As Byte, ByVal dimensions As Vecteur3d)
        b = base : f = forme : e = dimensions
    End Sub

    Public Sub New(ByVal base As Byte, ByVal forme As Byte, ByVal x As Single,
                   ByVal y As Single, ByVal z As Single)
        b = base : f = forme : e = New Vecteur3d(x, y, z)
    End Sub

    Public Sub New()
        ' Under the dispatch in InterDroite, this default is a unit pyramid.
        b = 1 : f = 1 : e = New Vecteur3d(1, 1, 1)
    End Sub

    'ces fonctions donnent des points d'intersection entre UNE forme élémentaire et la droite de projection passant par p avec d comme vecteur directeur
    Public Function InterDroite(ByVal p As Vecteur3d, ByVal d As Vecteur3d) As List(Of Vecteur3d)
        ' Dispatch uses b for the base and f for the form. b = 0 gives cylinder, cone or
        ' ellipsoid, and b = 1 gives cuboid or pyramid. Any other pair returns an empty list.
        Select Case b
            Case 0
                Select Case f
                    Case 0
                        Return InterDroiteCylindre(p, d, e)
                    Case 1
                        Return InterDroiteCone(p, d, e)
                    Case 2
                        Return InterDroiteEllipsoide(p, d, e)
                    Case Else
                        Return New List(Of Vecteur3d)
                End Select
            Case 1
                Select Case f
                    Case 0
                        Return InterDroiteCuboide(p, d, e)
                    Case 1
                        Return InterDroitePyramide(p, d, e)
                    Case Else
                        Return New List(Of Vecteur3d)
                End Select
            Case Else
                Return New List(Of Vecteur3d)
        End Select
    End Function

    Private Function InterDroiteEllipsoide(ByVal p As Vecteur3d, ByVal d As Vecteur3d, ByVal e As Vecteur3d) As List(Of Vecteur3d)
        Dim a, b, c, r As Single                   'paramètres du polynôme inversé : x(t)^2 + y(t)^2 + z(t)^2 = a.t^2 + b.t + c = 1
        Dim v, u As Vecteur3d                      'p et d mis à l'échelle de la base
        Dim i As New List(Of Vecteur3d)            'liste des points d'intersection (par définition nécessairement z > 0)
        ' Scaling by e turns the ellipsoid into the unit sphere. Only points above z = 0 are kept,
        ' and a tangent line gives a single point.
        v = p / e
        u = d / e
        a = Vecteur3d.ProdScal(u, u)
        b = 2 * Vecteur3d.ProdScal(v, u)
        c = Vecteur3d.ProdScal(v, v) - 1
        r = b ^ 2 - 4 * a * c

        If r >= 0 Then                      'il y a au moins un point d'intersection
            Dim t As Single = (-b + Math.Sqrt(r)) / 2 / a
            If v.z + u.z * t > 0 Then i.Add((v + u * t) * e)
            If r > 0 Then                   'il y a deux points
                t = (-b - Math.Sqrt(r)) / 2 / a
                If v.z + u.z * t > 0 Then i.Add((v + u * t) * e)
            End If
        End If
        Return i
    End Function

    Private Function InterDroiteCercle(ByVal p As Vecteur3d, ByVal d As Vecteur3d) As List(Of Vecteur3d)      'version 2d
        Dim a, b, c, r As Single                   'paramètres du polynôme : a.x^2 + b.x + c = 0
        Dim i As New List(Of Vecteur3d)            'liste des points d'intersection 

        ' Solving in x divides by d.x, so a line with no x component is solved in y, x and y swapped.
        If d.x = 0 And d.y <> 0 Then
            For Each k As Vecteur3d In InterDroiteCercle(New Vecteur3d(p.y, p.x, 0), New Vecteur3d(d.y, d.x, 0))
                i.Add(New Vecteur3d(k.y, k.x, 0))
            Next
            Return i
        End If
        a = (d.y / d.x) ^ 2 + 1
        b = 2 * (d.y * p.y / d.x - d.y ^ 2 * p.x / d.x ^ 2)
        c = (p.y - d.y * p.x / d.x) ^ 2 - 1
        r = b ^ 2 - 4 * a * c

        If r >= 0 Then                      'il y a au moins un point d'intersection
            Dim sx, sy As Single
            sx = (-b + Math.Sqrt(r)) / 2 / a
            sy = p.y + (sx - p.x) * d.y / d.x
            i.Add(New Vecteur3d(sx, sy, 0))
            If r > 0 Then                   'il y a deux points
                sx = (-b - Math.Sqrt(r)) / 2 / a
                sy = p.y + (sx - p.x) * d.y / d.x
                i.Add(New Vecteur3d(sx, sy, 0))
            End If
        End If
        Return i
    End Function

    Private Function InterDroiteCone(ByVal p As Vecteur3d, ByVal d As Vecteur3d, ByVal e As Vecteur3d) As List(Of Vecteur3d)
        Dim a, b, c, r As Single                   'paramètres du polynôme : a.t^2 + b.t + c = 0
        Dim v, u As Vecteur3d                      'p et d mis à l'échelle de la base
        Dim i As New List(Of Vecteur3d)            'liste des points d'intersection 

        v = p / e
        u = d / e
        ' Unit cone x² + y² = (1 - z)², with the line parametrised by its height t. Only heights
        ' from 0 to 1 are kept, and d.z must be nonzero.
        a = (u.x ^ 2 + u.y ^ 2) / u.z ^ 2 - 1
        b = 2 + 2 * (u.x * v.x * u.z - u.x ^ 2 * v.z + u.y * v.y * u.z - u.y ^ 2 * v.z) / u.z ^ 2
        c = ((v.x * u.z - u.x * v.z) ^ 2 + (v.y * u.z - u.y * v.z) ^ 2) / u.z ^ 2 - 1
        r = b ^ 2 - 4 * a * c

        If r >= 0 Then                      'il y a au moins un point d'intersection
            Dim t, sx, sy As Single
            t = (-b + Math.Sqrt(r)) / 2 / a
            If t >= 0 And t <= 1 Then
                sx = v.x + (t - v.z) * u.x / u.z
                sy = v.y + (t - v.z) * u.y / u.z
                i.Add(New Vecteur3d(sx, sy, t) * e)
            End If
            If r > 0 Then                   'il y a deux points
                t = (-b - Math.Sqrt(r)) / 2 / a
                If t >= 0 And t <= 1 Then
                    sx = v.x + (t - v.z) * u.x / u.z
                    sy = v.y + (t - v.z) * u.y / u.z
                    i.Add(New Vecteur3d(sx, sy, t) * e)
                End If
            End If
        End If
        Return i
    End Function

    Private Function InterDroiteCylindre(ByVal p As Vecteur3d, ByVal d As Vecteur3d, ByVal e As Vecteur3d) As List(Of Vecteur3d)
        Dim v, u As Vecteur3d                      'p et d mis à l'échelle de la base
        Dim i, j As New List(Of Vecteur3d)            'liste des points d'intersection 

        v = p / e
        u = d / e
        j = InterDroiteCercle(v, u)
        For Each k As Vecteur3d In j
            ' The height of each circle hit comes from whichever horizontal component of u is
            ' nonzero. A vertical line is given -1 so that it is rejected.
            If u.x <> 0 Then k.z = v.z + (k.x - v.x) * u.z / u.x
            If u.x = 0 And u.y <> 0 Then k.z = v.z + (k.y - v.y) * u.z / u.y
            If u.x = 0 And u.y = 0 Then k.z = -1
            If k.z >= 0 And k.z <= 1 Then i.Add(k * e)
        Next
        ' With fewer than two side hits, the top face supplies the other point, placed first in
        ' the list.
        If i.Count < 2 Then i.InsertRange(0, InterDroiteEllipse(p, d, e))
        Return i
    End Function

    Private Function InterDroiteEllipse(ByVal p As Vecteur3d, ByVal d As Vecteur3d, ByVal e As Vecteur3d) As List(Of Vecteur3d)
        Dim i As New List(Of Vecteur3d)                                                       'liste des points d'intersection
        Dim t, px, py As Single
        ' The line parameter reaches the top plane z = e.z, which requires d.z to be nonzero. p, d
        ' and e are unscaled here.
        t = (e.z - p.z) / d.z
        px = p.x + t * d.x
        py = p.y + t * d.y
        If (px / e.x) ^ 2 + (py / e.y) ^ 2 <= 1 Then i.Add(New Vecteur3d(px, py, e.z))        'est-ce plus ou moins que l'ellipse ?
        Return i
    End Function

    Private Function InterDroiteCuboide(ByVal p As Vecteur3d, ByVal d As Vecteur3d, ByVal e As Vecteur3d) As List(Of Vecteur3d)
        Dim m, n As Vecteur3d
        Dim i As New List(Of Vecteur3d)
        Dim tx, ty, tz As Single
        m = p / e
        n = d / e

        ' Only the four side faces and the top z = 1 are tested. A zero direction component gives
        ' infinite or NaN values, and these fail the range tests.
        ty = m.y - (m.x - 1) * n.y / n.x
        tz = m.z - (m.x - 1) * n.z / n.x
        If ty >= -1 And ty <= 1 And tz >= 0 And tz <= 1 Then i.Add(New Vecteur3d(1, ty, tz) * e)
        ty = m.y - (m.x + 1) * n.y / n.x
        tz = m.z - (m.x + 1) * n.z / n.x
        If ty >= -1 And ty <= 1 And tz >= 0 And tz <= 1 Then i.Add(New Vecteur3d(-1, ty, tz) * e)

        tx = m.x - (m.y - 1) * n.x / n.y
        tz = m.z - (m.y - 1) * n.z / n.y
        If tx >= -1 And tx <= 1 And tz >= 0 And tz <= 1 Then i.Add(New Vecteur3d(tx, 1, tz) * e)
        tx = m.x - (m.y + 1) * n.x / n.y
        tz = m.z - (m.y + 1) * n.z / n.y
        If tx >= -1 And tx <= 1 And tz >= 0 And tz <= 1 Then i.Add(New Vecteur3d(tx, -1, tz) * e)

        tx = m.x - (m.z - 1) * n.x / n.z
        ty = m.y - (m.z - 1) * n.y / n.z
        If tx >= -1 And tx <= 1 And ty >= -1 And ty <= 1 Then i.Add(New Vecteur3d(tx, ty, 1) * e)

        Return i
    End Function

    Private Function InterDroitePyramide(ByVal p As Vecteur3d, ByVal d As Vecteur3d, ByVal e As Vecteur3d) As List(Of Vecteur3d)
        Dim m, n As Vecteur3d
        Dim a, b, c, r As Single
        Dim i As New List(Of Vecteur3d)
        m = p / e
        n = d / e

        ' In unit space the line is x = a*z + b and y = c*z + r. The four faces are |x| = 1 - z or
        ' |y| = 1 - z, with the apex at z = 1.
        a = n.x / n.z
        b = m.x - n.x * m.z / n.z
        c = n.y / n.z
        r = m.y - n.y * m.z / n.z

        Dim x, y, t As Single

        t = (1 + b) / (1 - a)
        x = a * t + b
        y = c * t + r
        ' Keeping x within [-1, 0] also bounds z to [0, 1]. The split |y| <= |x| versus |y| > |x|
        ' gives each diagonal edge to one face only.
        If x >= -1 And x <= 0 And Math.Abs(y) <= Math.Abs(x) Then i.Add(New Vecteur3d(x, y, t) * e)

        t = (1 - b) / (1 + a)
        x = a * t + b
        y = c * t + r
        If x > 0 And x <= 1 And Math.Abs(y) <= Math.Abs(x) Then i.Add(New Vecteur3d(x, y, t) * e)

        t = (1 + r) / (1 - c)
        x = a * t + b
        y = c * t + r
        If y >= -1 And y < 0 And Math.Abs(y) > Math.Abs(x) Then i.Add(New Vecteur3d(x, y, t) * e)

        t = (1 - r) / (1 + c)
        x = a * t + b
        y = c * t + r
        If y > 0 And y <= 1 And Math.Abs(y) > Math.Abs(x) Then i.Add(New Vecteur3d(x, y, t) * e)

        Return i
    End Function


    'et maintenant place aux contours


    Public Function Contour(ByVal p As Vecteur3d) As List(Of List(Of Vecteur3d))            'recueil des tracés successifs
        Dim i As New List(Of List(Of Vecteur3d))
        ' Only f is consulted here. Any f other than 0 to 2 returns no tracings.
        Select Case f
            Case 0                              'pour un cylindre
                i.AddRange(BordsCylindre(p, e))
                i.Add(BaseEllipse(0, e))
                i.Add(BaseEllipse(1, e))
            Case 1
                i.Add(BordsCone(p, e))
                i.Add(BaseEllipse(0, e))
            Case 2
                i.Add(BordEllipsoide(p, e))
                i.Add(BaseEllipse(0, e))
        End Select
        Return i
    End Function

    Private Function BordEllipsoide(ByVal p As Vecteur3d, ByVal e As Vecteur3d) As List(Of Vecteur3d)
        Dim i, j, c, h, t, u As Vecteur3d             'i - vecteur perpendiculaire ; j - position réduite ; c - vecteur normal ; h - centre du contour ; t et u - points du bord
        Dim x As New List(Of Vecteur3d)                'x - recueil des points
        Dim d, k As Single                            'd - carré de la distance de l'observateur au centre de la sphère ; k - rayon du contour visible
        j = p / e                                     'j - position de l'observateur réduite à la sphère de rayon 1
        d = j.x ^ 2 + j.y ^ 2 + j.z ^ 2               'd - distance à la seconde puissance au centre de la sphère
        ' The tangent points from a viewer at squared distance d to the unit sphere lie on a
        ' circle of centre j/d and radius sqrt(1 - 1/d). For j = (2,0,0): d = 4, centre (0.5,0,0),
        ' radius about 0.866.
        k = Math.Sqrt(1 - 1 / d)                      'k - rayon du contour visible
        h = j / d                                     'h - centre du contour visible
        ' k is already NaN when d < 1, but it is only used once this test confirms the viewer is
        ' outside the sphere.
        If j.x ^ 2 + j.y ^ 2 + j.z ^ 2 > 1 Then
            ' A viewer straight above the centre gives no horizontal perpendicular, so the list
            ' stays empty.
            If j.x <> 0 Or j.y <> 0 Then
                i = New Vecteur3d(j.y, -j.x, 0)       'i - vecteur perpendiculaire à j
                i = i * k / i.Longueur
                c = Vecteur3d.ProdVect(j, i)          '⎧ calcul du vecteur c produit vectoriel de j ⋀ i
                c = c * k / c.Longueur                '⎩ c de longueur k

                ' c is turned upward so that h + c is the highest point of the outline and the
                ' walk below starts there.
                If c.z < 0 Then c = c * -1
                x.Add((h + c) * e)                    'point haut du contour
                For v As Integer = 1 To 180
                    t = h - i * Math.Sin(Trigo.Radians(v)) + c * Math.Cos(Trigo.Radians(v)) '⎫ bord inférieur
                    ' i has no z component, so t and u always share the same height and both
                    ' branches stop together once they reach the base plane. The list runs as one
                    ' polyline from the lower end of one side to the other.
                    If t.z <= 0 Then Exit For
                    u = h + i * Math.Sin(Trigo.Radians(v)) + c * Math.Cos(Trigo.Radians(v))
                    x.Insert(0, t * e)
                    x.Add(u * e)                      '⎭ bord supérieur
                Next
            End If
        End If

        Return x
    End Function

    Private Function BordsCylindre(ByVal p As Vecteur3d, ByVal e As Vecteur3d) As List(Of List(Of Vecteur3d))
        Dim x As List(Of Vecteur3d)                'x - recueil des points
        Dim y(1) As List(Of Vecteur3d)             'y - recueil des arêtes 
        Dim z As New List(Of List(Of Vecteur3d))      'z - recueil des tracés
        Dim i As Byte
        Dim j As Integer
        Dim v As Vecteur3d
        v = p / e
        ' BordsEllipse returns zero or two points, and each point becomes a vertical edge of 11
        ' points from z = 0 to e.z.
        If Math.Pow(v.x, 2) + Math.Pow(v.y, 2) > 1 Then       'si la position de l'observateur est extérieure au cylindre
            x = BordsEllipse(v, e)
            For i = 0 To 1                          'pour chacun des deux points de contour de la base
                If i < x.Count Then                 'arête verticale en 11 points
                    y(i) = New List(Of Vecteur3d)
                    For j = 0 To 10
                        y(i).Add(x(i) + New Vecteur3d(0, 0, e.z * j / 10))
                    Next
                    z.Add(y(i))
                End If
            Next
        End If
        Return z
    End Function

    Private Function BordsCone(ByVal p As Vecteur3d, ByVal e As Vecteur3d) As List(Of Vecteur3d)
        Dim x, t As List(Of Vecteur3d)             'x - recueil des points, t - points de contour de la base
        Dim y, z As Vecteur3d                      'y - position réduite
        x = New List(Of Vecteur3d)                 'instanciations
        If Math.Pow(p.x / e.x, 2) + Math.Pow(p.y / e.y, 2) > 1 Then       'si la position de l'observateur est extérieure au cylindre
            y = p / e
            ' Projects the viewer through the apex (0,0,1) onto the base plane. The cone outline
            ' is then the tangents from that point to the base circle. For y = (3,0,0.5) this
            ' gives (6,0,1).
            y = y / (1 - y.z)                       'ellipse du cône de hauteur 1 avec point de focalisation en y (base de h = 1)
            t = BordsEllipse(y, New Vecteur3d(1, 1, 1))
            If t.Count > 0 Then
                z = New Vecteur3d(0, 0, e.z)        'sommet du cône
                x.Add(z)
                ' Builds 21 points from the first tangent point through the apex to the second. t
                ' is unit-scaled, so it is multiplied by e here.
                For i As Integer = 1 To 10             'intermédiaires
                    x.Insert(0, (z * (10 - i) + t(0) * e * i) / 10)
                    x.Add((z * (10 - i) + t(1) * e * i) / 10)
                Next
            End If
        End If
        Return x
    End Function

    Private Function BordsEllipse(ByVal p As Vecteur3d, ByVal e As Vecteur3d) As List(Of Vecteur3d)         'renvoie les points de contour d'une ellipse non incluante
        Dim x, y, a, b, d, m As Double              'x et y - coordonnées du point d'intersection
        Dim v As New List(Of Vecteur3d)         'v - liste de retour
        ' The tangent points satisfy p.x*x + p.y*y = 1 on the unit circle. A viewer on or inside
        ' the circle gets an empty list.
        If Math.Pow(p.x, 2) + Math.Pow(p.y, 2) > 1 Then
            If p.y <> 0 Then
                a = p.x ^ 2 / p.y ^ 2 + 1
                b = -2 * (p.x / p.y ^ 2)
                d = 1 / p.y ^ 2 - 1
                m = b ^ 2 - 4 * a * d
                If m > 0 Then
                    x = (-b + Math.Sqrt(m)) / 2 / a             'x1 = (-b-Math.Sqrt(m))/2/a et x2 = (-b+Math.Sqrt(m))/2/a
                    y = (1 - p.x * x) / (p.y)                   'Y1 = (1-p.x*x1)/p.y et Y2 = (1-p.x*x2)/p.y
                    v.Add(New Vecteur3d(x, y, 0) * e)
                    x = (-b - Math.Sqrt(m)) / 2 / a
                    y = (1 - p.x * x) / (p.y)
                    v.Add(New Vecteur3d(x, y, 0) * e)
                End If
            Else 'p.y = 0
                ' Same solve with x and y swapped. For p = (2,0): a = 1, b = 0, d = -0.75, m = 3,
                ' giving y = ±0.866 and x = 0.5.
                a = p.y ^ 2 / p.x ^ 2 + 1
                b = -2 * (p.y / p.x ^ 2)
                d = 1 / p.x ^ 2 - 1
                m = b ^ 2 - 4 * a * d
                If m > 0 Then
                    y = (-b + Math.Sqrt(m)) / 2 / a             'y1 = (-b-Math.Sqrt(m))/2/a et y2 = (-b+Math.Sqrt(m))/2/a
                    x = (1 - p.y * y) / (p.x)                   'x1 = (1-p.y*y1)/p.x et x2 = (1-p.y*y2)/p.x
                    v.Add(New Vecteur3d(x, y, 0) * e)
                    y = (-b - Math.Sqrt(m)) / 2 / a
                    x = (1 - p.y * y) / (p.x)
                    v.Add(New Vecteur3d(x, y, 0) * e)
                End If
            End If
        End If
        Return v
    End Function

    Private Function BaseEllipse(ByVal niveau As Byte, ByVal e As Vecteur3d) As List(Of Vecteur3d)
        Dim resultat As New List(Of Vecteur3d)
        ' 361 points from 0 to 360 degrees inclusive, so the first and last points coincide and
        ' close the ellipse. niveau 0 is the base and 1 is the top.
        For x As Short = 0 To 360
            Dim xx, yy As Single
            xx = e.x * Math.Cos(Trigo.Radians(x))
            yy = e.y * Math.Sin(Trigo.Radians(x))
            resultat.Add(New Vecteur3d(xx, yy, e.z * niveau))
        Next
        Return resultat
    End Function

End Class
