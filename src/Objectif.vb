' Describes a lens by a name, a description, a maximum angle and a polynomial in theta of degree
' at most five, whose coefficients sit in coeff(1..5). coeff(0) exists, but no code here reads it.
' RayonRel evaluates the polynomial and Inclinaison inverts it numerically. EnLigne writes a line
' in the same column order that the string-array constructor reads, and Titres gives the header.
Option Strict On
Option Explicit On
Imports System.Globalization
Imports System.Linq

Public Class Objectif
    '''<summary>Nom de l'objet</summary>
    Public nom As String
    ''' <summary>Description courte</summary>
    Public desc As String
    '''<summary>Angle prévu en degrés</summary>
    Public angle As Single
    ''' <summary>Coefficients de la 
    ''' fonction polynomiale</summary>
    Public coeff() As Single
    '''<summary>Comparaison</summary>
    Public Function Equals(ByVal autre As Objectif) As Boolean
        Dim i As Integer

        Equals = (nom = autre.nom)
        Equals = (Equals And (desc = autre.desc))
        ' Angles match within 0.01 degree and coefficients within 1e-6. The coefficient loop
        ' starts at 1, so coeff(0) is ignored, and a Nothing argument throws.
        Equals = (Equals And (Math.Abs(angle - autre.angle) < 1E-2))
        If coeff.Count() <> autre.coeff.Count() Then
            Equals = False
        Else
            For i = 1 To coeff.Count() - 1
                Equals = (Equals And (Math.Abs(coeff(i) - autre.coeff(i)) < 1.0E-6))
            Next
        End If
    End Function

    '''<summary>Clone</summary>
    Public Function Clone() As Objectif
        Dim resultat As New Objectif(nom, desc)
        Dim i As Integer

        resultat.angle = angle
        For i = 1 To 5
            resultat.coeff(i) = coeff(i)
        Next
        Clone = resultat
    End Function

    '''<summary>Créateur</summary>
    Public Sub New(ByVal nomobjectif As String, ByVal description As String)
        Dim i As Integer

        nom = nomobjectif
        desc = description
        angle = 90
        coeff = New Single(5) {}
        coeff(1) = 0.63662F
        For i = 2 To 5
            coeff(i) = 0
        Next i
    End Sub

    '''<summary>Créateur depuis une chaîne issue du fichier</summary>
    Public Sub New(ByVal params() As String)
        Dim i As Integer

        nom = params(0)
        desc = ""
        angle = 90
        coeff = New Single(5) {}
        coeff(1) = 0.63662F
        For i = 2 To 5
            coeff(i) = 0
        Next i
        If params.Length > 1 Then desc = params(1)
        If params.Length > 2 Then angle = EnSimple(params(2))
        For i = 1 To 5
            ' Column 3 is skipped because EnLigne writes a constant 0 there, so coeff(i) comes
            ' from column 3 + i. Missing trailing columns keep the defaults.
            If params.Length > 3 + i Then coeff(i) = EnSimple(params(3 + i))
        Next i
    End Sub

    '''<summary>Coordonnée normalisée en fonction de theta</summary>
    Public Function RayonRel(ByVal theta As Single) As Single
        Dim somme As Single
        Dim i As Integer

        somme = 0
        For i = 1 To UBound(coeff)
            ' With the default coefficients only the linear term remains, so RayonRel(1) =
            ' 0.63662.
            somme = CSng(somme + coeff(i) * (theta ^ i))
        Next i
        RayonRel = somme
    End Function

    '''<summary>Epaisseur du nuage en fonction de la 
    ''' coordonnée r relative : angle en radians</summary>
    Public Function Inclinaison(ByVal rrel As Single) As Single
        Dim i As Integer

        Dim tet, test As Single
        Dim thetinf, thetsup, rinf, rsup As Double

        If rrel = 0 Then
            Inclinaison = 0
            Exit Function
        End If

        thetinf = 0
        thetsup = Math.PI / 2
        rinf = 0
        rsup = 1

        ' A false-position search on [0, π/2], which assumes RayonRel(0) = 0, RayonRel(π/2) = 1
        ' and a rising curve in between. Each step interpolates linearly and keeps the side that
        ' still brackets rrel, for at most six steps. With the default linear coefficients, rrel =
        ' 0.5 gives tet = π/4 ≈ 0.785 and RayonRel(tet) ≈ 0.5, so the search stops at once.
        For i = 1 To 6
            tet = CSng((rrel - rinf) / (rsup - rinf) * (thetsup - thetinf) + thetinf)
            test = RayonRel(tet)
            If Math.Abs(test - rrel) < 0.000001 Then Exit For
            If test < rrel Then
                thetinf = tet
                rinf = test
            Else
                thetsup = tet
                rsup = test
            End If
        Next
        Inclinaison = CSng((rrel - rinf) / (rsup - rinf) * (thetsup - thetinf) + thetinf)
    End Function

    '''<summary>Ligne de données</summary>
    Public Function EnLigne(ByVal separ As String) As String
        Dim k As Integer
        Dim guill As String

        guill = ChrW(34)
        EnLigne = guill & nom & guill & separ & guill & desc & guill & separ
        EnLigne &= angle.ToString("0.0", NumberFormatInfo.InvariantInfo) & separ & "0"
        For k = 1 To 5
            EnLigne &= separ & coeff(k).ToString(NumberFormatInfo.InvariantInfo)
        Next k
        For k = 1 To 4
            ' Up to four trailing zero coefficients are dropped, but coeff(1) always stays; this
            ' check assumes a one-character separator. With coefficients (0.63662, 0, 0, 0, 0) and
            ' a comma, the line ends with "90.0,0,0.63662".
            If Right(EnLigne, 2) = (separ & "0") Then EnLigne = Left(EnLigne, Len(EnLigne) - 2)
        Next k
    End Function

    '''<summary>Ligne de titres de colonnes</summary>
    Public Shared Function Titres(ByVal separ As String) As String
        Titres = "LensName" & separ & "Description" & separ & "MaxAngle" & separ & "Coefficients"
    End Function
End Class
