' Fills the options dialog from the settings held in Hemisfer and loads the lens and site lists
' from delimited text files. Initialiser copies each setting into its control tab by tab and calls
' ChargeSites and ChargeObj with an automatic file search. It then selects the saved tab and calls
' Traduction and ImageTest. The two load buttons store the chosen path in Hemisfer and reload from
' that file alone. Both loaders share the fichiers array and rebuild two parallel lists that stay
' aligned index by index, then refill their combo box, selecting the entry named like the current
' lens or site.
Imports System.IO

Partial Class DlgOptions
    Inherits System.Windows.Forms.Form

    Private Sub Initialiser()
        Me.AcceptButton = Me.BtnFauxOK
        Me.CancelButton = Me.BtnAnnuler

        ' Help comes from the same namespace as the main window's help provider, so the Help
        ' button opens the same file.
        HlpOptions.HelpNamespace = Hemisfer.HlpAide.HelpNamespace

        ' Renseigne l'onglet des préférences
        ' ----------------------------------
        HlpOptions.SetHelpNavigator(Me.BtnAide, HelpNavigator.Topic)
        NumRouge.Value = Hemisfer.prouge
        NumVert.Value = Hemisfer.pvert
        NumBleu.Value = Hemisfer.pbleu
        OptCoulFixe.Checked = Hemisfer.coulfixe
        ' Pixel depth drives availability: the ignore group needs bpp above 1, and the tolerance
        ' field is enabled only at exactly 24.
        GrpIgnore.Enabled = (Hemisfer.bpp > 1)
        NumToler.Enabled = (Hemisfer.bpp = 24)
        OptIgnore.Checked = Hemisfer.ignore
        OptIgnFixe.Checked = Hemisfer.ignorefixe
        NumToler.Value = Hemisfer.tignore
        BtnIgnore.BackColor = Hemisfer.cignore
        ' The manual threshold field shows seuilpar when modeseuil is 1 and seuildef otherwise;
        ' IIf evaluates both arguments before choosing.
        NumSeuilMan.Value = IIf(Hemisfer.modeseuil = 1, Hemisfer.seuilpar, Hemisfer.seuildef)
        NumSeuilMin.Value = Hemisfer.seuilmin
        NumSeuilMax.Value = Hemisfer.seuilmax
        ' Only modes 0 to 4 check a radio button; any other value leaves the buttons as they are.
        Select Case Hemisfer.modeseuil
            Case 0
                SelSeuilMan.Checked = True
            Case 1
                SelSeuilPar.Checked = True
            Case 2
                SelSeuilAuto.Checked = True
            Case 3
                SelSeuilAnneaux.Checked = True
            Case 4
                SelSeuilSepar.Checked = True
        End Select
        Select Case Hemisfer.methseuil
            Case 0
                SelSeuilNH.Checked = True
            Case 1
                SelSeuilRC.Checked = True
        End Select
        ' Value is set before Maximum, so a stored count above the new maximum is lowered to it by
        ' the control rather than rejected. The maximum is the chosen lens angle, or 90 without
        ' one, divided by Hemisfer.da and truncated: 90 over 4 gives 22.
        NumAnneaux.Value = Hemisfer.nb
        If objchoisi IsNot Nothing Then
            NumAnneaux.Maximum = Int(objchoisi.angle / Hemisfer.da)
        Else
            NumAnneaux.Maximum = Int(90 / Hemisfer.da)
        End If
        OptGammaFixe.Checked = Hemisfer.gammafixe
        NumGamma.Value = Hemisfer.gam
        BtnNB2.Visible = Hemisfer.nbimages > 0

        CboFuseau.Items.Clear()
        ' The combo box holds the TimeZoneInfo objects themselves and displays their text form;
        ' nothing is selected here.
        For Each z As TimeZoneInfo In TimeZoneInfo.GetSystemTimeZones
            CboFuseau.Items.Add(z)
        Next

        OptDeclIni.Checked = Hemisfer.declini

        ' Charge le fichier de sites
        ChargeSites(False)

        ' Renseigne l'onglet des transects
        ' --------------------------------
        OptOrdreFi.Checked = Hemisfer.ordrefi

        CboSection.Items.Clear()
        CboSection.Items.AddRange(formessect)

        OptCouronne.Checked = Hemisfer.sfarbre
        If Not IsNothing(Hemisfer.arb) Then arbchoisi = Hemisfer.arb.Clone
        ' The section list must be filled before this index is set, which is why AddRange comes
        ' first.
        CboSection.SelectedIndex = arbchoisi.section
        ' Math.Min clamps a stored shape number past the end of the list to the last entry: with 3
        ' entries, a value of 5 selects index 2.
        CboInf.SelectedIndex = Math.Min(arbchoisi.formeinf, CboInf.Items.Count - 1)
        CboSup.SelectedIndex = Math.Min(arbchoisi.formesup, CboSup.Items.Count - 1)
        ' Stored half sizes are shown doubled: a dlar of 2.5 displays 5.
        NumLargSection.Value = arbchoisi.dlar * 2
        NumLongSection.Value = arbchoisi.dlon * 2
        NumAzSection.Value = arbchoisi.orient
        NumHSup.Value = arbchoisi.hsup
        NumHInf.Value = arbchoisi.hinf
        NumHBase.Value = arbchoisi.hbase
        NumTol.Value = arbchoisi.toler
        ' The viewpoint maps z to height, x to north and y to east.
        NumHPDV.Value = arbchoisi.pdv.z
        NumNord.Value = arbchoisi.pdv.x
        NumEst.Value = arbchoisi.pdv.y

        ' Renseigne l'onglet du calcul de l'indice de surface foliaire
        ' ------------------------------------------------------------
        OptIsf.Checked = Hemisfer.calcisf
        ' isfmeth is a bit mask, and a nonzero And result converts to True: isfmeth = 5 (1 + 4)
        ' checks Miller and Lang only.
        OptMiller.Checked = (1 And Hemisfer.isfmeth)
        OptLAI2000.Checked = (2 And Hemisfer.isfmeth)
        OptLang.Checked = (4 And Hemisfer.isfmeth)
        OptGonsamo.Checked = (8 And Hemisfer.isfmeth)
        OptNorman.Checked = (16 And Hemisfer.isfmeth)
        OptThimonier.Checked = (32 And Hemisfer.isfmeth)
        OptNormanVert.Checked = (64 And Hemisfer.isfmeth)
        OptThimonierVert.Checked = (128 And Hemisfer.isfmeth)
        ' methcorr uses the same bit scheme for the four correction options.
        OptSchleppi.Checked = (1 And Hemisfer.methcorr)
        OptWalter.Checked = (2 And Hemisfer.methcorr)
        OptLangXiang.Checked = (4 And Hemisfer.methcorr)
        OptChen.Checked = (8 And Hemisfer.methcorr)
        NumP.Value = Hemisfer.tolerance
        NumM.Value = Hemisfer.mz
        NumAlphaMin.Value = Hemisfer.alphamin
        NumAlphaMax.Value = Hemisfer.alphamax

        ' Renseigne l'onglet du calcul du transfert radiatif
        ' --------------------------------------------------
        OptLum.Checked = Hemisfer.calclum
        OptTranSeul.Checked = Hemisfer.transeul
        OptPosSol.Checked = Hemisfer.incpossol

        ' Pas de calcul
        DomPas.SelectedIndex = -1 : DomPas.Items.Clear()
        DomPasAn.SelectedIndex = -1 : DomPasAn.Items.Clear()
        ' Each step under 60 is shown in minutes, and longer ones in hours through floating
        ' division: 90 gives 1.5 h and 120 gives 2 h. The entry equal to pasmin becomes selected.
        For Each p As Short In minutes
            If p < 60 Then
                DomPas.Items.Add(p & " min")
            Else
                DomPas.Items.Add(p / 60 & " h")
            End If
            If p = Hemisfer.pasmin Then DomPas.SelectedIndex = DomPas.Items.Count - 1
        Next
        ' The annual list holds months first, then 30 down to 2 days, then 1 day. If both pasmois
        ' and pasjour match an entry, the later day entry wins the selection.
        For Each p As Short In mois
            If p > 1 Then
                DomPasAn.Items.Add(p & " months")
            Else
                DomPasAn.Items.Add(p & " month")
            End If
            If p = Hemisfer.pasmois Then DomPasAn.SelectedIndex = DomPasAn.Items.Count - 1
        Next
        For p As Short = 30 To 2 Step -1
            DomPasAn.Items.Add(p & " days")
            If p = Hemisfer.pasjour Then DomPasAn.SelectedIndex = DomPasAn.Items.Count - 1
        Next
        DomPasAn.Items.Add("1 day")
        If Hemisfer.pasjour = 1 Then DomPasAn.SelectedIndex = DomPasAn.Items.Count - 1
        NumDebut.Value = Hemisfer.jourdebut
        NumFin.Value = Hemisfer.jourfin

        ' Type de date
        Select Case Hemisfer.typeheure
            Case TYPES_HEURE.Solaire
                SelSolaire.Checked = True
            Case TYPES_HEURE.SolReel
                SelSolReel.Checked = True
            Case TYPES_HEURE.Legal
                SelLegal.Checked = True
            Case TYPES_HEURE.Hivernal
                SelHiver.Checked = True
        End Select

        ' option de proximité
        NumTAtmB.Value = Hemisfer.tatmbn
        NumTAtmD.Value = Hemisfer.tatmdn
        NumJMaxB.Value = Hemisfer.jmaxb
        NumJMaxD.Value = Hemisfer.jmaxd
        NumAmpliB.Value = Hemisfer.tamplib
        NumAmpliD.Value = Hemisfer.tamplid
        OptCorBar.Checked = Hemisfer.corbar
        NumSocB.Value = Hemisfer.socb

        ' Charge le fichier d'objectifs
        ChargeObj(False)

        TxtFichierIsf.Text = Hemisfer.fichisf
        TxtExtIsf.Text = Hemisfer.extisf
        OptSauveIsf.Checked = (Hemisfer.fichisf <> "")
        TxtCommIsf.Text = Hemisfer.commisf
        TxtFichierLum.Text = Hemisfer.fichlum
        TxtExtLum.Text = Hemisfer.extlum
        OptSauveLum.Checked = (Hemisfer.fichlum <> "")
        TxtCommLum.Text = Hemisfer.commlum
        SelMult.Checked = Hemisfer.resmult : SelUnique.Checked = Not Hemisfer.resmult
        ' Is compares references, so UTF-8 is checked only when jeu is the very instance returned
        ' by Encoding.UTF8.
        SelUtf8.Checked = (Hemisfer.jeu Is System.Text.Encoding.UTF8) : SelAnsi.Checked = Not SelUtf8.Checked
        SelGlobal.Checked = (Hemisfer.moderes = 0)
        SelDetail.Checked = (Hemisfer.moderes = 1)
        SelComplet.Checked = (Hemisfer.moderes = 2)
        OptSynthese.Checked = Hemisfer.synthese
        OptParSect.Checked = Hemisfer.isfparsect
        SelSauveModif.Checked = (Hemisfer.modeconf = 0)
        SelSauveConf.Checked = (Hemisfer.modeconf = 1)
        SelSauveUtil.Checked = (Hemisfer.modeconf = 2)
        ' numopt counts tabs from 1 and SelectedIndex from 0; Select then gives the tab focus so
        ' its Enter handler runs.
        TabOptions.SelectedIndex = Hemisfer.numopt - 1
        TabOptions.SelectedTab.Select()
        Traduction()
        ImageTest()

    End Sub

    ''' <summary>
    ''' Tabs that show the references link share one handler. The help keyword comes from aides at
    ''' the current tab index, so aides must follow the tab order.
    ''' </summary>
    Private Sub TabAvecRef() Handles TabSeuil.Enter, TabISF.Enter, TabLumiere.Enter
        LieRefs.Visible = True
        HlpOptions.SetHelpKeyword(Me.BtnAide, aides(TabOptions.SelectedIndex))
    End Sub

    ''' <summary>
    ''' The other tabs hide the references link but set the help keyword the same way.
    ''' </summary>
    Private Sub TabSansRef() Handles TabSite.Enter, TabObjectif.Enter, TabCouleurs.Enter, TabCouronne.Enter, TabResultats.Enter
        LieRefs.Visible = False
        HlpOptions.SetHelpKeyword(Me.BtnAide, aides(TabOptions.SelectedIndex))
    End Sub

    ''' <summary>
    ''' A file picked here becomes the only candidate: ChargeObj(True) reads just this path.
    ''' </summary>
    Private Sub FichierObj() Handles BtnChargeObj.Click

        ' Sélectionne ce fichier comme fichier par défaut
        DlgOuvrir.Filter = Hemisfer.ch(331) & " (" & Hemisfer.ch(332) & ")|" & Hemisfer.ch(332)
        DlgOuvrir.FileName = "Lenses.csv"
        If DlgOuvrir.ShowDialog = Windows.Forms.DialogResult.OK Then
            Hemisfer.fichobj = DlgOuvrir.FileName
            ChargeObj(True)
            CboObjectif.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Charge les objectifs dans une liste fournie par Hemisfer
    ''' </summary>
    ''' <param name="defini">Indique si le fichier est donné (sinon, il est déduit)</param>
    Private Sub ChargeObj(ByVal defini As Boolean)
        ' Candidates are tried in two passes over fichiers. Pass 0 accepts only a file containing
        ' the current lens, or the given file when defini is set. Pass 1 also accepts the first
        ' file with at least one valid row. Each attempt restarts both lists with the default lens
        ' objlin.
        Dim champs() As String
        Dim trouve As Boolean = False, reconnu As Boolean = False
        Dim separ As String
        Dim parser As FileIO.TextFieldParser
        Dim essai As Short

        If defini Then
            fichiers = New String() {Hemisfer.fichobj}
        Else
            If Directory.Exists(Hemisfer.dossierpar) Then
                ' Lens search order is current file, appdata, then dossierpar; the site search
                ' tries dossierpar before appdata.
                fichiers = New String() {Hemisfer.fichobj, Hemisfer.appdata & "Lenses.csv", Hemisfer.dossierpar & "Lenses.csv"}
            Else
                fichiers = New String() {Hemisfer.fichobj, Hemisfer.appdata & "Lenses.csv"}
            End If
        End If

        For essai = 0 To 1
            ' Essaie tous les fichiers candidats
            For Each f In fichiers
                reconnu = False
                If Not IsNothing(f) Then

                    ' Lecture d'un fichier standard
                    Try
                        separ = TestSepar(f)

                        objectifs.Clear() ' Supprime les éventuels objectifs antérieurs
                        objorig.Clear()
                        objectifs.Add(Hemisfer.objlin.Clone) ' Ajoute l'objectif par défaut
                        objorig.Add(Hemisfer.objlin.Clone)
                        ' trouve starts true when the current lens is the default one, so any
                        ' readable file is then accepted in the first pass.
                        trouve = Hemisfer.obj.Equals(Hemisfer.objlin)
                        parser = My.Computer.FileSystem.OpenTextFieldParser(f)
                        parser.TextFieldType = FileIO.FieldType.Delimited
                        parser.SetDelimiters(separ)

                        While Not parser.EndOfData
                            champs = parser.ReadFields
                            ' Rows need at least five fields (a one-coefficient lens), with fields 2 to 4 passing
                            ' EstSimple; other rows are ignored.
                            If champs.Length >= 5 AndAlso (EstSimple(champs(2)) And EstSimple(champs(3)) And EstSimple(champs(4))) Then
                                ' Appliquer l'objectif cherché s'il n'a pas été défini sur la ligne de commande
                                If champs(0) = Hemisfer.obj.nom And Not defini Then
                                    ' When searching automatically, the current lens object is
                                    ' kept in place of the file row; a file picked explicitly
                                    ' replaces it with the row's values.
                                    objectifs.Add(Hemisfer.obj.Clone)
                                    objorig.Add(Hemisfer.obj.Clone)
                                Else
                                    objectifs.Add(New Objectif(champs))
                                    objorig.Add(New Objectif(champs))
                                End If
                                If champs(0) = Hemisfer.obj.nom Then
                                    trouve = True
                                    Hemisfer.fichobj = f
                                End If
                                reconnu = True
                            End If
                        End While
                        parser.Close()
                    Catch
                        ' A row that throws leaves the file open: it is released before the next candidate.
                        If Not IsNothing(parser) Then parser.Close()
                    End Try
                    ' And binds tighter than Or, so this reads trouve Or defini Or (reconnu And
                    ' essai = 1). When defini is set, the single file is accepted at once in each
                    ' pass; if it lacks the current lens, it is read again in pass 1.
                    If trouve Or defini Or reconnu And essai = 1 Then
                        Hemisfer.fichobj = f
                        Exit For
                    End If
                End If
            Next
            ' Finding the current lens ends both passes, so its file is kept.
            If trouve Then
                Exit For
            ElseIf essai = 1 And (reconnu Or objectifs.Count = 0) Then
                ' The current lens is appended when the accepted file lacks it (or when no file
                ' could be read), so it can still be selected.
                objectifs.Add(Hemisfer.obj.Clone)
                objorig.Add(Hemisfer.obj.Clone)
            End If
        Next

        ' One extra entry follows the lenses, so its index equals objectifs.Count. Among lenses
        ' with the same name, the last is the one selected.
        CboObjectif.Items.Clear()
        For Each x As Objectif In objectifs
            CboObjectif.Items.Add(x.nom)
            If x.nom = Hemisfer.obj.nom Then CboObjectif.SelectedIndex = CboObjectif.Items.Count - 1
        Next
        CboObjectif.Items.Add(Hemisfer.ch(109) & "...")
    End Sub

    ''' <summary>
    ''' A file picked here becomes the only candidate for ChargeSites.
    ''' </summary>
    Private Sub FichierSites() Handles BtnChargeSites.Click

        ' Sélectionne ce fichier comme fichier par défaut
        DlgOuvrir.Filter = Hemisfer.ch(331) & " (" & Hemisfer.ch(332) & ")|" & Hemisfer.ch(332)
        DlgOuvrir.FileName = "Sites.csv"
        If DlgOuvrir.ShowDialog = Windows.Forms.DialogResult.OK Then
            Hemisfer.fichsites = DlgOuvrir.FileName
            ChargeSites(True)
            CboSite.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Charge les sites dans une liste fournie par Hemisfer
    ''' </summary>
    ''' <param name="defini">Indique si le fichier est donné (sinon, il est déduit)</param>
    Private Sub ChargeSites(ByVal defini As Boolean)
        ' Works like ChargeObj with two passes over the candidates, but no default entry is added
        ' first. Rows need four fields, with fields 2 and 3 passing EstSimple.
        Dim champs() As String
        Dim separ As String
        Dim trouve As Boolean = False, reconnu As Boolean
        Dim parser As FileIO.TextFieldParser
        Dim essai As Short

        If defini Then
            fichiers = New String() {Hemisfer.fichsites}
        Else
            If Directory.Exists(Hemisfer.dossierpar) Then
                fichiers = New String() {Hemisfer.fichsites, Hemisfer.dossierpar & "Sites.csv", Hemisfer.appdata & "Sites.csv"}
            Else
                fichiers = New String() {Hemisfer.fichsites, Hemisfer.appdata & "Sites.csv"}
            End If
        End If

        For essai = 0 To 1
            ' Essaie tous les fichiers candidats
            For Each f In fichiers
                reconnu = False
                If Not IsNothing(f) Then

                    ' Lecture d'un fichier standard
                    Try

                        ' The lists are emptied before the parser opens, so a candidate that fails
                        ' to open leaves them empty.
                        sites.Clear()
                        sitesorig.Clear()
                        parser = My.Computer.FileSystem.OpenTextFieldParser(f)
                        parser.TextFieldType = FileIO.FieldType.Delimited
                        separ = TestSepar(f)
                        parser.SetDelimiters(separ)

                        While Not parser.EndOfData
                            champs = parser.ReadFields
                            If champs.Length >= 4 AndAlso (EstSimple(champs(2)) And EstSimple(champs(3))) Then
                                ' Appliquer le site cherché s'il n'a pas été défini sur la ligne de commande
                                If Hemisfer.station.CoordDef And champs(0) = Hemisfer.station.nom And Not defini Then
                                    sites.Add(Hemisfer.station.Clone)
                                    sitesorig.Add(Hemisfer.station.Clone)
                                Else
                                    sites.Add(New SitePh(champs))
                                    sitesorig.Add(New SitePh(champs))
                                End If
                                ' trouve is never reset between candidates, so once a file has
                                ' matched, every later check accepts.
                                If champs(0) = Hemisfer.station.nom Then
                                    trouve = True
                                    Hemisfer.fichsites = f
                                End If
                                reconnu = True
                            End If
                        End While
                        parser.Close()
                    Catch
                        ' A row that throws leaves the file open: it is released before the next candidate.
                        If Not IsNothing(parser) Then parser.Close()
                    End Try
                    ' Same precedence as in ChargeObj: trouve Or defini Or (reconnu And essai =
                    ' 1).
                    If trouve Or defini Or reconnu And essai = 1 Then
                        Hemisfer.fichsites = f
                        Exit For
                    End If
                End If
            Next
            If trouve Then
                Exit For
            ElseIf reconnu And essai = 1 Then
                If Hemisfer.station.nom <> "" Then
                    sites.Add(Hemisfer.station.Clone)
                    sitesorig.Add(Hemisfer.station.Clone)
                End If
            End If
        Next

        ' One extra entry follows the sites, and the last site whose name matches is selected.
        CboSite.Items.Clear()
        For Each x As SitePh In sites
            CboSite.Items.Add(x.nom)
            If x.nom = Hemisfer.station.nom Then CboSite.SelectedIndex = CboSite.Items.Count - 1
        Next
        CboSite.Items.Add(Hemisfer.ch(133) & "...")
        ' A refilled list with nothing selected raises no event: the choice and its fields start blank.
        If CboSite.SelectedIndex < 0 Then ChoixSite()
        ' A blank choice disables deletion. Saving starts disabled because the list was just
        ' reloaded from file.
        BtnEffaceSite.Enabled = (CboSite.Text <> "")
        BtnSauveSite.Enabled = False

    End Sub

End Class
