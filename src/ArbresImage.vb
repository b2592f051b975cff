' Holds the parameters of a tree shape (Arbre) together with the 3D geometry used with it: polar
' coordinates (Polaire3d) and vectors (Vecteur3d). The vector operators return new vectors, except
' RotationZ, which changes the vector in place. Polaire3d.EnCart and Vecteur3d.EnPolaire convert
' between the two forms. Arbre keeps its viewpoint as a Vecteur3d, and Arbre.Clone copies it
' through Vecteur3d.Clone, so a clone never shares that vector with its source.
Option Strict On
Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.Drawing

Public Class Arbre
    '''<summary>Hauteur de la base</summary>
    Public hbase As Single
    '''<summary>Diamètres horizontaux</summary>
    Public dlon, dlar As Single
    '''<summary>Orientation des branches principales</summary>
    Public orient As Single
    '''<summary>Forme en section
    ''' 0: Circulaire
    ''' 1: Trilobée
    ''' 2: Hexagonale
    ''' 3: Cylindrique</summary>
    Public section As Byte
    '''<summary>Partie inférieure</summary>
    Public hinf As Single
    Public formeinf As Byte
    '''<summary>Partie supérieure</summary>
    Public hsup As Single
    Public formesup As Byte
    '''<summary>Tolérance pour les couronnes superieures</summary>
    ''' 0: exacte
    ''' 1: grossière
    ''' 2: très grossière
    Public toler As Short
    '''<summary>Point de vue</summary>
    Public pdv As Vecteur3d

    '''<summary>Constructeur par défaut</summary>
    Public Sub New()
        hbase = 2
        dlon = 0.5F
        dlar = 0.5F
        orient = 0
        section = 0
        hinf = 1
        formeinf = 2
        hsup = 1
        formesup = 2
        toler = 0
        ' The default viewpoint is not a unit vector: its length is sqrt(0.36 + 0.64 + 1) ≈ 1.414.
        ' EnPolaire gives it an azimuth of Atan2(0.8, 0.6) ≈ 0.927 rad and an elevation of
        ' Atan2(1, 1) = π/4.
        pdv = New Vecteur3d(0.6F, 0.8F, 1.0F)
    End Sub

    '''<summary>Clone</summary>
    Public Function Clone() As Arbre
        Clone = New Arbre
        Clone.hbase = hbase
        Clone.dlon = dlon
        Clone.dlar = dlar
        Clone.orient = orient
        Clone.section = section
        Clone.hinf = hinf
        Clone.formeinf = formeinf
        Clone.hsup = hsup
        Clone.formesup = formesup
        Clone.toler = toler
        ' The viewpoint is copied as a new vector, so rotating the clone's pdv in place leaves the
        ' source unchanged. If pdv has been set to Nothing, this call throws.
        Clone.pdv = pdv.Clone
    End Function

    Public Function Valide() As Boolean
        ' A tree is valid when the two parts together have a positive height and both horizontal
        ' diameters are strictly positive. One part may be zero or negative as long as the sum
        ' stays positive, and hbase is not checked.
        Valide = (hinf + hsup) > 0
        Valide = (Valide And (dlon > 0) And (dlar > 0))
    End Function
End Class

'''<summary>Coordonnées polaires en 3 dimensions</summary>
Public Class Polaire3d
    '''<summary>Rayon</summary>
    Public r As Single
    '''<summary>Angle azimutal en radians</summary>
    Public a As Single
    '''<summary>Elévation en radians</summary>
    Public e As Single

    Public Sub New(ByVal rr As Single, ByVal aa As Single, ByVal ee As Single)
        r = rr
        a = aa
        e = ee
    End Sub

    Public Function Clone() As Polaire3d
        Dim res As New Polaire3d(r, a, e)
        Clone = res
    End Function

    Public Overrides Function ToString() As String
        ToString = "(" & r.ToString & "," & a.ToString & "," & e.ToString & ")"
    End Function

    '''<summary>Retourne le vecteur (x, y, z) correspondant</summary>
    Public Function EnCart() As Vecteur3d
        Dim x, y, z As Single

        ' Azimuth turns in the x-y plane and elevation lifts out of it, so r = 2, a = 0, e = π/2
        ' gives about (0, 0, 2).
        x = CSng(r * Math.Cos(a) * Math.Cos(e))
        y = CSng(r * Math.Sin(a) * Math.Cos(e))
        z = CSng(r * Math.Sin(e))
        EnCart = New Vecteur3d(x, y, z)
    End Function
