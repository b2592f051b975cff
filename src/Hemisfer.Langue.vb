' Handles the interface language, the choice of help file, and the loading of a set of pictures or
' parameter files into the main form. English fills the shared ch table with built-in strings.
' ChargeLng then overwrites numbered entries from a language file, after which Traduction copies
' ch onto menus, buttons and tooltips, and ChoixAide picks the help source for that language.
' Desactiver and Activer bracket each modal dialog here. Depose (drag and drop) and Params (open
' dialog) both fill the 1-based arrays ensemblepar and ensembleimg, set nbimages and dossierpar,
' and then call ChargeParam, ChargeImage, AfficheImage and AfficheNombres for index 1.
Partial Public Class Hemisfer
    Inherits Form

    ''' <summary>
    ''' Locks every control that could start loading, navigation, zooming, saving or analysis while
    ''' a dialog or process runs. Each caller in this class later calls Activer to undo this.
    ''' </summary>
    Private Sub Desactiver() 'Dis-activer les boutons
        'Desactiver les boutons
        BtnOuvrir.Enabled = False
        MnuOuvrir.Enabled = False
        BtnParam.Enabled = False
        MnuParam.Enabled = False
        BtnCouleurs.Enabled = False
        BtnGris.Enabled = False
        BtnNoirBlanc.Enabled = False
        BtnPreced.Enabled = False
        MnuPreced.Enabled = False
        BtnSuivant.Enabled = False
        MnuSuivant.Enabled = False
        MnuPremier.Enabled = False
        MnuDernier.Enabled = False
        BtnZoomMoins.Enabled = False
        MnuZoomMoins.Enabled = False
        BtnZoomPlus.Enabled = False
        MnuZoomPlus.Enabled = False
        BtnSauveParam.Enabled = False
        MnuSauveParam.Enabled = False
        MnuSauver.Enabled = False
        BtnAnalyse.Enabled = False
        MnuAnalyse.Enabled = False
        MnuFichIsf.Enabled = False
        MnuFichLum.Enabled = False
        BtnCalcSeuil.Enabled = False
        MnuCalcSeuil.Enabled = False
        NumSeuil.Enabled = False
        TxtSeuil.Enabled = False
        ImgFichIsf.Enabled = False
        ImgFichLum.Enabled = False

        'Activer les boutons
        BtnArret.Enabled = True
        Cursor = Cursors.WaitCursor
    End Sub
    ''' <summary>
    ''' Sets HlpAide.HelpNamespace to the web help by default. It switches to the local file
    ''' dossierapp + "Help-&lt;lng&gt;.chm" only when that file exists and either the registry
    ''' allows it or the application is not running from a network location. dossierapp must end
    ''' with a path separator, because the file name is appended to it directly.
    ''' </summary>
    Private Sub ChoixAide(ByVal lng As String) 'Determiner le fichier d'aide a utiliser
        Dim zone As Integer = 0
        Dim lecture As Microsoft.Win32.RegistryKey

        'Recuperer la valeur de registre MaxAllowedZone de la clef ItssRestrictions 
        'permettant de bloquer ou non l'ouverture de fichiers provenant d'Internet 
        lecture = Nothing
        ' If the key cannot be opened (missing or access refused), the exception is swallowed,
        ' lecture stays Nothing and zone stays 0, which takes the stricter branch below.
        Try
            lecture = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\HTMLHelp\1.x\ItssRestrictions")
        Catch
        End Try
        If Not IsNothing(lecture) Then
            ' A missing MaxAllowedZone value yields the default 0. The returned object is
            ' converted implicitly to Integer.
            zone = lecture.GetValue("MaxAllowedZone", 0)
            lecture.Close()
        End If

        'Indiquer le fichier d'aide local s'il est utilisable
        HlpAide.HelpNamespace = "https://www.hemisfer.example/hemisfer/help"
        ' Example: lng "fr" with no Help-fr.chm present switches to "en". If Help-en.chm is also
        ' absent, the next test fails and the web help remains.
        If Not IO.File.Exists(dossierapp + "Help-" + lng + ".chm") Then lng = "en"
        If IO.File.Exists(dossierapp + "Help-" + lng + ".chm") Then
            ' A positive zone permits the local file wherever the application sits, so the drive
            ' checks are skipped.
            If zone > 0 Then 'Utiliser le fichier d'aide local
                HlpAide.HelpNamespace = "Help-" + lng + ".chm"
            Else
                ' With zone 0, the local file is used only off the network. Example: dossierapp
                ' "\\srv\apps\" starts with "\\", so the web help is kept.
                If Not Strings.Left(dossierapp, 2) = "\\" Then 'L'application ne se trouve pas sur un serveur reseau
                    Dim lecteurs() As IO.DriveInfo = IO.DriveInfo.GetDrives() 'Recuperer les informations de lecteurs
                    For Each lecteur As IO.DriveInfo In lecteurs
                        ' DriveInfo.Name and GetPathRoot both give a root such as "C:\". UCase
                        ' makes "c:\" and "C:\" match.
                        If UCase(lecteur.Name) = UCase(IO.Path.GetPathRoot(dossierapp)) Then
                            ' The DriveType enum is compared through its name, so only a drive
                            ' reported as Network keeps the web help.
                            If Not lecteur.DriveType.ToString = "Network" Then 'L'application ne se trouve pas sur un lecteur reseau
                                HlpAide.HelpNamespace = "Help-" + lng + ".chm" 'Utiliser le fichier d'aide local
                            End If
                        End If
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lets the user pick a .lng file and apply it. The dialog filter is built from ch(327) and
    ''' ch(328), so it appears in the language currently loaded.
    ''' </summary>
    Private Sub Langue() Handles MnuLangue.Click
        DlgLng.Filter = MajIn(ch(327)) + " (" + ch(328) + ")|" + ch(328)
        ' Clearing FileName first means a cancelled dialog leaves "", and the current language is
        ' kept.
        DlgLng.FileName = ""
        Desactiver()
        DlgLng.ShowDialog()
        If Not (DlgLng.FileName = "") Then
            ' The full path is stored here; ChargeLng later cuts fichierlng down to its file name.
            fichierlng = DlgLng.FileName
            ChargeLng(fichierlng)
        End If
        Activer()
        ' ch(301) is read after ChargeLng, so the ready message already shows in the new language.
        AfficheEtat(ch(301)) 'Affichage etat pret
    End Sub
    ''' <summary>
    ''' Reads the file line by line and overwrites only the ch entries it names, so any index the
    ''' file omits keeps its current text. After a successful read it refreshes the form labels and
    ''' the help choice.
    ''' </summary>
    Private Function ChargeLng(fichierlangue As String) As Integer
        'Charger le fichier de langue s'il existe
        'Retourne 1 si le fichier chargé contenait au moins une ligne correcte
        '         0 si le fichier chargé ne contenait pas une seule ligne correcte

        Dim reussite As Integer = 0
        Dim parties() As String
        Dim ligne As String
        Dim s As String

        Try
            For Each ligne In IO.File.ReadAllLines(fichierlangue)
                ' A usable line has exactly one "=" with a numeric key. Example: 12="charger
                ' image(s)" gives ch(12) = charger image(s). A value that itself contains "="
                ' splits into three parts and the line is ignored.
                parties = ligne.Split("="c)
                If parties.Length = 2 And IsNumeric(parties(0)) Then
                    ' Spaces are trimmed before quotes, so both 12="x" and 12 = "x" store x. A key
                    ' that does not fit a Short, or lies outside ch, throws and ends the whole
                    ' load in the Catch.
                    ch(CShort(parties(0))) = parties(1).Trim(" "c).Trim(Chr(34))
                    reussite = 1
                End If
            Next
            ' This uses the global fichierlng, not the parameter. Langue sets the two to the same
            ' path beforehand, and only the file name part is kept.
            fichierlng = IO.Path.GetFileName(fichierlng)
            ' These refreshes run only when the whole file was read. On an exception, the entries
            ' already written stay in ch, but the form is not re-labelled.
            Traduction()
            AfficheNombres()
            ' Example: "fr.lng" gives "fr", so ChoixAide looks for Help-fr.chm.
            s = IO.Path.GetFileNameWithoutExtension(fichierlng)
            ChoixAide(s) 'Determination du fichier d'aide a utiliser
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' A file with no usable line returns 0 even though Traduction and ChoixAide still ran.
        Return reussite
    End Function
    ''' <summary>
    ''' Built-in English texts, grouped by hundreds (menus, display, lens, site, LAI, light, status,
    ''' file filters, crown, messages). Indices left out of this list are not touched here.
    ''' </summary>
    Private Sub English() 'Langue par defaut
        ch(1) = "file"
        ch(2) = "view"
        ch(3) = "options"
        ch(4) = "help"
        ch(5) = "exit"
        ch(6) = "OK"
        ch(7) = "apply"
        ch(8) = "cancel"
        ch(11) = "load parameters"
        ch(12) = "load picture(s)"
        ch(13) = "save parameters"
        ch(14) = "save picture"
        ch(15) = "first picture"
        ch(16) = "previous picture"
        ch(17) = "next picture"
        ch(18) = "last picture"
        ch(19) = "order loaded files alphabetically"
        ch(21) = "picture"
        ch(22) = "date and time"
        ch(23) = "size (WxH)"
        ch(24) = "size (WxHxBPP)"
        ch(25) = "pixels"
        ch(26) = "zoom"
        ch(27) = "zoom backward"
        ch(28) = "zoom forward"
        ch(29) = "keep zoom and position"
        ch(31) = "center x"
        ch(32) = "center y"
        ch(33) = "radius"
        ch(34) = "ring"
        ch(35) = "rings"
        ch(36) = "width"
        ch(37) = "sector"
        ch(38) = "sectors"
        ch(39) = "azimut"
        ch(40) = "view rings and sectors"
        ch(41) = "colours"
        ch(42) = "grey tones"
        ch(43) = "black and white"
        ch(44) = "colour frequencies"
        ch(45) = "frequency"
        ch(46) = "brightness"
        ch(47) = "colours to analyse"
        ch(48) = "colour to ignore"
        ch(49) = "ignore colour"
        ch(50) = "ignored"
        ch(51) = "tolerance"
        ch(52) = "negative"
        ch(53) = "red"
        ch(54) = "green"
        ch(55) = "blue"
        ch(56) = "red weighting"
        ch(57) = "green weighting"
        ch(58) = "blue weighting"
        ch(59) = "R"
        ch(60) = "G"
        ch(61) = "B"
        ch(62) = "white"
        ch(63) = "black"
        ch(64) = "logarithmic"
        ch(71) = "threshold black/white"
        ch(72) = "threshold"
        ch(73) = "th'hold"
        ch(74) = "calculate threshold"
        ch(75) = "fixed setting"
        ch(76) = "fixed"
        ch(77) = "auto"
        ch(78) = "variable"
        ch(79) = "minimum"
        ch(80) = "maximum"
        ch(81) = "from parameter file"
        ch(82) = "automatic detection (same rings as LAI calculation)"
        ch(83) = "detection over a fixed number of rings"
        ch(84) = "detection separately for each ring"
        ch(85) = "gamma"
        ch(86) = "linear"
        ch(87) = "Nobis & Hunziker (2005)"
        ch(88) = "N. & H. (2005)"
        ch(89) = "Ridler & Calvard (1978)"
        ch(90) = "R. & C. (1978)"
        ch(101) = "lens"
        ch(102) = "geometry"
        ch(103) = "lens geometry"
        ch(104) = "angle"
        ch(105) = "viewing angle"
        ch(106) = "comment"
        ch(107) = "(enter here a comment about the lens)"
        ch(108) = "lens with a linear function (default)"
        ch(109) = "new lens"
        ch(110) = "delete this lens"
        ch(111) = "save lenses"
        ch(112) = "coefficients"
        ch(113) = "linear coefficient"
        ch(114) = "quadratic coefficient"
        ch(115) = "cubic coefficient"
        ch(116) = "quartic coefficient"
        ch(117) = "quintic coefficient"
        ch(118) = "vignetting"
        ch(119) = "vignetting correction"
        ch(120) = "load lenses"
        ch(121) = "site"
        ch(122) = "site name"
        ch(123) = "description"
        ch(124) = "elevation"
        ch(125) = "longitude"
        ch(126) = "latitude"
        ch(127) = "coordinates"
        ch(128) = "north"
        ch(129) = "declination"
        ch(130) = "slope"
        ch(131) = "aspect"
        ch(132) = "time zone"
        ch(133) = "new site"
        ch(134) = "delete this site"
        ch(135) = "save sites"
        ch(136) = "site not found in sites file"
        ch(137) = "save declination in INI parameter file"
        ch(138) = "picture shooting perpendicular to the ground"
        ch(139) = "load sites"
        ch(151) = "leaf area index"
        ch(152) = "LAI"
        ch(153) = "calculate leaf area index"
        ch(154) = "save LAI results in file"
        ch(155) = "results file: LAI"
        ch(156) = "calculation methods"
        ch(157) = "methods"
        ch(158) = "leaf angle"
        ch(159) = "corrections"
        ch(160) = "vertical projection"
        ch(161) = "ellipsoidal"
        ch(162) = "weighted ellipsoidal"
        ch(163) = "non-linearity and slope"
        ch(164) = "slope and clumping"
        ch(165) = "clumping"
        ch(166) = "number of sectors grouped together"
        ch(167) = "probability tolerance for white segment length"
        ch(168) = "LAI per sector"
        ch(169) = "synthesis"
        ch(170) = "synthesis per site"
        ch(171) = "show progress"
        ch(172) = "transmission"
        ch(173) = "transm."
        ch(174) = "contact"
        ch(175) = "corrected"
        ch(176) = "uncorr."
        ch(177) = "correc."
        ch(178) = "gaps"
        ch(179) = "width"
        ch(180) = "omega"
        ch(181) = "openness"
        ch(182) = "canopy"
        ch(183) = "ground"
        ch(201) = "Miller (1967)"
        ch(202) = "Miller"
        ch(203) = "LiCor LAI2000"
        ch(204) = "LAI2000"
        ch(205) = "Lang (1987)"
        ch(206) = "Lang"
        ch(207) = "G. & al. (2018)"
        ch(208) = "G. & al"
        ch(209) = "N. & C. (1989)"
        ch(210) = "N.& C."
        ch(211) = "T. & al. (2010)"
        ch(212) = "T. & al"
        ch(213) = "S. & al. (2007)"
        ch(214) = "C. & C. (1995)"
        ch(215) = "S.& al.+ C.& C."
        ch(216) = "L. & X. (1986)"
        ch(217) = "W. & T. (2000)"
        ch(221) = "Norman & Campbell (1989)"
        ch(222) = "Thimonier et al. (2010)"
        ch(223) = "Zalrirex et al. (2007)"
        ch(224) = "Chen & Cihlar (1995)"
        ch(225) = "Lang & Xiang (1986)"
        ch(226) = "Walter & Torquebiau (2000)"
        ch(227) = "Gonsamo et al. (2018)"
        ch(231) = "light regime"
        ch(232) = "light"
        ch(233) = "calculate light regime"
        ch(234) = "save light regime in file"
        ch(235) = "results file: light regime"
        ch(236) = "view sun tracks"
        ch(237) = "yearly cycle"
        ch(238) = "days of year"
        ch(239) = "day"
        ch(240) = "days"
        ch(241) = "month"
        ch(242) = "months"
        ch(243) = "daily cycle"
        ch(244) = "time"
        ch(245) = "average solar time"
        ch(246) = "real solar time"
        ch(247) = "legal time"
        ch(248) = "ignore daylight saving"
        ch(249) = "time step"
        ch(250) = "radiation model"
        ch(251) = "direct transmission"
        ch(252) = "diffuse transmission"
        ch(253) = "mean normalised value"
        ch(254) = "maximum (day of year)"
        ch(255) = "amplitude"
        ch(256) = "apply barometric elevation correction"
        ch(257) = "standard overcast sky (SOC)"
        ch(258) = "report only transmissions"
        ch(259) = "include solar position"
        ch(260) = "altitude"
        ch(271) = "analyse picture(s)"
        ch(272) = "stop the analysis"
        ch(273) = "results"
        ch(274) = "results saving"
        ch(275) = "level of detail"
        ch(276) = "global results"
        ch(277) = "detailled results"
        ch(278) = "full results"
        ch(279) = "(this file exists, new results will be appended)"
        ch(280) = "(enter here a comment to integrate to the results)"
        ch(281) = "saving parameters"
        ch(282) = "always if modified (file name like picture name)"
        ch(283) = "ask for confirmation"
        ch(284) = "on request only"
        ch(285) = "file for all"
        ch(286) = "file / picture"
        ch(291) = "language"
        ch(292) = "software registration"
        ch(293) = "registered copy for"
        ch(294) = "unregistered copy, limited to a radius of 500 pixels"
        ch(295) = "Hemisfer's web site"
        ch(296) = "FAQ (web site)"
        ch(297) = "about"
        ch(298) = "references"
        ch(301) = "ready"
        ch(302) = "waiting"
        ch(303) = "results saved"
        ch(304) = "recalculating colours"
        ch(305) = "calculating threshold"
        ch(306) = "analysing picture"
        ch(307) = "process stopped"
        ch(308) = "process failed"
        ch(309) = "identifying gaps"
        ch(310) = "results file opened"
        ch(311) = "parameters saved"
        ch(312) = "calculating frequencies"
        ch(313) = "calculating radiation"
        ch(321) = "picture files"
        ' Entries such as ch(322) and ch(324) go into dialog filters after "|", so a translation
        ' must keep them as semicolon-separated patterns like *.bmp;*.gif or the dialogs will not
        ' match any files.
        ch(322) = "*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.tif;*.tiff"
        ch(323) = "parameter files"
        ch(324) = "*.ini"
        ch(325) = "Hemiview parameter files"
        ch(326) = "*.hvs"
        ch(327) = "language files"
        ch(328) = "*.lng"
        ch(329) = "tabulator-separated text"
        ch(330) = "*.dat;*.txt;*.tab"
        ch(331) = "comma-separated text"
        ch(332) = "*.csv"
        ch(333) = "semicolumn-separated text"
        ch(334) = "*.ssv;*.skv;*.sksv"
        ch(335) = "preformatted text"
        ch(336) = "*.txt;*.prn"
        ch(337) = "BMP pictures"
        ch(338) = "*.bmp"
        ch(339) = "GIF pictures"
        ch(340) = "*.gif"
        ch(341) = "JPEG pictures"
        ch(342) = "*.jpg;*.jpeg"
        ch(343) = "PNG pictures"
        ch(344) = "*.png"
        ch(345) = "TIFF pictures"
        ch(346) = "*.tif;*.tiff"
        ch(361) = "registration"
        ch(362) = "name"
        ch(363) = "registration number"
        ch(364) = "this copy is already registered"
        ch(365) = "see help for details about registration"
        ch(366) = "thank you for your registration"
        ch(367) = "the author wishes you full success with this software"
        ch(368) = "error: name and number don't match"
        ch(369) = "error: the registration could not be made definitive"
        ch(380) = "new version available"
        ch(381) = "download now?"
        ch(401) = "crown"
        ch(402) = "tree crown"
        ch(403) = "leaf area of defined crown volume"
        ch(404) = "section"
        ch(405) = "upper crown"
        ch(406) = "lower crown"
        ch(407) = "crown base"
        ch(408) = "point of view (camera)"
        ch(409) = "ellipse"
        ch(410) = "rectangle"
        ch(411) = "cylindroid"
        ch(412) = "cone"
        ch(413) = "ellipsoid"
        ch(414) = "cuboid"
        ch(415) = "pyramid"
        ch(416) = "length"
        ch(417) = "width"
        ch(418) = "height"
        ch(419) = "distance"
        ch(420) = "dist."
        ch(421) = "projec."
        ch(422) = "leaf area"
        ch(501) = "file does not contain a valid picture"
        ch(502) = "lens definition not found in the file"
        ch(503) = "lens file not found"
        ch(504) = "sites file not found"
        ch(505) = "site coordinates are not defined"
        ch(506) = "attention"
        ch(507) = "unknown parameter"
        ch(508) = "do you want to save the parameters of this picture?"
        ch(509) = "enter a number"
        ch(510) = "this file already exists, do you want to overwrite it?"
        ch(511) = "file not found"
        ' An empty fichierlng marks that the built-in language is active rather than a loaded
        ' file.
        fichierlng = "" 'Langue par defaut
    End Sub
    ''' <summary>
    ''' Copies ch onto the controls. Menu items get the MajIn form of a string, while toolbar
    ''' buttons and tooltips get it unchanged. This must run again after any change to ch for the
    ''' form to show it.
    ''' </summary>
    Private Sub Traduction()
        'Traduction des etiquettes

        'Menus
        MnuFichier.Text = MajIn(ch(1))
        MnuAffichage.Text = MajIn(ch(2))
        MnuOptions.Text = MajIn(ch(3))
        MnuAide.Text = MajIn(ch(4))

        'Menu volant
        MnuParam.Text = MajIn(ch(11))
        BtnParam.Text = ch(11)
        BtnParam.ToolTipText = ch(11)
        MnuOuvrir.Text = MajIn(ch(12))
        BtnOuvrir.Text = ch(12)
        BtnOuvrir.ToolTipText = ch(12)
        MnuSauveParam.Text = MajIn(ch(13))
        BtnSauveParam.Text = ch(13)
        BtnSauveParam.ToolTipText = ch(13)
        MnuSauver.Text = MajIn(ch(14))
        MnuCalcSeuil.Text = MajIn(ch(74))
        BtnCalcSeuil.Text = ch(74)
        BtnCalcSeuil.ToolTipText = ch(74)
        MnuAnalyse.Text = MajIn(ch(271))
        BtnAnalyse.Text = ch(271)
        BtnAnalyse.ToolTipText = ch(271)
        MnuFichIsf.Text = MajIn(ch(155))
        TipPrincipal.SetToolTip(ImgFichIsf, ch(155))
        MnuFichLum.Text = MajIn(ch(235))
        TipPrincipal.SetToolTip(ImgFichLum, ch(235))
        MnuQuitter.Text = MajIn(ch(5))
        BtnArret.Text = ch(272)
        BtnArret.ToolTipText = ch(272)

        'Menu Affichage
        MnuAfficheCouleurs.Text = MajIn(ch(41))
        BtnCouleurs.Text = ch(41)
        BtnCouleurs.ToolTipText = ch(41)
        MnuAfficheGris.Text = MajIn(ch(42))
        BtnGris.Text = ch(42)
        BtnGris.ToolTipText = ch(42)
        MnuAfficheNB.Text = MajIn(ch(43))
        BtnNoirBlanc.Text = ch(43)
        BtnNoirBlanc.ToolTipText = ch(43)
        MnuPremier.Text = MajIn(ch(15))
        MnuPreced.Text = MajIn(ch(16))
        BtnPreced.Text = ch(16)
        BtnPreced.ToolTipText = ch(16)
        MnuSuivant.Text = MajIn(ch(17))
        BtnSuivant.Text = ch(17)
        BtnSuivant.ToolTipText = ch(17)
        MnuDernier.Text = MajIn(ch(18))
        MnuZoomMoins.Text = MajIn(ch(27))
        BtnZoomMoins.Text = ch(27)
        BtnZoomMoins.ToolTipText = ch(27)
        MnuZoomPlus.Text = MajIn(ch(28))
        BtnZoomPlus.Text = ch(28)
        BtnZoomPlus.ToolTipText = ch(28)
        MnuGardeZoom.Text = MajIn(ch(29))
        MnuCercles.Text = MajIn(ch(40))
        BtnCercles.Text = ch(40)
        BtnCercles.ToolTipText = ch(40)
        MnuTraject.Text = MajIn(ch(236))
        BtnTraject.Text = ch(236)
        BtnTraject.ToolTipText = ch(236)
        MnuFreq.Text = MajIn(ch(44)) 'Frequences de couleurs
        BtnIsf.Text = ch(153)
        BtnIsf.ToolTipText = ch(153)
        BtnLum.Text = ch(233)
        BtnLum.ToolTipText = ch(233)

        'Etiquettes d'affichage
        TipPrincipal.SetToolTip(ImgPhoto, ch(21))
        TipPrincipal.SetToolTip(ImgZoom, ch(26))
        TipPrincipal.SetToolTip(ImgTaille, ch(24))
        TipPrincipal.SetToolTip(ImgCalend, ch(22))
        TipPrincipal.SetToolTip(ImgSite, ch(121))
        TipPrincipal.SetToolTip(ImgSeuil, ch(72))
        TipPrincipal.SetToolTip(ImgCouleurs, ch(41))
        TipPrincipal.SetToolTip(ImgObjectif, ch(101))
        TipPrincipal.SetToolTip(ImgFichIsf, ch(155))
        TipPrincipal.SetToolTip(ImgFichLum, ch(235))

        'Objectif lineaire par defaut
        If Not IsNothing(obj) Then If obj.nom = "linear" Then obj.desc = ch(108)

        'Etiquette angulaire
        EtiX.Text = ch(31)
        EtiY.Text = ch(32)
        EtiRayon.Text = ch(33)
        EtiNord.Text = ch(128) + " (°)"
        EtiDecli.Text = ch(129) + " (°)"
        EtiPente.Text = ch(130) + " (°)"
        EtiExpos.Text = ch(131) + " (°)"
        EtiAnneaux.Text = ch(35)
        EtiLargAn.Text = ch(36) + " (°)"
        EtiSecteurs.Text = ch(38)
        ' Declination tooltip: the sign convention shown is east positive, west negative.
        TipPrincipal.SetToolTip(NumDecli, ch(129) + ": E+, W-") 'Declination

        'Options
        MnuSite.Text = MajIn(ch(121))
        MnuObjectif.Text = MajIn(ch(103))
        MnuCouleurs.Text = MajIn(ch(47))
        MnuSeuil.Text = MajIn(ch(71))
        MnuOptIsf.Text = MajIn(ch(151))
        MnuArbre.Text = MajIn(ch(402))
        MnuOptLum.Text = MajIn(ch(231))

        MnuResultats.Text = MajIn(ch(274))
        MnuLangue.Text = MajIn(ch(291))

        'Aide | Enregistrement
        MnuEnreg.Text = MajIn(ch(292))
        MnuAideAide.Text = MajIn(ch(4))
        BtnAide.Text = ch(4)
        BtnAide.ToolTipText = ch(4)
        MnuPageWeb.Text = MajIn(ch(295))
        MnuFaq.Text = MajIn(ch(296))
        MnuAPropos.Text = MajIn(ch(297))
    End Sub

    ''' <summary>
    ''' Opens the registration dialog modally, with the form controls locked while it is shown.
    ''' </summary>
    Private Sub Enregistrement() Handles MnuEnreg.Click
        Desactiver()
        DlgEnreg.ShowDialog()
        Activer()
    End Sub
    ''' <summary>
    ''' Resets the threshold, and the colour weights and ignored colour unless the coulfixe or
    ''' ignorefixe flags keep them. It also replaces the current lens with the linear default.
    ''' </summary>
    Private Sub Defauts()
        'Initialiser les valeurs par defaut
        seuil(0) = seuildef
        If Not coulfixe Then
            prouge = prougedef
            pvert = pvertdef
            pbleu = pbleudef
        End If
        If Not ignorefixe Then
            cignore = Color.Red
            ignore = False
            tignore = 0
        End If

        gam = gammadef
        ' The lens description is taken from ch(108) at this moment, so ch must already hold a
        ' language; Traduction refreshes it later if the language changes.
        obj = New Objectif("linear", ch(108)) 'Objectif lineaire
    End Sub

    ''' <summary>
    ''' Drag-enter check: a copy effect is offered only for file lists, so dragged text or other
    ''' data is refused before it can be dropped.
    ''' </summary>
    Private Sub Survol(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        Dim d As DataObject = e.Data
        If d.ContainsFileDropList() Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Loads dropped files as a set of either parameter files or pictures. Only files with the same
    ''' kind of extension as the first one, and from its folder, are kept. Each kept name goes at
    ''' index 1 onward.
    ''' </summary>
    Private Sub Depose(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        Dim d As DataObject = e.Data
        Dim fichier As String
        If d.ContainsFileDropList() Then 'Deposer un fichier
            Dim extsPar() As String = {".ini", ".hvs"}
            Dim extsImg() As String = {".bmp", ".gif", ".jpg", ".jpeg", ".png", ".tif", ".tiff"}

            Dim liste As Specialized.StringCollection = d.GetFileDropList()
            fichier = liste(0)
            ' The first dropped file decides the kind of the whole drop, and its folder becomes
            ' the only accepted one. When its extension is in neither list, nothing is loaded and
            ' the loaded set and the controls stay as they were.
            If Not extsPar.Contains(IO.Path.GetExtension(fichier).ToLower) AndAlso _
            Not extsImg.Contains(IO.Path.GetExtension(fichier).ToLower) Then Exit Sub

            ' GetDirectoryName returns the folder without a trailing separator; it is compared in
            ' that form below, and the "\" is appended only after the loops.
            dossierpar = IO.Path.GetDirectoryName(fichier) 'Fichier image choisi

            ' The first dropped file always passes both tests below, so nbimages ends at 1 or more
            ' and index 1 is always valid.
            nbimages = 0
            If extsPar.Contains(IO.Path.GetExtension(fichier).ToLower) Then
                'Le fichier regroupe les parametres
                ReDim ensemblepar(liste.Count)
                For Each fichier In liste
                    If extsPar.Contains(IO.Path.GetExtension(fichier).ToLower) Then 'Fichier compatible
                        If IO.Path.GetDirectoryName(fichier) = dossierpar Then 'Dans un meme repertoire
                            nbimages += 1
                            ensemblepar(nbimages) = IO.Path.GetFileName(fichier)
                        End If
                    End If
                Next
                ReDim Preserve ensemblepar(nbimages)
                ' Array.Sort places Nothing before any string, so the empty slot 0 stays at index
                ' 0 and the names stay 1-based after sorting.
                If ordrefi Then Array.Sort(ensemblepar)
                ' The picture array is cleared to the same size, so each parameter index has a
                ' matching empty picture slot.
                ReDim ensembleimg(nbimages) 'Ajout 25.11.2004

                dossierpar += "\"
                ' Parameters for index 1 are loaded before its picture, and the display and
                ' counters are refreshed afterwards.
                ChargeParam(1)
                ChargeImage(1)
                AfficheImage(typeimg)
                AfficheNombres()

                ' A freshly loaded set starts unmodified.
                paramodif = False
                Activer()
            Else
                If extsImg.Contains(IO.Path.GetExtension(fichier).ToLower) Then
                    'Le fichier regroupe les images
                    ReDim ensembleimg(liste.Count)
                    For Each fichier In liste
                        If extsImg.Contains(IO.Path.GetExtension(fichier).ToLower) Then 'Fichier compatible
                            If IO.Path.GetDirectoryName(fichier) = dossierpar Then 'Dans un meme repertoire
                                nbimages += 1
                                ensembleimg(nbimages) = IO.Path.GetFileName(fichier)
                            End If
                        End If
                    Next
                    ReDim Preserve ensembleimg(nbimages)
                    If ordrefi Then Array.Sort(ensembleimg)

                    dossierpar += "\"
                    ' These flags and the parameter file name are cleared so the dropped pictures
                    ' are loaded without any parameter file from an earlier set.
                    param = False
                    paramdate = False
                    fichierini = ""
                    paramodif = False
                    ChargeImage(1)
                    AfficheImage(typeimg)
                    AfficheNombres()

                    Activer()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens one or more .ini or .hvs parameter files through the dialog and loads the first one
    ''' together with its picture. Cancelling only re-enables the controls.
    ''' </summary>
    Private Sub Params() Handles BtnParam.Click, MnuParam.Click
        Dim indim As Integer

        DlgOuvrir.Filter = MajIn(ch(323)) + " (" + ch(324) + ")|" + ch(324)
        DlgOuvrir.Filter += "|" + MajIn(ch(325)) + " (" + ch(326) + ")|" + ch(326)
        DlgOuvrir.FileName = ""
        Desactiver()
        DlgOuvrir.ShowDialog()
        If DlgOuvrir.FileName = "" Then
            Activer()
        Else
            Cursor = Cursors.WaitCursor

            'Identifier le dossier parametres
            dossierpar = IO.Path.GetDirectoryName(DlgOuvrir.FileName) + "\"

            'Constituer le tableau des parametres
            nbimages = UBound(DlgOuvrir.FileNames) + 1
            ReDim ensemblepar(nbimages), ensembleimg(nbimages)
            ' With ordrexp set and ordrefi off, the names are copied from index 0 and the first
            ' one is moved to the end. Example: {b, c, a} becomes {Nothing, c, a, b}.
            If ordrexp And Not ordrefi Then
                DlgOuvrir.SafeFileNames.CopyTo(ensemblepar, 0)
                ensemblepar(nbimages) = ensemblepar(0)
                ensemblepar(0) = Nothing
            Else
                ' Otherwise the names are copied in dialog order from index 1, leaving index 0
                ' empty: {Nothing, b, c, a}.
                DlgOuvrir.SafeFileNames.CopyTo(ensemblepar, 1)
            End If
            ' As in Depose, the Nothing in slot 0 sorts first, so sorting keeps the 1-based
            ' layout.
            If ordrefi Then Array.Sort(ensemblepar)

            indim = 1
            ChargeParam(indim) 'Charger les parametres correspondant a l'image indim
            ChargeImage(indim)
            AfficheImage(typeimg)
            AfficheNombres()

            paramodif = False
            Activer()
        End If
    End Sub

End Class
