Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class DlgOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>Prépare l'échantillon de couleurs (BtnRGB) pour les aperçus gris et noir et blanc</summary>
    Private Sub ImageTest()
        largeur = BtnRGB.Image.Width : hauteur = BtnRGB.Image.Height
        carre = New Rectangle(0, 0, largeur, hauteur)
        dibrgb = New Bitmap(largeur, hauteur, PixelFormat.Format24bppRgb)
        Using g As Graphics = Graphics.FromImage(dibrgb)
            g.DrawImage(BtnRGB.Image, carre)
        End Using
        Dim d As BitmapData = dibrgb.LockBits(carre, ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
        oplrvb = d.Stride
        ReDim triplets(oplrvb * hauteur - 1)
        Marshal.Copy(d.Scan0, triplets, 0, triplets.Length)
        dibrgb.UnlockBits(d)
        opl = ((largeur + 3) \ 4) * 4
        dibgr = New Bitmap(largeur, hauteur, PixelFormat.Format8bppIndexed)
        dibnb = New Bitmap(largeur, hauteur, PixelFormat.Format8bppIndexed)
        Dim palette As ColorPalette = dibgr.Palette
        For i As Integer = 0 To palette.Entries.Length - 1
            palette.Entries(i) = Color.FromArgb(255, i, i, i)
        Next
        dibgr.Palette = palette
        affichergris = True
        GrisEtNB()
    End Sub

    ''' <summary>Transmet les options affichées à la fenêtre principale (inverse d'Initialiser)</summary>
    Private Sub Appliquer()
        With My.Forms.Hemisfer
            .prouge = NumRouge.Value : .pvert = NumVert.Value : .pbleu = NumBleu.Value
            .coulfixe = OptCoulFixe.Checked
            .ignore = OptIgnore.Checked : .ignorefixe = OptIgnFixe.Checked
            .tignore = NumToler.Value : .cignore = BtnIgnore.BackColor

            For Each sel As RadioButton In New RadioButton() {SelSeuilMan, SelSeuilPar, SelSeuilAuto, SelSeuilAnneaux, SelSeuilSepar}
                If sel.Checked Then .modeseuil = CByte(sel.Tag)
            Next
            .methseuil = IIf(SelSeuilRC.Checked, 1, 0)
            If SelSeuilPar.Checked Then .seuilpar = NumSeuilMan.Value Else .seuildef = NumSeuilMan.Value
            If .modeseuil = 0 Then .seuil(0) = .seuildef
            If .modeseuil = 1 Then .seuil(0) = .seuilpar
            .seuilmin = NumSeuilMin.Value : .seuilmax = NumSeuilMax.Value
            .nb = NumAnneaux.Value
            .gam = NumGamma.Value : .gammafixe = OptGammaFixe.Checked

            If sitechoisi.nom <> "" Then .station = sitechoisi.Clone : .ChoixFuseau()
            .declini = OptDeclIni.Checked : .ordrefi = OptOrdreFi.Checked
            If objchoisi.nom <> "" Then .obj = objchoisi.Clone

            .sfarbre = OptCouronne.Checked
            arbchoisi.section = CboSection.SelectedIndex
            arbchoisi.formeinf = CboInf.SelectedIndex : arbchoisi.formesup = CboSup.SelectedIndex
            arbchoisi.dlar = NumLargSection.Value / 2 : arbchoisi.dlon = NumLongSection.Value / 2
            arbchoisi.orient = NumAzSection.Value
            arbchoisi.hsup = NumHSup.Value : arbchoisi.hinf = NumHInf.Value : arbchoisi.hbase = NumHBase.Value
            arbchoisi.toler = NumTol.Value
            arbchoisi.pdv = New Vecteur3d(NumNord.Value, NumEst.Value, NumHPDV.Value)
            .arb = arbchoisi.Clone

            .calcisf = OptIsf.Checked
            .isfmeth = -OptMiller.Checked - 2 * OptLAI2000.Checked - 4 * OptLang.Checked - 8 * OptGonsamo.Checked _
                       - 16 * OptNorman.Checked - 32 * OptThimonier.Checked - 64 * OptNormanVert.Checked - 128 * OptThimonierVert.Checked
            .methcorr = -OptSchleppi.Checked - 2 * OptWalter.Checked - 4 * OptLangXiang.Checked - 8 * OptChen.Checked
            .tolerance = NumP.Value : .mz = NumM.Value
            .alphamin = NumAlphaMin.Value : .alphamax = NumAlphaMax.Value

            .calclum = OptLum.Checked : .transeul = OptTranSeul.Checked : .incpossol = OptPosSol.Checked
            If DomPas.SelectedIndex >= 0 Then .pasmin = minutes(DomPas.SelectedIndex)
            If DomPasAn.SelectedIndex >= 0 And DomPasAn.SelectedIndex < mois.Length Then
                .pasmois = mois(DomPasAn.SelectedIndex) : .pasjour = 0
            ElseIf DomPasAn.SelectedIndex >= mois.Length Then
                .pasmois = 0 : .pasjour = 30 - (DomPasAn.SelectedIndex - mois.Length)
            End If
            .jourdebut = NumDebut.Value : .jourfin = NumFin.Value
            If SelSolaire.Checked Then .typeheure = TYPES_HEURE.Solaire
            If SelSolReel.Checked Then .typeheure = TYPES_HEURE.SolReel
            If SelLegal.Checked Then .typeheure = TYPES_HEURE.Legal
            If SelHiver.Checked Then .typeheure = TYPES_HEURE.Hivernal
            .tatmbn = NumTAtmB.Value : .tatmdn = NumTAtmD.Value : .jmaxb = NumJMaxB.Value : .jmaxd = NumJMaxD.Value
            .tamplib = NumAmpliB.Value : .tamplid = NumAmpliD.Value : .corbar = OptCorBar.Checked : .socb = NumSocB.Value

            .fichisf = IIf(OptSauveIsf.Checked, TxtFichierIsf.Text, "") : .extisf = TxtExtIsf.Text
            .commisf = IIf(TxtCommIsf.Text = .ch(280), "", TxtCommIsf.Text)
            .fichlum = IIf(OptSauveLum.Checked, TxtFichierLum.Text, "") : .extlum = TxtExtLum.Text
            .commlum = IIf(TxtCommLum.Text = .ch(280), "", TxtCommLum.Text)
            .resmult = SelMult.Checked
            .jeu = IIf(SelUtf8.Checked, System.Text.Encoding.UTF8, System.Text.Encoding.Default)
            .moderes = IIf(SelComplet.Checked, 2, IIf(SelDetail.Checked, 1, 0))
            .synthese = OptSynthese.Checked : .isfparsect = OptParSect.Checked
            .modeconf = IIf(SelSauveUtil.Checked, 2, IIf(SelSauveConf.Checked, 1, 0))

            'Les calculs dépendant des options sont à refaire
            .histocalc = 0 : .lumincalc = False : .griscalc = False : .palcalc = False
            .palnbcalc = False : .seuilcalc = False : .trajcalc = False
            .AfficheNombres()
        End With
    End Sub

End Class
