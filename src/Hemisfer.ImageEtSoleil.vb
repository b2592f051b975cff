Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class Hemisfer
    Inherits System.Windows.Forms.Form

#Region "Chargement et affichage des images"

    ''' <summary>Charge l'image n de la série (dossierpar et ensembleimg)</summary>
    Private Sub ChargeImage(ByVal n As Integer)
        Dim orig As Bitmap, bd As BitmapData, rect As Rectangle
        numimage = n
        fichier = dossierpar & ensembleimg(n)
        Try
            ' Loading from an in-memory copy of the bytes stops the Bitmap from locking the file
            ' on disk. A Bitmap needs its stream for as long as it lives, so the stream is left
            ' open here.
            orig = New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(fichier)))
            taille = orig.Size
        Catch ex As Exception
            ' Clearing dib and setting the size to zero makes AfficheImage exit early. The message
            ' number depends on whether the failure was an IOException or some other error.
            dib = Nothing : taille = New Size(0, 0) : Cadre.Image = Nothing
            MsgBox(fichier & vbCrLf & MajIn(ch(IIf(TypeOf ex Is IO.IOException, 511, 501))))
            Exit Sub
        End Try

        ' Every cached result is marked stale, so the gray image, the palettes, luminance,
        ' histogram, threshold and trajectory are recomputed for the new image.
        griscalc = False : palcalc = False : palnbcalc = False : lumincalc = False
        histocalc = 0 : seuilcalc = False : trajcalc = False

        'Date de prise de vue (Exif), sinon date du fichier
        If Not paramdate Then
            ' The file's write time is the fallback. It is replaced only if the Exif date property
            ' exists and parses; any exception keeps the file date.
            datephoto = IO.File.GetLastWriteTime(fichier)
            Try
                ' The Exif date is ASCII text ending in a NUL character, which must be trimmed
                ' before ParseExact accepts it.
                Dim s As String = System.Text.Encoding.ASCII.GetString(orig.GetPropertyItem(&H9003).Value).TrimEnd(ChrW(0))
                datephoto = Date.ParseExact(s, "yyyy:MM:dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
            Catch
            End Try
        End If

        rect = New Rectangle(0, 0, taille.Width, taille.Height)
        ' bpporig keeps the real depth, while bpp folds every non-indexed format into 24. A 32-bit
        ' ARGB image, for example, is handled through the 24-bit path.
        bpporig = Image.GetPixelFormatSize(orig.PixelFormat)
        Select Case orig.PixelFormat
            Case PixelFormat.Format1bppIndexed : bpp = 1
            Case PixelFormat.Format4bppIndexed : bpp = 4
            Case PixelFormat.Format8bppIndexed : bpp = 8
            Case Else : bpp = 24
        End Select

        ' True-colour images are redrawn into 24bppRgb so that triplets always holds three bytes
        ' per pixel. Rows are padded to the stride, so a width of 10 gives 30 bytes and a stride
        ' of 32.
        If bpp = 24 Then
            'Couleurs vraies : triplets B, V, R et image grise calculée (CalculGris)
            dib = New Bitmap(taille.Width, taille.Height, PixelFormat.Format24bppRgb)
            Using g As Graphics = Graphics.FromImage(dib)
                g.DrawImage(orig, rect)
            End Using
            orig.Dispose()
            bd = dib.LockBits(rect, ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
            oplrvb = bd.Stride
            ReDim triplets(oplrvb * taille.Height - 1)
            Marshal.Copy(bd.Scan0, triplets, 0, triplets.Length)
            dib.UnlockBits(bd)
            dibgris = New Bitmap(taille.Width, taille.Height, PixelFormat.Format8bppIndexed)
            ' opl rounds the width up to a multiple of 4 (10 becomes 12), matching the 8bpp row
            ' stride. CalculGris relies on this when it copies octets into dibgris in one block.
            opl = ((taille.Width + 3) \ 4) * 4
            ReDim octets(opl * taille.Height - 1)
            ' Each Palette read returns a separate copy, so the three can be changed
            ' independently. A palette takes effect only when it is assigned back, as AfficheImage
            ' does.
            pal = dibgris.Palette : palgris = dibgris.Palette : palnb = dibgris.Palette
            ' Entry i becomes the gray (i, i, i), giving pal and palgris an identity ramp. palnb
            ' is left for PaletteNB to fill.
            For i As Integer = 0 To pal.Entries.Length - 1
                pal.Entries(i) = Color.FromArgb(255, i, i, i)
                palgris.Entries(i) = pal.Entries(i)
            Next
            ' typeimg is the highest display mode allowed; AfficheImage clamps to it.
            typeimg = 2
        Else
            'Images à palette : octets d'index
            dib = orig
            bd = dib.LockBits(rect, ImageLockMode.ReadOnly, dib.PixelFormat)
            opl = bd.Stride
            ReDim octets(opl * taille.Height - 1)
            Marshal.Copy(bd.Scan0, octets, 0, octets.Length)
            dib.UnlockBits(bd)
            ' dibgris is a separate clone, so palette swaps for the gray and black-and-white views
            ' leave dib unchanged.
            dibgris = dib.Clone(rect, dib.PixelFormat)
            pal = dib.Palette : palgris = dib.Palette : palnb = dib.Palette
            ' A 1bpp image starts at 0 and other indexed images start at 1. A single non-gray
            ' palette entry raises typeimg to 2.
            typeimg = IIf(bpp = 1, 0, 1)
            For Each c As Color In pal.Entries
                If c.R <> c.G Or c.G <> c.B Then typeimg = 2
            Next
        End If

        'Centre et rayon par défaut
        If Not param Or rc <= 0 Then
            ' The defaults apply without parameters or with rc not positive. A 3000×2000 image
            ' gives centre (1500, 1000) and rc 1000.
            centre = New Point(taille.Width \ 2, taille.Height \ 2)
            rc = Math.Min(taille.Width, taille.Height) \ 2
        End If
        ' rc is kept within the range of NumRayon.
        If rc > NumRayon.Maximum Then rc = NumRayon.Maximum

        ' The zoom is reset unless garderzoom is set and zoom is non-zero; AdapTaille runs in
        ' every case.
        If Not garderzoom Or zoom = 0 Then TailleCadre(2)
        AdapTaille()
    End Sub

    ''' <summary>Affiche l'image : 0 noir et blanc, 1 gris, 2 couleurs (au plus typeimg)</summary>
    Private Sub AfficheImage(ByVal mode As Byte)
        ' Asking for colour (2) on a 1bpp image (typeimg 0) falls back to mode 0.
        If mode > typeimg Then mode = typeimg
        modeaff = mode
        BtnCouleurs.Checked = (mode = 2) : MnuAfficheCouleurs.Checked = (mode = 2)
        BtnGris.Checked = (mode = 1) : MnuAfficheGris.Checked = (mode = 1)
        BtnNoirBlanc.Checked = (mode = 0) : MnuAfficheNB.Checked = (mode = 0)
        ' The buttons and menu items are updated even when no image is loaded.
        If dib Is Nothing Or taille.Width < 1 Or taille.Height < 1 Then Exit Sub

        Dim source As Bitmap = dib
        ' The gray and black-and-white modes display dibgris with a swapped palette. True-colour
        ' images need their gray bytes computed once, and indexed images need their gray palette.
        If mode < 2 Then
            If bpp = 24 Then
                If Not griscalc Then CalculGris()
            ElseIf Not palcalc Then
                PaletteGris()
            End If
            If mode = 0 Then
                If Not palnbcalc Then PaletteNB()
                dibgris.Palette = palnb
            Else
                dibgris.Palette = palgris
            End If
            source = dibgris
        End If

        ' The view has the frame's client size, at least 1×1. The image is shifted by the scroll
        ' values and scaled by zoomreel.
        Dim vue As New Bitmap(Math.Max(1, Cadre.ClientSize.Width), Math.Max(1, Cadre.ClientSize.Height))
        Using g As Graphics = Graphics.FromImage(vue)
            ' Nearest-neighbour sampling with a half-pixel offset draws zoomed pixels as sharp,
            ' aligned blocks.
            g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
            g.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
            g.DrawImage(source, New RectangleF(-DefX.Value, -DefY.Value, taille.Width * zoomreel, taille.Height * zoomreel))
        End Using
        ' The old image is disposed only after the new one is assigned, so the frame never holds a
        ' disposed image.
        Dim ancienne As Image = Cadre.Image
        Cadre.Image = vue
        If ancienne IsNot Nothing Then ancienne.Dispose()
        Cadre.Refresh()
    End Sub

    ''' <summary>Image grise pondérée des images en couleurs vraies</summary>
    Private Sub CalculGris()
        If bpp <> 24 Then Exit Sub
        Dim l, p As Integer
        For y As Integer = 0 To taille.Height - 1
            For x As Integer = 0 To taille.Width - 1
                ' Each pixel's bytes run blue, green, red from p.
                p = oplrvb * y + 3 * x
                ' The weights are percentages. With 30, 59, 11 and R=200, G=100, B=50, the result
                ' is 12450/100 = 124.5, which the Integer assignment rounds to even as 124. The
                ' clamps handle weights that sum above 100 or are negative.
                l = (prouge * triplets(p + 2) + pvert * triplets(p + 1) + pbleu * triplets(p)) / 100
                If l < 0 Then l = 0
                If l > 255 Then l = 255
                octets(opl * y + x) = l
            Next
        Next
        Dim rect As New Rectangle(0, 0, taille.Width, taille.Height)
        Dim bd As BitmapData = dibgris.LockBits(rect, ImageLockMode.WriteOnly, PixelFormat.Format8bppIndexed)
        ' The whole buffer is copied in one block, which is correct only because the bitmap stride
        ' equals opl.
        Marshal.Copy(octets, 0, bd.Scan0, octets.Length)
        dibgris.UnlockBits(bd)
        ' pal already holds the gray ramp, so palcalc is set. The black-and-white palette depends
        ' on the gray values, so it must be rebuilt.
        griscalc = True : palcalc = True : palnbcalc = False
    End Sub

#End Region

#Region "Position du soleil"

    ''' <summary>Trajectoire du soleil au jour donné, en pixels de l'image</summary>
    Private Function Trajectoire(ByVal jour As Short) As List(Of Point)
        Dim res As New List(Of Point), pt As Point
        ' The loop takes minutes 0 to 1440 in steps of 4, which is 361 samples; only points above
        ' the horizon are kept.
        For m As Integer = 0 To 1440 Step 4
            If PointSoleil(jour, m, pt) Then res.Add(pt)
        Next
        'Soleil sous l'horizon toute la journée : position à midi
        If res.Count = 0 Then PointSoleil(jour, 720, pt) : res.Add(pt)
        Return res
    End Function

    ''' <summary>Positions du soleil à l'heure h (selon typeheure) au long de l'année</summary>
    Private Function Analemme(ByVal h As Integer) As List(Of Point)
        Dim res As New List(Of Point), pt As Point
        ' The loop takes odd days from 1 to 365, which is 183 points. The clock hour is turned
        ' into true solar minutes for the photo's year.
        For jour As Integer = 1 To 365 Step 2
            If PointSoleil(jour, 60 * h - DecalSolaire(jour, datephoto.Year), pt) Then res.Add(pt)
        Next
        Return res
    End Function

    ''' <summary>Position du soleil à la date et à l'heure données</summary>
    Private Function PosSoleil(ByVal d As Date) As Point
        ' Day 366 of a leap year is treated as day 365.
        Dim pt As Point, jour As Integer = Math.Min(d.DayOfYear, 365)
        PointSoleil(jour, 60 * d.Hour + d.Minute - DecalSolaire(jour, d.Year), pt)
        Return pt
    End Function

    ''' <summary>Minutes entre l'heure affichée (typeheure) et le temps solaire vrai, au jour donné de l'année</summary>
    Private Function DecalSolaire(ByVal jour As Integer, ByVal annee As Integer) As Single
        ' The factor equals 2π/365, so day 1 gives an angle of 0.
        Dim phisr As Single = 0.01721420632103996 * (jour - 1)
        ' The noon of 31 December of the previous year, so that adding jour days lands on day jour
        ' of the chosen year. Noon is used for the daylight-saving test.
        Dim d As Date = DateAdd(DateInterval.Day, jour, New Date(annee - 1, 12, 31, 12, 0, 0))
        ' With SolReel, tsr stays 0. Otherwise, for example, a +1 h offset and a longitude of 6
        ' give 60 − 24 = 36 minutes, before the equation of time is added.
        Dim tsr As Single = 0.0!
        ' tsr is in minutes: the zone's base UTC offset, plus 60 for daylight saving
        ' in legal time.
        If typeheure > TYPES_HEURE.SolReel Then tsr = 60 * fuseau.BaseUtcOffset.Hours + fuseau.BaseUtcOffset.Minutes
        If fuseau.IsDaylightSavingTime(d) And typeheure = TYPES_HEURE.Legal And fuseau.SupportsDaylightSavingTime Then tsr += 60
        ' Longitude is worth 4 minutes per degree.
        If typeheure > TYPES_HEURE.SolReel Then tsr -= station.longit * 4
        ' The equation of time is turned from radians to degrees, then to minutes at 4
        ' per degree.
        If typeheure <> TYPES_HEURE.SolReel Then tsr += Trigo.Degres(Heures.EqTemps(phisr)) * 4
        Return tsr
    End Function

    ''' <summary>Soleil au jour donné et à la minute m de temps solaire vrai ; Faux sous l'horizon</summary>
    Private Function PointSoleil(ByVal jour As Integer, ByVal m As Single, ByRef pt As Point) As Boolean
        Dim phisr As Double = 0.01721420632103996 * (jour - 1)
        Dim decsol As Double = Heures.DeclinSolaire(phisr)
        ' The hour angle is 0 at minute 720 and −π at minute 0, one degree per 4 minutes.
        Dim lat As Double = Trigo.Radians(station.latit), ah As Double = (m - 720) * Math.PI / 720
        Dim cz As Double = Math.Sin(lat) * Math.Sin(decsol) + Math.Cos(lat) * Math.Cos(decsol) * Math.Cos(ah)
        ' cz is clamped to −1..1 so that rounding cannot make Acos return NaN.
        Dim zen As Double = Math.Acos(Math.Max(-1, Math.Min(1, cz)))
        Dim az As Double = Math.Atan2(-Math.Cos(decsol) * Math.Sin(ah), Math.Sin(decsol) * Math.Cos(lat) - Math.Cos(decsol) * Math.Sin(lat) * Math.Cos(ah))
        ' The azimuth is rotated by magn − declin degrees before PolEnCart turns the position into
        ' image pixels.
        pt = PolEnCart(az + Trigo.Radians(magn - declin), zen)
        ' The result is True at or above the horizon; pt is filled either way.
        Return zen <= Math.PI / 2
    End Function

    ''' <summary>Fuseau horaire du site</summary>
    Friend Sub ChoixFuseau()
        Try
            ' An unknown or invalid zone id falls back to the local zone.
            fuseau = TimeZoneInfo.FindSystemTimeZoneById(station.fuseau)
        Catch
            fuseau = TimeZoneInfo.Local
        End Try
    End Sub

#End Region

#Region "Commandes de la fenêtre principale"

    Private Sub Defiler() Handles DefX.Scroll, DefY.Scroll
        ' Scrolling redraws the view in the current mode.
        AfficheImage(modeaff)
    End Sub

    ''' <summary>Date de DatDate et heure de DatHeure</summary>
    Private Sub ChangeDate(ByVal sender As Object, ByVal e As EventArgs) Handles DatDate.ValueChanged, DatHeure.ValueChanged
        Dim d As Date
        ' One control changes the date part and the other the time part; the untouched part is
        ' kept from datephoto.
        If sender Is DatDate Then d = DatDate.Value.Date + datephoto.TimeOfDay Else d = datephoto.Date + DatHeure.Value.TimeOfDay
        ' An unchanged value exits early, so parameters are not marked as modified.
        If d = datephoto Then Exit Sub
        datephoto = d
        If numimage > 0 Then paramodif = True
        ' The trajectory is marked stale, then Refresh redraws the frame.
        trajcalc = False
        Cadre.Refresh()
    End Sub

    Private Sub Cercles() Handles BtnCercles.Click, MnuCercles.Click
        ' The button and the menu item are kept in step from the button's new state.
        BtnCercles.Checked = Not BtnCercles.Checked
        MnuCercles.Checked = BtnCercles.Checked
        Cadre.Refresh()
    End Sub

    Private Sub Traject() Handles BtnTraject.Click, MnuTraject.Click
        BtnTraject.Checked = Not BtnTraject.Checked
        MnuTraject.Checked = BtnTraject.Checked
        Cadre.Refresh()
    End Sub

    Private Sub SauverParam() Handles BtnSauveParam.Click, MnuSauveParam.Click
        SauveParam()
    End Sub

    Private Sub AideAide() Handles MnuAideAide.Click, BtnAide.Click
        Help.ShowHelp(Me, HlpAide.HelpNamespace)
    End Sub

    Private Sub PageWeb() Handles MnuPageWeb.Click
        AppelUrl("Hemisfer.url", "https://www.zalrirex.example/hemisfer/")
    End Sub

    Private Sub Faq() Handles MnuFaq.Click
        AppelUrl("Faq.url", "https://www.zalrirex.example/hemisfer/faq.php")
    End Sub

    Private Sub APropos() Handles MnuAPropos.Click
        ' The version is formatted with one to three decimals, so 2.5 shows as "2.5" and 2.125 as
        ' "2.125".
        MsgBox("Hemisfer " & Format(version, "0.0##") & vbCrLf & vbCrLf & _
               MajIn(IIf(regnum > 0, ch(293) & " " & regname, ch(294))), , MajIn(ch(297)))
    End Sub

    Private Sub Quitter() Handles MnuQuitter.Click
        Close()
    End Sub

    ''' <summary>Enregistre les options lues par Initialiser</summary>
    Private Sub Fermeture() Handles Me.FormClosing
        ' Parameters are saved first, and only when they were modified and modeconf is below 2.
        If paramodif And modeconf < 2 Then SauveParam(modeconf)
        Dim hk As Microsoft.Win32.RegistryKey
        Try
            ' CreateSubKey opens or creates the key under the current user. If it fails, no option
            ' is stored.
            hk = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\Zalrirex\Hemisfer")
        Catch
            MsgBox(MajIn(ch(369)))
            Exit Sub
        End Try
        Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        ' Booleans are stored as "1" or "0".
        Dim b As Func(Of Boolean, String) = Function(v) IIf(v, "1", "0")
        ' da, tolerance, socb and the version are formatted with the invariant culture, so their
        ' decimal separator does not depend on the locale.
        Dim valeurs As New Dictionary(Of String, String) From {
            {"top", Top}, {"left", Left}, {"width", Width}, {"height", Height}, {"language", fichierlng},
            {"ringnumber", na}, {"ringangle", da.ToString(inv)}, {"sectornumber", nz}, {"sectorgroups", mz},
            {"weightred", prouge}, {"weightgreen", pvert}, {"weightblue", pbleu}, {"ignorecolour", b(ignore)},
            {"ignorered", cignore.R}, {"ignoregreen", cignore.G}, {"ignoreblue", cignore.B}, {"tolerignore", tignore},
            {"lai", b(calcisf)}, {"calculations", isfmeth}, {"corrections", methcorr}, {"alphamin", alphamin},
            {"alphamax", alphamax}, {"tolerance", tolerance.ToString(inv)}, {"crownarea", b(sfarbre)},
            {"threshmode", modeseuil}, {"threshmeth", methseuil}, {"threshhold", seuildef}, {"threshmin", seuilmin},
            {"threshmax", seuilmax}, {"encoding", IIf(jeu Is System.Text.Encoding.UTF8, "utf8", "ansi")},
            {"results", moderes}, {"saving", modeconf}, {"sectorlai", b(isfparsect)}, {"synthesis", b(synthese)},
            {"declinationini", b(declini)}, {"orderfiles", b(ordrefi)}, {"light", b(calclum)}, {"onlytransm", b(transeul)},
            {"solarpos", b(incpossol)}, {"time", typeheure}, {"dstart", jourdebut}, {"dend", jourfin}, {"stepmin", pasmin},
            {"stepday", pasjour}, {"stepmonth", pasmois}, {"transb", tatmbn}, {"transd", tatmdn}, {"dmaxb", jmaxb},
            {"dmaxd", jmaxd}, {"tamplib", tamplib}, {"tamplid", tamplid}, {"corbar", b(corbar)}, {"socb", socb.ToString(inv)},
            {"optionleft", posopt.X}, {"optiontop", posopt.Y}, {"freqleft", poshisto.X}, {"freqtop", poshisto.Y},
            {"keepzoom", b(garderzoom)}, {"newversion", Math.Max(versiona, versiond).ToString(inv)}}
        ' Every value is written as a string.
        For Each v As KeyValuePair(Of String, String) In valeurs
            hk.SetValue(v.Key, v.Value)
        Next
        Try
            ' Appending "" turns a Nothing name into an empty string, which SetValue accepts.
            hk.SetValue("regname", regname & "") : hk.SetValue("regnum", CStr(regnum))
        Catch
            MsgBox(MajIn(ch(369)))
        End Try
        hk.Close()
    End Sub

#End Region

    ''' <summary>Ouvre une adresse internet</summary>
    Private Sub AppelUrl(ByVal fichier As String, ByVal url As String)
        Try
            ' Starting a URL opens it with the system's default handler.
            Process.Start(url)
        Catch ex As Exception
            MsgBox(url & vbCrLf & ex.Message)
        End Try
    End Sub

End Class
