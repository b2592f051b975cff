Partial Class Hemisfer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every field here is declared WithEvents. Any method whose Handles clause names one of them
    ''' is attached when an instance is assigned to the field, and detached when the field is
    ''' replaced or set to Nothing. Reassigning a field therefore moves those handlers to the new
    ''' control.
    ''' </summary>
    Friend WithEvents MnuFaq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFichLum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFichIsf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuAnalyse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCercles As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The two PictureBox and two TextBox fields come in Lum/Isf pairs, matching the MnuFichLum and
    ''' MnuFichIsf menu items.
    ''' </summary>
    Friend WithEvents ImgFichLum As System.Windows.Forms.PictureBox
    Friend WithEvents ImgFichIsf As System.Windows.Forms.PictureBox
    Friend WithEvents TxtFichIsf As System.Windows.Forms.TextBox
    Friend WithEvents TxtFichLum As System.Windows.Forms.TextBox
    ''' <summary>
    ''' ToolStripMenuItem fields are only items. They appear on screen only after being added to a
    ''' menu's item collection, and declaring them does not do that.
    ''' </summary>
    Friend WithEvents MnuPrincipal As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' OpenFileDialog is a component, not a control. It shows only when ShowDialog is called, and
    ''' it keeps its last chosen FileName between uses for as long as the form lives.
    ''' </summary>
    Friend WithEvents DlgOuvrir As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' DefX is horizontal and DefY vertical. When the user moves a ScrollBar, its Value stays
    ''' between Minimum and Maximum minus LargeChange plus one.
    ''' </summary>
    Friend WithEvents DefX As System.Windows.Forms.HScrollBar
    Friend WithEvents DefY As System.Windows.Forms.VScrollBar
    ''' <summary>
    ''' Cadre is a third PictureBox, separate from ImgFichLum and ImgFichIsf.
    ''' </summary>
    Friend WithEvents Cadre As System.Windows.Forms.PictureBox

    Friend WithEvents BtnOuvrir As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnParam As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnSauveParam As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnPreced As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnSuivant As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnAide As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnCouleurs As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnGris As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnNoirBlanc As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnZoomMoins As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnZoomPlus As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnCalcSeuil As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnAnalyse As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnArret As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The menu items below share names with the buttons above: Preced, Suivant, ZoomPlus,
    ''' ZoomMoins, SauveParam, Ouvrir and Param. The declarations alone do not tie each pair to one
    ''' handler, so changing one command may mean changing its counterpart too.
    ''' </summary>
    Friend WithEvents MnuFichier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuParam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuOuvrir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuAffichage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuAfficheCouleurs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuAfficheGris As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuAfficheNB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuPreced As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSuivant As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuZoomPlus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuZoomMoins As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFreq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSeuil As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCouleurs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuOptLum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuOptIsf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuObjectif As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSauveParam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuResultats As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuLangue As System.Windows.Forms.ToolStripMenuItem
End Class
