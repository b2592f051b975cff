''' <summary>Boîte des options : chaque page, puis OK, Appliquer et Annuler</summary>
Public Class OptionsTests

    ''' <summary>
    ''' Writes the lines to a new temporary file and returns its path, used below as a sites or
    ''' lenses file.
    ''' </summary>
    Private Function Fichier(ByVal ParamArray lignes() As String) As String
        Dim p As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(p, lignes)
        Return p
    End Function

    <Fact>
    Public Sub SitesChargesModifiesEffacesEtEnregistres()
        Dim f = Fenetre()
        ' The first site names a time zone that does not exist; the second gives an empty one.
        f.fichsites = Fichier("SiteName,Description,Latitude,Longitude,Altitude,Declination,TimeZone",
                              """Lausanne"",""forêt"",46.52,6.63,500,2,""Nowhere""", """Quito"","""",-0.2,-78.5,2800,0,""""")
        Dim d = Options(1)
        Assert.Equal(3, d.CboSite.Items.Count)
        d.CboSite.SelectedIndex = 0
        ' Latitude 46.52 shows 31 in the minutes field, since 0.52 × 60 = 31.2.
        Assert.Equal(46.52D, d.NumLatit.Value) : Assert.Equal(31, d.NumLatitMin.Value) : Assert.Equal(2D, d.NumDecli.Value)
        d.NumLatitDeg.Value = 47
        ' Changing the degrees keeps the fraction: 47 + 0.52 = 47.52.
        Assert.Equal(47.52D, d.NumLatit.Value)
        d.CboSite.SelectedIndex = 2
        Assert.Equal(ComboBoxStyle.DropDown, d.CboSite.DropDownStyle)
        d.BtnEffaceSite.PerformClick()
        Assert.Equal(3, d.CboSite.Items.Count)
        d.CboSite.SelectedIndex = 2 : d.CboSite.Text = "Neuf" : d.BtnFauxOK.PerformClick()
        ' Typing a name on the editable entry and confirming adds a site and selects it.
        Assert.Equal(4, d.CboSite.Items.Count) : Assert.Equal("Neuf", d.CboSite.SelectedItem)
        d.CboSite.SelectedIndex = 1 : d.BtnEffaceSite.PerformClick()
        Assert.Equal(3, d.CboSite.Items.Count)
        f.fichsites = IO.Path.GetTempPath() & IO.Path.GetRandomFileName()
        d.BtnSauveSite.PerformClick()
        Dim l() As String = IO.File.ReadAllLines(f.fichsites)
        ' The saved file holds the header, Lausanne with its new latitude, and Neuf; the deleted
        ' site is gone.
        Assert.Equal(3, l.Length) : Assert.StartsWith("""Lausanne"",""forêt"",47.52", l(1)) : Assert.StartsWith("""Neuf""", l(2))
        d.CboSite.SelectedIndex = 0 : d.BtnOK.PerformClick()
        ' OK copies the selected site into the main form's station.
        Assert.Equal("Lausanne", f.station.nom) : Assert.Equal(47.52F, f.station.latit, 3)
    End Sub

    <Fact>
    Public Sub SansSiteConnuLesSitesVontDansLeDossierDeLUtilisateur()
        Dim f = Fenetre()
        f.appdata = Dossier(0)
        Dim d = Options(1)
        d.CboSite.Text = "Neuf" : d.BtnFauxOK.PerformClick()
        ' With no sites file set, saving writes Sites.csv into appdata without showing any
        ' message.
        Assert.Empty(Messages(Sub() d.BtnSauveSite.PerformClick()))
        Assert.StartsWith("""Neuf""", IO.File.ReadAllLines(f.appdata & "Sites.csv")(1))
        d.Close()
    End Sub

    <Fact>
    Public Sub ObjectifsEtGrapheDeLObjectif()
        Dim f = Fenetre()
        f.fichobj = Fichier("LensName,Description,MaxAngle,Coefficients", """Court"","""",90.0,0,0.6", """Long"",""x"",80.0,0,0.6,0.05")
        Dim d = Options(2)
        ' The built-in linear lens comes first, then the lenses from the file, then ch(109)
        ' followed by "...".
        Assert.Equal(New Object() {"linear", "Court", "Long", f.ch(109) & "..."}, d.CboObjectif.Items.Cast(Of Object).ToArray)
        d.CboObjectif.SelectedIndex = 2
        ' Choosing Long fills in its angle of 80 and its last coefficient, 0.05.
        Assert.Equal(80D, d.NumAngle.Value) : Assert.Equal(80, d.BarAngle.Value) : Assert.Equal("0.05", d.TxtA2.Text)
        d.ImgGeom.Image = New Bitmap(4, 4)
        ' Even after the image is replaced by a blank one, the control still renders the graph
        ' with more than 50 red pixels.
        Assert.True(Compte(d.ImgGeom, Color.Red) > 50)
        Assert.NotNull(d.ImgGeom.Image)
        d.BtnAppliquer.PerformClick()
        Assert.Equal("Long", f.obj.nom) : Assert.Equal("Long", f.TxtObjectif.Text)
        d.CboObjectif.SelectedIndex = 3 : d.BtnEffaceObj.PerformClick()
        ' Deleting on the last entry leaves the list at four items.
        Assert.Equal(4, d.CboObjectif.Items.Count)
        d.Close()
        d = Options(2)
        ' The time zone list holds every system time zone.
        Assert.Equal(TimeZoneInfo.GetSystemTimeZones.Count, Ctl(Of ComboBox)(d, "CboFuseau").Items.Count)
        d.Close()
    End Sub

    <Fact>
    Public Sub PonderationsEtApercus()
        Dim f = Fenetre()
        Dim d = Options(3)
        Dim echantillon As New Bitmap(8, 8)
        Using g As Graphics = Graphics.FromImage(echantillon)
            g.Clear(Color.FromArgb(200, 100, 50))
        End Using
        d.BtnRGB.Image = echantillon : Appel(d, "ImageTest")
        d.BtnOeil.PerformClick()
        ' For the sample, gray = (30×200 + 59×100 + 11×50) / 100 = 124.5, and the preview shows
        ' 124.
        Assert.Equal(30D, d.NumRouge.Value) : Assert.Equal(59D, d.NumVert.Value) : Assert.Equal(11D, d.NumBleu.Value)
        Assert.Equal(30, d.CurRouge.Value)
        Assert.Equal(124, CInt(CType(d.BtnGris.Image, Bitmap).GetPixel(3, 3).R))
        d.CurBleu.Value = 100 : d.CurRouge.Value = 0 : d.CurVert.Value = 0
        Assert.Equal(100D, d.NumBleu.Value)
        ' With blue alone at 100, the gray of (200, 100, 50) is 50.
        Assert.Equal(50, CInt(CType(d.BtnGris.Image, Bitmap).GetPixel(3, 3).R))
        ' At gray 50 the sample falls on the black side in the black-and-white preview.
        Assert.Equal(0, CInt(CType(d.BtnNB.Image, Bitmap).GetPixel(3, 3).R))
        d.BtnOK.PerformClick()
        ' OK copies the weights; they still add up to 100.
        Assert.Equal(100S, f.prouge + f.pvert + f.pbleu) : Assert.Equal(100S, f.pbleu)
        Assert.Equal("0 R + 0 G + 100 B", f.TxtCouleurs.Text)
    End Sub

    <Fact>
    Public Sub SeuilLaiEtLumiere()
        Dim f = Fenetre()
        'Le seuil du fichier de paramètres s'affiche quand il est le mode en vigueur
        f.modeseuil = 1 : f.seuilpar = 77
        Dim d = Options(4)
        Assert.Equal(77D, d.NumSeuilMan.Value)
        d.CurSeuilMan.Value = 100
        Assert.Equal(100D, d.NumSeuilMan.Value)
        ' Automatic mode disables the manual threshold and enables its minimum.
        d.SelSeuilAuto.Checked = True
        Assert.False(d.NumSeuilMan.Enabled) : Assert.True(d.NumSeuilMin.Enabled)
        d.SelSeuilRC.Checked = True
        d.OptIsf.Checked = False
        Assert.False(Ctl(Of GroupBox)(d, "GrpIsf").Enabled)
        d.OptMiller.Checked = True : d.OptLAI2000.Checked = False : d.OptLang.Checked = True : d.OptGonsamo.Checked = False
        d.OptNorman.Checked = False : d.OptNormanVert.Checked = False
        d.OptLum.Checked = False
        d.DomPas.SelectedIndex = 8
        Ctl(Of RadioButton)(d, "SelLegal").Checked = True
        d.BtnAppliquer.PerformClick()
        ' The threshold chosen with the slider becomes seuildef.
        Assert.Equal(CByte(2), f.modeseuil) : Assert.Equal(CByte(1), f.methseuil) : Assert.Equal(CByte(100), f.seuildef)
        Assert.False(f.calcisf) : Assert.False(f.calclum)
        ' The choices above must give this isfmeth bitmask.
        Assert.Equal(1 + 4 + 32 + 128, f.isfmeth)
        Assert.Equal(30S, f.pasmin) : Assert.Equal(2S, f.typeheure)
        d.Close()
    End Sub

    <Fact>
    Public Sub CouronneDessineeEtTransmise()
        Dim f = Fenetre()
        f.arb = New Global.Hemisfer.Arbre : f.arb.section = 1
        Dim d = Options(6)
        ' arb.section 1 preselects entry 1 of CboInf.
        Assert.Equal(1, d.CboInf.SelectedIndex)
        d.OptCouronne.Checked = True
        ' Turning on the crown option turns off OptIsf.
        Assert.False(d.OptIsf.Checked)
        d.NumLongSection.Value = 4 : d.NumDPDV.Value = 3 : d.NumAzPDV.Value = 90
        ' A distance of 3 at azimuth 90 gives 0 north and 3 east.
        Assert.Equal(0D, d.NumNord.Value) : Assert.Equal(3D, d.NumEst.Value)
        Assert.True(Compte(d.ImgPlan, Color.DarkGreen) > 20)
        Assert.True(Compte(d.ImgProfil, Color.DarkGreen) > 20)
        d.BtnOK.PerformClick()
        ' A section length of 4 is sent as dlon 2.
        Assert.True(f.sfarbre) : Assert.Equal(CByte(1), f.arb.section) : Assert.Equal(2.0F, f.arb.dlon)
        Assert.Equal(3.0F, f.arb.pdv.y, 3)
    End Sub

    <Fact>
    Public Sub UneNouvelleOuvertureReprendLesValeursDuProgramme()
        Dim f = Fenetre()
        f.fichsites = Fichier("SiteName,Description,Latitude,Longitude,Altitude,Declination,TimeZone", """Bois Test"",""hêtraie"",46.51,7.25,600,0,""""")
        f.fichobj = Fichier("LensName,Description,MaxAngle,Coefficients", """Long"",""x"",80.0,0,0.6,0.05")
        Dim d = Options(4)
        d.CboSite.SelectedIndex = 0 : d.CboObjectif.SelectedIndex = 1 : d.BtnAnnuler.PerformClick()
        'ShowDialog montre la même boîte à chaque fois : son Load repasse sur des listes déjà remplies
        d.Hide() : f.pasmin = 30 : f.numopt = 1
        ' The hidden dialog runs its Load again, as ShowDialog would on the same instance.
        Appel(d, "OnLoad", EventArgs.Empty)
        Assert.Equal(8, d.DomPas.SelectedIndex)
        ' The tab follows numopt counting from 1, so numopt 1 opens tab 0.
        Assert.Equal(0, Ctl(Of TabControl)(d, "TabOptions").SelectedIndex)
        'Le site et l'objectif choisis puis annulés ne reviennent ni à l'écran ni avec OK
        Assert.Equal("", d.TxtDescSite.Text)
        d.BtnOK.PerformClick()
        Assert.Equal("", f.station.nom) : Assert.Equal("linear", f.obj.nom)
        d.Close()
    End Sub

    <Fact>
    Public Sub ChaqueSectionRedessineLaCouronne()
        Fenetre()
        Dim d = Options(6)
        d.OptCouronne.Checked = True
        'Sous Mono, le plan se peint dès que la forme inférieure change, l'autre liste encore vide
        AddHandler d.CboInf.SelectedIndexChanged, Sub() Rendu(d.ImgPlan)
        Dim traits As New List(Of Integer)
        ' The sections are run through from last to first, so traits(0) belongs to the last
        ' section and traits(1) to the one before it.
        For i As Integer = d.CboSection.Items.Count - 1 To 0 Step -1
            d.CboSection.SelectedIndex = i
            traits.Add(Compte(d.ImgPlan, Color.DarkGreen))
            Assert.True(traits.Last > 20)
        Next
        'Le rectangle et l'ellipse inscrite n'ont pas le même tour
        Assert.True(traits(0) > traits(1))
        d.Close()
    End Sub

    <Fact>
    Public Sub ResultatsEtAnnulation()
        Dim f = Fenetre()
        f.jeu = System.Text.Encoding.ASCII
        ' With jeu set to ASCII, the dialog opens with SelAnsi checked.
        Dim d = Options(8)
        Assert.True(d.SelUnique.Checked) : Assert.True(d.SelAnsi.Checked)
        d.SelMult.Checked = True
        ' Choosing one file per photo shows the extension box instead of the file name box.
        Assert.True(d.TxtExtIsf.Visible) : Assert.False(d.TxtFichierIsf.Visible)
        d.TxtExtIsf.Text = "res"
        d.BtnAppliquer.PerformClick()
        ' Apply turns the extension into the pattern "*.res".
        Assert.True(f.resmult) : Assert.Equal("*.res", f.TxtFichIsf.Text)
        d.NumRouge.Value = 10
        d.BtnAnnuler.PerformClick()
        ' Cancel drops the unapplied red weight, and prouge keeps its default of 33.
        Assert.Equal(33S, f.prouge)
    End Sub

End Class
