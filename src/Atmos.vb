''' <summary>
''' Atmospheric helpers: Barometre gives a pressure ratio from altitude, TransN turns the factor tlk
''' into a transmittance through a quadratic, Turbidite inverts that quadratic, and FElevation uses
''' tlk to weight powers of the sine of an elevation.
''' </summary>
Module Atmos

    ' ************************************************************************
    ' Facteur atmosphérique lié au barométre et à l'altitude du site
    ' ________________________________________________________________________
    Public Function Barometre(ByVal altitude As Single) As Single

        ' Standard-atmosphere ratio with 0.0065 per metre over 288.15; altitude 0 gives 1,
        ' altitude 1000 gives about 0.887.
        Barometre = (1 - 0.0065 * altitude / 288.15) ^ 5.255

    End Function

    ' ************************************************************************
    ' Facteur de Linke
    ' ________________________________________________________________________
    Public Function Turbidite(ByVal transn As Single) As Single

        ' Positive root of TransN's quadratic solved for tlk, with 0.030543 squared, 4×0.0003797
        ' and 2×0.0003797.
        Turbidite = (-0.030543 + Math.Sqrt(CSng(0.0009328748490000001 + 0.0015188 * (0.015843 + transn)))) / 0.0007594

    End Function

    ' ************************************************************************
    ' Transquilité Normée (Db)
    ' ________________________________________________________________________
    Public Function TransN(ByVal tlk As Single) As Single

        ' For tlk = 3 this gives about 0.0792.
        TransN = -0.015843 + 0.030543 * tlk + 0.0003797 * tlk ^ 2

    End Function

    ' ************************************************************************
    ' Facteur Fh pour pente du site par rapport à l'horizontal
    ' ________________________________________________________________________
    Public Function FElevation(ByVal tlk As Single, ByVal elevation As Single) As Single

        Dim a0, a1, a2, fh As Single

        a1 = 0.26463 - 0.061581 * tlk + 0.0031408 * tlk ^ 2

        ' Raises a1 so that a1 × TransN is at least 0.0022.
        If (a1 * TransN(tlk) < 0.0022) Then a1 = (0.0022 / TransN(tlk))

        a0 = 2.0402 + 0.018945 * tlk - 0.011161 * tlk ^ 2

        a2 = -1.3025 + 0.039231 * tlk + 0.0085079 * tlk ^ 2

        ' Math.Sin takes elevation in radians.
        fh = a1 + a0 * Math.Sin(elevation) + a2 * Math.Sin(elevation) ^ 2

        ' Clamps negative results to zero.
        If fh < 0 Then fh = 0

        FElevation = fh

    End Function

End Module
