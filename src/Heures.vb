Option Strict On
Option Explicit On

'''<summary>Conventions horaires des calculs d'ensoleillement</summary>
Public Enum TYPES_HEURE As Short
    Solaire = 0     'temps solaire moyen
    SolReel = 1     'temps solaire vrai
    Legal = 2       'heure légale avec heure d'été
    Hivernal = 3    'heure légale sans heure d'été
End Enum

Public Module Heures

    '''<summary>Equation du temps (temps moyen - temps vrai) en radians pour l'angle du jour 2π(n-1)/365</summary>
    Public Function EqTemps(ByVal phi As Single) As Single
        Return CSng(-(0.000075 + 0.001868 * Math.Cos(phi) - 0.032077 * Math.Sin(phi) _
                      - 0.014615 * Math.Cos(2 * phi) - 0.040849 * Math.Sin(2 * phi)))
    End Function

    '''<summary>Déclinaison du soleil en radians, série en l'angle du jour 2π(n-1)/365</summary>
    Public Function DeclinSolaire(ByVal phi As Double) As Double
        Return 0.006918 - 0.399912 * Math.Cos(phi) + 0.070257 * Math.Sin(phi) - 0.006758 * Math.Cos(2 * phi) + 0.000907 * Math.Sin(2 * phi) - 0.002697 * Math.Cos(3 * phi) + 0.00148 * Math.Sin(3 * phi)
    End Function

    '''<summary>Identifiant de fuseau horaire valable sur ce système (sinon le fuseau local)</summary>
    Public Function IdFuseau(ByVal nom As String) As String
        If Not String.IsNullOrEmpty(nom) Then
            For Each z As TimeZoneInfo In TimeZoneInfo.GetSystemTimeZones
                If z.Id = nom Or z.StandardName = nom Or z.DisplayName = nom Then Return z.Id
            Next
        End If
        Return TimeZoneInfo.Local.Id
    End Function

End Module
