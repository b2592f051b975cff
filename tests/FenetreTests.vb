''' <summary>Fenêtre principale : démarrage, images, vues, réglages, seuil, options et fermeture</summary>
Public Class FenetreTests

    ''' <summary>
    ''' Image coordinates are scaled by the current zoomreel so that the same photo point is read at
    ''' any zoom; at zoomreel 2, (100, 100) reads display pixel (200, 200).
    ''' </summary>
    Private Function Pixel(ByVal f As Global.Hemisfer.Hemisfer, ByVal x As Integer, ByVal y As Integer) As Color
        Dim z As Single = Lire(f, "zoomreel")
        Return CType(f.Cadre.Image, Bitmap).GetPixel(CInt(x * z), CInt(y * z))
    End Function

    <Fact>
    Public Sub DemarreEnAnglaisAvecSesDefauts()
        ' Fenetre clears the saved settings, so every value below is a built-in default.
        Dim f = Fenetre()
        Assert.Equal("File", f.MnuFichier.Text)
        Assert.Equal("load picture(s)", f.BtnOuvrir.ToolTipText)
        Assert.Equal("ready", f.TxtEtat.Text)
        Assert.Equal(5, f.NumAnneaux.Value) : Assert.Equal(15, f.NumLargAn.Value) : Assert.Equal(128, f.NumSeuil.Value)
        Assert.Same(System.Text.Encoding.UTF8, f.jeu)
        Assert.Equal("file for all", f.ch(285)) : Assert.Equal("file / picture", f.ch(286))
    End Sub

    <Fact>
    Public Sub UnMauvaisNumeroNeLevePasLaLimiteDuRayon()
        Dim f = Fenetre()
        ' The radius field starts limited to 500.
        Assert.Equal(500, f.NumRayon.Maximum)
        Dim d As Global.Hemisfer.DlgEnreg = Global.Hemisfer.My.MyProject.Forms.DlgEnreg
        d.Show() : Application.DoEvents()
        d.TxtNom.Text = "Quelqu'un" : d.TxtEnreg.Text = "123456"
        d.BtnOk.PerformClick()
        ' A wrong number shows message 368 and leaves both the radius limit and regnum unchanged.
        Assert.Equal(f.MajIn(f.ch(368)), Ctl(Of Label)(d, "EtiMsg").Text)
        Assert.Equal(500, f.NumRayon.Maximum) : Assert.Equal(0, f.regnum)
        d.Close()
    End Sub

    <Fact>
    Public Sub DeposerPuisParcourirLesPhotos()
        Dim f = Fenetre()
        Dim d As String = Dossier(3)
        ' The counter shows the current photo over the total number of photos.
        Deposer(f, d & "photo0.png", d & "photo1.png", d & "photo2.png")
        Assert.Equal("1 / 3", f.TxtNumero.Text)
        ' Photos made by Dossier are 200 × 200; the rest of the size text is not checked.
        Assert.StartsWith("200 x 200 x ", f.TxtTaille.Text)
        Assert.NotNull(f.Cadre.Image)
        Dim note As String = Dossier(0) & "note.txt"
        ' Dropping a text file must leave the three-photo list in place, because the navigation
        ' below still counts three.
        IO.File.WriteAllText(note, "texte") : Deposer(f, note)
        f.BtnSuivant.PerformClick() : Assert.Equal("2 / 3", f.TxtNumero.Text)
        f.MnuDernier.PerformClick() : Assert.Equal("3 / 3", f.TxtNumero.Text)
        f.BtnPreced.PerformClick() : Assert.Equal("2 / 3", f.TxtNumero.Text)
        f.MnuPremier.PerformClick() : Assert.Equal("1 / 3", f.TxtNumero.Text)
    End Sub

    <Fact>
    Public Sub UnFichierQuiNEstPasUneImageEstSignale()
        Dim f = Fenetre()
        Dim d As String = Dossier(1)
        IO.File.WriteAllText(d & "notapicture.jpg", "texte")
        ' Messages closes each message box as it appears, so the drop cannot block; exactly one
        ' box is expected, ending with the file name and message 501.
        Dim textes = Messages(Sub() Deposer(f, d & "notapicture.jpg", d & "photo0.png"))
        Assert.EndsWith("notapicture.jpg" & vbCrLf & f.MajIn(f.ch(501)), Assert.Single(textes))
        ' The unreadable first file leaves no image and disables saving, while the next button
        ' still reaches the valid photo.
        Assert.Null(f.Cadre.Image) : Assert.False(f.MnuSauver.Enabled)
        f.BtnSuivant.PerformClick()
        Assert.Equal("2 / 2", f.TxtNumero.Text) : Assert.NotNull(f.Cadre.Image)
    End Sub

    <Fact>
    Public Sub UnNouveauLotNHeritePasDesModifications()
        Dim f = Fenetre()
        Deposer(f, Dossier(1) & "photo0.png")
        ' Changing a field marks the first photo's parameters as modified.
        f.NumX.Value = 80
        Dim d As String = Dossier(2)
        Deposer(f, d & "photo0.png", d & "photo1.png")
        f.BtnSuivant.PerformClick()
        ' Moving through a newly dropped batch writes no .ini into its folder, so the earlier
        ' change is not carried into the new batch.
        Assert.Empty(IO.Directory.GetFiles(d, "*.ini"))
    End Sub

    <Fact>
    Public Sub LesVuesCouleurGrisEtNoirEtBlanc()
        Dim f = Fenetre()
        Dim d As String = Dossier(1)
        Deposer(f, d & "photo0.png")
        f.BtnGris.PerformClick()
        Assert.True(f.BtnGris.Checked) : Assert.Equal(CByte(1), f.modeaff)
        ' (100, 100) lies in the light central disc of the Dossier photo, whose colour (200, 220,
        ' 250) shows as gray 224 in gray view.
        Assert.Equal(Color.FromArgb(224, 224, 224).ToArgb, Pixel(f, 100, 100).ToArgb)
        f.MnuAfficheNB.PerformClick()
        Assert.Equal(Color.White.ToArgb, Pixel(f, 100, 100).ToArgb)
        ' (30, 100) lies in the dark ring outside the central disc, so it falls below the default
        ' threshold of 128.
        Assert.Equal(Color.Black.ToArgb, Pixel(f, 30, 100).ToArgb)
        f.BtnCouleurs.PerformClick()
        ' The colour view shows the original pixel again.
        Assert.Equal(Color.FromArgb(200, 220, 250).ToArgb, Pixel(f, 100, 100).ToArgb)
    End Sub

    <Fact>
    Public Sub ZoomerEtGarderLeZoom()
        Dim f = Fenetre()
        Dim d As String = Dossier(2)
        Deposer(f, d & "photo0.png", d & "photo1.png")
        Dim z As Integer = Lire(f, "zoom")
        f.BtnZoomPlus.PerformClick()
        Assert.Equal(z + 1, Lire(f, "zoom")) : Assert.Equal(Format(z + 1, "0") & " X", f.TxtZoom.Text)
        ' With the zoom kept, the next photo opens at the current zoom instead of one fitted to
        ' that photo.
        f.MnuGardeZoom.PerformClick()
        f.BtnSuivant.PerformClick()
        Assert.Equal(z + 1, Lire(f, "zoom"))
        f.MnuZoomMoins.PerformClick() : f.MnuZoomMoins.PerformClick()
        ' The zoom steps skip 0 and −1: from 2, two steps down give 1 and then −2; from any higher
        ' value, they give z − 1.
        Assert.Equal(If(z = 1, -2, z - 1), Lire(f, "zoom"))
    End Sub

    <Fact>
    Public Sub LesChampsDeplacentCentreRayonEtNord()
        Dim f = Fenetre()
        Dim d As String = Dossier(1)
        Deposer(f, d & "photo0.png")
        ' Each field writes straight into its private field; na is a Short, hence 4S below.
        f.NumX.Value = 80 : f.NumRayon.Value = 90 : f.NumNord.Value = 30 : f.NumAnneaux.Value = 4
        Assert.Equal(80, CType(Lire(f, "centre"), Point).X)
        Assert.Equal(90.0F, Lire(f, "rc")) : Assert.Equal(30.0F, Lire(f, "magn")) : Assert.Equal(4S, Lire(f, "na"))
        Assert.True(f.paramodif)
        ' The frame must repaint with the new centre, radius and rings.
        Assert.NotNull(Rendu(f.Cadre))
    End Sub

    <Fact>
    Public Sub DateEtHeureDeLaPhoto()
        Dim f = Fenetre()
        Dim d As String = Dossier(1)
        Deposer(f, d & "photo0.png")
        f.DatDate.Value = New Date(2024, 6, 21, 3, 0, 0)
        f.DatHeure.Value = New Date(2000, 1, 1, 14, 30, 0)
        ' Only the day comes from DatDate and only the time of day from DatHeure; the 3:00 and the
        ' year 2000 are both dropped.
        Assert.Equal(New Date(2024, 6, 21, 14, 30, 0), Lire(f, "datephoto"))
        Assert.True(f.paramodif)
        f.BtnTraject.PerformClick()
        Assert.True(f.BtnTraject.Checked) : Assert.True(f.MnuTraject.Checked)
        f.DatDate.Value = New Date(2024, 12, 31)
        Assert.NotNull(Rendu(f.Cadre))
        f.MnuCercles.PerformClick()
        Assert.False(f.BtnCercles.Checked) : Assert.False(f.MnuCercles.Checked)
    End Sub

    <Fact>
    Public Sub LeSoleilDeMidiEstAuSudALatitudeMoyenne()
        Dim f = Fenetre()
        Dim d As String = Dossier(1)
        Deposer(f, d & "photo0.png")
        ' The site is at latitude 46.5 and longitude 0, and typeheure is set to 1.
        f.station = New Global.Hemisfer.SitePh("Nord", "", 46.5, 0)
        f.typeheure = 1
        Dim midi As Point = Appel(f, "PosSoleil", New Date(2024, 6, 21, 12, 0, 0))
        Dim matin As Point = Appel(f, "PosSoleil", New Date(2024, 6, 21, 9, 0, 0))
        Dim centre As Point = Lire(f, "centre")
        ' At noon the sun lies on the centre's vertical, within one pixel, and below the centre on
        ' the image; at 9:00 it lies to the left.
        Assert.InRange(midi.X, centre.X - 1, centre.X + 1) : Assert.True(midi.Y > centre.Y)
        Assert.True(matin.X < centre.X)
        ' The path for day 172 must have more than 100 points.
        Dim chemin As List(Of Point) = Appel(f, "Trajectoire", 172S)
        Assert.True(chemin.Count > 100)
    End Sub

    <Fact>
    Public Sub LesParametresEnregistresSeRechargent()
        Dim f = Fenetre()
        Dim d As String = Dossier(1)
        Deposer(f, d & "photo0.png")
        f.NumX.Value = 81 : f.NumRayon.Value = 77
        ' SauveParam(0) writes photo0.ini beside the photo, with the keys CenterX, Radius and
        ' Filename.
        Appel(f, "SauveParam", CByte(0))
        Dim ini As String = IO.File.ReadAllText(d & "photo0.ini")
        Assert.Contains("CenterX=81", ini) : Assert.Contains("Radius=77", ini) : Assert.Contains("Filename=photo0.png", ini)
        f = Fenetre()
        ' Dropping the .ini loads the photo it names together with its saved parameters, and these
        ' are not marked as modified.
        Deposer(f, d & "photo0.ini")
        Assert.Equal(81, CType(Lire(f, "centre"), Point).X) : Assert.Equal(77.0F, Lire(f, "rc"))
        Assert.Equal("1 / 1", f.TxtNumero.Text) : Assert.False(f.paramodif)
        'Un objectif du fichier des objectifs sans ses coefficients fait place à l'objectif linéaire
        IO.File.WriteAllLines(d & "photo0.ini", {"[Image]", "Filename=photo0.png", "LensName=fish"})
        IO.File.WriteAllLines(d & "Lenses.csv", {"LensName,Description,MaxAngle,Coefficients", """fish"","""",90"})
        ' Exactly one message box, message 502, is expected while the .ini loads.
        Assert.Equal(f.MajIn(f.ch(502)), Assert.Single(Messages(Sub() Deposer(f, d & "photo0.ini"))))
        Assert.Equal("linear", f.obj.nom)
    End Sub

    <Fact>
    Public Sub LaCouleurAIgnorerDunHvsEstPrise()
        Dim f = Fenetre()
        Dim d As String = Dossier(1)
        Dim nom As Byte() = System.Text.Encoding.ASCII.GetBytes("photo0.png"), l1 As Integer = nom.Length
        Dim h(l1 + 60) As Byte
        ' The hand-built .hvs starts with the name length in one byte, followed by the name
        ' itself.
        h(0) = l1 : nom.CopyTo(h, 1)
        h(l1 + 11) = 255 : h(l1 + 12) = 0 : h(l1 + 13) = 0 : h(l1 + 14) = 1
        h(l1 + 25) = 90 : h(l1 + 29) = 95 : h(l1 + 33) = 80
        h(l1 + 45) = 6 : System.Text.Encoding.ASCII.GetBytes("linear").CopyTo(h, l1 + 46)
        IO.File.WriteAllBytes(d & "photo0.hvs", h)
        Deposer(f, d & "photo0.hvs")
        ' Loading the file must turn on the ignore colour, set it to pure red and set the radius
        ' to 80.
        Assert.True(f.ignore)
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb, f.cignore.ToArgb)
        Assert.Equal(80.0F, Lire(f, "rc"))
    End Sub

    <Fact>
    Public Sub LesPixelsDesImagesA1Et4BitsPartentDeLaColonne0()
        Dim f = Fenetre()
        Dim d As String = Dossier(0)
        ' BMP rows store the leftmost pixel in the high bit, so &H80 &H01 sets pixels 0 and 15 to
        ' palette entry 1 (white) and leaves 1 to 14 at entry 0 (black).
        EcrireBmp(d & "nb.bmp", 1, 16, {New Byte() {&H80, &H1}, New Byte() {0, 0}}, {Color.Black, Color.White})
        Deposer(f, d & "nb.bmp")
        Assert.Equal(CByte(1), f.bpp)
        Assert.Equal(Color.White.ToArgb, CType(Appel(f, "CouleurPixel", 0S, 0S), Color).ToArgb)
        Assert.Equal(Color.Black.ToArgb, CType(Appel(f, "CouleurPixel", 1S, 0S), Color).ToArgb)
        Assert.Equal(Color.White.ToArgb, CType(Appel(f, "CouleurPixel", 15S, 0S), Color).ToArgb)
        ' ClasserPixel gives 1 for the white pixel 0 and 0 for the black pixel 14.
        Assert.Equal(CByte(1), Appel(f, "ClasserPixel", 0S, 0S, 1S))
        Assert.Equal(CByte(0), Appel(f, "ClasserPixel", 14S, 0S, 1S))

        Dim pal(15) As Color, lignes(7)() As Byte
        ' The palette runs from 0 to 255 in steps of 17, so entry 15 is white and entry 0 is
        ' black.
        For i As Integer = 0 To 15 : pal(i) = Color.FromArgb(i * 17, i * 17, i * 17) : Next
        For y As Integer = 0 To 7 : lignes(y) = New Byte() {&HF0, &HF0, &HF0, &HF0} : Next
        EcrireBmp(d & "g4.bmp", 4, 8, lignes, pal)
        f = Fenetre()
        Deposer(f, d & "g4.bmp")
        Assert.Equal(CByte(4), f.bpp)
        Assert.Equal(Color.White.ToArgb, CType(Appel(f, "CouleurPixel", 0S, 3S), Color).ToArgb)
        Assert.Equal(Color.Black.ToArgb, CType(Appel(f, "CouleurPixel", 1S, 3S), Color).ToArgb)
        Assert.Equal(CByte(1), Appel(f, "ClasserPixel", 2S, 3S, 1S))
        f.Frequences()
        ' The expected count takes the white pixels, the even columns, that lie within rc times
        ' the second-to-last entry of rr from the centre (4, 4).
        Dim rr() As Single = Lire(f, "rr"), rayon As Single = Lire(f, "rc") * rr(UBound(rr) - 1), blancs As Integer
        For y As Integer = 0 To 7
            For x As Integer = 0 To 7 Step 2
                If Math.Sqrt((x - 4) ^ 2 + (y - 4) ^ 2) <= rayon Then blancs += 1
            Next
        Next
        ' histo(1, 255, 0) must count exactly those white pixels.
        Assert.Equal(blancs, f.histo(1, 255, 0))

        'Le seuil N&H d'une image à 4 bits est celui de la même image à 8 bits
        Dim l4(39)() As Byte, l8(39)() As Byte, gradients(1)() As Single
        For y As Integer = 0 To 39
            l4(y) = New Byte(19) {} : l8(y) = New Byte(39) {}
            For x As Integer = 0 To 39
                ' This gives palette indexes from 0 to 15 that vary across the image; for example,
                ' x = 1 and y = 0 gives 1.
                l8(y)(x) = CByte((x * x + 3 * y + x * y) Mod 16)
                ' Two pixels share each byte, with the even column in the high nibble, so x = 1, y
                ' = 0 sets the low nibble of byte 0 to 1.
                l4(y)(x \ 2) = CByte(l4(y)(x \ 2) Or l8(y)(x) << If(x Mod 2 = 0, 4, 0))
            Next
        Next
        EcrireBmp(d & "n4.bmp", 4, 40, l4, pal)
        EcrireBmp(d & "n8.bmp", 8, 40, l8, pal)
        ' The same picture is loaded once as 4-bit and once as 8-bit, with the same palette.
        For i As Integer = 0 To 1
            f = Fenetre()
            Deposer(f, d & If(i = 0, "n4.bmp", "n8.bmp"))
            Assert.Equal(CByte(4 + 4 * i), f.bpp)
            f.modeseuil = 2 : Appel(f, "Activer")
            f.BtnCalcSeuil.PerformClick()
            ' The gradients are copied so that the next window cannot change the values kept from
            ' the first.
            gradients(i) = CType(f.gradnh.Clone(), Single())
        Next
        Assert.Equal(gradients(1), gradients(0))

        'Les fréquences d'une image à 1 bit comptent ses pixels blancs
        Dim l1(39)() As Byte
        ' Each &HF0 byte of a 1-bit row gives four white pixels followed by four black ones, so
        ' the white columns are those with x mod 8 < 4.
        For y As Integer = 0 To 39 : l1(y) = New Byte() {&HF0, &HF0, &HF0, &HF0, &HF0} : Next
        EcrireBmp(d & "n1.bmp", 1, 40, l1, {Color.Black, Color.White})
        f = Fenetre()
        Deposer(f, d & "n1.bmp")
        f.Frequences()
        ' The centre is (20, 20); blancs is reset before counting again.
        rr = Lire(f, "rr") : rayon = Lire(f, "rc") * rr(UBound(rr) - 1) : blancs = 0
        For y As Integer = 0 To 39
            For x As Integer = 0 To 39
                If x Mod 8 < 4 AndAlso Math.Sqrt((x - 20) ^ 2 + (y - 20) ^ 2) <= rayon Then blancs += 1
            Next
        Next
        Assert.Equal(blancs, f.histo(1, 255, 0))
    End Sub

    <Fact>
    Public Sub CalculerLeSeuil()
        Dim f = Fenetre()
        Dim d As String = Dossier(1)
        Deposer(f, d & "photo0.png")
        ' modeseuil 2 followed by Activer prepares the N&H threshold that the button then
        ' computes.
        f.modeseuil = 2 : Appel(f, "Activer")
        f.BtnCalcSeuil.PerformClick()
        Assert.True(f.seuilcalc)
        Assert.Matches("^\d+ \(N&H\)$", f.TxtSeuil.Text)
        ' The computed threshold for the first ring must lie between 50 and 215.
        Assert.InRange(f.seuil(0), 50, 215)
        Assert.True(f.palnbcalc)
        'Avec la lumière, un objectif de moins de 90° ne donne que les anneaux qu'il couvre
        f = Fenetre() : Deposer(f, d & "photo0.png")
        f.obj = New Global.Hemisfer.Objectif({"étroit", "", "60", "0", "0.9549"})
        f.modeseuil = 2 : Appel(f, "Activer") : f.BtnCalcSeuil.PerformClick()
        Assert.True(f.calclum And f.seuilcalc)
        ' With the default 5 rings of width 15 and a 60° lens, seuil ends at index 4.
        Assert.Equal(4, UBound(f.seuil))
    End Sub

    <Fact>
    Public Sub LaFenetreDesFrequencesSOuvreEtSeDessine()
        Dim f = Fenetre()
        Dim d As String = Dossier(1)
        Deposer(f, d & "photo0.png")
        f.obj = New Global.Hemisfer.Objectif({"étroit", "", "60", "0", "0.9549"})
        f.MnuFreq.PerformClick()
        Dim h As Global.Hemisfer.Histogr = Global.Hemisfer.My.MyProject.Forms.Histogr
        Assert.True(h.Visible)
        Assert.True(f.histocalc > 0)
        ' The first ring's white and black counts, plus 40000, must exceed the ring 4 count at 0.
        Assert.True(f.histo(0, 255, 0) + f.histo(0, 0, 0) < f.histo(4, 0, 0) + 40000)
        Assert.NotNull(Rendu(h.BteHisto))
        ' A histogram that is all zero, with the same shape, must still paint.
        f.histo = New Integer(4, 255, 10) {}
        Assert.NotNull(Rendu(h.BteHisto))
        h.Close()
        'Une pente plus forte écarte les fréquences des anneaux qui la dépassent
        Dim calcules As Short = f.histocalc
        f.NumPente.Value = 40
        ' A slope of 40 limits histocalc to floor(50 / da); if da were 15, that would be 3 rings,
        ' unless fewer had been computed.
        Assert.Equal(CShort(Math.Min(calcules, Math.Floor(50 / f.da))), f.histocalc)
        'Après un seuil N&H, la courbe des gradients moyens se dessine avec les fréquences, et sans
        'elle sur une image d'un seul gris, où aucun gradient ne donne l'échelle de la courbe
        Using b As New Bitmap(100, 100, PixelFormat.Format24bppRgb), g As Graphics = Graphics.FromImage(b)
            ' A photo of a single gray has no gradient at all.
            g.Clear(Color.Gray) : b.Save(d & "gris.png", ImageFormat.Png)
        End Using
        For Each photo As String In {"photo0.png", "gris.png"}
            f = Fenetre() : Deposer(f, d & photo)
            f.modeseuil = 2 : Appel(f, "Activer") : f.BtnCalcSeuil.PerformClick()
            f.MnuFreq.PerformClick() : h = Global.Hemisfer.My.MyProject.Forms.Histogr
            Assert.NotNull(Rendu(h.BteHisto))
            h.Close()
        Next
    End Sub

    <Fact>
    Public Sub BasculerLaiCouronneEtLumiere()
        Dim f = Fenetre()
        f.BtnIsf.PerformClick()
        ' The button switches sfarbre but leaves calcisf off; a second click switches it back.
        Assert.True(f.sfarbre) : Assert.False(f.calcisf) : Assert.True(f.BtnIsf.Checked)
        f.BtnIsf.PerformClick()
        Assert.False(f.sfarbre) : Assert.False(f.calcisf) : Assert.False(f.BtnIsf.Checked)
        f.BtnLum.PerformClick()
        ' The light calculation starts on, so one click turns it off.
        Assert.False(f.calclum) : Assert.False(f.BtnLum.Checked)
    End Sub

    <Fact>
    Public Sub UnFichierDeLangueChangeLesLegendes()
        Dim f = Fenetre()
        Dim lng As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(lng, {"1=fichier", "12 = ""charger des images""", "mauvaise ligne"})
        ' fichierlng points to the test file before it is loaded.
        Ecrire(f, "fichierlng", lng)
        ' The quoted value is accepted and the malformed line is skipped; ChargeLng returns 1 for
        ' this file.
        Assert.Equal(1, Appel(f, "ChargeLng", lng))
        ' The menu shows "Fichier" although the file says "fichier".
        Assert.Equal("Fichier", f.MnuFichier.Text) : Assert.Equal("charger des images", f.BtnOuvrir.ToolTipText)
    End Sub

    <Fact>
    Public Sub QuitterPuisRedemarrerGardeLesReglages()
        Dim f = Fenetre()
        f.Left = 37 : f.MnuGardeZoom.PerformClick() : f.prouge = 20
        f.NumSecteurs.Value = 8 : f.NumLargAn.Value = 12.5D
        ' Quitting saves the settings and disposes the form; opening the default instance again
        ' must read them back.
        f.MnuQuitter.PerformClick()
        Assert.True(f.IsDisposed)
        Dim g As Global.Hemisfer.Hemisfer = Global.Hemisfer.My.MyProject.Forms.Hemisfer
        g.Show() : Application.DoEvents()
        Assert.Equal(37, g.Left) : Assert.True(Lire(g, "garderzoom")) : Assert.Equal(20S, g.prouge)
        ' The ring count and the radius limit keep their defaults.
        Assert.Equal(5S, Lire(g, "na")) : Assert.Equal(500, g.NumRayon.Maximum)
        Assert.Equal(8D, g.NumSecteurs.Value) : Assert.Equal(12.5D, g.NumLargAn.Value)
        ' The saved settings key is removed so that later runs do not inherit these values.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\Zalrirex\Hemisfer", False)
    End Sub

    <Fact>
    Public Sub DefilerEtRedimensionner()
        Dim f = Fenetre()
        Dim d As String = Dossier(1)
        Deposer(f, d & "photo0.png")
        For i As Integer = 1 To 4 : f.BtnZoomPlus.PerformClick() : Next
        ' After four zoom steps the image is larger than the frame, so the horizontal scroll bar
        ' appears.
        Assert.True(f.DefX.Visible)
        Assert.NotEqual(Color.Black.ToArgb, CType(f.Cadre.Image, Bitmap).GetPixel(0, 0).ToArgb)
        f.DefX.Value = 0 : f.DefY.Value = 0
        ' Setting Value alone does not redraw; the EndScroll event moves the view to the top left
        ' of the photo, which is black in Dossier images.
        Appel(f.DefX, "OnScroll", New ScrollEventArgs(ScrollEventType.EndScroll, 0))
        Assert.Equal(Color.Black.ToArgb, CType(f.Cadre.Image, Bitmap).GetPixel(0, 0).ToArgb)
        f.Width += 300 : f.Height += 300
        ' After the window grows, the displayed image fills the frame's client area.
        Assert.Equal(f.Cadre.Image.Size, f.Cadre.ClientSize)
    End Sub

    <Fact>
    Public Sub AgrandirLaFenetreAgranditLImage()
        Dim f = Fenetre()
        Dim d As String = Dossier(0)
        Using b As New Bitmap(800, 800)
            b.Save(d & "grande.png", Imaging.ImageFormat.Png)
        End Using
        Deposer(f, d & "grande.png")
        ' The 800-pixel image first opens at half size.
        Assert.Equal(0.5F, Lire(f, "zoomreel"))
        f.Width = 1240 : f.Height = 980
        ' A window this large holds the image at full scale.
        Assert.Equal("1 X", f.TxtZoom.Text) : Assert.Equal(1.0F, Lire(f, "zoomreel"))
    End Sub

End Class
