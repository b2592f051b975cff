Module Trigo

    ' Sous programme effectuant l'arcsinus d'un réel passé en argument. 
    ' Retourne une erreur si l'argument est en dehors de [-1, +1]. 
    Function Asin(ByVal x As Single) As Single 'chgmt 1.7E
        ' ±1 are returned directly because √(1−x²) is 0 there.
        If (x = 1.0!) Then
            Asin = Math.PI / 2.0! 'chgmt 4.8E (Math.Acos(0.0!) O en Frontpage)
            Exit Function
        End If
        If (x = -1.0!) Then
            Asin = -Math.PI / 2.0! 'opposé 4.8E
            Exit Function
        End If
        Try
            ' Math.Sqrt of a negative gives NaN, so for |x| > 1 the result is NaN.
            Asin = Math.Atan(x / Math.Sqrt(-x * x + 1)) '%
        Catch exp As Exception
            MsgBox(exp.Message)
            Asin = Single.NaN
        End Try
    End Function

    Function Acos(ByVal x As Single) As Single 'chgmt 1.7E % & 4.8E
        'Retourne l'arccosinus d'une valeur passee en argument (suppose le domaine de x appartenant à [-1,1], sinon la fonction Math.Atan renvoie une erreur).
        If x = 1.0! Then Return 0.0!
        If x = -1.0! Then Return Math.PI 'N.B. peut fournir un mauvais resultat
        Try
            ' atan(−x/√(1−x²)) + π/2. Example: x = 0.5 gives −π/6 + π/2 = π/3.
            Acos = Math.Atan(-x / Math.Sqrt(-x * x + 1)) + 2 * Math.Atan(1)
        Catch exp As Exception
            MsgBox(exp.Message)
            Acos = Single.NaN
        End Try
    End Function

    ''' <summary>
    ''' The clipping absorbs rounding just past ±1.
    ''' </summary>
    Function ACosCond(ByVal x As Single, ByVal condition As Boolean) As Single 'changt 3.1.2
        'Retourne l'arccosinus d'une valeur passee en argument, en clippant le domaine de x à [-1,1].
        If x <= -1.0! Then ACosCond = Math.PI : Exit Function
        ' Clipped inputs return before the condition is applied, so x ≥ 1 gives 0, never 2π.
        If x >= 1.0! Then ACosCond = 0.0! : Exit Function
        ACosCond = Math.Atan(-x / Math.Sqrt(-x * x + 1)) + 2 * Math.Atan(1)
        ' Example: x = 0 with condition gives 2π − π/2 = 3π/2.
        If condition Then ACosCond = (2 * Math.PI - ACosCond) 'pour angles dans le Plan Cible (entre 0 et 2 Pi)

    End Function

    Function AnglePolaire(ByVal x As Single, ByVal y As Single, ByVal conv As Byte) As Single
        'calcule l'angle polaire avec conversion de l'origine
        Select Case conv
            Case 1 : AnglePolaire = AnglePolaire(y, x)
            Case 2 : AnglePolaire = AnglePolaire(-y, -x)
            Case 3 : AnglePolaire = AnglePolaire(y, -x)
            Case Else : AnglePolaire = AnglePolaire(x, y)
        End Select
    End Function

    ''' <summary>
    ''' The result lies in (−π/2, 3π/2). Example: (1, −1) gives −π/4, not 7π/4. The origin gives 0.
    ''' </summary>
    Function AnglePolaire(ByVal x As Single, ByVal y As Single) As Single
        If x > 0.0! Then
            AnglePolaire = Math.Atan(y / x)
        ElseIf x < 0.0! Then
            AnglePolaire = Math.Atan(y / x) + Math.PI
        Else
            If y > 0.0! Then
                AnglePolaire = Math.PI / 2.0
            ElseIf y < 0.0! Then
                AnglePolaire = 3.0 * Math.PI / 2.0
            Else
                AnglePolaire = 0.0!
            End If
        End If
    End Function

    Function Incidence(ByVal zenith As Single, ByVal pente As Single, ByVal azimutrel As Single) As Single
        'calcule l'angle d'incidence I (angle formé par une surface plane et la direction solaire) en fonction du zénith z, de la pente p et de l'azimut relatif corrigé alphais.
        'alphais est corrigé de l'angle formé par la projection sur le plan horizontal de CK avec le nord (dans le sens des aiguilles d'une montre)
        'pour les azimuts relatifs angle Pi à pi, equivalent pour le cosinus de alphais à 2Pi - alphais

        Dim uneprod As Single = Math.Cos(zenith) * Math.Cos(pente) - Math.Sin(zenith) * Math.Cos(azimutrel) * Math.Sin(pente) 'changt 1.7E
        ' Rounding can push the cosine product slightly past ±1, so the clipping variant is used.
        Return ACosCond(uneprod, False) 'chgmt 3.1.2
    End Function

    Function EProj(ByVal zenith As Single, ByVal x As Double) As Double
        'équation de la projection stéréographique ((2.7)n Perez 1989)
        EProj = Math.Sqrt((Math.Log(x) ^ 2) + (Math.Tan(zenith) ^ 2)) / (Math.Log(x) + 1.774 * (Math.Log(x) + 1.182) ^ (-0.733)) '%
    End Function

    Function Radians(ByVal degres As Single) 'changt 1.7E
        Radians = 0.01745329251994329576 * degres
    End Function

    Function Degres(ByVal radians As Single) 'changt 1.7E
        Degres = 57.2957795130823208 * radians
    End Function
End Module
