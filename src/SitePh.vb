' Stores an observation site (name, description, coordinates, altitude, declination and time-zone
' id) and round-trips it through separated text lines. EnLigne writes the columns in the order the
' string-array constructor reads them, and Titres names them. A private flag records whether
' coordinates were given, so CoordDef can report a site placed exactly at latitude 0, longitude 0
' as defined.
Option Strict On
Option Explicit On
Imports System.Globalization
Imports Microsoft.VisualBasic

Public Class SitePh

    Public nom As String
    Public desc As String
    Public latit As Single 'Latitude
    Public longit As Single 'Longitude
    Public alt As Single 'Altitude
    Public decl As Single 'Déclinaison (°)
    Public fuseau As String 'Fuseau horaire
    Private lonlatdef As Boolean

    '''<summary>Test de comparaison</summary>
    Public Function Equals(ByVal autre As SitePh) As Boolean
        If IsNothing(autre) Then Return False

        Equals = (nom = autre.nom)
        Equals = (Equals And (desc = autre.desc))
        ' A Nothing argument gives False rather than throwing. Latitude and longitude match within
        ' 0.0001, the other fields must match exactly, and the coordinates-given flag is not
        ' compared.
        Equals = (Equals And (Math.Abs(latit - autre.latit) < 0.0001))
        Equals = (Equals And (Math.Abs(longit - autre.longit) < 0.0001))
        Equals = (Equals And (alt = autre.alt))
        Equals = (Equals And (decl = autre.decl))
        Equals = (Equals And (fuseau = autre.fuseau))
    End Function

    '''<summary>Clone</summary>
    Public Function Clone() As SitePh
        ' The four-argument constructor sets lonlatdef to True; the original's flag is copied
        ' back, so CoordDef gives the same answer on the clone.
        Dim resultat As New SitePh(nom, desc, latit, longit)
        resultat.lonlatdef = lonlatdef
        resultat.alt = alt
        resultat.decl = decl
        resultat.fuseau = fuseau
        Return resultat
    End Function

    'Géré au niveau des appels
    '''Nom par défaut
    Public Sub New(ByVal nomsite As String, ByVal description As String)
        nom = nomsite
        desc = description
        latit = 0
        longit = 0
        alt = 0
        decl = 0
        ' Without a time-zone column, the local machine's time-zone id is used.
        fuseau = TimeZoneInfo.Local.Id
        lonlatdef = False
    End Sub

    '''Création par défaut
    Public Sub New(ByVal nomsite As String, ByVal description As String, ByVal latitude As Single, ByVal longitude As Single)
        nom = nomsite
        desc = description
        latit = latitude
        longit = longitude
        alt = 0
        decl = 0
        fuseau = TimeZoneInfo.Local.Id
        lonlatdef = True
    End Sub

    '''Création à partir de la liste de paramètres
    Public Sub New(ByVal params() As String)
        nom = params(0)
        desc = ""
        latit = 0
        longit = 0
        alt = 0
        decl = 0
        fuseau = TimeZoneInfo.Local.Id
        lonlatdef = False
        If params.Length > 1 Then desc = params(1)
        ' Coordinates are taken only when both columns parse; if either fails, both stay 0 and the
        ' flag stays False. Altitude, declination and time zone are then read by position whether
        ' or not the coordinates were accepted.
        If (params.Length > 3) AndAlso (EstSimple(params(2)) And EstSimple(params(3))) Then
            latit = EnSimple(params(2))
            longit = EnSimple(params(3))
            lonlatdef = True
        End If
        If params.Length >= 5 Then alt = EnSimple(params(4))
        If params.Length >= 6 Then decl = EnSimple(params(5))
        If params.Length >= 7 Then fuseau = IdFuseau(params(6))
    End Sub

    Public Function CoordDef() As Boolean
        ' A site at (0, 0) counts as defined only through the flag, while any nonzero coordinate
        ' counts on its own.
        Return ((latit <> 0) Or (longit <> 0) Or lonlatdef)
    End Function

    '''<summary>Ligne de données</summary>
    Public Function EnLigne(ByVal separ As String) As String
        Dim guill As String

        guill = ChrW(34)
        EnLigne = guill & nom & guill & separ & guill & desc & guill & separ
        ' Invariant formatting always writes a dot as the decimal mark, whatever the user's
        ' culture. Both coordinates are written even when CoordDef is False, so the flag itself is
        ' not stored.
        EnLigne &= latit.ToString(NumberFormatInfo.InvariantInfo) & separ
        EnLigne &= longit.ToString(NumberFormatInfo.InvariantInfo) & separ
        EnLigne &= alt.ToString(NumberFormatInfo.InvariantInfo) & separ
        EnLigne &= decl.ToString(NumberFormatInfo.InvariantInfo) & separ
        EnLigne &= guill & fuseau & guill
    End Function

    '''<summary>Ligne de titres de colonnes</summary>
    Public Shared Function Titres(ByVal separ As String) As String
        Titres = "SiteName" & separ & "Description" & separ & "Latitude" & separ
        Titres &= "Longitude" & separ & "Altitude" & separ & "Declination"
        Titres &= separ & "TimeZone"
    End Function
End Class
