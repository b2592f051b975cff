Option Strict On
Option Explicit On

Partial Public Class Hemisfer
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'Valeurs par défaut, la base de registres peut les modifier (Initialiser) ;
        'les contrôles créés par InitializeComponent les lisent déjà
        ReDim ch(511), seuil(0), lumin(255), gradnh(255)
        ReDim isf(6), isfs(6), isfcc(6), isfsc(6), isfwt(6), isflx(6), isfaz(6), sisfwt(6)
        ReDim alpha(6), alphas(6), alphacc(6), alphasc(6), alphawt(6), alphalx(6), alphaaz(6), salphawt(6)
        ReDim fm(6), fms(6), fmwt(6), fmlx(6), fmcc(6), fmsc(6), fr(6), frwt(6), frlx(6), frcc(6), frsc(6)
        ' Five rings of 15 degrees reach 75 degrees, within the 90-degree limit that Initialiser
        ' enforces on na × da.
        na = 5 : da = 15 : nb = 5 : nz = 1 : mz = 1
        ' seuil(0) starts equal to seuildef, as Initialiser also sets it in threshold mode 0, and
        ' seuilmin stays below seuilmax.
        seuildef = 128 : seuilpar = 128 : seuil(0) = 128 : seuilmin = 64 : seuilmax = 192
        ' The weights sum to 100, so Frequences' division by 100 keeps weighted luminosity within
        ' 0–255.
        prougedef = 33 : pvertdef = 33 : pbleudef = 34 : prouge = 33 : pvert = 33 : pbleu = 34
        cignore = Color.Red : gammadef = 2.2F : gam = gammadef
        ' The 0.02 tolerance matches the fallback Initialiser uses for a stored value outside 0–1.
        isfmeth = 255 : methcorr = 9 : tolerance = 0.02F : alphamax = 90
        pasmin = 60 : jourdebut = 1 : jourfin = 365 : typeheure = TYPES_HEURE.Hivernal
        tatmbn = 40 : tatmdn = 20 : jmaxb = 172 : jmaxd = 355 : socb = 1
        ' Initialiser clears ordrexp on newer Windows and the other flags when their registry
        ' value is "0".
        ordrexp = True : calcisf = True : synthese = True : declini = True : ordrefi = True : calclum = True : corbar = True
        fichisf = "" : fichlum = "" : extisf = "dat" : extlum = "dat" : sepisf = vbTab : seplum = vbTab
        commisf = "" : commlum = "" : jeu = System.Text.Encoding.UTF8

        InitializeComponent()
        'Copie non enregistrée : rayon limité à 500 pixels
        NumRayon.Maximum = 500
    End Sub

#End Region
End Class
