Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DlgOptions
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' SelLegal and SelSolReel are Private and not declared WithEvents, so no Handles clause can
    ''' name them. Any reaction to their CheckedChanged has to be attached with AddHandler, or their
    ''' Checked state read when it is needed. Like every radio button here, each is exclusive only
    ''' with the radio buttons that share its parent container.
    ''' </summary>
    Private SelLegal As System.Windows.Forms.RadioButton
    Private SelSolReel As System.Windows.Forms.RadioButton
    Private EtiTransMoy As System.Windows.Forms.Label
    Private EtiTransMax As System.Windows.Forms.Label
    Private EtiTransAmpli As System.Windows.Forms.Label
    ''' <summary>
    ''' OptCorBar and OptTranSeul are Private check boxes without WithEvents. Their state is read
    ''' through Checked or CheckState, and toggling them runs no handler in this class unless one is
    ''' added at run time.
    ''' </summary>
    Private OptCorBar As System.Windows.Forms.CheckBox
    Private OptTranSeul As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A NumericUpDown holds its Value as a Decimal kept within Minimum and Maximum. Typed input is
    ''' clamped to that range, but assigning Value in code outside it throws
    ''' ArgumentOutOfRangeException, so bounds must be set before values are loaded.
    ''' </summary>
    Friend WithEvents NumAmpliB As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumAmpliD As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumJMaxB As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumJMaxD As System.Windows.Forms.NumericUpDown
    Private EtiUOC As System.Windows.Forms.Label
    Private EtiTAtmB As System.Windows.Forms.Label
    Private EtiTAtmD As System.Windows.Forms.Label
    Friend WithEvents NumTAtmB As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumTAtmD As System.Windows.Forms.NumericUpDown
    Private EtiSOCb As System.Windows.Forms.Label
    ''' <summary>
    ''' Unlike OptIsf just below, these two check boxes are not WithEvents. Only OptIsf can drive a
    ''' Handles clause on CheckedChanged.
    ''' </summary>
    Private OptThimonierVert As System.Windows.Forms.CheckBox
    Private OptThimonier As System.Windows.Forms.CheckBox
    Friend WithEvents OptIsf As System.Windows.Forms.CheckBox
    Private GrpIsf As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' When the user moves the selection between radio buttons, CheckedChanged is raised twice:
    ''' once for the button losing the check and once for the one gaining it. A handler shared
    ''' through Handles therefore runs for both and should test the sender's Checked to act only
    ''' once.
    ''' </summary>
    Friend WithEvents SelSeuilSepar As System.Windows.Forms.RadioButton
    Private GrpMethSeuil As System.Windows.Forms.GroupBox
    Friend WithEvents SelSeuilPar As System.Windows.Forms.RadioButton
    Friend WithEvents SelSeuilAuto As System.Windows.Forms.RadioButton
    Friend WithEvents SelSeuilAnneaux As System.Windows.Forms.RadioButton
    Private GrpSeuil As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Declared WithEvents, so a method with Handles BtnAppliquer.Click receives its clicks.
    ''' Reassigning this field detaches that handler from the old button and attaches it to the new
    ''' one.
    ''' </summary>
    Friend WithEvents BtnAppliquer As System.Windows.Forms.Button
    Private BtnNB2 As System.Windows.Forms.Button
    Friend WithEvents NumAlphaMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumAlti As System.Windows.Forms.NumericUpDown
    Private EtiAlti As System.Windows.Forms.Label
    Private EtiDescObj As System.Windows.Forms.Label
    Private EtiDescSite As System.Windows.Forms.Label
    Friend WithEvents BtnFauxOK As System.Windows.Forms.Button
    Friend WithEvents BtnEffaceSite As System.Windows.Forms.Button
    Friend WithEvents BtnNouvSite As System.Windows.Forms.Button
    Friend WithEvents BtnSauveSite As System.Windows.Forms.Button
    Friend WithEvents BtnEffaceObj As System.Windows.Forms.Button
    Friend WithEvents BtnSauveObj As System.Windows.Forms.Button
    Friend WithEvents BtnNouvObj As System.Windows.Forms.Button
    Friend WithEvents TxtDescObj As System.Windows.Forms.TextBox
    Friend WithEvents TxtDescSite As System.Windows.Forms.TextBox
    ''' <summary>
    ''' SelectedIndexChanged also fires when code sets SelectedIndex or clears and refills Items,
    ''' not only on user choice. Handlers run during programmatic reloads and must cope with
    ''' SelectedIndex being -1 when nothing is selected.
    ''' </summary>
    Friend WithEvents CboSite As System.Windows.Forms.ComboBox
    Friend WithEvents NumAngle As System.Windows.Forms.NumericUpDown
    Private EtiAlpha As System.Windows.Forms.Label
    Private EtiAngleFol As System.Windows.Forms.Label
    ''' <summary>
    ''' A TrackBar's Value is an Integer. Scroll is raised only for user moves, while ValueChanged
    ''' is raised for user moves and code assignments alike.
    ''' </summary>
    Friend WithEvents BarAngle As System.Windows.Forms.TrackBar
    Private EtiPasAn As System.Windows.Forms.Label
    Private EtiCommLum As System.Windows.Forms.Label
    Friend WithEvents TxtCommLum As System.Windows.Forms.TextBox
    Private EtiCommIsf As System.Windows.Forms.Label
    Friend WithEvents TxtFichierLum As System.Windows.Forms.TextBox
    Friend WithEvents BtnFichierLum As System.Windows.Forms.Button
    Friend WithEvents OptSauveLum As System.Windows.Forms.CheckBox
    Friend WithEvents SelGlobal As System.Windows.Forms.RadioButton
    Friend WithEvents SelDetail As System.Windows.Forms.RadioButton
    Friend WithEvents SelComplet As System.Windows.Forms.RadioButton
    Friend WithEvents OptSynthese As System.Windows.Forms.CheckBox
    Friend WithEvents OptParSect As System.Windows.Forms.CheckBox
    Private GrpDetails As System.Windows.Forms.GroupBox
    Friend WithEvents TxtCommIsf As System.Windows.Forms.TextBox
    Friend WithEvents TxtFichierIsf As System.Windows.Forms.TextBox
    Friend WithEvents BtnFichierIsf As System.Windows.Forms.Button
    Friend WithEvents OptSauveIsf As System.Windows.Forms.CheckBox
    Friend WithEvents NumDebut As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumFin As System.Windows.Forms.NumericUpDown
    Private EtiJours As System.Windows.Forms.Label
    Private EtiTiret As System.Windows.Forms.Label
    ''' <summary>
    ''' DomainUpDown values are items or typed text, not numbers. SelectedIndex is -1 when the text
    ''' does not match an item, so the text has to be parsed or the index checked before use.
    ''' </summary>
    Friend WithEvents DomPasAn As System.Windows.Forms.DomainUpDown
    Friend WithEvents DomPas As System.Windows.Forms.DomainUpDown
    Private EtiPas As System.Windows.Forms.Label
    Friend WithEvents TabLumiere As System.Windows.Forms.TabPage
    Friend WithEvents TabISF As System.Windows.Forms.TabPage
    Friend WithEvents TabObjectif As System.Windows.Forms.TabPage
    Private GrpLongit As System.Windows.Forms.Panel
    Private GrpLatit As System.Windows.Forms.Panel
    Private EtiLongitDeg As System.Windows.Forms.Label
    Private EtiLatitDeg As System.Windows.Forms.Label
    Private EtiLongitMin As System.Windows.Forms.Label
    Private EtiLatitMin As System.Windows.Forms.Label
    Private EtiLongitSec As System.Windows.Forms.Label
    Private EtiLatitSec As System.Windows.Forms.Label
    ''' <summary>
    ''' SelEst, SelOuest, SelNord and SelSud are exclusive only within a shared parent. If all four
    ''' sat in one container, checking SelNord would clear SelEst, so their placement in GrpLongit
    ''' and GrpLatit decides whether both a longitude and a latitude side can be chosen.
    ''' </summary>
    Friend WithEvents SelEst As System.Windows.Forms.RadioButton
    Friend WithEvents SelOuest As System.Windows.Forms.RadioButton
    Friend WithEvents SelNord As System.Windows.Forms.RadioButton
    Friend WithEvents SelSud As System.Windows.Forms.RadioButton
    Friend WithEvents NumLongitSec As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumLatitSec As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumLongitMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumLatitMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumLatitDeg As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumLongitDeg As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabSite As System.Windows.Forms.TabPage
    Friend WithEvents CboFuseau As System.Windows.Forms.ComboBox
    Friend WithEvents NumLongit As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumLatit As System.Windows.Forms.NumericUpDown
    Private EtiNomSite As System.Windows.Forms.Label
    Private EtiFuseau As System.Windows.Forms.Label
    Private EtiLongit As System.Windows.Forms.Label
    Private EtiLatit As System.Windows.Forms.Label
    ''' <summary>
    ''' TabOptions is Private and not WithEvents, so a change of selected page cannot be caught with
    ''' Handles. The TabPage fields, which are WithEvents, raise their own events such as Enter
    ''' instead.
    ''' </summary>
    Private TabOptions As System.Windows.Forms.TabControl
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnAnnuler As System.Windows.Forms.Button
    ''' <summary>
    ''' One ToolTip component serves many controls. Text is bound to each control with SetToolTip,
    ''' and calling it again for the same control replaces the earlier text.
    ''' </summary>
    Private TipOptions As System.Windows.Forms.ToolTip
    Friend WithEvents TabCouleurs As System.Windows.Forms.TabPage
    Friend WithEvents TabResultats As System.Windows.Forms.TabPage
    Friend WithEvents BtnRGB As System.Windows.Forms.Button
    Friend WithEvents BtnGris As System.Windows.Forms.Button
    Friend WithEvents BtnBlanc As System.Windows.Forms.Button
    Friend WithEvents BtnOeil As System.Windows.Forms.Button
    Friend WithEvents BtnRouge As System.Windows.Forms.Button
    Friend WithEvents BtnVert As System.Windows.Forms.Button
    Friend WithEvents BtnBleu As System.Windows.Forms.Button
    Friend WithEvents BtnCyan As System.Windows.Forms.Button
    Friend WithEvents BtnJaune As System.Windows.Forms.Button
    Friend WithEvents BtnMagenta As System.Windows.Forms.Button
    Private EtiRouge As System.Windows.Forms.Label
    Private EtiVert As System.Windows.Forms.Label
    Private EtiBleu As System.Windows.Forms.Label
    ''' <summary>
    ''' NumRouge holds a Decimal and CurRouge an Integer, so copying between them needs a
    ''' conversion. If each updates the other from ValueChanged, the loop ends because assigning a
    ''' value equal to the current one raises no ValueChanged. For example, moving CurRouge to 120
    ''' sets NumRouge to 120, and writing 120 back to CurRouge raises nothing.
    ''' </summary>
    Friend WithEvents NumRouge As System.Windows.Forms.NumericUpDown
    Friend WithEvents CurRouge As System.Windows.Forms.TrackBar
    Friend WithEvents NumVert As System.Windows.Forms.NumericUpDown
    Friend WithEvents CurVert As System.Windows.Forms.TrackBar
    Friend WithEvents NumBleu As System.Windows.Forms.NumericUpDown
    Friend WithEvents CurBleu As System.Windows.Forms.TrackBar
    Friend WithEvents TabSeuil As System.Windows.Forms.TabPage
    Friend WithEvents NumSeuilMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents CurSeuilMin As System.Windows.Forms.TrackBar
    Friend WithEvents NumSeuilMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents CurSeuilMax As System.Windows.Forms.TrackBar
    Friend WithEvents NumSeuilMan As System.Windows.Forms.NumericUpDown
    Friend WithEvents CurSeuilMan As System.Windows.Forms.TrackBar
    Friend WithEvents SelSeuilMan As System.Windows.Forms.RadioButton
    Friend WithEvents SelSeuilNH As System.Windows.Forms.RadioButton
    Friend WithEvents SelSeuilRC As System.Windows.Forms.RadioButton
    Private EtiSeuilMin As System.Windows.Forms.Label
    Private EtiSeuilMax As System.Windows.Forms.Label
    Private EtiSeuilMan As System.Windows.Forms.Label
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when a file name was confirmed. On cancel, FileName
    ''' keeps whatever it held before, so it must not be read unless the result is OK.
    ''' </summary>
    Friend WithEvents DlgSauver As System.Windows.Forms.SaveFileDialog
    Friend WithEvents BtnNB As System.Windows.Forms.Button
    ''' <summary>
    ''' A HelpProvider adds help properties to each control through SetHelpString, SetHelpKeyword
    ''' and SetShowHelp. Pressing F1 on a control uses what was set for that control.
    ''' </summary>
    Friend WithEvents HlpOptions As System.Windows.Forms.HelpProvider
    Friend WithEvents CboObjectif As System.Windows.Forms.ComboBox
    Private EtiObjectif As System.Windows.Forms.Label
    Private GrpGeom As System.Windows.Forms.GroupBox
    Private EtiAngle As System.Windows.Forms.Label
    Private EtiA5 As System.Windows.Forms.Label
    Private EtiA4 As System.Windows.Forms.Label
    Private EtiA3 As System.Windows.Forms.Label
    Private EtiA2 As System.Windows.Forms.Label
    Private EtiA1 As System.Windows.Forms.Label
    Friend WithEvents TxtA5 As System.Windows.Forms.TextBox
    Friend WithEvents TxtA4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtA3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtA2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtA1 As System.Windows.Forms.TextBox
    Friend WithEvents ImgGeom As System.Windows.Forms.PictureBox
    Friend WithEvents OptLum As System.Windows.Forms.CheckBox
    Private GrpMod As System.Windows.Forms.GroupBox
    Friend WithEvents NumSocB As System.Windows.Forms.NumericUpDown
    Private GrpJour As System.Windows.Forms.GroupBox
    Private GrpAnnee As System.Windows.Forms.GroupBox
    Friend WithEvents SelSolaire As System.Windows.Forms.RadioButton
    Friend WithEvents SelHiver As System.Windows.Forms.RadioButton
    Private EtiVertical As System.Windows.Forms.Label
    Friend WithEvents OptMiller As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A LinkLabel reports clicks through LinkClicked rather than Click. The event argument
    ''' identifies which link area inside the text was clicked.
    ''' </summary>
    Friend WithEvents LieRefs As System.Windows.Forms.LinkLabel
    Friend WithEvents OptLAI2000 As System.Windows.Forms.CheckBox
    Friend WithEvents OptNormanVert As System.Windows.Forms.CheckBox
    Friend WithEvents OptNorman As System.Windows.Forms.CheckBox
    Friend WithEvents OptLang As System.Windows.Forms.CheckBox
    Friend WithEvents OptSchleppi As System.Windows.Forms.CheckBox
    Private EtiCorrect As System.Windows.Forms.Label
    Friend WithEvents OptChen As System.Windows.Forms.CheckBox
    Friend WithEvents OptLangXiang As System.Windows.Forms.CheckBox
    Friend WithEvents OptWalter As System.Windows.Forms.CheckBox
    Friend WithEvents NumM As System.Windows.Forms.NumericUpDown
    Private EtiP As System.Windows.Forms.Label
    Private EtiM As System.Windows.Forms.Label
    Friend WithEvents NumAlphaMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumP As System.Windows.Forms.NumericUpDown
    Friend WithEvents OptCoulFixe As System.Windows.Forms.CheckBox
    Friend WithEvents GrpGamma As System.Windows.Forms.GroupBox
    Friend WithEvents OptGammaFixe As System.Windows.Forms.CheckBox
    Friend WithEvents EtiGamma As System.Windows.Forms.Label
    Friend WithEvents NumGamma As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' The Color property reflects the user's choice only when ShowDialog returns OK. After a
    ''' cancel it keeps the colour it held before the dialog opened.
    ''' </summary>
    Friend WithEvents DlgCouleur As System.Windows.Forms.ColorDialog
    Friend WithEvents GrpIgnore As System.Windows.Forms.GroupBox
    Friend WithEvents BtnIgnore As System.Windows.Forms.Button
    Friend WithEvents OptIgnore As System.Windows.Forms.CheckBox
    Friend WithEvents OptIgnFixe As System.Windows.Forms.CheckBox
    Friend WithEvents BtnX As System.Windows.Forms.Button
    Friend WithEvents EtiToler As System.Windows.Forms.Label
    Friend WithEvents NumToler As System.Windows.Forms.NumericUpDown
    Friend WithEvents GrpConf As System.Windows.Forms.GroupBox
    Friend WithEvents SelSauveUtil As System.Windows.Forms.RadioButton
    Friend WithEvents SelSauveConf As System.Windows.Forms.RadioButton
    Friend WithEvents SelSauveModif As System.Windows.Forms.RadioButton
    Friend WithEvents EtiResIsf As System.Windows.Forms.Label
    Friend WithEvents EtiResLum As System.Windows.Forms.Label
    Friend WithEvents NumDecli As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiDecli As System.Windows.Forms.Label
    Friend WithEvents OptDeclIni As System.Windows.Forms.CheckBox
    Friend WithEvents BtnAide As System.Windows.Forms.Button
    Friend WithEvents NumAnneaux As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblM As System.Windows.Forms.Label
    Friend WithEvents BtnChargeSites As System.Windows.Forms.Button
    Friend WithEvents BtnChargeObj As System.Windows.Forms.Button
    ''' <summary>
    ''' With Multiselect set, FileNames returns every chosen path while FileName gives only the
    ''' first. Without it, FileNames holds a single entry.
    ''' </summary>
    Friend WithEvents DlgOuvrir As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabCouronne As System.Windows.Forms.TabPage
    Friend WithEvents GrpCouronne As System.Windows.Forms.GroupBox
    Friend WithEvents OptCouronne As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' These ToolStripMenuItem fields are WithEvents, so their Click can be handled with Handles.
    ''' They appear only once added to a menu or ToolStrip.
    ''' </summary>
    Friend WithEvents BtnRectangle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnEllispe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnArrondi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnHexagone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnPointu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnLosange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NumDPDV As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiDPDV As System.Windows.Forms.Label
    Friend WithEvents EtiPDV As System.Windows.Forms.Label
    Friend WithEvents NumHPDV As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiHPDV As System.Windows.Forms.Label
    Friend WithEvents EtiBase As System.Windows.Forms.Label
    Friend WithEvents NumHBase As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiHBase As System.Windows.Forms.Label
    Friend WithEvents EtiInf As System.Windows.Forms.Label
    Friend WithEvents CboInf As System.Windows.Forms.ComboBox
    Friend WithEvents NumHInf As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiHInf As System.Windows.Forms.Label
    Friend WithEvents EtiSup As System.Windows.Forms.Label
    Friend WithEvents CboSup As System.Windows.Forms.ComboBox
    Friend WithEvents NumHSup As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiHSup As System.Windows.Forms.Label
    Friend WithEvents EtiSection As System.Windows.Forms.Label
    Friend WithEvents NumLargSection As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiLargSection As System.Windows.Forms.Label
    Friend WithEvents CboSection As System.Windows.Forms.ComboBox
    Friend WithEvents NumLongSection As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiLongSection As System.Windows.Forms.Label
    Friend WithEvents NumAzPDV As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiAzPDV As System.Windows.Forms.Label
    Friend WithEvents NumAzSection As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiAzSection As System.Windows.Forms.Label
    Friend WithEvents NumEst As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiEst As System.Windows.Forms.Label
    Friend WithEvents NumNord As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiNord As System.Windows.Forms.Label
    Friend WithEvents EtiTol As System.Windows.Forms.Label
    Friend WithEvents NumTol As System.Windows.Forms.NumericUpDown
    Friend WithEvents OptGonsamo As System.Windows.Forms.CheckBox
    Friend WithEvents ImgProfil As System.Windows.Forms.PictureBox
    Friend WithEvents ImgPlan As System.Windows.Forms.PictureBox
    Friend WithEvents NumAzProfil As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiAzProfil As System.Windows.Forms.Label
    Friend WithEvents OptOrdreFi As System.Windows.Forms.CheckBox
    Friend WithEvents Grp1n As System.Windows.Forms.GroupBox
    Friend WithEvents SelMult As System.Windows.Forms.RadioButton
    Friend WithEvents SelUnique As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SelUtf8 As System.Windows.Forms.RadioButton
    Friend WithEvents SelAnsi As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' TextChanged fires on every keystroke and whenever Text is assigned in code. Handlers on
    ''' these text boxes therefore also run while the form fills them.
    ''' </summary>
    Friend WithEvents TxtExtIsf As System.Windows.Forms.TextBox
    Friend WithEvents TxtExtLum As System.Windows.Forms.TextBox
    Friend WithEvents EtiExtIsf As System.Windows.Forms.Label
    Friend WithEvents EtiExtLum As System.Windows.Forms.Label
    Friend WithEvents OptPosSol As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' A single As clause gives both names the type Single, and both start at 0. Single keeps about
    ''' seven significant digits, so 45.123456 is stored as roughly 45.12346.
    ''' </summary>
    Private longit, latit As Single
    '-----------------------------------------------------------------------------------
    'Déclarations des variables pour les couleurs
    Private dibrgb As Bitmap        'image RVB des couleurs sélectionnées
    ''' <summary>
    ''' Bitmap holds unmanaged GDI+ resources and implements IDisposable. Each of these starts as
    ''' Nothing, and an image it already references should be disposed before the field is pointed
    ''' at a new one.
    ''' </summary>
    Private dibgr As Bitmap         'image NB des couleurs sélectionnées
    Private dibnb As Bitmap         'image NB après seuillage par l'utilisateur
    ''' <summary>
    ''' Both flags start as False when the form is created, so nothing counts as changed until code
    ''' sets them.
    ''' </summary>
    Private modifcouleurs As Boolean 'l'utilisateur a changé une couleur
    Private modifseuil As Boolean   'l'utilisateur a changé une valeur de seuil
    ''' <summary>
    ''' Byte accepts only 0 to 255, and conversion from a Decimal rounds half to even before the
    ''' range check. CByte(254.5) gives 254 and CByte(255.4) gives 255, but CByte(255.5) rounds to
    ''' 256 and throws OverflowException.
    ''' </summary>
    Private seuilman As Byte        'valeur du seuillage manuel
    ''' <summary>
    ''' Both start at 0. Integer division with the backslash operator by either while still 0 throws
    ''' DivideByZeroException, whereas the slash operator returns a Double infinity instead.
    ''' </summary>
    Private largeur As Integer
    Private hauteur As Integer
    Private oplrvb As Integer
    Private opl As Integer
    ''' <summary>
    ''' The array is Nothing until allocated, so reading Length or indexing it first throws
    ''' NullReferenceException. ReDim without Preserve zero-fills, and the bound given is the last
    ''' index, so ReDim triplets(2) yields three bytes at indices 0 to 2.
    ''' </summary>
    Private triplets() As Byte
    'zone froide pour détermination du seuillage
    Private carre As Rectangle   'zone froide
    '-----------------------------------------------------------------------------------
    'Déclarations des variables pour les divers menus
    Private fichiers() As String 'liste des fichiers à ouvrir
End Class
