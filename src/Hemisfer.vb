Option Strict Off
Option Explicit On
Imports System.Drawing.Imaging
Imports System.Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Hemisfer

    'Variables globales

    'Interface

    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'Composants de l'interface

    Friend TxtEtat As System.Windows.Forms.TextBox
    ''' <summary>
    ''' WithEvents lets methods in other parts of this partial class subscribe through Handles
    ''' clauses; assigning a new control to such a field detaches those handlers from the old object
    ''' and attaches them to the new one.
    ''' </summary>
    Friend WithEvents MnuEnreg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuAide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuAideAide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuPageWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuAPropos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSauver As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCalcSeuil As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuQuitter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Sep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Sep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Sep4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Sep5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Sep6 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' SaveFileDialog and the OpenFileDialog below show COM-based system dialogs, which need the
    ''' single-threaded apartment set on Main.
    ''' </summary>
    Friend WithEvents DlgSauver As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TxtZoom As System.Windows.Forms.TextBox
    Friend WithEvents TxtNumero As System.Windows.Forms.TextBox
    Friend WithEvents ProEtat As System.Windows.Forms.ProgressBar
    Friend WithEvents TipPrincipal As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal; because Option Strict is Off, it can be stored in the Byte
    ''' and Short fields below without an explicit conversion, and an out-of-range value then throws
    ''' OverflowException at run time.
    ''' </summary>
    Friend WithEvents NumSeuil As System.Windows.Forms.NumericUpDown
    Friend WithEvents TxtSeuil As System.Windows.Forms.TextBox
    Friend WithEvents MnuPremier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuDernier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DlgLng As System.Windows.Forms.OpenFileDialog
    Friend WithEvents HlpAide As System.Windows.Forms.HelpProvider
    Friend WithEvents MnuTraject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnTraject As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Both pickers hold full DateTime values; which part each one shows depends only on its Format
    ''' setting.
    ''' </summary>
    Friend WithEvents DatDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DatHeure As System.Windows.Forms.DateTimePicker
    Friend WithEvents EtiX As System.Windows.Forms.Label
    Friend WithEvents NumX As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumY As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiY As System.Windows.Forms.Label
    Friend WithEvents NumNord As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiNord As System.Windows.Forms.Label
    Friend WithEvents NumRayon As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiRayon As System.Windows.Forms.Label
    Friend WithEvents NumDecli As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiDecli As System.Windows.Forms.Label
    Friend WithEvents NumPente As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiPente As System.Windows.Forms.Label
    Friend WithEvents NumExpos As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiExpos As System.Windows.Forms.Label
    Friend WithEvents NumAnneaux As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiAnneaux As System.Windows.Forms.Label
    Friend WithEvents NumLargAn As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiLargAn As System.Windows.Forms.Label
    Friend WithEvents NumSecteurs As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiSecteurs As System.Windows.Forms.Label
    Friend WithEvents ImgPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents ImgZoom As System.Windows.Forms.PictureBox
    Friend WithEvents ImgCalend As System.Windows.Forms.PictureBox
    Friend WithEvents ImgTaille As System.Windows.Forms.PictureBox
    Friend WithEvents TxtTaille As System.Windows.Forms.TextBox
    Friend WithEvents ImgSeuil As System.Windows.Forms.PictureBox
    Friend WithEvents ImgSite As System.Windows.Forms.PictureBox
    Friend WithEvents TxtSite As System.Windows.Forms.TextBox
    Friend WithEvents TxtObjectif As System.Windows.Forms.TextBox
    Friend WithEvents ImgObjectif As System.Windows.Forms.PictureBox
    Friend WithEvents BtnCercles As System.Windows.Forms.ToolStripButton
    Friend WithEvents TxtCouleurs As System.Windows.Forms.TextBox
    Friend WithEvents ImgCouleurs As System.Windows.Forms.PictureBox
    Friend WithEvents BarOutils As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnIsf As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnLum As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuArbre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuGardeZoom As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' From here on, Friend fields can be reached from any code in the same assembly, while Private
    ''' ones are limited to this class.
    ''' </summary>
    Friend ordrexp As Boolean
    Friend dossierapp As String
    Friend appdata As String
    Private fichierlng As String
    Private fichiertmp As String
    Private fichierini As String
    Friend fichobj As String
    Friend fichsites As String
    ''' <summary>
    ''' ch is an array that stays Nothing until it is assigned or sized with ReDim; the same holds
    ''' for every array field declared below.
    ''' </summary>
    Friend ch As String()
    ''' <summary>
    ''' Byte fields hold 0 to 255; with Option Strict Off, an implicit narrowing from a wider value
    ''' outside that range throws OverflowException at run time rather than wrapping.
    ''' </summary>
    Friend numopt As Byte
    Friend regnum As Integer
    Friend regname As String
    ''' <summary>
    ''' Single keeps about seven significant decimal digits, so an equality test between these
    ''' values can fail after arithmetic.
    ''' </summary>
    Private version As Single
    Private versiond As Single
    Private versiona As Single
    Friend dossierpar As String
    Private fichierpar As String
    Private ensemblepar As String()
    Private param As Boolean
    Private paramdate As Boolean
    Friend paramodif As Boolean
    Friend modeconf As Byte
    Friend declini As Boolean
    Friend ordrefi As Boolean
    Private typeimg As Byte
    Friend nbimages As Integer
    Private numimage As Integer
    Private ensembleimg As String()
    Private fichier As String
    ''' <summary>
    ''' Size and Rectangle are structures, so copying place, taille, rectimg or rectaff copies the
    ''' values rather than sharing them.
    ''' </summary>
    Private place As Size
    Private taille As Size
    ''' <summary>
    ''' Both names are Integer; in a list like this, the As clause applies to every name before it.
    ''' </summary>
    Private opl, oplrvb As Integer
    Private rectimg, rectaff As Rectangle
    Private nbc As Short
    ''' <summary>
    ''' dib and dibgris hold Bitmap objects, which own unmanaged GDI+ resources that are released
    ''' through Dispose.
    ''' </summary>
    Friend dib As Bitmap
    Friend dibgris As Bitmap
    Private bpporig As Byte
    Friend bpp As Byte
    Private pixformat As PixelFormat
    'pal : palette originale pour les images couleurs
    Private pal As System.Drawing.Imaging.ColorPalette
    'palgris : palette en teinte de gris
    Private palgris As System.Drawing.Imaging.ColorPalette
    'palnb : palette en noir et blanc pur
    Private palnb As System.Drawing.Imaging.ColorPalette
    'Classe des repères graphiques
    Friend obj As Objectif
    ''' <summary>
    ''' objlin has the same type as obj but is a separate field, so it can hold a second,
    ''' independent instance.
    ''' </summary>
    Friend objlin As Objectif
    'Arbre
    Friend arb As Arbre
    ''' <summary>
    ''' sol starts as Nothing; a List must be created before any point can be added.
    ''' </summary>
    Private sol As List(Of Point)
    ''' <summary>
    ''' trajets and analemmes are arrays whose elements are List(Of Point); the arrays and each list
    ''' inside them all start as Nothing.
    ''' </summary>
    Private trajets(), analemmes() As List(Of Point)
    Friend trajcalc As Boolean
    Private analheure As Short
    Private averticoord As Boolean
    Private centre As Point
    ''' <summary>
    ''' Only rr is an array here; rc is a single value.
    ''' </summary>
    Private rc, rr() As Single
    Friend da As Single
    Private na As Short
    Friend nb As Short
    Private nab, nah, nz As Short
    Friend mz As Short
    Private nsval As Short
    Friend modeaff As Byte
    Private zoom As Integer
    Private zoomreel As Single
    Private garderzoom As Boolean
    Private progres As Boolean
    Private posopt As Point
    ''' <summary>
    ''' All six fields are Short; the two groups are simply separate clauses of one declaration.
    ''' </summary>
    Friend prougedef, pvertdef, pbleudef As Short, prouge, pvert, pbleu As Short
    Friend coulfixe As Boolean
    Friend negatif As Boolean
    Friend gammafixe As Boolean
    Friend gam As Single
    Private gammadef As Single
    Private lumin() As Short
    Friend lumincalc As Boolean
    Friend ignore As Boolean
    Friend ignorefixe As Boolean
    Friend tignore As Byte
    Friend cignore As Color
    Friend seuil() As Short
    Friend seuildef As Byte, seuilmin As Byte, seuilmax As Byte, seuilpar As Byte
    Private smin, smax As Integer
    Friend seuilcalc As Boolean
    Friend modeseuil As Byte
    Friend methseuil As Byte
    Friend gradnh() As Single
    Friend gradmax As Single
    ''' <summary>
    ''' histo is a three-dimensional Integer array.
    ''' </summary>
    Friend histo(,,) As Integer
    Friend histocalc As Short
    Friend poshisto As Point
    'Site
    Friend station As SitePh
    Private statraj As SitePh
    ''' <summary>
    ''' nomsite is a String and fuseau a TimeZoneInfo, declared in one statement.
    ''' </summary>
    Private nomsite As String, fuseau As System.TimeZoneInfo
    ''' <summary>
    ''' The collection is read-only, so entries can't be added or removed through this field.
    ''' </summary>
    Private fuseaux As System.Collections.ObjectModel.ReadOnlyCollection(Of System.TimeZoneInfo)
    Private datephoto As Date
    Private pente, expos As Single
    Private monte As Single
    Friend declin As Single
    Private magn As Single
    ''' <summary>
    ''' triplets and octets are both Byte arrays, so each element holds 0 to 255.
    ''' </summary>
    Private triplets() As Byte, octets() As Byte
    Private arret As Boolean
    Friend griscalc, palcalc, palnbcalc As Boolean
    Private lot, compvar As Integer
    'Calcul de l'ensoleillement
    Friend calclum As Boolean
    Friend transeul As Boolean
    Friend incpossol As Boolean
    Friend typeheure As Short
    Friend pasmin, pasjour, pasmois As Short
    ''' <summary>
    ''' Every name on this line is Short, including jmaxb through tamplid.
    ''' </summary>
    Friend jourdebut, jourfin As Short, tatmbn, tatmdn As Short, jmaxb, jmaxd, tamplib, tamplid As Short
    Friend corbar As Boolean
    Friend socb As Single
    ''' <summary>
    ''' pab, pan and pai are two-dimensional Integer arrays, pas is one-dimensional, and ild and ili
    ''' are scalar Single values.
    ''' </summary>
    Private pab(,), pan(,), pai(,), pas() As Integer, ild, ili As Single
    Private ptb(,), ptn(,), pts(,) As Integer
    'ISF
    Friend calcisf As Boolean, isfmeth, methcorr As Short, isfparsect As Boolean
    ''' <summary>
    ''' proj is the only two-dimensional array here; the others are one-dimensional Single arrays.
    ''' </summary>
    Private qli(), qmi(), qk(), pli(), pmi(), pk(), thetas() As Single, proj(,) As Single, g() As Single
    ''' <summary>
    ''' pxb, pxn and pxi have three dimensions and pxs two, while pxv and pxt are plain Integer
    ''' values.
    ''' </summary>
    Private pxb(,,), pxn(,,), pxi(,,), pxs(,) As Integer, pxv, pxt As Integer
    Private validite(), validitez(), validites(), validitelx() As Single, valmin As Single
    Private tbrut(), kbrut(), trans(), ks(), isf(), isfs() As Single
    Private alpha(), alphas() As Single
    Friend alphamin, alphamax As Short
    ''' <summary>
    ''' ouvert and trousang are single values; transp, trouees, omegas and w are arrays.
    ''' </summary>
    Private ouvert, trousang As Single, transp(), trouees(), omegas(), w() As Single
    Private tbrutcc(), kbrutcc(), transcc(), kcc(), isfcc(), isfsc() As Single
    Private alphacc(), alphasc() As Single
    Friend tolerance, lp As Single
    ''' <summary>
    ''' transaz and kaz are two-dimensional; every other name on this line is a one-dimensional
    ''' array.
    ''' </summary>
    Private transaz(,), transz(), translx(), kz(), klx(), kaz(,), isfwt(), isflx(), alphawt(), alphalx() As Single
    ''' <summary>
    ''' isfz and alphaz are two-dimensional, while isfaz and alphaaz are one-dimensional.
    ''' </summary>
    Private isfaz(), isfz(,), alphaaz(), alphaz(,) As Single
    Private fm(), fms(), fmwt(), fmlx(), fmcc(), fmsc() As Single, fr(), frwt(), frlx(), frcc(), frsc() As Single
    Private skbrut(), sommek(), skcc(), sksc(), sklx() As Single, stbrut(), strans(), stranscc() As Single, stranssc() As Single
    ''' <summary>
    ''' Unlike its neighbours, svalidwt is a scalar Single rather than an array.
    ''' </summary>
    Private stranslx(), svalid(), svalidlx() As Single, svalidwt, strous(), zeros(), sisfwt(), salphawt() As Single
    ''' <summary>
    ''' All five names are scalar Single values, not arrays.
    ''' </summary>
    Private sangb, sangn, sangi, sangs, sangt As Single
    Private nparsite As Integer, siteprec As String, nouveau As Boolean
    Friend synthese As Boolean, sfarbre As Boolean
    ''' <summary>
    ''' couronne holds Forme3d values in two dimensions; d2cell and projcell are Double arrays,
    ''' distcell and sfol Single, and pxcell Integer.
    ''' </summary>
    Private couronne(,) As Forme3d, pxcell(,) As Integer, d2cell(,) As Double, projcell(,) As Double, distcell(,) As Single, sfol(,) As Single
    'Import/export résultats
    Friend moderes As Byte
    ''' <summary>
    ''' resmult is Boolean and jeu an Encoding; every other name here is a String.
    ''' </summary>
    Friend resmult As Boolean, fichisf, fichlum As String, extisf, extlum, sepisf, seplum, commisf, commlum As String, jeu As Encoding
    'Doc
    Private procwww, procfaq, prochlp As Process

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for COM-based features such as the common
    ''' dialogs, the clipboard and drag-and-drop.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' My.Forms.Hemisfer creates the default instance the first time it is used;
        ' Application.Run shows that form and processes messages on this thread until it closes,
        ' so Main returns only then.
        Application.Run(My.Forms.Hemisfer)
    End Sub

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True when called through Dispose and False when called from the finalizer;
        ' managed components are released only in the first case.
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            ' The Finally block makes sure base disposal still runs even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
