Partial Class DlgOptions
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form uniquement.
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgOptions))
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnAnnuler = New System.Windows.Forms.Button
        Me.TipOptions = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnRouge = New System.Windows.Forms.Button
        Me.BtnBlanc = New System.Windows.Forms.Button
        Me.BtnVert = New System.Windows.Forms.Button
        Me.BtnBleu = New System.Windows.Forms.Button
        Me.BtnCyan = New System.Windows.Forms.Button
        Me.BtnMagenta = New System.Windows.Forms.Button
        Me.BtnJaune = New System.Windows.Forms.Button
        Me.BtnOeil = New System.Windows.Forms.Button
        Me.BtnFichierIsf = New System.Windows.Forms.Button
        Me.BtnFichierLum = New System.Windows.Forms.Button
        Me.EtiRouge = New System.Windows.Forms.Label
        Me.EtiVert = New System.Windows.Forms.Label
        Me.EtiBleu = New System.Windows.Forms.Label
        Me.TabSite = New System.Windows.Forms.TabPage
        Me.OptOrdreFi = New System.Windows.Forms.CheckBox
        Me.BtnChargeSites = New System.Windows.Forms.Button
        Me.OptDeclIni = New System.Windows.Forms.CheckBox
        Me.EtiDecli = New System.Windows.Forms.Label
        Me.NumDecli = New System.Windows.Forms.NumericUpDown
        Me.EtiAlti = New System.Windows.Forms.Label
        Me.NumAlti = New System.Windows.Forms.NumericUpDown
        Me.BtnSauveSite = New System.Windows.Forms.Button
        Me.BtnNouvSite = New System.Windows.Forms.Button
        Me.BtnEffaceSite = New System.Windows.Forms.Button
        Me.CboSite = New System.Windows.Forms.ComboBox
        Me.EtiDescSite = New System.Windows.Forms.Label
        Me.TxtDescSite = New System.Windows.Forms.TextBox
        Me.GrpLatit = New System.Windows.Forms.Panel
        Me.SelSud = New System.Windows.Forms.RadioButton
        Me.SelNord = New System.Windows.Forms.RadioButton
        Me.GrpLongit = New System.Windows.Forms.Panel
        Me.SelOuest = New System.Windows.Forms.RadioButton
        Me.SelEst = New System.Windows.Forms.RadioButton
        Me.EtiLatitSec = New System.Windows.Forms.Label
        Me.EtiLongitSec = New System.Windows.Forms.Label
        Me.EtiLatitMin = New System.Windows.Forms.Label
        Me.EtiLongitMin = New System.Windows.Forms.Label
        Me.EtiLatitDeg = New System.Windows.Forms.Label
        Me.EtiLongitDeg = New System.Windows.Forms.Label
        Me.NumLongitDeg = New System.Windows.Forms.NumericUpDown
        Me.NumLatitSec = New System.Windows.Forms.NumericUpDown
        Me.NumLatitMin = New System.Windows.Forms.NumericUpDown
        Me.NumLatitDeg = New System.Windows.Forms.NumericUpDown
        Me.NumLongitSec = New System.Windows.Forms.NumericUpDown
        Me.NumLongitMin = New System.Windows.Forms.NumericUpDown
        Me.CboFuseau = New System.Windows.Forms.ComboBox
        Me.EtiNomSite = New System.Windows.Forms.Label
        Me.NumLatit = New System.Windows.Forms.NumericUpDown
        Me.NumLongit = New System.Windows.Forms.NumericUpDown
        Me.EtiLatit = New System.Windows.Forms.Label
        Me.EtiLongit = New System.Windows.Forms.Label
        Me.EtiFuseau = New System.Windows.Forms.Label
        Me.TabCouleurs = New System.Windows.Forms.TabPage
        Me.GrpIgnore = New System.Windows.Forms.GroupBox
        Me.EtiToler = New System.Windows.Forms.Label
        Me.NumToler = New System.Windows.Forms.NumericUpDown
        Me.BtnX = New System.Windows.Forms.Button
        Me.OptIgnFixe = New System.Windows.Forms.CheckBox
        Me.BtnIgnore = New System.Windows.Forms.Button
        Me.OptIgnore = New System.Windows.Forms.CheckBox
        Me.OptCoulFixe = New System.Windows.Forms.CheckBox
        Me.BtnNB = New System.Windows.Forms.Button
        Me.BtnGris = New System.Windows.Forms.Button
        Me.BtnRGB = New System.Windows.Forms.Button
        Me.NumBleu = New System.Windows.Forms.NumericUpDown
        Me.CurBleu = New System.Windows.Forms.TrackBar
        Me.NumVert = New System.Windows.Forms.NumericUpDown
        Me.CurVert = New System.Windows.Forms.TrackBar
        Me.NumRouge = New System.Windows.Forms.NumericUpDown
        Me.CurRouge = New System.Windows.Forms.TrackBar
        Me.TabOptions = New System.Windows.Forms.TabControl
        Me.TabObjectif = New System.Windows.Forms.TabPage
        Me.BtnChargeObj = New System.Windows.Forms.Button
        Me.BtnSauveObj = New System.Windows.Forms.Button
        Me.BtnNouvObj = New System.Windows.Forms.Button
        Me.BtnEffaceObj = New System.Windows.Forms.Button
        Me.EtiDescObj = New System.Windows.Forms.Label
        Me.TxtDescObj = New System.Windows.Forms.TextBox
        Me.EtiObjectif = New System.Windows.Forms.Label
        Me.CboObjectif = New System.Windows.Forms.ComboBox
        Me.GrpGeom = New System.Windows.Forms.GroupBox
        Me.NumAngle = New System.Windows.Forms.NumericUpDown
        Me.TxtA5 = New System.Windows.Forms.TextBox
        Me.TxtA4 = New System.Windows.Forms.TextBox
        Me.TxtA3 = New System.Windows.Forms.TextBox
        Me.TxtA2 = New System.Windows.Forms.TextBox
        Me.TxtA1 = New System.Windows.Forms.TextBox
        Me.EtiA5 = New System.Windows.Forms.Label
        Me.EtiA4 = New System.Windows.Forms.Label
        Me.EtiA3 = New System.Windows.Forms.Label
        Me.EtiA2 = New System.Windows.Forms.Label
        Me.EtiA1 = New System.Windows.Forms.Label
        Me.EtiAngle = New System.Windows.Forms.Label
        Me.BarAngle = New System.Windows.Forms.TrackBar
        Me.ImgGeom = New System.Windows.Forms.PictureBox
        Me.TabSeuil = New System.Windows.Forms.TabPage
        Me.GrpGamma = New System.Windows.Forms.GroupBox
        Me.OptGammaFixe = New System.Windows.Forms.CheckBox
        Me.EtiGamma = New System.Windows.Forms.Label
        Me.NumGamma = New System.Windows.Forms.NumericUpDown
        Me.GrpMethSeuil = New System.Windows.Forms.GroupBox
        Me.SelSeuilNH = New System.Windows.Forms.RadioButton
        Me.SelSeuilRC = New System.Windows.Forms.RadioButton
        Me.GrpSeuil = New System.Windows.Forms.GroupBox
        Me.LblM = New System.Windows.Forms.Label
        Me.NumAnneaux = New System.Windows.Forms.NumericUpDown
        Me.SelSeuilSepar = New System.Windows.Forms.RadioButton
        Me.SelSeuilAnneaux = New System.Windows.Forms.RadioButton
        Me.SelSeuilAuto = New System.Windows.Forms.RadioButton
        Me.SelSeuilPar = New System.Windows.Forms.RadioButton
        Me.SelSeuilMan = New System.Windows.Forms.RadioButton
        Me.BtnNB2 = New System.Windows.Forms.Button
        Me.EtiSeuilMax = New System.Windows.Forms.Label
        Me.EtiSeuilMan = New System.Windows.Forms.Label
        Me.EtiSeuilMin = New System.Windows.Forms.Label
        Me.NumSeuilMax = New System.Windows.Forms.NumericUpDown
        Me.CurSeuilMax = New System.Windows.Forms.TrackBar
        Me.NumSeuilMan = New System.Windows.Forms.NumericUpDown
        Me.CurSeuilMan = New System.Windows.Forms.TrackBar
        Me.NumSeuilMin = New System.Windows.Forms.NumericUpDown
        Me.CurSeuilMin = New System.Windows.Forms.TrackBar
        Me.TabISF = New System.Windows.Forms.TabPage
        Me.GrpIsf = New System.Windows.Forms.GroupBox
        Me.OptGonsamo = New System.Windows.Forms.CheckBox
        Me.NumAlphaMin = New System.Windows.Forms.NumericUpDown
        Me.EtiAlpha = New System.Windows.Forms.Label
        Me.NumAlphaMax = New System.Windows.Forms.NumericUpDown
        Me.NumP = New System.Windows.Forms.NumericUpDown
        Me.NumM = New System.Windows.Forms.NumericUpDown
        Me.EtiP = New System.Windows.Forms.Label
        Me.EtiM = New System.Windows.Forms.Label
        Me.EtiVertical = New System.Windows.Forms.Label
        Me.EtiAngleFol = New System.Windows.Forms.Label
        Me.OptMiller = New System.Windows.Forms.CheckBox
        Me.OptChen = New System.Windows.Forms.CheckBox
        Me.OptLAI2000 = New System.Windows.Forms.CheckBox
        Me.OptLangXiang = New System.Windows.Forms.CheckBox
        Me.OptLang = New System.Windows.Forms.CheckBox
        Me.OptWalter = New System.Windows.Forms.CheckBox
        Me.OptNorman = New System.Windows.Forms.CheckBox
        Me.OptSchleppi = New System.Windows.Forms.CheckBox
        Me.OptThimonier = New System.Windows.Forms.CheckBox
        Me.EtiCorrect = New System.Windows.Forms.Label
        Me.OptNormanVert = New System.Windows.Forms.CheckBox
        Me.OptThimonierVert = New System.Windows.Forms.CheckBox
        Me.OptIsf = New System.Windows.Forms.CheckBox
        Me.TabCouronne = New System.Windows.Forms.TabPage
        Me.EtiAzProfil = New System.Windows.Forms.Label
        Me.NumAzProfil = New System.Windows.Forms.NumericUpDown
        Me.ImgProfil = New System.Windows.Forms.PictureBox
        Me.ImgPlan = New System.Windows.Forms.PictureBox
        Me.GrpCouronne = New System.Windows.Forms.GroupBox
        Me.EtiTol = New System.Windows.Forms.Label
        Me.NumTol = New System.Windows.Forms.NumericUpDown
        Me.NumEst = New System.Windows.Forms.NumericUpDown
        Me.EtiEst = New System.Windows.Forms.Label
        Me.NumNord = New System.Windows.Forms.NumericUpDown
        Me.EtiNord = New System.Windows.Forms.Label
        Me.NumAzSection = New System.Windows.Forms.NumericUpDown
        Me.EtiAzSection = New System.Windows.Forms.Label
        Me.NumAzPDV = New System.Windows.Forms.NumericUpDown
        Me.EtiAzPDV = New System.Windows.Forms.Label
        Me.NumDPDV = New System.Windows.Forms.NumericUpDown
        Me.EtiDPDV = New System.Windows.Forms.Label
        Me.EtiPDV = New System.Windows.Forms.Label
        Me.NumHPDV = New System.Windows.Forms.NumericUpDown
        Me.EtiHPDV = New System.Windows.Forms.Label
        Me.EtiBase = New System.Windows.Forms.Label
        Me.NumHBase = New System.Windows.Forms.NumericUpDown
        Me.EtiHBase = New System.Windows.Forms.Label
        Me.EtiInf = New System.Windows.Forms.Label
        Me.CboInf = New System.Windows.Forms.ComboBox
        Me.NumHInf = New System.Windows.Forms.NumericUpDown
        Me.EtiHInf = New System.Windows.Forms.Label
        Me.EtiSup = New System.Windows.Forms.Label
        Me.CboSup = New System.Windows.Forms.ComboBox
        Me.NumHSup = New System.Windows.Forms.NumericUpDown
        Me.EtiHSup = New System.Windows.Forms.Label
        Me.EtiSection = New System.Windows.Forms.Label
        Me.NumLargSection = New System.Windows.Forms.NumericUpDown
        Me.EtiLargSection = New System.Windows.Forms.Label
        Me.CboSection = New System.Windows.Forms.ComboBox
        Me.NumLongSection = New System.Windows.Forms.NumericUpDown
        Me.EtiLongSection = New System.Windows.Forms.Label
        Me.OptCouronne = New System.Windows.Forms.CheckBox
        Me.TabLumiere = New System.Windows.Forms.TabPage
        Me.OptPosSol = New System.Windows.Forms.CheckBox
        Me.OptTranSeul = New System.Windows.Forms.CheckBox
        Me.GrpJour = New System.Windows.Forms.GroupBox
        Me.SelSolReel = New System.Windows.Forms.RadioButton
        Me.EtiPas = New System.Windows.Forms.Label
        Me.DomPas = New System.Windows.Forms.DomainUpDown
        Me.SelLegal = New System.Windows.Forms.RadioButton
        Me.SelSolaire = New System.Windows.Forms.RadioButton
        Me.SelHiver = New System.Windows.Forms.RadioButton
        Me.GrpAnnee = New System.Windows.Forms.GroupBox
        Me.DomPasAn = New System.Windows.Forms.DomainUpDown
        Me.EtiPasAn = New System.Windows.Forms.Label
        Me.EtiTiret = New System.Windows.Forms.Label
        Me.EtiJours = New System.Windows.Forms.Label
        Me.NumFin = New System.Windows.Forms.NumericUpDown
        Me.NumDebut = New System.Windows.Forms.NumericUpDown
        Me.GrpMod = New System.Windows.Forms.GroupBox
        Me.OptCorBar = New System.Windows.Forms.CheckBox
        Me.EtiTransMoy = New System.Windows.Forms.Label
        Me.EtiTransMax = New System.Windows.Forms.Label
        Me.EtiTransAmpli = New System.Windows.Forms.Label
        Me.EtiUOC = New System.Windows.Forms.Label
        Me.NumJMaxD = New System.Windows.Forms.NumericUpDown
        Me.NumJMaxB = New System.Windows.Forms.NumericUpDown
        Me.NumAmpliD = New System.Windows.Forms.NumericUpDown
        Me.NumAmpliB = New System.Windows.Forms.NumericUpDown
        Me.NumSocB = New System.Windows.Forms.NumericUpDown
        Me.EtiSOCb = New System.Windows.Forms.Label
        Me.NumTAtmD = New System.Windows.Forms.NumericUpDown
        Me.EtiTAtmD = New System.Windows.Forms.Label
        Me.NumTAtmB = New System.Windows.Forms.NumericUpDown
        Me.EtiTAtmB = New System.Windows.Forms.Label
        Me.OptLum = New System.Windows.Forms.CheckBox
        Me.TabResultats = New System.Windows.Forms.TabPage
        Me.EtiExtLum = New System.Windows.Forms.Label
        Me.EtiExtIsf = New System.Windows.Forms.Label
        Me.TxtExtLum = New System.Windows.Forms.TextBox
        Me.TxtExtIsf = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SelUtf8 = New System.Windows.Forms.RadioButton
        Me.SelAnsi = New System.Windows.Forms.RadioButton
        Me.Grp1n = New System.Windows.Forms.GroupBox
        Me.SelMult = New System.Windows.Forms.RadioButton
        Me.SelUnique = New System.Windows.Forms.RadioButton
        Me.EtiResLum = New System.Windows.Forms.Label
        Me.EtiResIsf = New System.Windows.Forms.Label
        Me.GrpConf = New System.Windows.Forms.GroupBox
        Me.SelSauveUtil = New System.Windows.Forms.RadioButton
        Me.SelSauveConf = New System.Windows.Forms.RadioButton
        Me.SelSauveModif = New System.Windows.Forms.RadioButton
        Me.EtiCommLum = New System.Windows.Forms.Label
        Me.TxtCommLum = New System.Windows.Forms.TextBox
        Me.EtiCommIsf = New System.Windows.Forms.Label
        Me.TxtCommIsf = New System.Windows.Forms.TextBox
        Me.GrpDetails = New System.Windows.Forms.GroupBox
        Me.OptParSect = New System.Windows.Forms.CheckBox
        Me.OptSynthese = New System.Windows.Forms.CheckBox
        Me.SelComplet = New System.Windows.Forms.RadioButton
        Me.SelDetail = New System.Windows.Forms.RadioButton
        Me.SelGlobal = New System.Windows.Forms.RadioButton
        Me.OptSauveLum = New System.Windows.Forms.CheckBox
        Me.TxtFichierLum = New System.Windows.Forms.TextBox
        Me.OptSauveIsf = New System.Windows.Forms.CheckBox
        Me.TxtFichierIsf = New System.Windows.Forms.TextBox
        Me.DlgSauver = New System.Windows.Forms.SaveFileDialog
        Me.HlpOptions = New System.Windows.Forms.HelpProvider
        Me.BtnAide = New System.Windows.Forms.Button
        Me.BtnFauxOK = New System.Windows.Forms.Button
        Me.BtnAppliquer = New System.Windows.Forms.Button
        Me.DlgCouleur = New System.Windows.Forms.ColorDialog
        Me.LieRefs = New System.Windows.Forms.LinkLabel
        Me.DlgOuvrir = New System.Windows.Forms.OpenFileDialog
        Me.BtnRectangle = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnEllispe = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnArrondi = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnHexagone = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnPointu = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnLosange = New System.Windows.Forms.ToolStripMenuItem
        Me.TabSite.SuspendLayout()
        CType(Me.NumDecli, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumAlti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpLatit.SuspendLayout()
        Me.GrpLongit.SuspendLayout()
        CType(Me.NumLongitDeg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumLatitSec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumLatitMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumLatitDeg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumLongitSec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumLongitMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumLatit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumLongit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCouleurs.SuspendLayout()
        Me.GrpIgnore.SuspendLayout()
        CType(Me.NumToler, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumBleu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurBleu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumVert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurVert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumRouge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurRouge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabOptions.SuspendLayout()
        Me.TabObjectif.SuspendLayout()
        Me.GrpGeom.SuspendLayout()
        CType(Me.NumAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgGeom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabSeuil.SuspendLayout()
        Me.GrpGamma.SuspendLayout()
        CType(Me.NumGamma, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpMethSeuil.SuspendLayout()
        Me.GrpSeuil.SuspendLayout()
        CType(Me.NumAnneaux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumSeuilMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurSeuilMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumSeuilMan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurSeuilMan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumSeuilMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurSeuilMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabISF.SuspendLayout()
        Me.GrpIsf.SuspendLayout()
        CType(Me.NumAlphaMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumAlphaMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCouronne.SuspendLayout()
        CType(Me.NumAzProfil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgProfil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpCouronne.SuspendLayout()
        CType(Me.NumTol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumEst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumNord, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumAzSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumAzPDV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumDPDV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumHPDV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumHBase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumHInf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumHSup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumLargSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumLongSection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabLumiere.SuspendLayout()
        Me.GrpJour.SuspendLayout()
        Me.GrpAnnee.SuspendLayout()
        CType(Me.NumFin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumDebut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpMod.SuspendLayout()
        CType(Me.NumJMaxD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumJMaxB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumAmpliD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumAmpliB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumSocB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumTAtmD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumTAtmB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabResultats.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Grp1n.SuspendLayout()
        Me.GrpConf.SuspendLayout()
        Me.GrpDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnOK
        '
        Me.BtnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnOK.Location = New System.Drawing.Point(270, 384)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(67, 23)
        Me.BtnOK.TabIndex = 92
        Me.BtnOK.Text = "OK"
        '
        'BtnAnnuler
        '
        Me.BtnAnnuler.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnAnnuler.Location = New System.Drawing.Point(430, 384)
        Me.BtnAnnuler.Name = "BtnAnnuler"
        Me.BtnAnnuler.Size = New System.Drawing.Size(67, 23)
        Me.BtnAnnuler.TabIndex = 94
        Me.BtnAnnuler.Text = "Cancel"
        '
        'BtnRouge
        '
        Me.BtnRouge.BackColor = System.Drawing.Color.Red
        Me.BtnRouge.Location = New System.Drawing.Point(12, 148)
        Me.BtnRouge.Name = "BtnRouge"
        Me.BtnRouge.Size = New System.Drawing.Size(16, 16)
        Me.BtnRouge.TabIndex = 8
        Me.TipOptions.SetToolTip(Me.BtnRouge, "100%R")
        Me.BtnRouge.UseVisualStyleBackColor = False
        '
        'BtnBlanc
        '
        Me.BtnBlanc.BackColor = System.Drawing.Color.DarkGray
        Me.BtnBlanc.Location = New System.Drawing.Point(12, 120)
        Me.BtnBlanc.Name = "BtnBlanc"
        Me.BtnBlanc.Size = New System.Drawing.Size(16, 16)
        Me.BtnBlanc.TabIndex = 6
        Me.TipOptions.SetToolTip(Me.BtnBlanc, "33%R+33%G+34%B")
        Me.BtnBlanc.UseVisualStyleBackColor = False
        '
        'BtnVert
        '
        Me.BtnVert.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnVert.Location = New System.Drawing.Point(12, 176)
        Me.BtnVert.Name = "BtnVert"
        Me.BtnVert.Size = New System.Drawing.Size(16, 16)
        Me.BtnVert.TabIndex = 10
        Me.TipOptions.SetToolTip(Me.BtnVert, "100%G")
        Me.BtnVert.UseVisualStyleBackColor = False
        '
        'BtnBleu
        '
        Me.BtnBleu.BackColor = System.Drawing.Color.Blue
        Me.BtnBleu.Location = New System.Drawing.Point(12, 204)
        Me.BtnBleu.Name = "BtnBleu"
        Me.BtnBleu.Size = New System.Drawing.Size(16, 16)
        Me.BtnBleu.TabIndex = 12
        Me.TipOptions.SetToolTip(Me.BtnBleu, "100%B")
        Me.BtnBleu.UseVisualStyleBackColor = False
        '
        'BtnCyan
        '
        Me.BtnCyan.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnCyan.Location = New System.Drawing.Point(51, 204)
        Me.BtnCyan.Name = "BtnCyan"
        Me.BtnCyan.Size = New System.Drawing.Size(16, 16)
        Me.BtnCyan.TabIndex = 13
        Me.TipOptions.SetToolTip(Me.BtnCyan, "50%G+50%B")
        Me.BtnCyan.UseVisualStyleBackColor = False
        '
        'BtnMagenta
        '
        Me.BtnMagenta.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnMagenta.Location = New System.Drawing.Point(51, 148)
        Me.BtnMagenta.Name = "BtnMagenta"
        Me.BtnMagenta.Size = New System.Drawing.Size(16, 16)
        Me.BtnMagenta.TabIndex = 9
        Me.TipOptions.SetToolTip(Me.BtnMagenta, "50%R+50%B")
        Me.BtnMagenta.UseVisualStyleBackColor = False
        '
        'BtnJaune
        '
        Me.BtnJaune.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnJaune.Location = New System.Drawing.Point(51, 176)
        Me.BtnJaune.Name = "BtnJaune"
        Me.BtnJaune.Size = New System.Drawing.Size(16, 16)
        Me.BtnJaune.TabIndex = 11
        Me.TipOptions.SetToolTip(Me.BtnJaune, "50%R+50%G")
        Me.BtnJaune.UseVisualStyleBackColor = False
        '
        'BtnOeil
        '
        Me.BtnOeil.BackColor = System.Drawing.Color.SeaGreen
        Me.BtnOeil.Location = New System.Drawing.Point(51, 120)
        Me.BtnOeil.Name = "BtnOeil"
        Me.BtnOeil.Size = New System.Drawing.Size(16, 16)
        Me.BtnOeil.TabIndex = 7
        Me.TipOptions.SetToolTip(Me.BtnOeil, "30%R+59%G+11%B")
        Me.BtnOeil.UseVisualStyleBackColor = False
        '
        'BtnFichierIsf
        '
        Me.BtnFichierIsf.FlatAppearance.BorderSize = 0
        Me.BtnFichierIsf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnFichierIsf.Image = CType(resources.GetObject("BtnFichierIsf.Image"), System.Drawing.Image)
        Me.BtnFichierIsf.Location = New System.Drawing.Point(430, 53)
        Me.BtnFichierIsf.Margin = New System.Windows.Forms.Padding(1)
        Me.BtnFichierIsf.Name = "BtnFichierIsf"
        Me.BtnFichierIsf.Size = New System.Drawing.Size(24, 24)
        Me.BtnFichierIsf.TabIndex = 7
        Me.TipOptions.SetToolTip(Me.BtnFichierIsf, "Choose a file")
        Me.BtnFichierIsf.UseVisualStyleBackColor = True
        '
        'BtnFichierLum
        '
        Me.BtnFichierLum.FlatAppearance.BorderSize = 0
        Me.BtnFichierLum.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnFichierLum.Image = CType(resources.GetObject("BtnFichierLum.Image"), System.Drawing.Image)
        Me.BtnFichierLum.Location = New System.Drawing.Point(430, 204)
        Me.BtnFichierLum.Margin = New System.Windows.Forms.Padding(1)
        Me.BtnFichierLum.Name = "BtnFichierLum"
        Me.BtnFichierLum.Size = New System.Drawing.Size(24, 24)
        Me.BtnFichierLum.TabIndex = 16
        Me.TipOptions.SetToolTip(Me.BtnFichierLum, "Choose a file")
        Me.BtnFichierLum.UseVisualStyleBackColor = True
        '
        'EtiRouge
        '
        Me.EtiRouge.BackColor = System.Drawing.Color.Red
        Me.EtiRouge.ForeColor = System.Drawing.Color.White
        Me.EtiRouge.Location = New System.Drawing.Point(12, 15)
        Me.EtiRouge.Name = "EtiRouge"
        Me.EtiRouge.Size = New System.Drawing.Size(55, 15)
        Me.EtiRouge.TabIndex = 22
        Me.EtiRouge.Text = "R"
        Me.EtiRouge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'EtiVert
        '
        Me.EtiVert.BackColor = System.Drawing.Color.Lime
        Me.EtiVert.ForeColor = System.Drawing.Color.Black
        Me.EtiVert.Location = New System.Drawing.Point(12, 45)
        Me.EtiVert.Name = "EtiVert"
        Me.EtiVert.Size = New System.Drawing.Size(55, 15)
        Me.EtiVert.TabIndex = 25
        Me.EtiVert.Text = "G"
        Me.EtiVert.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'EtiBleu
        '
        Me.EtiBleu.BackColor = System.Drawing.Color.Blue
        Me.EtiBleu.ForeColor = System.Drawing.Color.White
        Me.EtiBleu.Location = New System.Drawing.Point(12, 75)
        Me.EtiBleu.Name = "EtiBleu"
        Me.EtiBleu.Size = New System.Drawing.Size(55, 15)
        Me.EtiBleu.TabIndex = 28
        Me.EtiBleu.Text = "B"
        Me.EtiBleu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabSite
        '
        Me.TabSite.Controls.Add(Me.OptOrdreFi)
        Me.TabSite.Controls.Add(Me.BtnChargeSites)
        Me.TabSite.Controls.Add(Me.OptDeclIni)
        Me.TabSite.Controls.Add(Me.EtiDecli)
        Me.TabSite.Controls.Add(Me.NumDecli)
        Me.TabSite.Controls.Add(Me.EtiAlti)
        Me.TabSite.Controls.Add(Me.NumAlti)
        Me.TabSite.Controls.Add(Me.BtnSauveSite)
        Me.TabSite.Controls.Add(Me.BtnNouvSite)
        Me.TabSite.Controls.Add(Me.BtnEffaceSite)
        Me.TabSite.Controls.Add(Me.CboSite)
        Me.TabSite.Controls.Add(Me.EtiDescSite)
        Me.TabSite.Controls.Add(Me.TxtDescSite)
        Me.TabSite.Controls.Add(Me.GrpLatit)
        Me.TabSite.Controls.Add(Me.GrpLongit)
        Me.TabSite.Controls.Add(Me.EtiLatitSec)
        Me.TabSite.Controls.Add(Me.EtiLongitSec)
        Me.TabSite.Controls.Add(Me.EtiLatitMin)
        Me.TabSite.Controls.Add(Me.EtiLongitMin)
        Me.TabSite.Controls.Add(Me.EtiLatitDeg)
        Me.TabSite.Controls.Add(Me.EtiLongitDeg)
        Me.TabSite.Controls.Add(Me.NumLongitDeg)
        Me.TabSite.Controls.Add(Me.NumLatitSec)
        Me.TabSite.Controls.Add(Me.NumLatitMin)
        Me.TabSite.Controls.Add(Me.NumLatitDeg)
        Me.TabSite.Controls.Add(Me.NumLongitSec)
        Me.TabSite.Controls.Add(Me.NumLongitMin)
        Me.TabSite.Controls.Add(Me.CboFuseau)
        Me.TabSite.Controls.Add(Me.EtiNomSite)
        Me.TabSite.Controls.Add(Me.NumLatit)
        Me.TabSite.Controls.Add(Me.NumLongit)
        Me.TabSite.Controls.Add(Me.EtiLatit)
        Me.TabSite.Controls.Add(Me.EtiLongit)
        Me.TabSite.Controls.Add(Me.EtiFuseau)
        Me.TabSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HlpOptions.SetHelpKeyword(Me.TabSite, "site.htm")
        Me.HlpOptions.SetHelpNavigator(Me.TabSite, System.Windows.Forms.HelpNavigator.Topic)
        Me.TabSite.Location = New System.Drawing.Point(4, 22)
        Me.TabSite.Name = "TabSite"
        Me.HlpOptions.SetShowHelp(Me.TabSite, True)
        Me.TabSite.Size = New System.Drawing.Size(512, 339)
        Me.TabSite.TabIndex = 3
        Me.TabSite.Text = "Site"
        Me.TabSite.UseVisualStyleBackColor = True
        '
        'OptOrdreFi
        '
        Me.OptOrdreFi.AutoSize = True
        Me.OptOrdreFi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptOrdreFi.Location = New System.Drawing.Point(23, 287)
        Me.OptOrdreFi.Name = "OptOrdreFi"
        Me.OptOrdreFi.Size = New System.Drawing.Size(199, 17)
        Me.OptOrdreFi.TabIndex = 97
        Me.OptOrdreFi.Text = "alphabetically order files after loading"
        Me.OptOrdreFi.UseVisualStyleBackColor = True
        '
        'BtnChargeSites
        '
        Me.BtnChargeSites.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnChargeSites.Image = CType(resources.GetObject("BtnChargeSites.Image"), System.Drawing.Image)
        Me.BtnChargeSites.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.BtnChargeSites.Location = New System.Drawing.Point(428, 22)
        Me.BtnChargeSites.Name = "BtnChargeSites"
        Me.BtnChargeSites.Size = New System.Drawing.Size(22, 22)
        Me.BtnChargeSites.TabIndex = 96
        Me.BtnChargeSites.UseVisualStyleBackColor = True
        '
        'OptDeclIni
        '
        Me.OptDeclIni.AutoSize = True
        Me.OptDeclIni.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptDeclIni.Location = New System.Drawing.Point(135, 248)
        Me.OptDeclIni.Name = "OptDeclIni"
        Me.OptDeclIni.Size = New System.Drawing.Size(197, 17)
        Me.OptDeclIni.TabIndex = 15
        Me.OptDeclIni.Text = "save declination in INI parameter file"
        Me.OptDeclIni.UseVisualStyleBackColor = True
        '
        'EtiDecli
        '
        Me.EtiDecli.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiDecli.Location = New System.Drawing.Point(20, 231)
        Me.EtiDecli.Name = "EtiDecli"
        Me.EtiDecli.Size = New System.Drawing.Size(139, 13)
        Me.EtiDecli.TabIndex = 95
        Me.EtiDecli.Text = "Declination °"
        '
        'NumDecli
        '
        Me.NumDecli.DecimalPlaces = 1
        Me.NumDecli.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumDecli.Location = New System.Drawing.Point(20, 247)
        Me.NumDecli.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.NumDecli.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.NumDecli.Name = "NumDecli"
        Me.NumDecli.Size = New System.Drawing.Size(80, 20)
        Me.NumDecli.TabIndex = 14
        Me.NumDecli.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'EtiAlti
        '
        Me.EtiAlti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiAlti.Location = New System.Drawing.Point(311, 94)
        Me.EtiAlti.Name = "EtiAlti"
        Me.EtiAlti.Size = New System.Drawing.Size(139, 13)
        Me.EtiAlti.TabIndex = 93
        Me.EtiAlti.Text = "Altitude (m)"
        Me.EtiAlti.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumAlti
        '
        Me.NumAlti.Location = New System.Drawing.Point(385, 110)
        Me.NumAlti.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NumAlti.Minimum = New Decimal(New Integer() {999, 0, 0, -2147483648})
        Me.NumAlti.Name = "NumAlti"
        Me.NumAlti.Size = New System.Drawing.Size(65, 20)
        Me.NumAlti.TabIndex = 3
        Me.NumAlti.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnSauveSite
        '
        Me.BtnSauveSite.Enabled = False
        Me.BtnSauveSite.Image = CType(resources.GetObject("BtnSauveSite.Image"), System.Drawing.Image)
        Me.BtnSauveSite.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.BtnSauveSite.Location = New System.Drawing.Point(398, 22)
        Me.BtnSauveSite.Name = "BtnSauveSite"
        Me.BtnSauveSite.Size = New System.Drawing.Size(22, 22)
        Me.BtnSauveSite.TabIndex = 18
        Me.BtnSauveSite.UseVisualStyleBackColor = True
        '
        'BtnNouvSite
        '
        Me.BtnNouvSite.Image = CType(resources.GetObject("BtnNouvSite.Image"), System.Drawing.Image)
        Me.BtnNouvSite.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.BtnNouvSite.Location = New System.Drawing.Point(338, 22)
        Me.BtnNouvSite.Name = "BtnNouvSite"
        Me.BtnNouvSite.Size = New System.Drawing.Size(22, 22)
        Me.BtnNouvSite.TabIndex = 16
        Me.BtnNouvSite.UseVisualStyleBackColor = True
        '
        'BtnEffaceSite
        '
        Me.BtnEffaceSite.Image = CType(resources.GetObject("BtnEffaceSite.Image"), System.Drawing.Image)
        Me.BtnEffaceSite.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.BtnEffaceSite.Location = New System.Drawing.Point(368, 22)
        Me.BtnEffaceSite.Name = "BtnEffaceSite"
        Me.BtnEffaceSite.Size = New System.Drawing.Size(22, 22)
        Me.BtnEffaceSite.TabIndex = 17
        Me.BtnEffaceSite.UseVisualStyleBackColor = True
        '
        'CboSite
        '
        Me.CboSite.FormattingEnabled = True
        Me.CboSite.Location = New System.Drawing.Point(20, 24)
        Me.CboSite.Name = "CboSite"
        Me.CboSite.Size = New System.Drawing.Size(250, 21)
        Me.CboSite.TabIndex = 0
        '
        'EtiDescSite
        '
        Me.EtiDescSite.AutoSize = True
        Me.EtiDescSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiDescSite.Location = New System.Drawing.Point(20, 50)
        Me.EtiDescSite.Name = "EtiDescSite"
        Me.EtiDescSite.Size = New System.Drawing.Size(60, 13)
        Me.EtiDescSite.TabIndex = 91
        Me.EtiDescSite.Text = "Description"
        Me.EtiDescSite.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtDescSite
        '
        Me.TxtDescSite.Location = New System.Drawing.Point(20, 67)
        Me.TxtDescSite.Name = "TxtDescSite"
        Me.TxtDescSite.Size = New System.Drawing.Size(430, 20)
        Me.TxtDescSite.TabIndex = 1
        '
        'GrpLatit
        '
        Me.GrpLatit.Controls.Add(Me.SelSud)
        Me.GrpLatit.Controls.Add(Me.SelNord)
        Me.GrpLatit.Location = New System.Drawing.Point(367, 202)
        Me.GrpLatit.Name = "GrpLatit"
        Me.GrpLatit.Size = New System.Drawing.Size(85, 25)
        Me.GrpLatit.TabIndex = 13
        Me.GrpLatit.TabStop = True
        '
        'SelSud
        '
        Me.SelSud.Location = New System.Drawing.Point(43, 3)
        Me.SelSud.Name = "SelSud"
        Me.SelSud.Size = New System.Drawing.Size(36, 18)
        Me.SelSud.TabIndex = 13
        Me.SelSud.Text = "S"
        Me.SelSud.UseVisualStyleBackColor = True
        '
        'SelNord
        '
        Me.SelNord.Checked = True
        Me.SelNord.Location = New System.Drawing.Point(3, 3)
        Me.SelNord.Name = "SelNord"
        Me.SelNord.Size = New System.Drawing.Size(36, 18)
        Me.SelNord.TabIndex = 13
        Me.SelNord.TabStop = True
        Me.SelNord.Text = "N"
        Me.SelNord.UseVisualStyleBackColor = True
        '
        'GrpLongit
        '
        Me.GrpLongit.Controls.Add(Me.SelOuest)
        Me.GrpLongit.Controls.Add(Me.SelEst)
        Me.GrpLongit.Location = New System.Drawing.Point(367, 157)
        Me.GrpLongit.Name = "GrpLongit"
        Me.GrpLongit.Size = New System.Drawing.Size(85, 25)
        Me.GrpLongit.TabIndex = 8
        Me.GrpLongit.TabStop = True
        '
        'SelOuest
        '
        Me.SelOuest.Location = New System.Drawing.Point(3, 3)
        Me.SelOuest.Name = "SelOuest"
        Me.SelOuest.Size = New System.Drawing.Size(36, 18)
        Me.SelOuest.TabIndex = 8
        Me.SelOuest.Text = "W"
        Me.SelOuest.UseVisualStyleBackColor = True
        '
        'SelEst
        '
        Me.SelEst.Checked = True
        Me.SelEst.Location = New System.Drawing.Point(43, 3)
        Me.SelEst.Name = "SelEst"
        Me.SelEst.Size = New System.Drawing.Size(36, 18)
        Me.SelEst.TabIndex = 8
        Me.SelEst.TabStop = True
        Me.SelEst.Text = "E"
        Me.SelEst.UseVisualStyleBackColor = True
        '
        'EtiLatitSec
        '
        Me.EtiLatitSec.Location = New System.Drawing.Point(334, 202)
        Me.EtiLatitSec.Name = "EtiLatitSec"
        Me.EtiLatitSec.Size = New System.Drawing.Size(15, 20)
        Me.EtiLatitSec.TabIndex = 79
        Me.EtiLatitSec.Text = """"
        '
        'EtiLongitSec
        '
        Me.EtiLongitSec.Location = New System.Drawing.Point(334, 157)
        Me.EtiLongitSec.Name = "EtiLongitSec"
        Me.EtiLongitSec.Size = New System.Drawing.Size(15, 20)
        Me.EtiLongitSec.TabIndex = 78
        Me.EtiLongitSec.Text = """"
        '
        'EtiLatitMin
        '
        Me.EtiLatitMin.Location = New System.Drawing.Point(262, 202)
        Me.EtiLatitMin.Name = "EtiLatitMin"
        Me.EtiLatitMin.Size = New System.Drawing.Size(15, 20)
        Me.EtiLatitMin.TabIndex = 77
        Me.EtiLatitMin.Text = "'"
        '
        'EtiLongitMin
        '
        Me.EtiLongitMin.Location = New System.Drawing.Point(262, 157)
        Me.EtiLongitMin.Name = "EtiLongitMin"
        Me.EtiLongitMin.Size = New System.Drawing.Size(15, 20)
        Me.EtiLongitMin.TabIndex = 76
        Me.EtiLongitMin.Text = "'"
        '
        'EtiLatitDeg
        '
        Me.EtiLatitDeg.Location = New System.Drawing.Point(192, 202)
        Me.EtiLatitDeg.Name = "EtiLatitDeg"
        Me.EtiLatitDeg.Size = New System.Drawing.Size(15, 20)
        Me.EtiLatitDeg.TabIndex = 75
        Me.EtiLatitDeg.Text = "°"
        '
        'EtiLongitDeg
        '
        Me.EtiLongitDeg.Location = New System.Drawing.Point(192, 157)
        Me.EtiLongitDeg.Name = "EtiLongitDeg"
        Me.EtiLongitDeg.Size = New System.Drawing.Size(15, 20)
        Me.EtiLongitDeg.TabIndex = 74
        Me.EtiLongitDeg.Text = "°"
        '
        'NumLongitDeg
        '
        Me.NumLongitDeg.Location = New System.Drawing.Point(135, 157)
        Me.NumLongitDeg.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.NumLongitDeg.Name = "NumLongitDeg"
        Me.NumLongitDeg.Size = New System.Drawing.Size(55, 20)
        Me.NumLongitDeg.TabIndex = 5
        Me.NumLongitDeg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumLatitSec
        '
        Me.NumLatitSec.Location = New System.Drawing.Point(280, 202)
        Me.NumLatitSec.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.NumLatitSec.Name = "NumLatitSec"
        Me.NumLatitSec.Size = New System.Drawing.Size(50, 20)
        Me.NumLatitSec.TabIndex = 12
        Me.NumLatitSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumLatitMin
        '
        Me.NumLatitMin.Location = New System.Drawing.Point(210, 202)
        Me.NumLatitMin.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.NumLatitMin.Name = "NumLatitMin"
        Me.NumLatitMin.Size = New System.Drawing.Size(50, 20)
        Me.NumLatitMin.TabIndex = 11
        Me.NumLatitMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumLatitDeg
        '
        Me.NumLatitDeg.Location = New System.Drawing.Point(135, 202)
        Me.NumLatitDeg.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.NumLatitDeg.Name = "NumLatitDeg"
        Me.NumLatitDeg.Size = New System.Drawing.Size(55, 20)
        Me.NumLatitDeg.TabIndex = 10
        Me.NumLatitDeg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumLongitSec
        '
        Me.NumLongitSec.Location = New System.Drawing.Point(280, 157)
        Me.NumLongitSec.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.NumLongitSec.Name = "NumLongitSec"
        Me.NumLongitSec.Size = New System.Drawing.Size(50, 20)
        Me.NumLongitSec.TabIndex = 7
        Me.NumLongitSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumLongitMin
        '
        Me.NumLongitMin.Location = New System.Drawing.Point(210, 157)
        Me.NumLongitMin.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.NumLongitMin.Name = "NumLongitMin"
        Me.NumLongitMin.Size = New System.Drawing.Size(50, 20)
        Me.NumLongitMin.TabIndex = 6
        Me.NumLongitMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CboFuseau
        '
        Me.CboFuseau.FormattingEnabled = True
        Me.CboFuseau.Location = New System.Drawing.Point(20, 109)
        Me.CboFuseau.Name = "CboFuseau"
        Me.CboFuseau.Size = New System.Drawing.Size(350, 21)
        Me.CboFuseau.TabIndex = 2
        '
        'EtiNomSite
        '
        Me.EtiNomSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiNomSite.Location = New System.Drawing.Point(20, 7)
        Me.EtiNomSite.Name = "EtiNomSite"
        Me.EtiNomSite.Size = New System.Drawing.Size(139, 13)
        Me.EtiNomSite.TabIndex = 62
        Me.EtiNomSite.Text = "Site name"
        '
        'NumLatit
        '
        Me.NumLatit.DecimalPlaces = 4
        Me.NumLatit.Location = New System.Drawing.Point(20, 202)
        Me.NumLatit.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.NumLatit.Name = "NumLatit"
        Me.NumLatit.Size = New System.Drawing.Size(80, 20)
        Me.NumLatit.TabIndex = 9
        Me.NumLatit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumLongit
        '
        Me.NumLongit.DecimalPlaces = 4
        Me.NumLongit.Location = New System.Drawing.Point(20, 157)
        Me.NumLongit.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.NumLongit.Name = "NumLongit"
        Me.NumLongit.Size = New System.Drawing.Size(80, 20)
        Me.NumLongit.TabIndex = 4
        Me.NumLongit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'EtiLatit
        '
        Me.EtiLatit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiLatit.Location = New System.Drawing.Point(20, 186)
        Me.EtiLatit.Name = "EtiLatit"
        Me.EtiLatit.Size = New System.Drawing.Size(139, 13)
        Me.EtiLatit.TabIndex = 53
        Me.EtiLatit.Text = "Latitude °"
        '
        'EtiLongit
        '
        Me.EtiLongit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiLongit.Location = New System.Drawing.Point(20, 141)
        Me.EtiLongit.Name = "EtiLongit"
        Me.EtiLongit.Size = New System.Drawing.Size(139, 13)
        Me.EtiLongit.TabIndex = 52
        Me.EtiLongit.Text = "Longitude °"
        '
        'EtiFuseau
        '
        Me.EtiFuseau.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiFuseau.Location = New System.Drawing.Point(20, 94)
        Me.EtiFuseau.Name = "EtiFuseau"
        Me.EtiFuseau.Size = New System.Drawing.Size(139, 13)
        Me.EtiFuseau.TabIndex = 51
        Me.EtiFuseau.Text = "Time zone"
        '
        'TabCouleurs
        '
        Me.TabCouleurs.Controls.Add(Me.GrpIgnore)
        Me.TabCouleurs.Controls.Add(Me.OptCoulFixe)
        Me.TabCouleurs.Controls.Add(Me.BtnNB)
        Me.TabCouleurs.Controls.Add(Me.BtnGris)
        Me.TabCouleurs.Controls.Add(Me.BtnOeil)
        Me.TabCouleurs.Controls.Add(Me.BtnRGB)
        Me.TabCouleurs.Controls.Add(Me.BtnJaune)
        Me.TabCouleurs.Controls.Add(Me.BtnMagenta)
        Me.TabCouleurs.Controls.Add(Me.BtnCyan)
        Me.TabCouleurs.Controls.Add(Me.BtnBleu)
        Me.TabCouleurs.Controls.Add(Me.BtnVert)
        Me.TabCouleurs.Controls.Add(Me.BtnBlanc)
        Me.TabCouleurs.Controls.Add(Me.BtnRouge)
        Me.TabCouleurs.Controls.Add(Me.EtiBleu)
        Me.TabCouleurs.Controls.Add(Me.NumBleu)
        Me.TabCouleurs.Controls.Add(Me.CurBleu)
        Me.TabCouleurs.Controls.Add(Me.EtiVert)
        Me.TabCouleurs.Controls.Add(Me.NumVert)
        Me.TabCouleurs.Controls.Add(Me.CurVert)
        Me.TabCouleurs.Controls.Add(Me.EtiRouge)
        Me.TabCouleurs.Controls.Add(Me.NumRouge)
        Me.TabCouleurs.Controls.Add(Me.CurRouge)
        Me.TabCouleurs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HlpOptions.SetHelpKeyword(Me.TabCouleurs, "colours.htm")
        Me.HlpOptions.SetHelpNavigator(Me.TabCouleurs, System.Windows.Forms.HelpNavigator.Topic)
        Me.HlpOptions.SetHelpString(Me.TabCouleurs, "")
        Me.TabCouleurs.Location = New System.Drawing.Point(4, 22)
        Me.TabCouleurs.Name = "TabCouleurs"
        Me.TabCouleurs.Padding = New System.Windows.Forms.Padding(3)
        Me.HlpOptions.SetShowHelp(Me.TabCouleurs, True)
        Me.TabCouleurs.Size = New System.Drawing.Size(512, 339)
        Me.TabCouleurs.TabIndex = 0
        Me.TabCouleurs.Text = "Colours"
        Me.TabCouleurs.UseVisualStyleBackColor = True
        '
        'GrpIgnore
        '
        Me.GrpIgnore.Controls.Add(Me.EtiToler)
        Me.GrpIgnore.Controls.Add(Me.NumToler)
        Me.GrpIgnore.Controls.Add(Me.BtnX)
        Me.GrpIgnore.Controls.Add(Me.OptIgnFixe)
        Me.GrpIgnore.Controls.Add(Me.BtnIgnore)
        Me.GrpIgnore.Controls.Add(Me.OptIgnore)
        Me.GrpIgnore.Location = New System.Drawing.Point(144, 235)
        Me.GrpIgnore.Name = "GrpIgnore"
        Me.GrpIgnore.Size = New System.Drawing.Size(310, 60)
        Me.GrpIgnore.TabIndex = 30
        Me.GrpIgnore.TabStop = False
        Me.GrpIgnore.Text = "Colour to ignore"
        '
        'EtiToler
        '
        Me.EtiToler.Enabled = False
        Me.EtiToler.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiToler.Location = New System.Drawing.Point(182, 15)
        Me.EtiToler.Name = "EtiToler"
        Me.EtiToler.Size = New System.Drawing.Size(120, 13)
        Me.EtiToler.TabIndex = 95
        Me.EtiToler.Text = "tolerance"
        Me.EtiToler.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumToler
        '
        Me.NumToler.Enabled = False
        Me.NumToler.Location = New System.Drawing.Point(239, 31)
        Me.NumToler.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.NumToler.Name = "NumToler"
        Me.NumToler.Size = New System.Drawing.Size(65, 20)
        Me.NumToler.TabIndex = 20
        Me.NumToler.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnX
        '
        Me.BtnX.BackColor = System.Drawing.Color.White
        Me.BtnX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnX.ForeColor = System.Drawing.Color.Black
        Me.BtnX.Location = New System.Drawing.Point(150, 23)
        Me.BtnX.Name = "BtnX"
        Me.BtnX.Size = New System.Drawing.Size(30, 22)
        Me.BtnX.TabIndex = 31
        Me.BtnX.TabStop = False
        Me.BtnX.Text = "X"
        Me.BtnX.UseVisualStyleBackColor = False
        '
        'OptIgnFixe
        '
        Me.OptIgnFixe.AutoSize = True
        Me.OptIgnFixe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptIgnFixe.Location = New System.Drawing.Point(8, 37)
        Me.OptIgnFixe.Name = "OptIgnFixe"
        Me.OptIgnFixe.Size = New System.Drawing.Size(82, 17)
        Me.OptIgnFixe.TabIndex = 19
        Me.OptIgnFixe.Text = "fixed setting"
        Me.OptIgnFixe.UseVisualStyleBackColor = True
        '
        'BtnIgnore
        '
        Me.BtnIgnore.BackColor = System.Drawing.Color.Red
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
