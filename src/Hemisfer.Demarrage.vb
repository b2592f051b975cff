' Prepares the main form when it loads: it picks a folder for user data, checks online for a newer
' release, and restores window placement, language and analysis settings from the registry. Each
' registry value is applied only if it parses, then clamped or reset to a fallback when out of
' range, so later code can rely on those bounds. When neither registry key exists, it keeps field
' defaults and loads English, and the update prompt is also skipped. The startup ends by running
' Traduction, building the site and lens objects, and calling Activer to match toolbar and menu
' state to the loaded images. MajIn and VerifEnreg are helpers used during this startup.
Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging
Imports System.Math
Imports System.Threading
Imports System.Security
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports System.Text
Imports Microsoft.Win32

Partial Public Class Hemisfer
    Inherits System.Windows.Forms.Form

    Private Sub Initialiser() Handles MyBase.Load
        Dim systeme As OperatingSystem = Environment.OSVersion  'Détermine le système en fonction
        If systeme.Platform = PlatformID.Win32NT AndAlso systeme.Version.Major > 5 Then
            ordrexp = False
        End If

        dossierapp = My.Application.Info.DirectoryPath 'Détermine le chemin du fichier Hemisfer.exe
        ' Later paths are built by plain concatenation, so the folder must end with a backslash.
        If Strings.Right(dossierapp, 1) <> "\" Then dossierapp = dossierapp & "\"
        DlgLng.InitialDirectory = dossierapp

        appdata = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Hemisfer\" 'Dossier données standard
        Dim dInfo As DirectoryInfo = New DirectoryInfo(dossierapp) 'Dossier contenant hemisfer.exe
        ' Without access rules (GetAccessControl is not supported everywhere), appdata stays per user.
        Try
            Dim dirSecurity As DirectorySecurity = dInfo.GetAccessControl()
            Dim accessRules As AuthorizationRuleCollection = dirSecurity.GetAccessRules(True, True, Type.GetType("System.Security.Principal.NTAccount"))
            For Each ar As AccessRule In accessRules
                ' Only a rule whose identity reads exactly "Everyone" is considered; rules for
                ' other groups never move the data folder.
                If ar.IdentityReference.Value.ToString = "Everyone" Then
                    Dim fsar As FileSystemAccessRule = CType(ar, FileSystemAccessRule)
                    ' The And test needs every bit of the Write flag to be granted, not just one
                    ' of them.
                    If (fsar.FileSystemRights And FileSystemRights.Write) = FileSystemRights.Write Then appdata = dossierapp 'Si tous les utilisateurs ont les droits d'écriture dans le dossier Hemisfer.exe
                End If
            Next
        Catch
        End Try
        ' CreateDirectory makes any missing parent folders too, so later file copies and downloads
        ' have a folder to write into.
        If Not Directory.Exists(appdata) Then Directory.CreateDirectory(appdata)

        Dim ver As System.Version = My.Application.Info.Version
        version = ver.Major + ver.Minor / 10.0 + ver.Build / 100.0 + ver.Revision / 1000.0
        ' Starting versiond equal to version means no update prompt appears unless a download
        ' below succeeds and reports a higher value.
        versiond = version

        If My.Computer.Network.IsAvailable Then
            Dim fic As String = appdata & "version.dat"
            Try
                ' Deleting any leftover file first ensures the value read comes from this
                ' download.
                If My.Computer.FileSystem.FileExists(fic) Then My.Computer.FileSystem.DeleteFile(fic)
                My.Computer.Network.DownloadFile("http://www.zalrirex.example/hemisfer/version.php", fic)
                Using fichier As New StreamReader(fic)
                    ' Only the first line of the downloaded file is read. Any failure in
                    ' downloading, reading or parsing is swallowed, so versiond keeps the running
                    ' version.
                    versiond = EnSimple(fichier.ReadLine)
                End Using
                My.Computer.FileSystem.DeleteFile(fic)
            Catch ex As Exception
            End Try
        End If
        ChoixAide("en")

        ' Each list is copied once from the program folder. A copy already in the data folder is
        ' never overwritten, and nothing is copied when both folders are the same.
        If Not File.Exists(appdata & "Sites.csv") AndAlso File.Exists(dossierapp & "Sites.csv") Then File.Copy(dossierapp & "Sites.csv", appdata & "Sites.csv")
        If Not File.Exists(appdata & "Lenses.csv") AndAlso File.Exists(dossierapp & "Lenses.csv") Then File.Copy(dossierapp & "Lenses.csv", appdata & "Lenses.csv")

        DefX.Visible = False : DefY.Visible = False
        numopt = 0
        gam = gammadef

        Dim hk As RegistryKey = Nothing
        Try
            ' The per-user key is tried first, and the machine-wide key is used only when the
            ' per-user one is missing or cannot be opened.
            hk = Registry.CurrentUser.OpenSubKey("SOFTWARE\Zalrirex\Hemisfer")
        Catch
        End Try
        If IsNothing(hk) Then
            Try
                hk = Registry.LocalMachine.OpenSubKey("SOFTWARE\Hemisfer")
            Catch
            End Try
        End If
        If IsNothing(hk) Then
            English()
        Else
            Dim texte As String = hk.GetValue("top", "")
            ' The stored string is assigned straight to Top through implicit conversion. The
            ' clamps below then keep the window's top-left corner between zero and 100 pixels
            ' short of the primary screen's edge.
            If IsNumeric(texte) Then Me.Top = texte
            If Me.Top > Screen.PrimaryScreen.Bounds.Height - 100 Then Me.Top = Screen.PrimaryScreen.Bounds.Height - 100
            If Me.Top < 0 Then Me.Top = 0
            texte = hk.GetValue("left", "")
            If IsNumeric(texte) Then Me.Left = texte
            If Me.Left > Screen.PrimaryScreen.Bounds.Width - 100 Then Me.Left = Screen.PrimaryScreen.Bounds.Width - 100
            If Me.Left < 0 Then Me.Left = 0
            texte = hk.GetValue("width", "")
            ' The stored size can only enlarge the window, never shrink it below its designed
            ' size.
            If IsNumeric(texte) Then If CInt(texte) > Me.Width Then Me.Width = CInt(texte)
            texte = hk.GetValue("height", "")
            If IsNumeric(texte) Then If CInt(texte) > Me.Height Then Me.Height = CInt(texte)
            fichierlng = hk.GetValue("language", "")
            Dim reponse As Integer
            ' A return value of 0 from ChargeLng, or an empty language entry, falls back to
            ' English.
            If fichierlng <> "" Then reponse = ChargeLng(dossierapp & fichierlng) Else reponse = 0
            If reponse = 0 Then English()

            texte = hk.GetValue("ringnumber", "") 'Nombre d'anneaux
            If texte <> "" Then na = CInt(texte)
            ' This check must follow the ring count because the angle bound below divides by na;
            ' an out-of-range value resets to 5.
            If na < 1 Or na > 90 Then na = 5
            texte = hk.GetValue("ringangle", "") 'Ouverture angulaire
            If texte <> "" Then da = EnSimple(texte)
            If da < 1 Then da = 1
            ' The upper bound keeps na times da at or under 90: with na = 7, 900 / 7 = 128.57, Int
            ' gives 128, and the bound is 12.8, so 7 × 12.8 = 89.6.
            If da > Int(900 / na) / 10 Then da = Int(900 / na) / 10

            texte = hk.GetValue("sectornumber", "") 'Nombre de secteurs
            If texte <> "" Then nz = CInt(texte)
            If nz < 1 Or nz > 360 Then nz = 1
            texte = hk.GetValue("sectorgroups", "") 'Découpage des secteurs
            If texte <> "" Then mz = CInt(texte)
            ' mz is checked against nz, so nz must be clamped first; mz ends up between 1 and nz.
            If mz < 1 Or mz > nz Then mz = 1

            texte = hk.GetValue("weightred", "") : If IsNumeric(texte) Then prouge = CShort(texte)
            If prouge > 100 Then prouge = 100
            If prouge < -100 Then prouge = -100
            texte = hk.GetValue("weightgreen", "") : If IsNumeric(texte) Then pvert = CShort(texte)
            If pvert > 100 Then pvert = 100
            If pvert < -100 Then pvert = -100
            texte = hk.GetValue("weightblue", "") : If IsNumeric(texte) Then pbleu = CShort(texte)
            If pbleu > 100 Then pbleu = 100
            If pbleu < -100 Then pbleu = -100
            texte = hk.GetValue("ignorecolour", "") : If texte = "1" Then ignore = True
            Dim tr, tg, tb As Short
            texte = hk.GetValue("ignorered", "") : If IsNumeric(texte) Then tr = CShort(texte)
            texte = hk.GetValue("ignoregreen", "") : If IsNumeric(texte) Then tg = CShort(texte)
            texte = hk.GetValue("ignoreblue", "") : If IsNumeric(texte) Then tb = CShort(texte)
            ' The colour changes only when all three parts fall in 0 to 255. Missing entries leave
            ' the parts at 0, so a key without them yields black.
            If tr >= 0 And tr <= 255 And tg >= 0 And tg <= 255 And tb >= 0 And tb <= 255 Then cignore = Color.FromArgb(tr, tg, tb)
            texte = hk.GetValue("tolerignore", "") : If IsNumeric(texte) Then tignore = CShort(texte)
            If tignore < 0 Or tignore > 127 Then tignore = 0

            texte = hk.GetValue("lai", "") : If texte = "0" Then calcisf = False
            texte = hk.GetValue("calculations", "") : If IsNumeric(texte) Then isfmeth = CShort(texte)
            texte = hk.GetValue("corrections", "") : If IsNumeric(texte) Then methcorr = CShort(texte)
            texte = hk.GetValue("alphamin", "") : If IsNumeric(texte) Then alphamin = CByte(texte)
            texte = hk.GetValue("alphamax", "") : If IsNumeric(texte) Then alphamax = CByte(texte)
            texte = hk.GetValue("tolerance", "") : If texte <> "" Then tolerance = EnSimple(texte)
            ' Values outside 0 to 1 reset to 0.02, and so does a stored 0 read before it.
            If tolerance < 0 Or tolerance > 1 Then tolerance = 0.02
            ' Unlike the flags around it, this one turns on for any value other than "0",
            ' including a missing entry.
            texte = hk.GetValue("crownarea", "") : If texte <> "0" Then sfarbre = True

            texte = hk.GetValue("threshmode", "") : If IsNumeric(texte) Then modeseuil = CByte(texte) 'Seuillage opaque/transparent
            ' Mode values above 2 fall back to 0.
            If modeseuil > 2 Then modeseuil = 0 'Accepte les anciennes versions
            texte = hk.GetValue("threshmeth", "") : If IsNumeric(texte) Then methseuil = CByte(texte) 'Méthode de seuillage
            If methseuil > 1 Then methseuil = 0
            ' In a single-line If, both statements after Then depend on IsNumeric, so seuilpar
            ' changes only together with seuildef.
            texte = hk.GetValue("threshhold", "") : If IsNumeric(texte) Then seuildef = CByte(texte) : seuilpar = seuildef
            ' Only mode 0 copies the default into the first slot of seuil; the other modes leave
            ' that array untouched here.
            If modeseuil = 0 Then seuil(0) = seuildef
            texte = hk.GetValue("threshmin", "") : If IsNumeric(texte) Then seuilmin = CByte(texte) 'Seuil de luminance minimal
            texte = hk.GetValue("threshmax", "") : If IsNumeric(texte) Then seuilmax = CByte(texte) 'Seuil de luminance maximal

            ' Only "ansi", in any letter case, switches to the system default encoding; any other
            ' value keeps jeu as it was.
            texte = hk.GetValue("encoding") : If LCase(texte) = "ansi" Then jeu = Encoding.Default 'Jeu de caractères
            texte = hk.GetValue("results", "") : If IsNumeric(texte) Then moderes = CByte(texte) 'Traitement des résultats
            texte = hk.GetValue("saving", "") : If IsNumeric(texte) Then modeconf = CByte(texte) 'Confirmation d'enregistrement
            ' Each of these flags leaves its default only on the exact string "1" or "0"; any
            ' other value, or a missing one, changes nothing.
            texte = hk.GetValue("sectorlai", "") : If texte = "1" Then isfparsect = True
            texte = hk.GetValue("synthesis", "") : If texte = "0" Then synthese = False
            texte = hk.GetValue("declinationini", "") : If texte = "0" Then declini = False
            texte = hk.GetValue("orderfiles", "") : If texte = "0" Then ordrefi = False
            texte = hk.GetValue("light", "") : If texte = "0" Then calclum = False
            texte = hk.GetValue("onlytransm", "") : If texte = "1" Then transeul = True
            texte = hk.GetValue("solarpos", "") : If texte = "1" Then incpossol = True

            texte = hk.GetValue("time", "") : If IsNumeric(texte) Then typeheure = CShort(texte) 'Heure TU ou DST
            texte = hk.GetValue("dstart", "") : If IsNumeric(texte) Then jourdebut = CShort(texte)
            texte = hk.GetValue("dend", "") : If IsNumeric(texte) Then jourfin = CShort(texte)
            texte = hk.GetValue("stepmin", "") : If IsNumeric(texte) Then pasmin = CShort(texte)
            texte = hk.GetValue("stepday", "") : If IsNumeric(texte) Then pasjour = CShort(texte)
            texte = hk.GetValue("stepmonth", "") : If IsNumeric(texte) Then pasmois = CShort(texte)

            texte = hk.GetValue("transb", "") : If IsNumeric(texte) Then tatmbn = CShort(texte) 'Transmittance par défaut, valeur brute
            texte = hk.GetValue("transd", "") : If IsNumeric(texte) Then tatmdn = CShort(texte)
            texte = hk.GetValue("dmaxb", "") : If IsNumeric(texte) Then jmaxb = CShort(texte) 'Jour le plus haut dans le ciel, valeur brute
            texte = hk.GetValue("dmaxd", "") : If IsNumeric(texte) Then jmaxd = CShort(texte)
            texte = hk.GetValue("tamplib", "") : If IsNumeric(texte) Then tamplib = CShort(texte) 'Amplitude limitée par la latitude, valeur brute
            texte = hk.GetValue("tamplid", "") : If IsNumeric(texte) Then tamplid = CShort(texte)
            texte = hk.GetValue("corbar", "") : If texte = "0" Then corbar = False 'Correction de la barre d'ombres du DCP75

            texte = hk.GetValue("socb", "") : If EstSimple(texte) Then socb = EnSimple(texte) 'Surface de correction sur la barre d'ombres

            texte = hk.GetValue("optionleft", "") : If IsNumeric(texte) Then posopt.X = CInt(texte)
            texte = hk.GetValue("optiontop", "") : If IsNumeric(texte) Then posopt.Y = CInt(texte)
            texte = hk.GetValue("freqleft", "") : If IsNumeric(texte) Then poshisto.X = CInt(texte)
            texte = hk.GetValue("freqtop", "") : If IsNumeric(texte) Then poshisto.Y = CInt(texte)
            texte = hk.GetValue("keepzoom", "") : If texte = "1" Then garderzoom = True

            regnum = 0 : regname = hk.GetValue("regname", "")
            ' The stored number is accepted only if VerifEnreg confirms it against the stored
            ' name; otherwise regnum stays 0.
            texte = hk.GetValue("regnum", "") : If IsNumeric(texte) Then If VerifEnreg(regname, CInt(texte)) Then regnum = texte
            ' A registration that passes the check raises the upper limit of NumRayon.
            If regnum > 0 Then NumRayon.Maximum = 99999

            ' The running version and the stored newversion value are compared, and the larger
            ' becomes the baseline. A stored value therefore suppresses prompts for every release
            ' up to it.
            texte = hk.GetValue("newversion", "0") : versiona = Max(version, EnSimple(texte))
            ' The prompt appears only when the downloaded number beats that baseline.
            If versiond > versiona Then 'Si une version est disponible sur Internet
                Dim message As String = MajIn(ch(380)) & ": " & versiond & vbCrLf & MajIn(ch(381)) & vbCrLf & "(https://www.zalrirex.example/hemisfer/download.php)"
                If MsgBox(message, MsgBoxStyle.YesNo, "Hemisfer " & versiond) = MsgBoxResult.Yes Then
                    AppelUrl("Download.url", "https://www.zalrirex.example/hemisfer/download.php")
                End If
            End If
            hk.Close() 'L'arrêt de l'ordinateur pourrait se produire avant la fermeture de la clé
        End If

        Traduction()
        ' These objects are created only after the language is settled and Traduction has run.
        station = New SitePh("", "") : obj = New Objectif("linear", ch(108)) : objlin = New Objectif("linear", ch(108))
        ChoixFuseau()
        ' Activer runs last so that the enabled state of controls reflects the settings just
        ' loaded.
        Activer() : AfficheNombres(ch(301))
    End Sub

    ''' <summary>
    ''' Returns the input with only its first character in upper case, so "version" becomes
    ''' "Version". A null or empty input comes back unchanged.
    ''' </summary>
    Public Function MajIn(ByVal chaine As String) As String
        If String.IsNullOrEmpty(chaine) Then Return chaine
        Dim caracteres() As Char = chaine.ToCharArray
        caracteres(0) = Char.ToUpper(caracteres(0))
        Return New String(caracteres)
    End Function

    ''' <summary>
    ''' Builds two sums over the characters of the name: one of their codes, and one of each code
    ''' times a letter of "HEMISFER". The letter is chosen by compt Mod 8 + 1, so position 1 pairs
    ''' with the second letter and position 8 with the first. The number is valid only when it
    ''' equals the product of the two sums. An empty name gives 0 for both, so only 0 matches.
    ''' </summary>
    Public Function VerifEnreg(regname As String, regnum As Integer) As Boolean
        Dim som As Integer = 0
        Dim prod As Integer = 0
        For compt As Integer = 1 To Len(regname)
            som += Asc(Mid(regname, compt, 1))
            prod += Asc(Mid(regname, compt, 1)) * Asc(Mid("HEMISFER", compt Mod 8 + 1, 1))
        Next
        Return (regnum = som * prod)
    End Function

    ''' <summary>
    ''' Derives each control's state from nbimages, numimage, typeimg, modeseuil, calcisf, sfarbre
    ''' and calclum. It should be called again whenever these change, since it alone restores the
    ''' idle state and disables BtnArret.
    ''' </summary>
    Private Sub Activer()
        BtnOuvrir.Enabled = True : BtnParam.Enabled = True : MnuOuvrir.Enabled = True : MnuParam.Enabled = True
        ' A colour view needs a typeimg above 1, and a grey view needs a typeimg above 0; the
        ' black-and-white view only needs an image.
        BtnCouleurs.Enabled = nbimages > 0 And typeimg > 1
        BtnGris.Enabled = nbimages > 0 And typeimg > 0 : BtnNoirBlanc.Enabled = nbimages > 0
        ' The previous and first commands need numimage above 1, and the next and last commands
        ' need numimage below nbimages. With a single image, all four stay disabled.
        BtnPreced.Enabled = numimage > 1 : MnuPreced.Enabled = numimage > 1
        BtnSuivant.Enabled = numimage < nbimages : MnuSuivant.Enabled = numimage < nbimages
        MnuPremier.Enabled = numimage > 1 : MnuDernier.Enabled = numimage < nbimages
        BtnZoomMoins.Enabled = nbimages > 0 : MnuZoomMoins.Enabled = nbimages > 0
        BtnZoomPlus.Enabled = nbimages > 0 : MnuZoomPlus.Enabled = nbimages > 0
        MnuFreq.Enabled = nbimages > 0
        BtnSauveParam.Enabled = nbimages > 0 : MnuSauveParam.Enabled = nbimages > 0
        MnuSauver.Enabled = nbimages > 0 And dib IsNot Nothing : BtnAnalyse.Enabled = nbimages > 0 : MnuAnalyse.Enabled = nbimages > 0
        MnuFichIsf.Enabled = True : MnuFichLum.Enabled = True
        ' The shared toolbar button shows the crown-area icon and tooltip when sfarbre is set, and
        ' the LAI ones otherwise. It appears checked when either calculation is on.
        If sfarbre Then
            BtnIsf.Image = MnuArbre.Image : BtnIsf.ToolTipText = ch(403)
        Else
            BtnIsf.Image = MnuOptIsf.Image : BtnIsf.ToolTipText = ch(153)
        End If
        BtnIsf.Checked = (calcisf Or sfarbre) : BtnLum.Checked = calclum
        BtnCalcSeuil.Enabled = nbimages > 0 And modeseuil > 0 : MnuCalcSeuil.Enabled = nbimages > 0 And modeseuil > 0
        ' Exactly one threshold input is visible: NumSeuil in mode 0, and TxtSeuil in modes 1 and
        ' 2, which also enable BtnCalcSeuil once an image is loaded.
        NumSeuil.Enabled = True : TxtSeuil.Enabled = True : NumSeuil.Visible = (modeseuil = 0) : TxtSeuil.Visible = (modeseuil > 0)
        ImgFichIsf.Enabled = True : ImgFichLum.Enabled = True : BtnArret.Enabled = False
        ' Focus goes to BtnAnalyse once an image is shown, and to BtnOuvrir otherwise.
        Cursor = Cursors.Default : BarOutils.Focus() : If numimage > 0 Then BtnAnalyse.Select() Else BtnOuvrir.Select()
    End Sub

End Class