End Class

'''<summary>Vecteur en 3 dimensions : x vers le nord, y vers l'est, z vers le haut</summary>
Public Class Vecteur3d
    Public x, y, z As Single

    Public Sub New(ByVal xx As Single, ByVal yy As Single, ByVal zz As Single)
        x = xx
        y = yy
        z = zz
    End Sub

    Public Function Clone() As Vecteur3d
        Clone = New Vecteur3d(x, y, z)
    End Function

    Public Shared Operator +(ByVal a As Vecteur3d, ByVal b As Vecteur3d) As Vecteur3d
        Return New Vecteur3d(a.x + b.x, a.y + b.y, a.z + b.z)
    End Operator

    Public Shared Operator -(ByVal a As Vecteur3d, ByVal b As Vecteur3d) As Vecteur3d
        Return New Vecteur3d(a.x - b.x, a.y - b.y, a.z - b.z)
    End Operator

    '''<summary>Produit terme à terme</summary>
    Public Shared Operator *(ByVal a As Vecteur3d, ByVal b As Vecteur3d) As Vecteur3d
        Return New Vecteur3d(a.x * b.x, a.y * b.y, a.z * b.z)
    End Operator

    '''<summary>Quotient terme à terme</summary>
    Public Shared Operator /(ByVal a As Vecteur3d, ByVal b As Vecteur3d) As Vecteur3d
        ' Single division never throws: a zero component in b gives Infinity or NaN in that
        ' component.
        Return New Vecteur3d(a.x / b.x, a.y / b.y, a.z / b.z)
    End Operator

    Public Shared Operator *(ByVal a As Vecteur3d, ByVal k As Single) As Vecteur3d
        Return New Vecteur3d(a.x * k, a.y * k, a.z * k)
    End Operator

    Public Shared Operator *(ByVal a As Vecteur3d, ByVal k As Double) As Vecteur3d
        ' The Double overloads narrow k to Single before scaling, so results keep only Single
        ' precision.
        Return a * CSng(k)
    End Operator

    Public Shared Operator /(ByVal a As Vecteur3d, ByVal k As Single) As Vecteur3d
        Return New Vecteur3d(a.x / k, a.y / k, a.z / k)
    End Operator

    Public Shared Operator /(ByVal a As Vecteur3d, ByVal k As Double) As Vecteur3d
        Return a / CSng(k)
    End Operator

    '''<summary>Produit scalaire</summary>
    Public Shared Function ProdScal(ByVal a As Vecteur3d, ByVal b As Vecteur3d) As Single
        Return a.x * b.x + a.y * b.y + a.z * b.z
    End Function

    '''<summary>Produit vectoriel</summary>
    Public Shared Function ProdVect(ByVal a As Vecteur3d, ByVal b As Vecteur3d) As Vecteur3d
        ' This is the component formula of the cross product: the x axis (1,0,0) crossed with the
        ' y axis (0,1,0) gives the z axis (0,0,1).
        Return New Vecteur3d(a.y * b.z - a.z * b.y, a.z * b.x - a.x * b.z, a.x * b.y - a.y * b.x)
    End Function

    Public Function Longueur() As Single
        Return CSng(Math.Sqrt(ProdScal(Me, Me)))
    End Function

    '''<summary>Coordonnées polaires (inverse de Polaire3d.EnCart)</summary>
    Public Function EnPolaire() As Polaire3d
        ' Atan2 keeps the azimuth in (-π, π] and the elevation in [-π/2, π/2]. The zero vector
        ' comes out as (0, 0, 0) rather than failing.
        Return New Polaire3d(Longueur(), CSng(Math.Atan2(y, x)), CSng(Math.Atan2(z, Math.Sqrt(x * x + y * y))))
    End Function

    '''<summary>Rotation sur place autour de z, angle en radians</summary>
    Public Sub RotationZ(ByVal angle As Single)
        ' The new x is held in a temporary because the y formula must use the old x. Rotating (1,
        ' 0, 0) by π/2 gives about (0, 1, 0), and z is left untouched.
        Dim xx As Single = CSng(x * Math.Cos(angle) - y * Math.Sin(angle))
        y = CSng(x * Math.Sin(angle) + y * Math.Cos(angle))
        x = xx
    End Sub
End Class
