''' <summary>Analyse des photos déposées, lancée par BtnAnalyse, jusqu'aux fichiers de résultats</summary>
Public Class AnalyseTests

    ''' <summary>
    ''' Reads the whole file and keeps the tab-split fields of every line that starts with the
    ''' prefix. File.ReadAllLines throws if the file is absent, so tests that expect no file check
    ''' File.Exists instead.
    ''' </summary>
    Private Function Lignes(ByVal fichier As String, ByVal debut As String) As List(Of String())
        Dim res As New List(Of String())
        For Each l As String In IO.File.ReadAllLines(fichier)
            If l.StartsWith(debut) Then res.Add(l.Split(ControlChars.Tab))
        Next
        Return res
    End Function

    <Fact>
    Public Sub IndiceFoliaireDeChaquePhoto()
        Dim f = Fenetre()
        ' The folder path is joined to file names by plain concatenation.
        Dim d As String = Dossier(3)
        Deposer(f, d & "photo0.png", d & "photo1.png", d & "photo2.png")
        f.BtnAnalyse.PerformClick()
        Assert.Equal(f.ch(505), f.TxtEtat.Text)
        ' Column 3 of the first matching line holds each photo's index. The three values must be
        ' strictly decreasing from photo0 to photo2 and stay positive.
        Dim lai(2) As Single
        For i As Integer = 0 To 2
            Dim l As List(Of String()) = Lignes(d & "LAI.dat", "photo" & i & ".png")
            Assert.NotEmpty(l)
            lai(i) = Global.Hemisfer.EnSimple(l(0)(3))
        Next
        Assert.True(lai(0) > lai(1) And lai(1) > lai(2) And lai(2) > 0)
        Assert.NotEmpty(Lignes(d & "LAI.dat", "synthesis"))
        'Lang : deux fois la droite de régression des contacts sur les angles, prise à 1 radian
        Dim k() As Single = Lire(f, "kbrut"), t() As Single = Lire(f, "thetas"), v() As Single = Lire(f, "validite")
        ' Least-squares fit of contacts k on angles t. Index 0 is skipped, and only entries whose
        ' validity exceeds valmin are used.
        Dim n, sx, sy, sxx, sxy As Double
        For i As Integer = 1 To UBound(k)
            If v(i) > Lire(f, "valmin") Then n += 1 : sx += t(i) : sy += k(i) : sxx += t(i) ^ 2 : sxy += t(i) * k(i)
        Next
        ' Slope b = (n·Σxy − Σx·Σy)/(n·Σxx − (Σx)²). For (0.5, 1) and (1.5, 2): n=2, Σx=2, Σy=3,
        ' Σxx=2.5, Σxy=3.5, so b=(7−6)/(5−4)=1.
        Dim b As Double = (n * sxy - sx * sy) / (n * sxx - sx ^ 2)
        Assert.NotEqual(0, b, 2)
        ' The fitted value at 1 radian is mean y + (1 − mean x)·b, which is 1.5 in the example, so
        ' 3 once doubled. It must match element 3 of isf to three decimals.
        Assert.Equal(2 * (sy / n + (1 - sx / n) * b), CType(Lire(f, "isf"), Single())(3), 3)
    End Sub

    <Fact>
    Public Sub LumiereAuSiteDeCoordonneesConnues()
        Dim f = Fenetre()
        Dim d As String = Dossier(2)
        Deposer(f, d & "photo0.png", d & "photo1.png")
        f.station = New Global.Hemisfer.SitePh("Lausanne", "", 46.5, 6.6) : f.ChoixFuseau()
        ' No index, results split per photo with the rad extension. Each photo then gets its own
        ' .rad file, read below.
        f.calcisf = False : f.resmult = True : f.extlum = "rad"
        f.MnuAnalyse.PerformClick()
        Assert.Equal(f.ch(303), f.TxtEtat.Text)
        For i As Integer = 0 To 1
            Dim l() As String = IO.File.ReadAllLines(d & "photo" & i & ".rad")
            ' Rows keyed 365 must number 24. The first must read exactly 0.0 in column 3 and the
            ' thirteenth must exceed 100.
            Dim heures = l.Where(Function(x) x.StartsWith("365" & vbTab)).ToList
            Assert.Equal(24, heures.Count)
            Assert.Equal("0.0", heures(0).Split(ControlChars.Tab)(3))
            Assert.True(Global.Hemisfer.EnSimple(heures(12).Split(ControlChars.Tab)(3)) > 100)
        Next
    End Sub

    <Fact>
    Public Sub LeSiteNeChangePasLIndiceFoliaire()
        Dim f = Fenetre()
        Dim d As String = Dossier(1)
        Deposer(f, d & "photo0.png")
        f.BtnAnalyse.PerformClick()
        f.station = New Global.Hemisfer.SitePh("Lausanne", "", 46.5, 6.6) : f.ChoixFuseau()
        f.BtnAnalyse.PerformClick()
        ' Both analyses append to the same LAI.dat with the same line count.
        Dim l As List(Of String()) = Lignes(d & "LAI.dat", "photo0.png")
        'Les lignes de la seconde analyse suivent celles de la première, une par correction
        Assert.Equal(l(0), l(l.Count \ 2))
    End Sub

    <Fact>
    Public Sub SurfaceFoliaireDeLaCouronne()
        Dim f = Fenetre()
        Dim d As String = Dossier(2)
        Deposer(f, d & "photo0.png", d & "photo1.png")
        f.station = New Global.Hemisfer.SitePh("Lausanne", "", 46.5, 6.6) : f.ChoixFuseau()
        'Le bouton passe de l'indice foliaire à la couronne, avant qu'aucune couronne ne soit définie
        f.BtnIsf.PerformClick()
        ' The button alone switches the flags: crown area on, leaf index off.
        Assert.True(f.sfarbre) : Assert.False(f.calcisf)
        f.BtnAnalyse.PerformClick()
        Assert.NotEmpty(Lignes(d & "LA.dat", "photo0.png"))
        Assert.NotEmpty(Lignes(d & "LA.dat", "photo1.png"))
        Assert.True(IO.File.Exists(d & "Rad.dat"))
        'Une photo sans feuillage s'écrit aussi, et le bloc des secteurs du site garde ses colonnes
        Using b As New Bitmap(200, 200)
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(Color.White)
            End Using
            b.Save(d & "ciel.png", Imaging.ImageFormat.Png)
        End Using
        Deposer(f, d & "ciel.png")
        Assert.Empty(Messages(Sub() f.BtnAnalyse.PerformClick()))
        Assert.NotEmpty(Lignes(d & "LA.dat", "ciel.png"))
        ' Blocks are split on CRLF with empty lines dropped, so element 0 is the header line.
        Dim secteurs() As String = CStr(Appel(f, "BlocSecteursA", 0, vbTab)).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Dim totaux As String = CStr(Appel(f, "BlocTotauxA", 0, vbTab))
        ' The header's tab-separated column count must equal that of the totals line.
        Assert.Equal(secteurs(0).Split(ControlChars.Tab).Length, totaux.Split(ControlChars.Tab).Length)
    End Sub

    <Fact>
    Public Sub UneCouronneDuFichierDeParametresRemplaceLIndiceFoliaire()
        Dim f = Fenetre()
        Dim d As String = Dossier(1)
        ' A parameter file with a Tree section defines a crown before any analysis. Dropping it
        ' alone sets the same flags as the button.
        IO.File.WriteAllLines(d & "photo0.ini", {"[Image]", "Filename=photo0.png", "[Tree]", "CrownLength=1", "CrownWidth=1", "LowerCrownHeight=1", "UpperCrownHeight=1"})
        Deposer(f, d & "photo0.ini")
        Assert.True(f.sfarbre) : Assert.False(f.calcisf)
        f.BtnAnalyse.PerformClick()
        Assert.NotEmpty(Lignes(d & "LA.dat", "photo0.png"))
        ' With crown area chosen, no leaf-index file may be written at all.
        Assert.False(IO.File.Exists(d & "LAI.dat"))
    End Sub

    <Fact>
    Public Sub UnFichierQuiNEstPasUneImageNeDonneAucunResultat()
        Dim f = Fenetre()
        Dim d As String = Dossier(2)
        'Dans l'ordre alphabétique, entre les deux photos
        IO.File.WriteAllText(d & "photo0x.jpg", "texte")
        Deposer(f, d & "photo0.png", d & "photo0x.jpg", d & "photo1.png")
        ' Exactly one message is expected. The photo after the bad file still gets its lines, so
        ' the run goes on past it.
        Assert.Single(Messages(Sub() f.BtnAnalyse.PerformClick()))
        Assert.Empty(Lignes(d & "LAI.dat", "photo0x.jpg"))
        Assert.NotEmpty(Lignes(d & "LAI.dat", "photo0.png")) : Assert.NotEmpty(Lignes(d & "LAI.dat", "photo1.png"))
    End Sub

    <Fact>
    Public Sub SeuilsSeulement()
        Dim f = Fenetre()
        Dim d As String = Dossier(2)
        Deposer(f, d & "photo0.png", d & "photo1.png")
        ' Thresholds only: one N&H.dat line per photo, matched here by the shared prefix "photo".
        f.calcisf = False : f.calclum = False : f.modeseuil = 2
        f.BtnAnalyse.PerformClick()
        Dim l As List(Of String()) = Lignes(d & "N&H.dat", "photo")
        Assert.Equal(2, l.Count)
        Assert.False(IO.File.Exists(d & "LAI.dat"))
    End Sub

    <Fact>
    Public Sub TablesDesAnneauxEtDesSecteurs()
        Dim f = Fenetre()
        Dim d As String = Dossier(2)
        Deposer(f, d & "photo0.png", d & "photo1.png")
        f.methcorr = 0 : f.moderes = 2 : f.NumSecteurs.Value = 4
        f.BtnAnalyse.PerformClick()
        'Sans correction de pente, les anneaux donnent la transmission brute
        Dim anneaux() As String = CStr(Appel(f, "BlocAnneaux", 2, vbTab)).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        ' At least one data row after the header must lack a ".00000" field between tabs.
        Assert.Contains(anneaux.Skip(1), Function(l) Not l.Contains(vbTab & ".00000" & vbTab))
        'Le bloc des secteurs du site a autant de colonnes dans l'en-tête que dans les lignes
        Dim secteurs() As String = CStr(Appel(f, "BlocSecteurs", 0, vbTab)).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Header and first data row must have the same number of columns.
        Assert.Equal(secteurs(0).Split(ControlChars.Tab).Length, secteurs(1).Split(ControlChars.Tab).Length)
    End Sub

    <Fact>
    Public Sub LeBoutonArretInterromptLeCalcul()
        Dim f = Fenetre()
        Dim d As String = Dossier(1)
        Deposer(f, d & "photo0.png")
        f.modeseuil = 2 : Appel(f, "Activer")
        Dim avant() As Short = f.seuil, etape As String = f.ch(305)
        ' Clicks Arret once the status shows the stage text and the button is still enabled. The
        ' handler stays attached for all three runs below.
        AddHandler f.TxtEtat.TextChanged, Sub()
                                             If f.TxtEtat.Text = etape And f.BtnArret.Enabled Then f.BtnArret.PerformClick()
                                         End Sub
        f.MnuCalcSeuil.PerformClick()
        Assert.False(f.seuilcalc)
        ' An interrupted computation leaves the same threshold array object in place.
        Assert.Same(avant, f.seuil)
        'Arrêtées en cours, les fréquences se calculent à la demande suivante
        f.methseuil = 1 : etape = f.ch(312)
        f.MnuCalcSeuil.PerformClick()
        Assert.False(f.seuilcalc)
        ' An empty stage text disarms the handler for any non-empty status, so this run completes
        ' and fills the frequencies.
        etape = ""
        f.MnuCalcSeuil.PerformClick()
        Assert.True(f.seuilcalc) : Assert.True(f.histocalc > 0)
    End Sub

End Class
