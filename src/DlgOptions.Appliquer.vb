Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class DlgOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>Prépare l'échantillon de couleurs (BtnRGB) pour les aperçus gris et noir et blanc</summary>
    Private Sub ImageTest()
        ' The button image is redrawn into a fresh 24-bit bitmap, so its pixels can be read as
        ' three bytes each (blue, green, red in GDI+ order), whatever the source format.
        largeur = BtnRGB.Image.Width : hauteur = BtnRGB.Image.Height
        carre = New Rectangle(0, 0, largeur, hauteur)
        dibrgb = New Bitmap(largeur, hauteur, PixelFormat.Format24bppRgb)
        Using g As Graphics = Graphics.FromImage(dibrgb)
            g.DrawImage(BtnRGB.Image, carre)
        End Using
        Dim d As BitmapData = dibrgb.LockBits(carre, ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
        ' Stride is the padded row length in bytes, a multiple of 4. For example, a width of 10
        ' gives 30 bytes of pixels stored in 32.
        oplrvb = d.Stride
        ' triplets holds every row including its padding, so a pixel is found at row * oplrvb + 3
        ' * column.
        ReDim triplets(oplrvb * hauteur - 1)
        Marshal.Copy(d.Scan0, triplets, 0, triplets.Length)
        dibrgb.UnlockBits(d)
        ' opl is the padded row length of the one-byte-per-pixel bitmaps: width 10 rounds up to
        ' 12.
        opl = ((largeur + 3) \ 4) * 4
        dibgr = New Bitmap(largeur, hauteur, PixelFormat.Format8bppIndexed)
        dibnb = New Bitmap(largeur, hauteur, PixelFormat.Format8bppIndexed)
        ' Palette returns a copy, so the entries are edited here and only take effect when
        ' assigned back.
        Dim palette As ColorPalette = dibgr.Palette
        For i As Integer = 0 To palette.Entries.Length - 1
            ' An 8-bit palette has 256 entries, so entry i becomes the gray level i and a pixel
            ' byte reads directly as its brightness.
            palette.Entries(i) = Color.FromArgb(255, i, i, i)
        Next
        dibgr.Palette = palette
        ' The flag is set before GrisEtNB runs, which then builds the previews from triplets.
        affichergris = True
        GrisEtNB()
    End Sub

    ''' <summary>Transmet les options affichées à la fenêtre principale (inverse d'Initialiser)</summary>
    Private Sub Appliquer() Handles BtnAppliquer.Click
        ' Every control is written back into the main form's fields, mirroring how Initialiser
        ' filled them.
        With My.Forms.Hemisfer
            .prouge = NumRouge.Value : .pvert = NumVert.Value : .pbleu = NumBleu.Value
            .coulfixe = OptCoulFixe.Checked
            .ignore = OptIgnore.Checked : .ignorefixe = OptIgnFixe.Checked
            .tignore = NumToler.Value : .cignore = BtnIgnore.BackColor

            ' Each radio button's Tag holds its mode number (0 to 4, as in Initialiser). If none
            ' is checked, modeseuil keeps its previous value.
            For Each sel As RadioButton In New RadioButton() {SelSeuilMan, SelSeuilPar, SelSeuilAuto, SelSeuilAnneaux, SelSeuilSepar}
                If sel.Checked Then .modeseuil = CByte(sel.Tag)
            Next
            .methseuil = IIf(SelSeuilRC.Checked, 1, 0)
            ' NumSeuilMan serves both thresholds: it is stored as seuilpar in mode 1 and as
            ' seuildef otherwise, matching how Initialiser reads it back.
            If SelSeuilPar.Checked Then .seuilpar = NumSeuilMan.Value Else .seuildef = NumSeuilMan.Value
            ' Only the two manual modes set seuil(0) here; the automatic modes leave it unchanged.
            If .modeseuil = 0 Then .seuil(0) = .seuildef
            If .modeseuil = 1 Then .seuil(0) = .seuilpar
            .seuilmin = NumSeuilMin.Value : .seuilmax = NumSeuilMax.Value
            .nb = NumAnneaux.Value
            .gam = NumGamma.Value : .gammafixe = OptGammaFixe.Checked

            ' In a single-line If, both statements depend on the condition, so ChoixFuseau runs
            ' only after a named site has replaced the station.
            If sitechoisi.nom <> "" Then .station = sitechoisi.Clone : .ChoixFuseau()
            .declini = OptDeclIni.Checked : .ordrefi = OptOrdreFi.Checked
            If objchoisi.nom <> "" Then .obj = objchoisi.Clone

            .sfarbre = OptCouronne.Checked
            ' arbchoisi is filled from the controls and then cloned, so the main form does not
            ' share the dialog's object.
            arbchoisi.section = CboSection.SelectedIndex
            arbchoisi.formeinf = CboInf.SelectedIndex : arbchoisi.formesup = CboSup.SelectedIndex
            ' The controls show full sizes while the tree keeps half sizes, so a width of 3 is
            ' stored as 1.5.
            arbchoisi.dlar = NumLargSection.Value / 2 : arbchoisi.dlon = NumLongSection.Value / 2
            arbchoisi.orient = NumAzSection.Value
            arbchoisi.hsup = NumHSup.Value : arbchoisi.hinf = NumHInf.Value : arbchoisi.hbase = NumHBase.Value
            arbchoisi.toler = NumTol.Value
            arbchoisi.pdv = New Vecteur3d(NumNord.Value, NumEst.Value, NumHPDV.Value)
            .arb = arbchoisi.Clone

            .calcisf = OptIsf.Checked
            ' A checked box converts to -1, so negating it gives 1 times its weight. With Miller
            ' and Lang checked the mask is 1 + 4 = 5, which Initialiser decodes back.
            .isfmeth = -OptMiller.Checked - 2 * OptLAI2000.Checked - 4 * OptLang.Checked - 8 * OptGonsamo.Checked _
                       - 16 * OptNorman.Checked - 32 * OptThimonier.Checked - 64 * OptNormanVert.Checked - 128 * OptThimonierVert.Checked
            ' Same bit scheme: Walter and Chen give 2 + 8 = 10.
            .methcorr = -OptSchleppi.Checked - 2 * OptWalter.Checked - 4 * OptLangXiang.Checked - 8 * OptChen.Checked
            .tolerance = NumP.Value : .mz = NumM.Value
            .alphamin = NumAlphaMin.Value : .alphamax = NumAlphaMax.Value

            .calclum = OptLum.Checked : .transeul = OptTranSeul.Checked : .incpossol = OptPosSol.Checked
            ' DomPas was filled from minutes in the same order, so the selected index maps
            ' straight back onto a step.
            If DomPas.SelectedIndex >= 0 Then .pasmin = minutes(DomPas.SelectedIndex)
            ' DomPasAn lists the month steps first, then days from 30 down to 1. Index mois.Length
            ' gives 30 days and mois.Length + 29 gives 1 day. Only one of pasmois and pasjour is
            ' non-zero, and with nothing selected both stay unchanged.
            If DomPasAn.SelectedIndex >= 0 And DomPasAn.SelectedIndex < mois.Length Then
                .pasmois = mois(DomPasAn.SelectedIndex) : .pasjour = 0
            ElseIf DomPasAn.SelectedIndex >= mois.Length Then
                .pasmois = 0 : .pasjour = 30 - (DomPasAn.SelectedIndex - mois.Length)
            End If
            .jourdebut = NumDebut.Value : .jourfin = NumFin.Value
            ' If no time-type button is checked, typeheure keeps its previous value.
            If SelSolaire.Checked Then .typeheure = TYPES_HEURE.Solaire
            If SelSolReel.Checked Then .typeheure = TYPES_HEURE.SolReel
            If SelLegal.Checked Then .typeheure = TYPES_HEURE.Legal
            If SelHiver.Checked Then .typeheure = TYPES_HEURE.Hivernal
            .tatmbn = NumTAtmB.Value : .tatmdn = NumTAtmD.Value : .jmaxb = NumJMaxB.Value : .jmaxd = NumJMaxD.Value
            .tamplib = NumAmpliB.Value : .tamplid = NumAmpliD.Value : .corbar = OptCorBar.Checked : .socb = NumSocB.Value

            ' An empty file name means results are not saved; Initialiser turns the save box back
            ' on only for a non-empty name.
            .fichisf = IIf(OptSauveIsf.Checked, TxtFichierIsf.Text, "") : .extisf = TxtExtIsf.Text
            ' A comment equal to the text ch(280) is stored as empty.
            .commisf = IIf(TxtCommIsf.Text = .ch(280), "", TxtCommIsf.Text)
            .fichlum = IIf(OptSauveLum.Checked, TxtFichierLum.Text, "") : .extlum = TxtExtLum.Text
            .commlum = IIf(TxtCommLum.Text = .ch(280), "", TxtCommLum.Text)
            .resmult = SelMult.Checked
            ' Storing the shared Encoding.UTF8 instance lets Initialiser recognise it by
            ' reference.
            .jeu = IIf(SelUtf8.Checked, System.Text.Encoding.UTF8, System.Text.Encoding.Default)
            ' The nested IIf gives 2 for complete, 1 for detail and 0 otherwise; modeconf below
            ' follows the same pattern.
            .moderes = IIf(SelComplet.Checked, 2, IIf(SelDetail.Checked, 1, 0))
            .synthese = OptSynthese.Checked : .isfparsect = OptParSect.Checked
            .modeconf = IIf(SelSauveUtil.Checked, 2, IIf(SelSauveConf.Checked, 1, 0))

            'Les calculs dépendant des options sont à refaire
            .histocalc = 0 : .lumincalc = False : .griscalc = False : .palcalc = False
            .palnbcalc = False : .seuilcalc = False : .trajcalc = False
            ' The separators are set only after a file has been chosen in FichierResultats;
            ' otherwise the main form keeps its own.
            If sepisf <> "" Then .sepisf = sepisf
            If seplum <> "" Then .seplum = seplum
            .AfficheNombres()
        End With
    End Sub

    '*****************************************************************************************************
    '**SITE : coordonnées décimales, altitude et déclinaison du site choisi
    '*****************************************************************************************************
    Private Sub ChoixLongit() Handles NumLongit.ValueChanged
        ' The sign comes from the hemisphere button: 6.5 with west selected is stored as -6.5. The
        ' save button is enabled whenever CompSites reports that the edited list differs from the
        ' original.
        sitechoisi.longit = IIf(SelEst.Checked, 1, -1) * NumLongit.Value
        BtnSauveSite.Enabled = Not CompSites(sites, sitesorig)
        ' The guard stops the conversion from running again while EnDMS is updating the degree,
        ' minute and second controls.
        If blocage Then Return
        blocage = True
        EnDMS(NumLongit.Value, NumLongitDeg, NumLongitMin, NumLongitSec)
        blocage = False
    End Sub

    Private Sub ChoixLatit() Handles NumLatit.ValueChanged
        sitechoisi.latit = IIf(SelNord.Checked, 1, -1) * NumLatit.Value
        BtnSauveSite.Enabled = Not CompSites(sites, sitesorig)
        If blocage Then Return
        blocage = True
        EnDMS(NumLatit.Value, NumLatitDeg, NumLatitMin, NumLatitSec)
        blocage = False
    End Sub

    Private Sub EnDMS(ByVal v As Decimal, ByVal deg As NumericUpDown, ByVal min As NumericUpDown, ByVal sec As NumericUpDown)
        ' The value is converted to whole seconds first. For example, 6.5125 gives 23445 s, which
        ' splits into 6 degrees, 30 minutes and 45 seconds. Decimal rounding is banker's rounding,
        ' so exact halves go to the even second.
        Dim s As Integer = CInt(Math.Round(v * 3600))
        deg.Value = s \ 3600 : min.Value = (s Mod 3600) \ 60 : sec.Value = s Mod 60
    End Sub

    Private Sub ChoixAlti() Handles NumAlti.ValueChanged
        sitechoisi.alt = NumAlti.Value
        BtnSauveSite.Enabled = Not CompSites(sites, sitesorig)
    End Sub

    Private Sub ChoixDecli() Handles NumDecli.ValueChanged
        sitechoisi.decl = NumDecli.Value
        BtnSauveSite.Enabled = Not CompSites(sites, sitesorig)
    End Sub

    '*****************************************************************************************************
    '**OBJECTIF, COULEURS ET SEUILS
    '*****************************************************************************************************
    Private Sub RedessineGraphe() Handles CboObjectif.SelectedIndexChanged, NumAngle.ValueChanged, TxtA1.TextChanged, TxtA2.TextChanged, TxtA3.TextChanged, TxtA4.TextChanged, TxtA5.TextChanged
        ' Invalidate queues a Paint event, so any lens or coefficient change redraws the geometry
        ' graph.
        ImgGeom.Invalidate()
    End Sub

    '''<summary>Les curseurs et les champs numériques se suivent</summary>
    Private Sub SuivreCurseurOuNum(ByVal sender As Object, ByVal e As EventArgs) Handles CurRouge.ValueChanged, CurVert.ValueChanged, CurBleu.ValueChanged, CurSeuilMin.ValueChanged, CurSeuilMan.ValueChanged, CurSeuilMax.ValueChanged,
            NumRouge.ValueChanged, NumVert.ValueChanged, NumBleu.ValueChanged, NumSeuilMin.ValueChanged, NumSeuilMan.ValueChanged, NumSeuilMax.ValueChanged
        ' Events raised before the form exists are ignored.
        If Not Created Then Return
        ' The sender is late-bound. Swapping the three-letter prefix pairs the controls, so
        ' CurSeuilMax finds NumSeuilMax.
        Dim nom As String = sender.Name
        'CurRouge suit NumRouge et inversement
        For Each autre As Object In Controls.Find(If(nom.StartsWith("Cur"), "Num", "Cur") & nom.Substring(3), True)
            ' Assigning only when the values differ ends the echo from the partner control after
            ' one round.
            If autre.Value <> sender.Value Then autre.Value = sender.Value
        Next
    End Sub

    '''<summary>Pondérations prédéfinies (rouge, vert, bleu)</summary>
    Private Sub Ponderation(ByVal sender As Object, ByVal e As EventArgs) Handles BtnBlanc.Click, BtnOeil.Click, BtnRouge.Click, BtnVert.Click, BtnBleu.Click, BtnCyan.Click, BtnJaune.Click, BtnMagenta.Click
        ' Every preset sums to 100; Case Else serves the magenta button.
        Dim p() As Short
        Select Case sender.Name
            Case "BtnBlanc" : p = {33, 33, 34}
            Case "BtnOeil" : p = {30, 59, 11}
            Case "BtnRouge" : p = {100, 0, 0}
            Case "BtnVert" : p = {0, 100, 0}
            Case "BtnBleu" : p = {0, 0, 100}
            Case "BtnCyan" : p = {0, 50, 50}
            Case "BtnJaune" : p = {50, 50, 0}
            Case Else : p = {50, 0, 50}
        End Select
        ' Setting the numeric fields also moves their sliders through SuivreCurseurOuNum.
        NumRouge.Value = p(0) : NumVert.Value = p(1) : NumBleu.Value = p(2)
    End Sub

    '''<summary>Mode de seuillage (Tag) : valeur manuelle ou bornes et méthode automatiques</summary>
    Private Sub ChoixModeSeuil(ByVal sender As Object, ByVal e As EventArgs) Handles SelSeuilMan.CheckedChanged, SelSeuilPar.CheckedChanged, SelSeuilAuto.CheckedChanged, SelSeuilAnneaux.CheckedChanged, SelSeuilSepar.CheckedChanged
        ' CheckedChanged fires for the button being unchecked too, so only the newly checked one
        ' acts.
        If Not sender.Checked Then Return
        ' Tags 0 and 1 are manual modes. Tags 2 and above enable the minimum and maximum bounds
        ' and the choice of method instead of the manual value.
        Dim auto As Boolean = CInt(sender.Tag) >= 2
        NumSeuilMan.Enabled = Not auto : CurSeuilMan.Enabled = Not auto
        NumSeuilMin.Enabled = auto : CurSeuilMin.Enabled = auto : NumSeuilMax.Enabled = auto : CurSeuilMax.Enabled = auto
        SelSeuilNH.Enabled = auto : SelSeuilRC.Enabled = auto
    End Sub

    '*****************************************************************************************************
    '**COURONNE : plan et profil
    '*****************************************************************************************************
    '''<summary>Formes de la couronne affichée : partie inférieure et supérieure, origine à la jonction</summary>
    Private Function FormesCouronne() As Forme3d()
        ' The lengths are halved like dlar and dlon. The lower part gets the negative height -hinf
        ' and the upper part +hsup, with the origin at their junction.
        Dim lon As Single = NumLongSection.Value / 2, lar As Single = NumLargSection.Value / 2
        ' Math.Max turns an unselected combo box (-1) into form 0.
        Return {New Forme3d(CboSection.SelectedIndex, Math.Max(CboInf.SelectedIndex, 0), lon, lar, -NumHInf.Value),
                New Forme3d(CboSection.SelectedIndex, Math.Max(CboSup.SelectedIndex, 0), lon, lar, NumHSup.Value)}
    End Function

    Private Sub DessinPlan(ByVal sender As Object, ByVal e As PaintEventArgs) Handles ImgPlan.Paint
        Dim formes() As Forme3d = FormesCouronne()
        Dim pdv As New Vecteur3d(NumNord.Value, NumEst.Value, 0)
        ' The scale fits the larger of the lower shape's half-axes and the viewpoint's distance
        ' into 40% of the width. For example, width 200, half-axis 2.5 and distance 5 give 80 / 5
        ' = 16 pixels per unit.
        Dim ech As Single = 0.4 * ImgPlan.ClientSize.Width / Math.Max(Math.Max(formes(0).e.x, formes(0).e.y), pdv.Longueur)
        Dim c As New PointF(ImgPlan.ClientSize.Width / 2, ImgPlan.ClientSize.Height / 2)
        Dim pts As New List(Of PointF), d As Vecteur3d = formes(1).e
        ' The contour is taken as seen from high above, and its second trace is used as the
        ' outline.
        Dim bord As List(Of Vecteur3d) = formes(1).Contour(New Vecteur3d(0, 0, 1000))(1)
        'Contour ne trace que des bases elliptiques : une section rectangulaire est tracée par ses coins
        If formes(1).b = 1 Then bord = New List(Of Vecteur3d) From {New Vecteur3d(d.x, d.y, 0), New Vecteur3d(-d.x, d.y, 0), New Vecteur3d(-d.x, -d.y, 0), New Vecteur3d(d.x, -d.y, 0), New Vecteur3d(d.x, d.y, 0)}
        For Each v As Vecteur3d In bord
            ' Each point is turned by the section azimuth around the vertical; the viewpoint dot
            ' below is not turned.
            v.RotationZ(Trigo.Radians(NumAzSection.Value))
            pts.Add(New PointF(c.X + v.y * ech, c.Y - v.x * ech))   'nord en haut, est à droite
        Next
        e.Graphics.DrawLines(Pens.DarkGreen, pts.ToArray)
        e.Graphics.FillEllipse(Brushes.Red, c.X + pdv.y * ech - 3, c.Y - pdv.x * ech - 3, 6, 6)
    End Sub

    Private Sub DessinProfil(ByVal sender As Object, ByVal e As PaintEventArgs) Handles ImgProfil.Paint
        Dim formes() As Forme3d = FormesCouronne()
        ' The view direction is taken relative to the section's azimuth, because the shapes are
        ' built in section coordinates.
        Dim az As Single = Trigo.Radians(NumAzProfil.Value - NumAzSection.Value)
        Dim loin As New Vecteur3d(1000 * Math.Cos(az), 1000 * Math.Sin(az), 0)
        ' The total height stacks base, lower part and upper part.
        Dim haut As Single = NumHBase.Value + NumHInf.Value + NumHSup.Value
        ' The scale fits the taller of the total height and the full width into 90% of the picture
        ' height.
        Dim ech As Single = 0.9 * ImgProfil.ClientSize.Height / Math.Max(haut, 2 * Math.Max(formes(0).e.x, formes(0).e.y))
        Dim sol As Single = 0.95 * ImgProfil.ClientSize.Height, x0 As Single = ImgProfil.ClientSize.Width / 2
        e.Graphics.DrawLine(Pens.Brown, 0, sol, ImgProfil.ClientSize.Width, sol)
        ' The trunk runs from the ground line up to the base height.
        e.Graphics.DrawLine(Pens.Brown, x0, sol, x0, sol - NumHBase.Value * ech)
        For Each f As Forme3d In formes
            For Each trace As List(Of Vecteur3d) In f.Contour(loin)
                ' DrawLines needs at least two points, so shorter traces are skipped.
                If trace.Count < 2 Then Continue For
                Dim pts As New List(Of PointF)
                For Each v As Vecteur3d In trace
                    'vue de loin dans la direction az : abscisse perpendiculaire, ordonnée en hauteur
                    pts.Add(New PointF(x0 + (v.y * Math.Cos(az) - v.x * Math.Sin(az)) * ech, _
                                       sol - (NumHBase.Value + NumHInf.Value + v.z) * ech))
                Next
                e.Graphics.DrawLines(Pens.DarkGreen, pts.ToArray)
            Next
        Next
    End Sub

    '*****************************************************************************************************
    '**RESULTATS
    '*****************************************************************************************************
    Private sepisf, seplum As String

    Private Sub FichierResultats(ByVal sender As Object, ByVal e As EventArgs) Handles BtnFichierIsf.Click, BtnFichierLum.Click
        ' Both buttons share this handler; the sender decides which file is being edited.
        Dim isf As Boolean = (sender Is BtnFichierIsf)
        DlgSauver.FileName = IIf(isf, TxtFichierIsf.Text, TxtFichierLum.Text)
        DlgSauver.OverwritePrompt = False
        If DlgSauver.ShowDialog() <> DialogResult.OK Then Return
        'Séparateur selon le type choisi : tabulateur, virgule, point-virgule, espaces
        Dim sep As String = {vbTab, ",", ";", " "}(Math.Min(3, Math.Max(0, DlgSauver.FilterIndex - 1)))
        If isf Then
            ' Picking a file also switches saving on, and the separator is kept until Appliquer
            ' passes it on.
            TxtFichierIsf.Text = DlgSauver.FileName : OptSauveIsf.Checked = True : sepisf = sep
        Else
            TxtFichierLum.Text = DlgSauver.FileName : OptSauveLum.Checked = True : seplum = sep
        End If
    End Sub

    '''<summary>Un fichier par image (extensions) ou un fichier pour toutes (noms de fichiers)</summary>
    Private Sub ChoixMult() Handles SelMult.CheckedChanged, SelUnique.CheckedChanged
        ' SelMult and SelUnique both raise this handler, and the result depends only on SelMult.
        ' Multiple mode shows the extension fields, while single mode shows the file names and
        ' their buttons.
        TxtExtIsf.Visible = SelMult.Checked : TxtExtLum.Visible = SelMult.Checked
        EtiExtIsf.Visible = SelMult.Checked : EtiExtLum.Visible = SelMult.Checked
        TxtFichierIsf.Visible = Not SelMult.Checked : TxtFichierLum.Visible = Not SelMult.Checked
        BtnFichierIsf.Visible = Not SelMult.Checked : BtnFichierLum.Visible = Not SelMult.Checked
    End Sub

End Class
