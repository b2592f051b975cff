''' <summary>
''' Fits the free parameter c(1) of the curve (1 + a·x)·exp(−Hemisfer.lp − a·x) to samples x(i),
''' y(i) by Levenberg–Marquardt, with index 0 of every array unused. LevenMar asks CalcCoeff for the
''' damped normal equations built from FNonLin and FDeriv, solves them through SolSysLin (TriangMat
''' with Pivot, then SolTriang), and keeps a step only if Chi2 does not rise.
''' </summary>
Module LevenMarquart

    Function FNonLin(ByVal x As Double, ByVal c() As Double) As Double
        ' Negative parameters are clamped to zero, so c(1) = −0.2 gives exp(−lp) for every x.
        Dim a As Double = Math.Max(0.0#, c(1)) 'modif 3.1.4
        FNonLin = (1 + a * x) * Math.Exp(-Hemisfer.lp - a * x) '2.8E
    End Function

    Function FDeriv(ByVal x As Double, ByVal c() As Double) As Double() 'tableau ayant autant d'elements que c
        Dim res(UBound(c)) As Double
        'derivee selon le param libre : FDeriv(1)=dFNonLin/dlibre() 2.8E %
        Dim a As Double = Math.Max(0.0#, c(1)) 'modif 3.1.4
        ' With E = exp(−lp − a·x), the derivative x·E − x(1 + a·x)·E reduces to −a·x²·E; it is
        ' zero when a is clamped to 0, which makes the system singular.
        res(1) = -a * (x ^ 2) * Math.Exp(-Hemisfer.lp - a * x) 'modif 1.5E
        Return res
    End Function

    Sub LevenMar(ByRef x() As Double, ByRef y() As Double, ByRef c() As Double, ByRef ch2 As Double)
        'Algorithme Levenberg-Marquardt
        Dim delta As Double
        Dim j As Integer, i As Integer, determ As Double
        Dim n As Integer = UBound(c)
        Dim d(n) As Double : Dim aj(n) As Double : Dim ch2c As Double = 0.001
        Dim o As Long = 0 : j = 0

        ' Ends after 50 accepted steps that changed Chi2 by less than 0.001, or after one million
        ' accepted steps; rejected steps count toward neither.
        Do While j < 50 And o < 1000000 'changt 2.1E : 1000000 au lieu de 50

            Dim mc(,) As Double = CalcCoeff(x, y, c, ch2c)  '2.1E

            SolSysLin(mc, d, determ)
            ' A zero determinant leaves d uncomputed; ch2 is then reported as −1.
            If determ = 0.0# Then Exit Do '2.1E
            For i = 1 To n
                aj(i) = c(i) + d(i)
            Next
            delta = Chi2(x, y, aj) - Chi2(x, y, c)
            ' A worse step is dropped and the damping raised tenfold; an equal or better step is
            ' kept and the damping cut tenfold.
            If delta > 0.0# Then
                ch2c = ch2c * 10.0#
            Else

                If Math.Abs(delta) < 0.001 Then j = j + 1 'changt 2.1E
                ch2c = ch2c / 10.0#
                For i = 1 To n : c(i) = aj(i) : Next
                o = o + 1
            End If
        Loop

        ch2 = Chi2(x, y, c) '2.1E : replace le calcul dans la boucle
        If determ = 0.0# Then ch2 = -1.0# 'erreur '2.1E

    End Sub

    ''' <summary>
    ''' Sum of squared residuals over indices 1 to UBound(x).
    ''' </summary>
    Function Chi2(ByVal x() As Double, ByVal y() As Double, ByVal c() As Double) As Double
        Dim t As Double = 0.0#
        For i = 1 To UBound(x)
            t = t + (y(i) - FNonLin(x(i), c)) ^ 2
        Next : Chi2 = t
    End Function

    Function CalcCoeff(ByVal x() As Double, ByVal y() As Double, ByVal c() As Double, ByVal delta As Double) As Double(,)
        Dim j As Integer, i As Integer, k As Integer, n As Integer = UBound(c), ss As Integer = UBound(x)
        Dim tr As Double
        Dim a() As Double : ReDim a(n)
        ' Augmented matrix: columns 1 to n accumulate a(j)·a(k), column n+1 accumulates
        ' residual·a(j); only the upper triangle is summed, then mirrored.
        Dim res(n, n + 1) As Double
        For i = 1 To ss
            tr = FNonLin(x(i), c)
            a = FDeriv(x(i), c)
            'matrice de raideur
            For j = 1 To n
                res(j, n + 1) = (y(i) - tr) * a(j) + res(j, n + 1)
                For k = j To n
                    res(j, k) = a(j) * a(k) + res(j, k)
                Next
            Next
        Next


        For j = 2 To n
            For k = 1 To j - 1
                res(j, k) = res(k, j)
            Next
        Next
        For j = 1 To n
            ' Marquardt damping: with n = 1, a sum of a² of 4 and delta 0.001, the diagonal
            ' becomes 4.004.
            res(j, j) = res(j, j) * (1.0# + delta)
        Next
        Return res

    End Function

    Sub SolSysLin(ByRef mc(,) As Double, ByRef sol() As Double, ByRef det As Double)

        Dim dern As Integer = UBound(sol)

        TriangMat(dern, mc)
        SolTriang(mc, sol, det)
    End Sub

    Sub TriangMat(ByRef n As Integer, ByRef mc(,) As Double)
        Dim i As Integer, j As Integer, k As Integer
        Dim mt(n, n) As Double
        For k = 1 To n
            Pivot(k, n, mc)
            For i = k + 1 To n
                If mc(k, k) = 0.0# Then Exit Sub
                ' mt holds the multiple of row k subtracted from row i, including the right-hand
                ' column n+1.
                mt(i, k) = mc(i, k) / mc(k, k)
                mc(i, k) = 0.0#
                For j = k + 1 To n + 1
                    mc(i, j) = mc(i, j) - mt(i, k) * mc(k, j)
                Next
            Next
        Next
    End Sub

    Private Sub Pivot(ByRef rin As Integer, ByRef n As Integer, ByRef mc(,) As Double)
        Dim i As Integer, j As Integer
        Dim vpiv() As Double : ReDim vpiv(n)
        ' Each row's scale is its largest absolute coefficient from column rin to n, excluding the
        ' right-hand column.
        For i = rin To n
            vpiv(i) = Math.Abs(mc(i, rin))
            For j = rin + 1 To n
                If Math.Abs(mc(i, j)) > vpiv(i) Then vpiv(i) = Math.Abs(mc(i, j))
            Next
        Next
        For i = rin To n
            If vpiv(i) <> 0.0# Then vpiv(i) = Math.Abs(mc(i, rin)) / vpiv(i)
        Next

        Dim piv As Double = vpiv(rin)
        If piv = 0.0# Then Exit Sub
        ' With scaled ratios 0.5, 0.9, 0.7 for rows rin onward, the 0.9 row is swapped into row
        ' rin.
        For i = rin + 1 To n
            If piv < vpiv(i) Then
                Dim d As Double
                For j = rin To n + 1
                    d = mc(rin, j) : mc(rin, j) = mc(i, j) : mc(i, j) = d
                Next
                piv = vpiv(i)
            End If
        Next
    End Sub

    Private Sub SolTriang(ByRef mc(,) As Double, ByRef sol() As Double, ByRef det As Double)
        Dim i As Integer, j As Integer, n As Integer = UBound(sol)
        det = 1.0#
        ' Row swaps can flip the sign of this product; LevenMar only tests it against zero.
        For i = 1 To n : det = mc(i, i) * det : Next
        If det <> 0.0# Then
            ' Back substitution from the bottom: each sol(i) starts as right-hand side over
            ' diagonal, then subtracts terms for sol(j), j > i, which are already final.
            For i = n To 1 Step -1 : sol(i) = mc(i, n + 1) / mc(i, i) : Next
            For i = n - 1 To 1 Step -1
                For j = i + 1 To n
                    sol(i) = sol(i) - mc(i, j) / mc(i, i) * sol(j)
                Next
            Next
        End If
    End Sub

End Module
