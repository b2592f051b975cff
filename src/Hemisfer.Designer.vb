Partial Class Hemisfer
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Hemisfer))
        Me.MnuPrincipal = New System.Windows.Forms.MenuStrip()
        Me.MnuFichier = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuParam = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuOuvrir = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSauveParam = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSauver = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuCalcSeuil = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAnalyse = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFichIsf = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFichLum = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuQuitter = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAffichage = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAfficheCouleurs = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAfficheGris = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAfficheNB = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCercles = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTraject = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuPremier = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuPreced = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSuivant = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuDernier = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuZoomMoins = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuZoomPlus = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuGardeZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuFreq = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSite = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuObjectif = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCouleurs = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSeuil = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuOptIsf = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuArbre = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuOptLum = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuResultats = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep6 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuLangue = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuEnreg = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAide = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAideAide = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuPageWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFaq = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAPropos = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarOutils = New System.Windows.Forms.ToolStrip()
        Me.BtnParam = New System.Windows.Forms.ToolStripButton()
        Me.BtnOuvrir = New System.Windows.Forms.ToolStripButton()
        Me.BtnSauveParam = New System.Windows.Forms.ToolStripButton()
        Me.BtnAnalyse = New System.Windows.Forms.ToolStripButton()
        Me.BtnArret = New System.Windows.Forms.ToolStripButton()
        Me.BtnAide = New System.Windows.Forms.ToolStripButton()
        Me.BtnPreced = New System.Windows.Forms.ToolStripButton()
        Me.BtnSuivant = New System.Windows.Forms.ToolStripButton()
        Me.BtnCouleurs = New System.Windows.Forms.ToolStripButton()
        Me.BtnGris = New System.Windows.Forms.ToolStripButton()
        Me.BtnNoirBlanc = New System.Windows.Forms.ToolStripButton()
        Me.BtnCalcSeuil = New System.Windows.Forms.ToolStripButton()
        Me.BtnZoomMoins = New System.Windows.Forms.ToolStripButton()
        Me.BtnZoomPlus = New System.Windows.Forms.ToolStripButton()
        Me.BtnCercles = New System.Windows.Forms.ToolStripButton()
        Me.BtnTraject = New System.Windows.Forms.ToolStripButton()
        Me.BtnIsf = New System.Windows.Forms.ToolStripButton()
        Me.BtnLum = New System.Windows.Forms.ToolStripButton()
        Me.DlgOuvrir = New System.Windows.Forms.OpenFileDialog()
        Me.DefX = New System.Windows.Forms.HScrollBar()
        Me.DefY = New System.Windows.Forms.VScrollBar()
        Me.Cadre = New System.Windows.Forms.PictureBox()
        Me.DlgSauver = New System.Windows.Forms.SaveFileDialog()
        Me.TxtZoom = New System.Windows.Forms.TextBox()
        Me.TxtNumero = New System.Windows.Forms.TextBox()
        Me.ProEtat = New System.Windows.Forms.ProgressBar()
        Me.TipPrincipal = New System.Windows.Forms.ToolTip(Me.components)
        Me.NumExpos = New System.Windows.Forms.NumericUpDown()
        Me.ImgPhoto = New System.Windows.Forms.PictureBox()
        Me.ImgZoom = New System.Windows.Forms.PictureBox()
        Me.ImgCalend = New System.Windows.Forms.PictureBox()
        Me.ImgTaille = New System.Windows.Forms.PictureBox()
        Me.ImgSite = New System.Windows.Forms.PictureBox()
        Me.ImgObjectif = New System.Windows.Forms.PictureBox()
        Me.ImgFichIsf = New System.Windows.Forms.PictureBox()
        Me.ImgSeuil = New System.Windows.Forms.PictureBox()
        Me.ImgCouleurs = New System.Windows.Forms.PictureBox()
        Me.ImgFichLum = New System.Windows.Forms.PictureBox()
        Me.NumNord = New System.Windows.Forms.NumericUpDown()
        Me.NumDecli = New System.Windows.Forms.NumericUpDown()
        Me.NumPente = New System.Windows.Forms.NumericUpDown()
        Me.NumAnneaux = New System.Windows.Forms.NumericUpDown()
        Me.NumLargAn = New System.Windows.Forms.NumericUpDown()
        Me.NumSecteurs = New System.Windows.Forms.NumericUpDown()
        Me.NumSeuil = New System.Windows.Forms.NumericUpDown()
        Me.TxtSeuil = New System.Windows.Forms.TextBox()
        Me.DlgLng = New System.Windows.Forms.OpenFileDialog()
        Me.HlpAide = New System.Windows.Forms.HelpProvider()
        Me.DatDate = New System.Windows.Forms.DateTimePicker()
        Me.DatHeure = New System.Windows.Forms.DateTimePicker()
        Me.EtiX = New System.Windows.Forms.Label()
        Me.NumX = New System.Windows.Forms.NumericUpDown()
        Me.NumY = New System.Windows.Forms.NumericUpDown()
        Me.EtiY = New System.Windows.Forms.Label()
        Me.EtiNord = New System.Windows.Forms.Label()
        Me.NumRayon = New System.Windows.Forms.NumericUpDown()
        Me.EtiRayon = New System.Windows.Forms.Label()
        Me.EtiDecli = New System.Windows.Forms.Label()
        Me.EtiPente = New System.Windows.Forms.Label()
        Me.EtiExpos = New System.Windows.Forms.Label()
        Me.EtiAnneaux = New System.Windows.Forms.Label()
        Me.EtiLargAn = New System.Windows.Forms.Label()
        Me.EtiSecteurs = New System.Windows.Forms.Label()
        Me.TxtTaille = New System.Windows.Forms.TextBox()
        Me.TxtSite = New System.Windows.Forms.TextBox()
        Me.TxtObjectif = New System.Windows.Forms.TextBox()
        Me.TxtFichIsf = New System.Windows.Forms.TextBox()
        Me.TxtCouleurs = New System.Windows.Forms.TextBox()
        Me.TxtFichLum = New System.Windows.Forms.TextBox()
        Me.TxtEtat = New System.Windows.Forms.TextBox()
        Me.MnuPrincipal.SuspendLayout()
        Me.BarOutils.SuspendLayout()
        CType(Me.Cadre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumExpos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgCalend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgTaille, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgObjectif, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgFichIsf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgSeuil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgCouleurs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgFichLum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumNord, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumDecli, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumPente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumAnneaux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumLargAn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumSecteurs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumSeuil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumRayon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MnuPrincipal
        '
        Me.MnuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuFichier, Me.MnuAffichage, Me.MnuOptions, Me.MnuAide})
        Me.MnuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.MnuPrincipal.Name = "MnuPrincipal"
        Me.MnuPrincipal.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MnuPrincipal.Size = New System.Drawing.Size(632, 24)
        Me.MnuPrincipal.TabIndex = 0
        Me.MnuPrincipal.Text = "Menu"
        '
        'MnuFichier
        '
        Me.MnuFichier.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuParam, Me.MnuOuvrir, Me.MnuSauveParam, Me.MnuSauver, Me.Sep1, Me.MnuCalcSeuil, Me.MnuAnalyse, Me.MnuFichIsf, Me.MnuFichLum, Me.Sep2, Me.MnuQuitter})
        Me.MnuFichier.Name = "MnuFichier"
        Me.MnuFichier.Size = New System.Drawing.Size(37, 20)
        Me.MnuFichier.Text = "File"
        '
        'MnuParam
        '
        Me.MnuParam.Image = CType(resources.GetObject("MnuParam.Image"), System.Drawing.Image)
        Me.MnuParam.Name = "MnuParam"
        Me.MnuParam.Size = New System.Drawing.Size(206, 22)
        Me.MnuParam.Text = "Load parameters"
        '
        'MnuOuvrir
        '
        Me.MnuOuvrir.Image = CType(resources.GetObject("MnuOuvrir.Image"), System.Drawing.Image)
        Me.MnuOuvrir.Name = "MnuOuvrir"
        Me.MnuOuvrir.Size = New System.Drawing.Size(206, 22)
        Me.MnuOuvrir.Text = "Load picture(s)"
        '
        'MnuSauveParam
        '
        Me.MnuSauveParam.Image = CType(resources.GetObject("MnuSauveParam.Image"), System.Drawing.Image)
        Me.MnuSauveParam.Name = "MnuSauveParam"
        Me.MnuSauveParam.Size = New System.Drawing.Size(206, 22)
        Me.MnuSauveParam.Text = "Save parameters"
        '
        'MnuSauver
        '
        Me.MnuSauver.Enabled = False
        Me.MnuSauver.Image = CType(resources.GetObject("MnuSauver.Image"), System.Drawing.Image)
        Me.MnuSauver.Name = "MnuSauver"
        Me.MnuSauver.Size = New System.Drawing.Size(206, 22)
        Me.MnuSauver.Text = "Save picture"
        '
        'Sep1
        '
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(203, 6)
        '
        'MnuCalcSeuil
        '
        Me.MnuCalcSeuil.Image = CType(resources.GetObject("MnuCalcSeuil.Image"), System.Drawing.Image)
        Me.MnuCalcSeuil.Name = "MnuCalcSeuil"
        Me.MnuCalcSeuil.Size = New System.Drawing.Size(206, 22)
        Me.MnuCalcSeuil.Text = "Calculate threshold"
        '
        'MnuAnalyse
        '
        Me.MnuAnalyse.Image = CType(resources.GetObject("MnuAnalyse.Image"), System.Drawing.Image)
        Me.MnuAnalyse.Name = "MnuAnalyse"
        Me.MnuAnalyse.Size = New System.Drawing.Size(206, 22)
        Me.MnuAnalyse.Text = "Analyse picture(s)"
        '
        'MnuFichIsf
        '
        Me.MnuFichIsf.Image = CType(resources.GetObject("MnuFichIsf.Image"), System.Drawing.Image)
        Me.MnuFichIsf.Name = "MnuFichIsf"
        Me.MnuFichIsf.Size = New System.Drawing.Size(206, 22)
        Me.MnuFichIsf.Text = "View results: LAI"
        '
        'MnuFichLum
        '
        Me.MnuFichLum.Image = CType(resources.GetObject("MnuFichLum.Image"), System.Drawing.Image)
        Me.MnuFichLum.Name = "MnuFichLum"
        Me.MnuFichLum.Size = New System.Drawing.Size(206, 22)
        Me.MnuFichLum.Text = "View results: light regime"
        '
        'Sep2
        '
        Me.Sep2.Name = "Sep2"
        Me.Sep2.Size = New System.Drawing.Size(203, 6)
        '
        'MnuQuitter
        '
        Me.MnuQuitter.Image = CType(resources.GetObject("MnuQuitter.Image"), System.Drawing.Image)
        Me.MnuQuitter.Name = "MnuQuitter"
        Me.MnuQuitter.Size = New System.Drawing.Size(206, 22)
        Me.MnuQuitter.Text = "Exit"
        '
        'MnuAffichage
        '
        Me.MnuAffichage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuAfficheCouleurs, Me.MnuAfficheGris, Me.MnuAfficheNB, Me.MnuCercles, Me.MnuTraject, Me.Sep3, Me.MnuPremier, Me.MnuPreced, Me.MnuSuivant, Me.MnuDernier, Me.Sep4, Me.MnuZoomMoins, Me.MnuZoomPlus, Me.MnuGardeZoom, Me.Sep5, Me.MnuFreq, Me.ToolStripSeparator1})
        Me.MnuAffichage.Name = "MnuAffichage"
        Me.MnuAffichage.Size = New System.Drawing.Size(44, 20)
        Me.MnuAffichage.Text = "View"
        '
        'MnuAfficheCouleurs
        '
        Me.MnuAfficheCouleurs.CheckOnClick = True
        Me.MnuAfficheCouleurs.Image = CType(resources.GetObject("MnuAfficheCouleurs.Image"), System.Drawing.Image)
        Me.MnuAfficheCouleurs.Name = "MnuAfficheCouleurs"
        Me.MnuAfficheCouleurs.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.MnuAfficheCouleurs.Size = New System.Drawing.Size(213, 22)
        Me.MnuAfficheCouleurs.Text = "Colors"
        '
        'MnuAfficheGris
        '
        Me.MnuAfficheGris.CheckOnClick = True
        Me.MnuAfficheGris.Image = CType(resources.GetObject("MnuAfficheGris.Image"), System.Drawing.Image)
        Me.MnuAfficheGris.Name = "MnuAfficheGris"
        Me.MnuAfficheGris.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.MnuAfficheGris.Size = New System.Drawing.Size(213, 22)
        Me.MnuAfficheGris.Text = "Grey tones"
        '
        'MnuAfficheNB
        '
        Me.MnuAfficheNB.CheckOnClick = True
        Me.MnuAfficheNB.Image = CType(resources.GetObject("MnuAfficheNB.Image"), System.Drawing.Image)
        Me.MnuAfficheNB.Name = "MnuAfficheNB"
        Me.MnuAfficheNB.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.MnuAfficheNB.Size = New System.Drawing.Size(213, 22)
        Me.MnuAfficheNB.Text = "Black and white"
        '
        'MnuCercles
        '
        Me.MnuCercles.Checked = True
        Me.MnuCercles.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MnuCercles.Image = CType(resources.GetObject("MnuCercles.Image"), System.Drawing.Image)
        Me.MnuCercles.Name = "MnuCercles"
        Me.MnuCercles.Size = New System.Drawing.Size(213, 22)
        Me.MnuCercles.Text = "Rings and sectors"
        '
        'MnuTraject
        '
        Me.MnuTraject.Image = CType(resources.GetObject("MnuTraject.Image"), System.Drawing.Image)
        Me.MnuTraject.Name = "MnuTraject"
        Me.MnuTraject.Size = New System.Drawing.Size(213, 22)
        Me.MnuTraject.Text = "Sun tracks"
        '
        'Sep3
        '
        Me.Sep3.Name = "Sep3"
        Me.Sep3.Size = New System.Drawing.Size(210, 6)
        '
        'MnuPremier
        '
        Me.MnuPremier.Image = CType(resources.GetObject("MnuPremier.Image"), System.Drawing.Image)
        Me.MnuPremier.Name = "MnuPremier"
        Me.MnuPremier.ShortcutKeyDisplayString = ""
        Me.MnuPremier.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Left), System.Windows.Forms.Keys)
        Me.MnuPremier.Size = New System.Drawing.Size(213, 22)
        Me.MnuPremier.Text = "First picture"
        '
        'MnuPreced
        '
        Me.MnuPreced.Image = CType(resources.GetObject("MnuPreced.Image"), System.Drawing.Image)
        Me.MnuPreced.Name = "MnuPreced"
        Me.MnuPreced.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Left), System.Windows.Forms.Keys)
        Me.MnuPreced.Size = New System.Drawing.Size(213, 22)
        Me.MnuPreced.Text = "Previous picture"
        '
        'MnuSuivant
        '
        Me.MnuSuivant.Image = CType(resources.GetObject("MnuSuivant.Image"), System.Drawing.Image)
        Me.MnuSuivant.Name = "MnuSuivant"
        Me.MnuSuivant.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Right), System.Windows.Forms.Keys)
        Me.MnuSuivant.Size = New System.Drawing.Size(213, 22)
        Me.MnuSuivant.Text = "Next picture"
        '
        'MnuDernier
        '
        Me.MnuDernier.Image = CType(resources.GetObject("MnuDernier.Image"), System.Drawing.Image)
        Me.MnuDernier.Name = "MnuDernier"
        Me.MnuDernier.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Right), System.Windows.Forms.Keys)
        Me.MnuDernier.Size = New System.Drawing.Size(213, 22)
        Me.MnuDernier.Text = "Last picture"
        '
        'Sep4
        '
        Me.Sep4.Name = "Sep4"
        Me.Sep4.Size = New System.Drawing.Size(210, 6)
        '
        'MnuZoomMoins
        '
        Me.MnuZoomMoins.Image = CType(resources.GetObject("MnuZoomMoins.Image"), System.Drawing.Image)
        Me.MnuZoomMoins.Name = "MnuZoomMoins"
        Me.MnuZoomMoins.ShortcutKeyDisplayString = ""
        Me.MnuZoomMoins.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.MnuZoomMoins.Size = New System.Drawing.Size(213, 22)
        Me.MnuZoomMoins.Text = "Zoom -"
        '
        'MnuZoomPlus
        '
        Me.MnuZoomPlus.Image = CType(resources.GetObject("MnuZoomPlus.Image"), System.Drawing.Image)
        Me.MnuZoomPlus.Name = "MnuZoomPlus"
        Me.MnuZoomPlus.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.MnuZoomPlus.Size = New System.Drawing.Size(213, 22)
        Me.MnuZoomPlus.Text = "Zoom +"
        '
        'MnuGardeZoom
        '
        Me.MnuGardeZoom.CheckOnClick = True
        Me.MnuGardeZoom.Image = CType(resources.GetObject("MnuGardeZoom.Image"), System.Drawing.Image)
        Me.MnuGardeZoom.Name = "MnuGardeZoom"
        Me.MnuGardeZoom.Size = New System.Drawing.Size(213, 22)
        Me.MnuGardeZoom.Text = "Keep zoom and position"
        '
        'Sep5
        '
        Me.Sep5.Name = "Sep5"
        Me.Sep5.Size = New System.Drawing.Size(210, 6)
        '
        'MnuFreq
        '
        Me.MnuFreq.Image = CType(resources.GetObject("MnuFreq.Image"), System.Drawing.Image)
        Me.MnuFreq.Name = "MnuFreq"
        Me.MnuFreq.Size = New System.Drawing.Size(213, 22)
        Me.MnuFreq.Text = "Colour frequencies"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(210, 6)
        '
        'MnuOptions
        '
        Me.MnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuSite, Me.MnuObjectif, Me.MnuCouleurs, Me.MnuSeuil, Me.MnuOptIsf, Me.MnuArbre, Me.MnuOptLum, Me.MnuResultats, Me.Sep6, Me.MnuLangue, Me.MnuEnreg})
        Me.MnuOptions.Name = "MnuOptions"
        Me.MnuOptions.Size = New System.Drawing.Size(61, 20)
        Me.MnuOptions.Text = "Options"
        '
        'MnuSite
        '
        Me.MnuSite.Image = CType(resources.GetObject("MnuSite.Image"), System.Drawing.Image)
        Me.MnuSite.Name = "MnuSite"
        Me.MnuSite.Size = New System.Drawing.Size(191, 22)
        Me.MnuSite.Text = "Site"
        '
        'MnuObjectif
        '
        Me.MnuObjectif.Image = CType(resources.GetObject("MnuObjectif.Image"), System.Drawing.Image)
        Me.MnuObjectif.Name = "MnuObjectif"
        Me.MnuObjectif.Size = New System.Drawing.Size(191, 22)
        Me.MnuObjectif.Text = "Lens geometry"
        '
        'MnuCouleurs
        '
        Me.MnuCouleurs.Image = CType(resources.GetObject("MnuCouleurs.Image"), System.Drawing.Image)
        Me.MnuCouleurs.Name = "MnuCouleurs"
        Me.MnuCouleurs.Size = New System.Drawing.Size(191, 22)
        Me.MnuCouleurs.Text = "Colours to analyse"
        '
        'MnuSeuil
        '
        Me.MnuSeuil.Image = CType(resources.GetObject("MnuSeuil.Image"), System.Drawing.Image)
        Me.MnuSeuil.Name = "MnuSeuil"
        Me.MnuSeuil.Size = New System.Drawing.Size(191, 22)
        Me.MnuSeuil.Text = "Threshold black/white"
        '
        'MnuOptIsf
        '
        Me.MnuOptIsf.Image = CType(resources.GetObject("MnuOptIsf.Image"), System.Drawing.Image)
        Me.MnuOptIsf.Name = "MnuOptIsf"
        Me.MnuOptIsf.Size = New System.Drawing.Size(191, 22)
        Me.MnuOptIsf.Text = "Leaf area index"
        '
        'MnuArbre
        '
        Me.MnuArbre.Image = CType(resources.GetObject("MnuArbre.Image"), System.Drawing.Image)
        Me.MnuArbre.Name = "MnuArbre"
        Me.MnuArbre.Size = New System.Drawing.Size(191, 22)
        Me.MnuArbre.Text = "Tree crown"
        '
        'MnuOptLum
        '
        Me.MnuOptLum.Image = CType(resources.GetObject("MnuOptLum.Image"), System.Drawing.Image)
        Me.MnuOptLum.Name = "MnuOptLum"
        Me.MnuOptLum.Size = New System.Drawing.Size(191, 22)
        Me.MnuOptLum.Text = "Light regime"
        '
        'MnuResultats
        '
        Me.MnuResultats.Image = CType(resources.GetObject("MnuResultats.Image"), System.Drawing.Image)
        Me.MnuResultats.Name = "MnuResultats"
        Me.MnuResultats.Size = New System.Drawing.Size(191, 22)
        Me.MnuResultats.Text = "Results"
        '
        'Sep6
        '
        Me.Sep6.Name = "Sep6"
        Me.Sep6.Size = New System.Drawing.Size(188, 6)
        '
        'MnuLangue
        '
        Me.MnuLangue.Image = CType(resources.GetObject("MnuLangue.Image"), System.Drawing.Image)
        Me.MnuLangue.Name = "MnuLangue"
        Me.MnuLangue.Size = New System.Drawing.Size(191, 22)
        Me.MnuLangue.Text = "Language"
        '
        'MnuEnreg
        '
        Me.MnuEnreg.Image = CType(resources.GetObject("MnuEnreg.Image"), System.Drawing.Image)
        Me.MnuEnreg.Name = "MnuEnreg"
        Me.MnuEnreg.Size = New System.Drawing.Size(191, 22)
        Me.MnuEnreg.Text = "Software registration"
        '
        'MnuAide
        '
        Me.MnuAide.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuAideAide, Me.MnuPageWeb, Me.MnuFaq, Me.MnuAPropos})
        Me.MnuAide.Name = "MnuAide"
        Me.MnuAide.Size = New System.Drawing.Size(44, 20)
        Me.MnuAide.Text = "Help"
        '
        'MnuAideAide
        '
        Me.MnuAideAide.Image = CType(resources.GetObject("MnuAideAide.Image"), System.Drawing.Image)
        Me.MnuAideAide.Name = "MnuAideAide"
        Me.MnuAideAide.Size = New System.Drawing.Size(173, 22)
        Me.MnuAideAide.Text = "Help"
        '
        'MnuPageWeb
        '
        Me.MnuPageWeb.Image = CType(resources.GetObject("MnuPageWeb.Image"), System.Drawing.Image)
        Me.MnuPageWeb.Name = "MnuPageWeb"
        Me.MnuPageWeb.Size = New System.Drawing.Size(173, 22)
        Me.MnuPageWeb.Text = "Hemisfer's website"
        '
        'MnuFaq
        '
        Me.MnuFaq.Image = CType(resources.GetObject("MnuFaq.Image"), System.Drawing.Image)
        Me.MnuFaq.Name = "MnuFaq"
        Me.MnuFaq.Size = New System.Drawing.Size(173, 22)
        Me.MnuFaq.Text = "FAQ (web site)"
        '
        'MnuAPropos
        '
        Me.MnuAPropos.Image = CType(resources.GetObject("MnuAPropos.Image"), System.Drawing.Image)
        Me.MnuAPropos.Name = "MnuAPropos"
        Me.MnuAPropos.Size = New System.Drawing.Size(173, 22)
        Me.MnuAPropos.Text = "About Hemisfer"
        '
        'BarOutils
        '
        Me.BarOutils.Dock = System.Windows.Forms.DockStyle.Left
        Me.BarOutils.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarOutils.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnParam, Me.BtnOuvrir, Me.BtnSauveParam, Me.BtnAnalyse, Me.BtnArret, Me.BtnAide, Me.BtnPreced, Me.BtnSuivant, Me.BtnCouleurs, Me.BtnGris, Me.BtnNoirBlanc, Me.BtnCalcSeuil, Me.BtnZoomMoins, Me.BtnZoomPlus, Me.BtnCercles, Me.BtnTraject, Me.BtnIsf, Me.BtnLum})
        Me.BarOutils.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.BarOutils.Location = New System.Drawing.Point(0, 24)
        Me.BarOutils.MaximumSize = New System.Drawing.Size(160, 73)
        Me.BarOutils.Name = "BarOutils"
        Me.BarOutils.Padding = New System.Windows.Forms.Padding(2)
        Me.BarOutils.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.BarOutils.Size = New System.Drawing.Size(160, 73)
        Me.BarOutils.TabIndex = 0
        Me.BarOutils.TabStop = True
        Me.BarOutils.Text = "Tools"
        '
        'BtnParam
        '
        Me.BtnParam.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnParam.Image = CType(resources.GetObject("BtnParam.Image"), System.Drawing.Image)
        Me.BtnParam.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnParam.Name = "BtnParam"
        Me.BtnParam.Size = New System.Drawing.Size(23, 20)
        Me.BtnParam.Text = "Load parameters"
        '
        'BtnOuvrir
        '
        Me.BtnOuvrir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnOuvrir.Image = CType(resources.GetObject("BtnOuvrir.Image"), System.Drawing.Image)
        Me.BtnOuvrir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnOuvrir.Name = "BtnOuvrir"
        Me.BtnOuvrir.Size = New System.Drawing.Size(23, 20)
        Me.BtnOuvrir.Text = "Load picture(s)"
        '
        'BtnSauveParam
        '
        Me.BtnSauveParam.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnSauveParam.Image = CType(resources.GetObject("BtnSauveParam.Image"), System.Drawing.Image)
        Me.BtnSauveParam.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSauveParam.Name = "BtnSauveParam"
        Me.BtnSauveParam.Size = New System.Drawing.Size(23, 20)
        Me.BtnSauveParam.Text = "Save parameters"
        '
        'BtnAnalyse
        '
        Me.BtnAnalyse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnAnalyse.Image = CType(resources.GetObject("BtnAnalyse.Image"), System.Drawing.Image)
        Me.BtnAnalyse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAnalyse.Name = "BtnAnalyse"
        Me.BtnAnalyse.Size = New System.Drawing.Size(23, 20)
        Me.BtnAnalyse.Text = "Analyse picture(s)"
        '
        'BtnArret
        '
        Me.BtnArret.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnArret.Image = CType(resources.GetObject("BtnArret.Image"), System.Drawing.Image)
        Me.BtnArret.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnArret.Name = "BtnArret"
        Me.BtnArret.Size = New System.Drawing.Size(23, 20)
        Me.BtnArret.Text = "Stop analysis"
        '
        'BtnAide
        '
        Me.BtnAide.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnAide.Image = CType(resources.GetObject("BtnAide.Image"), System.Drawing.Image)
        Me.BtnAide.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAide.Name = "BtnAide"
        Me.BtnAide.Size = New System.Drawing.Size(23, 20)
        Me.BtnAide.Text = "Help"
        '
        'BtnPreced
        '
        Me.BtnPreced.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnPreced.Image = CType(resources.GetObject("BtnPreced.Image"), System.Drawing.Image)
        Me.BtnPreced.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnPreced.Name = "BtnPreced"
        Me.BtnPreced.Size = New System.Drawing.Size(23, 20)
        Me.BtnPreced.Text = "Previous file"
        '
        'BtnSuivant
        '
        Me.BtnSuivant.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnSuivant.Image = CType(resources.GetObject("BtnSuivant.Image"), System.Drawing.Image)
        Me.BtnSuivant.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSuivant.Name = "BtnSuivant"
        Me.BtnSuivant.Size = New System.Drawing.Size(23, 20)
        Me.BtnSuivant.Text = "Next file"
        '
        'BtnCouleurs
        '
        Me.BtnCouleurs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnCouleurs.Image = CType(resources.GetObject("BtnCouleurs.Image"), System.Drawing.Image)
        Me.BtnCouleurs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCouleurs.Name = "BtnCouleurs"
        Me.BtnCouleurs.Size = New System.Drawing.Size(23, 20)
        Me.BtnCouleurs.Text = "Colours"
        '
        'BtnGris
        '
        Me.BtnGris.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnGris.Image = CType(resources.GetObject("BtnGris.Image"), System.Drawing.Image)
        Me.BtnGris.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnGris.Name = "BtnGris"
        Me.BtnGris.Size = New System.Drawing.Size(23, 20)
        Me.BtnGris.Text = "Grey tones"
        '
        'BtnNoirBlanc
        '
        Me.BtnNoirBlanc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnNoirBlanc.Image = CType(resources.GetObject("BtnNoirBlanc.Image"), System.Drawing.Image)
        Me.BtnNoirBlanc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnNoirBlanc.Name = "BtnNoirBlanc"
        Me.BtnNoirBlanc.Size = New System.Drawing.Size(23, 20)
        Me.BtnNoirBlanc.Text = "Black and white"
        '
        'BtnCalcSeuil
        '
        Me.BtnCalcSeuil.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnCalcSeuil.Image = CType(resources.GetObject("BtnCalcSeuil.Image"), System.Drawing.Image)
        Me.BtnCalcSeuil.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCalcSeuil.Name = "BtnCalcSeuil"
        Me.BtnCalcSeuil.Size = New System.Drawing.Size(23, 20)
        Me.BtnCalcSeuil.Text = "Calculate threshold"
        '
        'BtnZoomMoins
        '
        Me.BtnZoomMoins.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnZoomMoins.Image = CType(resources.GetObject("BtnZoomMoins.Image"), System.Drawing.Image)
        Me.BtnZoomMoins.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnZoomMoins.Name = "BtnZoomMoins"
        Me.BtnZoomMoins.Size = New System.Drawing.Size(23, 20)
        Me.BtnZoomMoins.Text = "Zoom -"
        '
        'BtnZoomPlus
        '
        Me.BtnZoomPlus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnZoomPlus.Image = CType(resources.GetObject("BtnZoomPlus.Image"), System.Drawing.Image)
        Me.BtnZoomPlus.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnZoomPlus.Name = "BtnZoomPlus"
        Me.BtnZoomPlus.Size = New System.Drawing.Size(23, 20)
        Me.BtnZoomPlus.Text = "Zoom +"
        '
        'BtnCercles
        '
        Me.BtnCercles.Checked = True
        Me.BtnCercles.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BtnCercles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnCercles.Image = CType(resources.GetObject("BtnCercles.Image"), System.Drawing.Image)
        Me.BtnCercles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCercles.Name = "BtnCercles"
        Me.BtnCercles.Size = New System.Drawing.Size(23, 20)
        Me.BtnCercles.Text = "View rings and sectors"
        '
        'BtnTraject
        '
        Me.BtnTraject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnTraject.Image = CType(resources.GetObject("BtnTraject.Image"), System.Drawing.Image)
        Me.BtnTraject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnTraject.Name = "BtnTraject"
        Me.BtnTraject.Size = New System.Drawing.Size(23, 20)
        Me.BtnTraject.Text = "View sun tracks"
        '
        'BtnIsf
        '
        Me.BtnIsf.AutoToolTip = False
        Me.BtnIsf.Checked = True
        Me.BtnIsf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BtnIsf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnIsf.DoubleClickEnabled = True
        Me.BtnIsf.Image = CType(resources.GetObject("BtnIsf.Image"), System.Drawing.Image)
        Me.BtnIsf.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnIsf.Name = "BtnIsf"
        Me.BtnIsf.Size = New System.Drawing.Size(23, 20)
        Me.BtnIsf.Text = "Calculate leaf area index"
        Me.BtnIsf.ToolTipText = "Calculate leaf area index"
        '
        'BtnLum
        '
        Me.BtnLum.Checked = True
        Me.BtnLum.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BtnLum.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnLum.DoubleClickEnabled = True
        Me.BtnLum.Image = CType(resources.GetObject("BtnLum.Image"), System.Drawing.Image)
        Me.BtnLum.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnLum.Name = "BtnLum"
        Me.BtnLum.Size = New System.Drawing.Size(23, 20)
        Me.BtnLum.Text = "Calculate light regime"
        '
        'DlgOuvrir
        '
        Me.DlgOuvrir.Multiselect = True
        Me.DlgOuvrir.RestoreDirectory = True
        '
        'DefX
        '
        Me.DefX.Location = New System.Drawing.Point(166, 493)
        Me.DefX.Name = "DefX"
        Me.DefX.Size = New System.Drawing.Size(464, 15)
        Me.DefX.TabIndex = 26
        '
        'DefY
        '
        Me.DefY.Location = New System.Drawing.Point(615, 25)
        Me.DefY.Name = "DefY"
        Me.DefY.Size = New System.Drawing.Size(15, 468)
        Me.DefY.TabIndex = 27
        '
        'Cadre
        '
        Me.Cadre.BackColor = System.Drawing.Color.Transparent
        Me.Cadre.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Cadre.Image = CType(resources.GetObject("Cadre.Image"), System.Drawing.Image)
        Me.Cadre.Location = New System.Drawing.Point(166, 25)
        Me.Cadre.Name = "Cadre"
        Me.Cadre.Size = New System.Drawing.Size(464, 464)
        Me.Cadre.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Cadre.TabIndex = 4
        Me.Cadre.TabStop = False
        '
        'TxtZoom
        '
        Me.TxtZoom.Location = New System.Drawing.Point(125, 101)
        Me.TxtZoom.Multiline = True
        Me.TxtZoom.Name = "TxtZoom"
        Me.TxtZoom.ReadOnly = True
        Me.TxtZoom.Size = New System.Drawing.Size(35, 17)
        Me.TxtZoom.TabIndex = 3
        Me.TxtZoom.TabStop = False
        Me.TxtZoom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtNumero
        '
        Me.TxtNumero.Location = New System.Drawing.Point(23, 101)
        Me.TxtNumero.Multiline = True
        Me.TxtNumero.Name = "TxtNumero"
        Me.TxtNumero.ReadOnly = True
        Me.TxtNumero.Size = New System.Drawing.Size(75, 18)
        Me.TxtNumero.TabIndex = 2
        Me.TxtNumero.TabStop = False
        Me.TxtNumero.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ProEtat
        '
        Me.ProEtat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ProEtat.Location = New System.Drawing.Point(5, 508)
        Me.ProEtat.Name = "ProEtat"
        Me.ProEtat.Size = New System.Drawing.Size(155, 18)
        Me.ProEtat.TabIndex = 25
        '
        'NumExpos
        '
        Me.NumExpos.DecimalPlaces = 1
        Me.NumExpos.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumExpos.Location = New System.Drawing.Point(95, 417)
        Me.NumExpos.Maximum = New Decimal(New Integer() {361, 0, 0, 0})
        Me.NumExpos.Name = "NumExpos"
        Me.NumExpos.Size = New System.Drawing.Size(66, 20)
        Me.NumExpos.TabIndex = 20
        Me.NumExpos.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TipPrincipal.SetToolTip(Me.NumExpos, "0°=N, 90°=E, 180°=S, 270°=W")
        '
        'ImgPhoto
        '
        Me.ImgPhoto.Image = CType(resources.GetObject("ImgPhoto.Image"), System.Drawing.Image)
        Me.ImgPhoto.Location = New System.Drawing.Point(4, 102)
        Me.ImgPhoto.Name = "ImgPhoto"
        Me.ImgPhoto.Size = New System.Drawing.Size(16, 16)
        Me.ImgPhoto.TabIndex = 74
        Me.ImgPhoto.TabStop = False
        Me.TipPrincipal.SetToolTip(Me.ImgPhoto, "Picture")
        '
        'ImgZoom
        '
        Me.ImgZoom.Image = CType(resources.GetObject("ImgZoom.Image"), System.Drawing.Image)
        Me.ImgZoom.Location = New System.Drawing.Point(106, 102)
        Me.ImgZoom.Name = "ImgZoom"
        Me.ImgZoom.Size = New System.Drawing.Size(16, 16)
        Me.ImgZoom.TabIndex = 76
        Me.ImgZoom.TabStop = False
        Me.TipPrincipal.SetToolTip(Me.ImgZoom, "Zoom")
        '
        'ImgCalend
        '
        Me.ImgCalend.Image = CType(resources.GetObject("ImgCalend.Image"), System.Drawing.Image)
        Me.ImgCalend.Location = New System.Drawing.Point(4, 143)
        Me.ImgCalend.Name = "ImgCalend"
        Me.ImgCalend.Size = New System.Drawing.Size(16, 16)
        Me.ImgCalend.TabIndex = 77
        Me.ImgCalend.TabStop = False
        Me.TipPrincipal.SetToolTip(Me.ImgCalend, "Date and time")
        '
        'ImgTaille
        '
        Me.ImgTaille.Image = CType(resources.GetObject("ImgTaille.Image"), System.Drawing.Image)
        Me.ImgTaille.Location = New System.Drawing.Point(4, 122)
        Me.ImgTaille.Name = "ImgTaille"
        Me.ImgTaille.Size = New System.Drawing.Size(16, 16)
        Me.ImgTaille.TabIndex = 78
        Me.ImgTaille.TabStop = False
        Me.TipPrincipal.SetToolTip(Me.ImgTaille, "Size")
        '
        'ImgSite
        '
        Me.ImgSite.Image = CType(resources.GetObject("ImgSite.Image"), System.Drawing.Image)
        Me.ImgSite.Location = New System.Drawing.Point(4, 164)
        Me.ImgSite.Name = "ImgSite"
        Me.ImgSite.Size = New System.Drawing.Size(16, 16)
        Me.ImgSite.TabIndex = 81
        Me.ImgSite.TabStop = False
        Me.TipPrincipal.SetToolTip(Me.ImgSite, "Site")
        '
        'ImgObjectif
        '
        Me.ImgObjectif.Image = CType(resources.GetObject("ImgObjectif.Image"), System.Drawing.Image)
        Me.ImgObjectif.Location = New System.Drawing.Point(4, 226)
        Me.ImgObjectif.Name = "ImgObjectif"
        Me.ImgObjectif.Size = New System.Drawing.Size(16, 16)
        Me.ImgObjectif.TabIndex = 83
        Me.ImgObjectif.TabStop = False
        Me.TipPrincipal.SetToolTip(Me.ImgObjectif, "Lens")
        '
        'ImgFichIsf
        '
        Me.ImgFichIsf.Image = CType(resources.GetObject("ImgFichIsf.Image"), System.Drawing.Image)
        Me.ImgFichIsf.Location = New System.Drawing.Point(4, 246)
        Me.ImgFichIsf.Name = "ImgFichIsf"
        Me.ImgFichIsf.Size = New System.Drawing.Size(16, 16)
        Me.ImgFichIsf.TabIndex = 85
        Me.ImgFichIsf.TabStop = False
        Me.TipPrincipal.SetToolTip(Me.ImgFichIsf, "Results file: LAI")
        '
        'ImgSeuil
        '
        Me.ImgSeuil.Image = CType(resources.GetObject("ImgSeuil.Image"), System.Drawing.Image)
        Me.ImgSeuil.Location = New System.Drawing.Point(4, 184)
        Me.ImgSeuil.Name = "ImgSeuil"
        Me.ImgSeuil.Size = New System.Drawing.Size(16, 16)
        Me.ImgSeuil.TabIndex = 80
        Me.ImgSeuil.TabStop = False
        Me.TipPrincipal.SetToolTip(Me.ImgSeuil, "Threshold")
        '
        'ImgCouleurs
        '
        Me.ImgCouleurs.Image = CType(resources.GetObject("ImgCouleurs.Image"), System.Drawing.Image)
        Me.ImgCouleurs.Location = New System.Drawing.Point(4, 206)
        Me.ImgCouleurs.Name = "ImgCouleurs"
        Me.ImgCouleurs.Size = New System.Drawing.Size(16, 16)
        Me.ImgCouleurs.TabIndex = 87
        Me.ImgCouleurs.TabStop = False
        Me.TipPrincipal.SetToolTip(Me.ImgCouleurs, "Colours to analyse")
        '
        'ImgFichLum
        '
        Me.ImgFichLum.Image = CType(resources.GetObject("ImgFichLum.Image"), System.Drawing.Image)
        Me.ImgFichLum.Location = New System.Drawing.Point(4, 266)
        Me.ImgFichLum.Name = "ImgFichLum"
        Me.ImgFichLum.Size = New System.Drawing.Size(16, 16)
        Me.ImgFichLum.TabIndex = 89
        Me.ImgFichLum.TabStop = False
        Me.TipPrincipal.SetToolTip(Me.ImgFichLum, "Results file: light regime")
        '
        'NumNord
        '
        Me.NumNord.DecimalPlaces = 1
        Me.NumNord.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumNord.Location = New System.Drawing.Point(95, 353)
        Me.NumNord.Maximum = New Decimal(New Integer() {361, 0, 0, 0})
        Me.NumNord.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.NumNord.Name = "NumNord"
        Me.NumNord.Size = New System.Drawing.Size(66, 20)
        Me.NumNord.TabIndex = 17
        Me.NumNord.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumDecli
        '
        Me.NumDecli.DecimalPlaces = 1
        Me.NumDecli.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumDecli.Location = New System.Drawing.Point(95, 374)
        Me.NumDecli.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.NumDecli.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.NumDecli.Name = "NumDecli"
        Me.NumDecli.Size = New System.Drawing.Size(66, 20)
        Me.NumDecli.TabIndex = 18
        Me.NumDecli.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumPente
        '
        Me.NumPente.DecimalPlaces = 1
        Me.NumPente.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumPente.Location = New System.Drawing.Point(95, 395)
        Me.NumPente.Maximum = New Decimal(New Integer() {361, 0, 0, 0})
        Me.NumPente.Name = "NumPente"
        Me.NumPente.Size = New System.Drawing.Size(66, 20)
        Me.NumPente.TabIndex = 19
        Me.NumPente.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumAnneaux
        '
        Me.NumAnneaux.Location = New System.Drawing.Point(95, 440)
        Me.NumAnneaux.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.NumAnneaux.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumAnneaux.Name = "NumAnneaux"
        Me.NumAnneaux.Size = New System.Drawing.Size(66, 20)
        Me.NumAnneaux.TabIndex = 21
        Me.NumAnneaux.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumAnneaux.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'NumLargAn
        '
        Me.NumLargAn.DecimalPlaces = 1
        Me.NumLargAn.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumLargAn.Location = New System.Drawing.Point(95, 462)
        Me.NumLargAn.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.NumLargAn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumLargAn.Name = "NumLargAn"
        Me.NumLargAn.Size = New System.Drawing.Size(66, 20)
        Me.NumLargAn.TabIndex = 22
        Me.NumLargAn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumLargAn.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'NumSecteurs
        '
        Me.NumSecteurs.Location = New System.Drawing.Point(95, 484)
        Me.NumSecteurs.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.NumSecteurs.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumSecteurs.Name = "NumSecteurs"
        Me.NumSecteurs.Size = New System.Drawing.Size(66, 20)
        Me.NumSecteurs.TabIndex = 23
        Me.NumSecteurs.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumSecteurs.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumSeuil
        '
        Me.NumSeuil.Location = New System.Drawing.Point(102, 183)
        Me.NumSeuil.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumSeuil.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumSeuil.Name = "NumSeuil"
        Me.NumSeuil.Size = New System.Drawing.Size(58, 20)
        Me.NumSeuil.TabIndex = 9
        Me.NumSeuil.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumSeuil.Value = New Decimal(New Integer() {128, 0, 0, 0})
        '
        'TxtSeuil
        '
        Me.TxtSeuil.Cursor = System.Windows.Forms.Cursors.Default
        Me.TxtSeuil.Location = New System.Drawing.Point(23, 183)
        Me.TxtSeuil.Multiline = True
        Me.TxtSeuil.Name = "TxtSeuil"
        Me.TxtSeuil.ReadOnly = True
        Me.TxtSeuil.Size = New System.Drawing.Size(73, 20)
        Me.TxtSeuil.TabIndex = 8
        Me.TxtSeuil.TabStop = False
        Me.TxtSeuil.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DlgLng
        '
        Me.DlgLng.DefaultExt = "lng"
        '
        'HlpAide
        '
        Me.HlpAide.HelpNamespace = "Help-en.chm"
        '
        'DatDate
        '
        Me.DatDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DatDate.Location = New System.Drawing.Point(23, 141)
        Me.DatDate.Name = "DatDate"
        Me.DatDate.Size = New System.Drawing.Size(80, 20)
        Me.DatDate.TabIndex = 5
        Me.DatDate.Value = New Date(2000, 1, 1, 12, 0, 0, 0)
        '
        'DatHeure
        '
        Me.DatHeure.CustomFormat = "HH:mm"
        Me.DatHeure.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DatHeure.Location = New System.Drawing.Point(104, 141)
        Me.DatHeure.Name = "DatHeure"
        Me.DatHeure.ShowUpDown = True
        Me.DatHeure.Size = New System.Drawing.Size(56, 20)
        Me.DatHeure.TabIndex = 6
        Me.DatHeure.Value = New Date(2000, 1, 1, 12, 0, 0, 0)
        '
        'EtiX
        '
        Me.EtiX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiX.Location = New System.Drawing.Point(1, 292)
        Me.EtiX.Name = "EtiX"
        Me.EtiX.Size = New System.Drawing.Size(92, 13)
        Me.EtiX.TabIndex = 51
        Me.EtiX.Text = "center x:"
        Me.EtiX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumX
        '
        Me.NumX.DecimalPlaces = 1
        Me.NumX.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumX.Location = New System.Drawing.Point(95, 288)
        Me.NumX.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.NumX.Name = "NumX"
        Me.NumX.Size = New System.Drawing.Size(66, 20)
        Me.NumX.TabIndex = 14
        Me.NumX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumY
        '
        Me.NumY.DecimalPlaces = 1
        Me.NumY.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumY.Location = New System.Drawing.Point(95, 310)
        Me.NumY.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.NumY.Name = "NumY"
        Me.NumY.Size = New System.Drawing.Size(66, 20)
        Me.NumY.TabIndex = 15
        Me.NumY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'EtiY
        '
        Me.EtiY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiY.Location = New System.Drawing.Point(1, 314)
        Me.EtiY.Name = "EtiY"
        Me.EtiY.Size = New System.Drawing.Size(92, 13)
        Me.EtiY.TabIndex = 52
        Me.EtiY.Text = "center y:"
        Me.EtiY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiNord
        '
        Me.EtiNord.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiNord.Location = New System.Drawing.Point(1, 357)
        Me.EtiNord.Name = "EtiNord"
        Me.EtiNord.Size = New System.Drawing.Size(92, 13)
        Me.EtiNord.TabIndex = 54
        Me.EtiNord.Text = "north:"
        Me.EtiNord.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumRayon
        '
        Me.NumRayon.DecimalPlaces = 1
        Me.NumRayon.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumRayon.Location = New System.Drawing.Point(95, 331)
        Me.NumRayon.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.NumRayon.Name = "NumRayon"
        Me.NumRayon.Size = New System.Drawing.Size(66, 20)
        Me.NumRayon.TabIndex = 16
        Me.NumRayon.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'EtiRayon
        '
        Me.EtiRayon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiRayon.Location = New System.Drawing.Point(1, 335)
        Me.EtiRayon.Name = "EtiRayon"
        Me.EtiRayon.Size = New System.Drawing.Size(92, 13)
        Me.EtiRayon.TabIndex = 53
        Me.EtiRayon.Text = "radius:"
        Me.EtiRayon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiDecli
        '
        Me.EtiDecli.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiDecli.Location = New System.Drawing.Point(1, 378)
        Me.EtiDecli.Name = "EtiDecli"
        Me.EtiDecli.Size = New System.Drawing.Size(92, 13)
        Me.EtiDecli.TabIndex = 55
        Me.EtiDecli.Text = "declination:"
        Me.EtiDecli.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiPente
        '
        Me.EtiPente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiPente.Location = New System.Drawing.Point(1, 399)
        Me.EtiPente.Name = "EtiPente"
        Me.EtiPente.Size = New System.Drawing.Size(92, 13)
        Me.EtiPente.TabIndex = 56
        Me.EtiPente.Text = "slope:"
        Me.EtiPente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiExpos
        '
        Me.EtiExpos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiExpos.Location = New System.Drawing.Point(1, 421)
        Me.EtiExpos.Name = "EtiExpos"
        Me.EtiExpos.Size = New System.Drawing.Size(92, 13)
        Me.EtiExpos.TabIndex = 57
        Me.EtiExpos.Text = "aspect:"
        Me.EtiExpos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiAnneaux
        '
        Me.EtiAnneaux.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiAnneaux.Location = New System.Drawing.Point(1, 444)
        Me.EtiAnneaux.Name = "EtiAnneaux"
        Me.EtiAnneaux.Size = New System.Drawing.Size(92, 13)
        Me.EtiAnneaux.TabIndex = 58
        Me.EtiAnneaux.Text = "rings:"
        Me.EtiAnneaux.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiLargAn
        '
        Me.EtiLargAn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiLargAn.Location = New System.Drawing.Point(1, 466)
        Me.EtiLargAn.Name = "EtiLargAn"
        Me.EtiLargAn.Size = New System.Drawing.Size(92, 13)
        Me.EtiLargAn.TabIndex = 59
        Me.EtiLargAn.Text = "width:"
        Me.EtiLargAn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiSecteurs
        '
        Me.EtiSecteurs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiSecteurs.Location = New System.Drawing.Point(1, 488)
        Me.EtiSecteurs.Name = "EtiSecteurs"
        Me.EtiSecteurs.Size = New System.Drawing.Size(92, 13)
        Me.EtiSecteurs.TabIndex = 60
        Me.EtiSecteurs.Text = "sectors:"
        Me.EtiSecteurs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtTaille
        '
        Me.TxtTaille.Location = New System.Drawing.Point(23, 121)
        Me.TxtTaille.Multiline = True
        Me.TxtTaille.Name = "TxtTaille"
        Me.TxtTaille.ReadOnly = True
        Me.TxtTaille.Size = New System.Drawing.Size(137, 18)
        Me.TxtTaille.TabIndex = 4
        Me.TxtTaille.TabStop = False
        Me.TxtTaille.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtSite
        '
        Me.TxtSite.Location = New System.Drawing.Point(23, 163)
        Me.TxtSite.Multiline = True
        Me.TxtSite.Name = "TxtSite"
        Me.TxtSite.ReadOnly = True
        Me.TxtSite.Size = New System.Drawing.Size(137, 18)
        Me.TxtSite.TabIndex = 7
        Me.TxtSite.TabStop = False
        Me.TxtSite.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtObjectif
        '
        Me.TxtObjectif.Location = New System.Drawing.Point(23, 225)
        Me.TxtObjectif.Multiline = True
        Me.TxtObjectif.Name = "TxtObjectif"
        Me.TxtObjectif.ReadOnly = True
        Me.TxtObjectif.Size = New System.Drawing.Size(137, 18)
        Me.TxtObjectif.TabIndex = 11
        Me.TxtObjectif.TabStop = False
        Me.TxtObjectif.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtFichIsf
        '
        Me.TxtFichIsf.Location = New System.Drawing.Point(23, 245)
        Me.TxtFichIsf.Multiline = True
        Me.TxtFichIsf.Name = "TxtFichIsf"
        Me.TxtFichIsf.ReadOnly = True
        Me.TxtFichIsf.Size = New System.Drawing.Size(137, 18)
        Me.TxtFichIsf.TabIndex = 12
        Me.TxtFichIsf.TabStop = False
        Me.TxtFichIsf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtCouleurs
        '
        Me.TxtCouleurs.Location = New System.Drawing.Point(23, 205)
        Me.TxtCouleurs.Multiline = True
        Me.TxtCouleurs.Name = "TxtCouleurs"
        Me.TxtCouleurs.ReadOnly = True
        Me.TxtCouleurs.Size = New System.Drawing.Size(137, 18)
        Me.TxtCouleurs.TabIndex = 10
        Me.TxtCouleurs.TabStop = False
        Me.TxtCouleurs.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtFichLum
        '
        Me.TxtFichLum.Location = New System.Drawing.Point(23, 265)
        Me.TxtFichLum.Multiline = True
        Me.TxtFichLum.Name = "TxtFichLum"
        Me.TxtFichLum.ReadOnly = True
        Me.TxtFichLum.Size = New System.Drawing.Size(137, 18)
        Me.TxtFichLum.TabIndex = 13
        Me.TxtFichLum.TabStop = False
        Me.TxtFichLum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtEtat
        '
        Me.TxtEtat.Location = New System.Drawing.Point(5, 508)
        Me.TxtEtat.Name = "TxtEtat"
        Me.TxtEtat.ReadOnly = True
        Me.TxtEtat.Size = New System.Drawing.Size(155, 20)
        Me.TxtEtat.TabIndex = 24
        Me.TxtEtat.TabStop = False
        Me.TxtEtat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Hemisfer
        '
        Me.AllowDrop = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(632, 533)
        Me.Controls.Add(Me.TxtEtat)
        Me.Controls.Add(Me.TxtFichLum)
        Me.Controls.Add(Me.ImgFichLum)
        Me.Controls.Add(Me.TxtCouleurs)
        Me.Controls.Add(Me.ImgCouleurs)
        Me.Controls.Add(Me.TxtFichIsf)
        Me.Controls.Add(Me.ImgFichIsf)
        Me.Controls.Add(Me.TxtObjectif)
        Me.Controls.Add(Me.ImgObjectif)
        Me.Controls.Add(Me.TxtSite)
        Me.Controls.Add(Me.ImgSite)
        Me.Controls.Add(Me.ImgSeuil)
        Me.Controls.Add(Me.TxtTaille)
        Me.Controls.Add(Me.ImgTaille)
        Me.Controls.Add(Me.ImgCalend)
        Me.Controls.Add(Me.ImgZoom)
        Me.Controls.Add(Me.ImgPhoto)
        Me.Controls.Add(Me.NumSecteurs)
        Me.Controls.Add(Me.EtiSecteurs)
        Me.Controls.Add(Me.NumLargAn)
        Me.Controls.Add(Me.EtiLargAn)
        Me.Controls.Add(Me.NumAnneaux)
        Me.Controls.Add(Me.EtiAnneaux)
        Me.Controls.Add(Me.NumExpos)
        Me.Controls.Add(Me.EtiExpos)
        Me.Controls.Add(Me.NumPente)
        Me.Controls.Add(Me.EtiPente)
        Me.Controls.Add(Me.NumDecli)
        Me.Controls.Add(Me.EtiDecli)
        Me.Controls.Add(Me.NumNord)
        Me.Controls.Add(Me.EtiNord)
        Me.Controls.Add(Me.NumRayon)
        Me.Controls.Add(Me.EtiRayon)
        Me.Controls.Add(Me.NumY)
        Me.Controls.Add(Me.EtiY)
        Me.Controls.Add(Me.NumX)
        Me.Controls.Add(Me.EtiX)
        Me.Controls.Add(Me.DatHeure)
        Me.Controls.Add(Me.DatDate)
        Me.Controls.Add(Me.NumSeuil)
        Me.Controls.Add(Me.ProEtat)
        Me.Controls.Add(Me.TxtNumero)
        Me.Controls.Add(Me.TxtZoom)
        Me.Controls.Add(Me.Cadre)
        Me.Controls.Add(Me.DefY)
        Me.Controls.Add(Me.DefX)
        Me.Controls.Add(Me.BarOutils)
        Me.Controls.Add(Me.MnuPrincipal)
        Me.Controls.Add(Me.TxtSeuil)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MnuPrincipal
        Me.Name = "Hemisfer"
        Me.HlpAide.SetShowHelp(Me, True)
        Me.Text = "Hemisfer"
        Me.MnuPrincipal.ResumeLayout(False)
        Me.MnuPrincipal.PerformLayout()
        Me.BarOutils.ResumeLayout(False)
        Me.BarOutils.PerformLayout()
        CType(Me.Cadre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumExpos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgCalend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgTaille, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgObjectif, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgFichIsf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgSeuil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgCouleurs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgFichLum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumNord, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumDecli, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumPente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumAnneaux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumLargAn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumSecteurs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumSeuil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumRayon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
