' Fills the options dialog's captions, tooltips and save-file filter from the Hemisfer form's
' indexed strings, and keeps two preview buttons in step with the colour-weight and threshold
' controls. Traduction only assigns text, so it can run again without losing comment text the user
' has typed. GrisEtNB reads the shared pixel triplets and mixes them into one 8-bit buffer using
' the three percentage weights. It writes that same buffer into two indexed bitmaps: dibgr is
' shown on BtnGris, and dibnb is made black and white through its palette. Accepter applies the
' settings before closing with an OK result.
Option Strict On

Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class DlgOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the window title, the buttons and the tab captions go through MajIn; other labels take
    ''' the ch text as is. Units such as " (m)", " (°)" and " (%)" are appended here rather than
    ''' taken from the strings, so they are the same in every language.
    ''' </summary>
    Private Sub Traduction()
        Text = My.Forms.Hemisfer.MajIn(My.Forms.Hemisfer.ch(3))
        BtnAide.Text = My.Forms.Hemisfer.MajIn(My.Forms.Hemisfer.ch(4))
        BtnOK.Text = My.Forms.Hemisfer.MajIn(My.Forms.Hemisfer.ch(6))
        BtnAppliquer.Text = My.Forms.Hemisfer.MajIn(My.Forms.Hemisfer.ch(7))
        BtnAnnuler.Text = My.Forms.Hemisfer.MajIn(My.Forms.Hemisfer.ch(8))

        TabSite.Text = My.Forms.Hemisfer.MajIn(My.Forms.Hemisfer.ch(121))
        TabObjectif.Text = My.Forms.Hemisfer.MajIn(My.Forms.Hemisfer.ch(101))
        TabCouleurs.Text = My.Forms.Hemisfer.MajIn(My.Forms.Hemisfer.ch(41))
        TabSeuil.Text = My.Forms.Hemisfer.MajIn(My.Forms.Hemisfer.ch(72))
        TabISF.Text = My.Forms.Hemisfer.MajIn(My.Forms.Hemisfer.ch(152))
        TabCouronne.Text = My.Forms.Hemisfer.MajIn(My.Forms.Hemisfer.ch(401))
        TabLumiere.Text = My.Forms.Hemisfer.MajIn(My.Forms.Hemisfer.ch(232))
        TabResultats.Text = My.Forms.Hemisfer.MajIn(My.Forms.Hemisfer.ch(273))

        ' The "* " prefix here pairs with the " *" suffix added to several option captions below,
        ' so those options visibly point to this link label.
        LieRefs.Text = "* " & My.Forms.Hemisfer.ch(298)
        EtiNomSite.Text = My.Forms.Hemisfer.ch(122)
        EtiDescSite.Text = My.Forms.Hemisfer.ch(123)
        EtiFuseau.Text = My.Forms.Hemisfer.ch(132)
        EtiAlti.Text = My.Forms.Hemisfer.ch(124) & " (m)"
        EtiLongit.Text = My.Forms.Hemisfer.ch(125) & " (°)"
        EtiLatit.Text = My.Forms.Hemisfer.ch(126) & " (°)"
        EtiDecli.Text = My.Forms.Hemisfer.ch(129) & " (°)"
        OptDeclIni.Text = My.Forms.Hemisfer.ch(137)
        OptOrdreFi.Text = My.Forms.Hemisfer.ch(19)
        TipOptions.SetToolTip(BtnNouvSite, My.Forms.Hemisfer.ch(133)) : TipOptions.SetToolTip(BtnEffaceSite, My.Forms.Hemisfer.ch(134)) : TipOptions.SetToolTip(BtnSauveSite, My.Forms.Hemisfer.ch(135)) : TipOptions.SetToolTip(BtnChargeSites, My.Forms.Hemisfer.ch(139))
        ' The tooltip fixes the sign convention for NumDecli: east values are positive and west
        ' values are negative.
        TipOptions.SetToolTip(NumDecli, My.Forms.Hemisfer.ch(129) & ": E+, W-")

        EtiObjectif.Text = My.Forms.Hemisfer.ch(101)
        EtiDescObj.Text = My.Forms.Hemisfer.ch(123)
        GrpGeom.Text = My.Forms.Hemisfer.ch(102)
        EtiAngle.Text = My.Forms.Hemisfer.ch(104) & " (°)"
        TipOptions.SetToolTip(BarAngle, My.Forms.Hemisfer.ch(105))
        TipOptions.SetToolTip(BtnNouvObj, My.Forms.Hemisfer.ch(109)) : TipOptions.SetToolTip(BtnEffaceObj, My.Forms.Hemisfer.ch(110)) : TipOptions.SetToolTip(BtnSauveObj, My.Forms.Hemisfer.ch(111)) : TipOptions.SetToolTip(BtnChargeObj, My.Forms.Hemisfer.ch(120))
        TipOptions.SetToolTip(EtiA1, My.Forms.Hemisfer.ch(113)) : TipOptions.SetToolTip(TxtA1, My.Forms.Hemisfer.ch(113))
        TipOptions.SetToolTip(EtiA2, My.Forms.Hemisfer.ch(114)) : TipOptions.SetToolTip(TxtA2, My.Forms.Hemisfer.ch(114))
        TipOptions.SetToolTip(EtiA3, My.Forms.Hemisfer.ch(115)) : TipOptions.SetToolTip(TxtA3, My.Forms.Hemisfer.ch(115))
        TipOptions.SetToolTip(EtiA4, My.Forms.Hemisfer.ch(116)) : TipOptions.SetToolTip(TxtA4, My.Forms.Hemisfer.ch(116))
        TipOptions.SetToolTip(EtiA5, My.Forms.Hemisfer.ch(117)) : TipOptions.SetToolTip(TxtA5, My.Forms.Hemisfer.ch(117))

        EtiRouge.Text = My.Forms.Hemisfer.ch(53) : EtiVert.Text = My.Forms.Hemisfer.ch(54) : EtiBleu.Text = My.Forms.Hemisfer.ch(55)
        TipOptions.SetToolTip(CurRouge, My.Forms.Hemisfer.ch(56)) : TipOptions.SetToolTip(NumRouge, My.Forms.Hemisfer.ch(56))
        TipOptions.SetToolTip(CurVert, My.Forms.Hemisfer.ch(57)) : TipOptions.SetToolTip(NumVert, My.Forms.Hemisfer.ch(57))
        TipOptions.SetToolTip(CurBleu, My.Forms.Hemisfer.ch(58)) : TipOptions.SetToolTip(NumBleu, My.Forms.Hemisfer.ch(58))
        TipOptions.SetToolTip(BtnRGB, My.Forms.Hemisfer.ch(41)) : TipOptions.SetToolTip(BtnGris, My.Forms.Hemisfer.ch(42)) : TipOptions.SetToolTip(BtnNB, My.Forms.Hemisfer.ch(43)) : TipOptions.SetToolTip(BtnX, My.Forms.Hemisfer.ch(48))
        OptCoulFixe.Text = My.Forms.Hemisfer.ch(75)
        GrpIgnore.Text = My.Forms.Hemisfer.ch(48)
        OptIgnore.Text = My.Forms.Hemisfer.ch(49) : OptIgnFixe.Text = My.Forms.Hemisfer.ch(75)
        EtiToler.Text = My.Forms.Hemisfer.ch(51)
        TipOptions.SetToolTip(EtiToler, My.Forms.Hemisfer.ch(51))

        EtiSeuilMan.Text = My.Forms.Hemisfer.ch(72)
        EtiSeuilMin.Text = My.Forms.Hemisfer.ch(79) : EtiSeuilMax.Text = My.Forms.Hemisfer.ch(80)
        SelSeuilMan.Text = My.Forms.Hemisfer.ch(75) : SelSeuilPar.Text = My.Forms.Hemisfer.ch(81) : SelSeuilAuto.Text = My.Forms.Hemisfer.ch(82) : SelSeuilAnneaux.Text = My.Forms.Hemisfer.ch(83) : SelSeuilSepar.Text = My.Forms.Hemisfer.ch(84)
        OptGammaFixe.Text = My.Forms.Hemisfer.ch(75)
        ' In WinForms captions a single "&" marks a mnemonic and is not displayed, so doubling it
        ' makes a literal ampersand in the translated text show.
        SelSeuilNH.Text = My.Forms.Hemisfer.ch(87).Replace("&", "&&") & " *" : SelSeuilRC.Text = My.Forms.Hemisfer.ch(89).Replace("&", "&&") & " *"
        GrpGamma.Text = My.Forms.Hemisfer.ch(85)
        TipOptions.SetToolTip(EtiGamma, My.Forms.Hemisfer.ch(85))
        TipOptions.SetToolTip(NumGamma, My.Forms.Hemisfer.ch(85))

        OptIsf.Text = My.Forms.Hemisfer.ch(153)
        EtiVertical.Text = My.Forms.Hemisfer.ch(160)
        OptMiller.Text = My.Forms.Hemisfer.ch(201) & " *"
        ' This caption is a fixed literal and is not looked up, so it reads the same in every
        ' language.
        OptLAI2000.Text = "LiCor LAI-2000"
        OptLang.Text = My.Forms.Hemisfer.ch(205) & " *"
        OptGonsamo.Text = My.Forms.Hemisfer.ch(227) & " *"
        OptNorman.Text = My.Forms.Hemisfer.ch(161) & " (" & My.Forms.Hemisfer.ch(221).Replace("&", "&&") & ") *"
        OptThimonier.Text = My.Forms.Hemisfer.ch(162) & " (" & My.Forms.Hemisfer.ch(222) & ") *"
        EtiCorrect.Text = My.Forms.Hemisfer.ch(159)
        OptSchleppi.Text = My.Forms.Hemisfer.ch(163) & " (" & My.Forms.Hemisfer.ch(223) & ") *"
        OptWalter.Text = My.Forms.Hemisfer.ch(164) & " (" & My.Forms.Hemisfer.ch(226).Replace("&", "&&") & ") *"
        OptLangXiang.Text = My.Forms.Hemisfer.ch(165) & " (" & My.Forms.Hemisfer.ch(225).Replace("&", "&&") & ") *"
        ' OptLangXiang and OptChen share the heading string 165 and differ only by the text in
        ' parentheses.
        OptChen.Text = My.Forms.Hemisfer.ch(165) & " (" & My.Forms.Hemisfer.ch(224).Replace("&", "&&") & ") *"
        EtiAngleFol.Text = My.Forms.Hemisfer.ch(158)
        TipOptions.SetToolTip(NumM, My.Forms.Hemisfer.ch(166))
        TipOptions.SetToolTip(NumP, My.Forms.Hemisfer.ch(167))
        TipOptions.SetToolTip(NumAlphaMin, My.Forms.Hemisfer.ch(79))
        TipOptions.SetToolTip(NumAlphaMax, My.Forms.Hemisfer.ch(80))

        OptCouronne.Text = My.Forms.Hemisfer.ch(403)
        EtiSection.Text = My.Forms.Hemisfer.ch(404)
        EtiSup.Text = My.Forms.Hemisfer.ch(405) : EtiInf.Text = My.Forms.Hemisfer.ch(406) : EtiBase.Text = My.Forms.Hemisfer.ch(407)
        EtiTol.Text = My.Forms.Hemisfer.ch(51) & " (%)"
        EtiPDV.Text = My.Forms.Hemisfer.ch(408)
        EtiLongSection.Text = My.Forms.Hemisfer.ch(416)
        EtiLargSection.Text = My.Forms.Hemisfer.ch(417)
        EtiAzSection.Text = My.Forms.Hemisfer.ch(39)
        ' All four height labels use string 418.
        EtiHSup.Text = My.Forms.Hemisfer.ch(418) : EtiHInf.Text = My.Forms.Hemisfer.ch(418) : EtiHBase.Text = My.Forms.Hemisfer.ch(418) : EtiHPDV.Text = My.Forms.Hemisfer.ch(418)
        EtiDPDV.Text = My.Forms.Hemisfer.ch(419)
        EtiAzPDV.Text = My.Forms.Hemisfer.ch(39)
        EtiAzProfil.Text = My.Forms.Hemisfer.ch(39)

        OptLum.Text = My.Forms.Hemisfer.ch(233)
        GrpAnnee.Text = My.Forms.Hemisfer.ch(237)
        EtiJours.Text = My.Forms.Hemisfer.ch(238)
        GrpJour.Text = My.Forms.Hemisfer.ch(243)
        SelSolaire.Text = My.Forms.Hemisfer.ch(245)
        SelSolReel.Text = My.Forms.Hemisfer.ch(246)
        SelLegal.Text = My.Forms.Hemisfer.ch(247)
        SelHiver.Text = My.Forms.Hemisfer.ch(247) & ", " & My.Forms.Hemisfer.ch(248)
        EtiPasAn.Text = My.Forms.Hemisfer.ch(249) : EtiPas.Text = My.Forms.Hemisfer.ch(249)
        GrpMod.Text = My.Forms.Hemisfer.ch(250)
        EtiTAtmB.Text = My.Forms.Hemisfer.ch(251) & " (%)"
        EtiTAtmD.Text = My.Forms.Hemisfer.ch(252) & " (%)"
        EtiTransMoy.Text = My.Forms.Hemisfer.ch(253)
        EtiTransMax.Text = My.Forms.Hemisfer.ch(254)
        EtiTransAmpli.Text = My.Forms.Hemisfer.ch(255)
        OptCorBar.Text = My.Forms.Hemisfer.ch(256)
        EtiSOCb.Text = My.Forms.Hemisfer.ch(257) & " *"
        OptTranSeul.Text = My.Forms.Hemisfer.ch(258)
        OptPosSol.Text = My.Forms.Hemisfer.ch(259)

        OptSauveIsf.Text = My.Forms.Hemisfer.ch(154) : TipOptions.SetToolTip(BtnFichierIsf, My.Forms.Hemisfer.ch(155)) : EtiResIsf.Text = My.Forms.Hemisfer.ch(155)
        GrpDetails.Text = My.Forms.Hemisfer.ch(275)
        SelGlobal.Text = My.Forms.Hemisfer.ch(276) : SelDetail.Text = My.Forms.Hemisfer.ch(277) : SelComplet.Text = My.Forms.Hemisfer.ch(278)
        OptSynthese.Text = My.Forms.Hemisfer.ch(170)
        OptParSect.Text = My.Forms.Hemisfer.ch(168)
        ' The default comment is written only when the box is empty, so a comment the user has
        ' typed survives later calls.
        EtiCommIsf.Text = My.Forms.Hemisfer.ch(106) : If TxtCommIsf.Text = "" Then TxtCommIsf.Text = My.Forms.Hemisfer.ch(280)

        OptSauveLum.Text = My.Forms.Hemisfer.ch(234) : TipOptions.SetToolTip(BtnFichierLum, My.Forms.Hemisfer.ch(235)) : EtiResLum.Text = My.Forms.Hemisfer.ch(235)
        EtiCommLum.Text = My.Forms.Hemisfer.ch(106) : If TxtCommLum.Text = "" Then TxtCommLum.Text = My.Forms.Hemisfer.ch(280)

        GrpConf.Text = My.Forms.Hemisfer.ch(281)
        SelSauveModif.Text = My.Forms.Hemisfer.ch(282) : SelSauveConf.Text = My.Forms.Hemisfer.ch(283) : SelSauveUtil.Text = My.Forms.Hemisfer.ch(284)
        SelUnique.Text = "1 " & My.Forms.Hemisfer.ch(285) : SelMult.Text = "1 " & My.Forms.Hemisfer.ch(286)

        ' The filter is built as pairs of "description (pattern)|pattern" joined by "|", giving
        ' four entries. An uneven number of segments would make the save dialog reject the filter.
        DlgSauver.Filter = My.Forms.Hemisfer.ch(329) & " (" & My.Forms.Hemisfer.ch(330) & ")|" & My.Forms.Hemisfer.ch(330)
        DlgSauver.Filter &= "|" & My.Forms.Hemisfer.ch(331) & " (" & My.Forms.Hemisfer.ch(332) & ")|" & My.Forms.Hemisfer.ch(332)
        DlgSauver.Filter &= "|" & My.Forms.Hemisfer.ch(333) & " (" & My.Forms.Hemisfer.ch(334) & ")|" & My.Forms.Hemisfer.ch(334)
        DlgSauver.Filter &= "|" & My.Forms.Hemisfer.ch(335) & " (" & My.Forms.Hemisfer.ch(336) & ")|" & My.Forms.Hemisfer.ch(336)
    End Sub

    ''' <summary>
    ''' Runs whenever any of the three weights or the manual threshold changes. It returns
    ''' immediately while affichergris is false, so the previews are left as they are.
    ''' </summary>
    Private Sub GrisEtNB() Handles NumRouge.ValueChanged, NumVert.ValueChanged, NumBleu.ValueChanged, NumSeuilMan.ValueChanged
        If Not affichergris Then Return
        ' px is one byte per pixel laid out in rows of opl bytes, so opl must be at least largeur.
        Dim d As BitmapData, s As Single, p, x, y As Integer, px(hauteur * opl - 1) As Byte

        For y = 0 To hauteur - 1
            For x = 0 To largeur - 1
                ' Source rows are oplrvb bytes apart with three bytes per pixel. The blue weight
                ' applies to byte p, green to p+1 and red to p+2.
                p = oplrvb * y + 3 * x
                ' Example: with red 30, green 59 and blue 11, a pixel with bytes 200, 100 and 50
                ' gives 0.11*200 + 0.59*100 + 0.30*50 = 22 + 59 + 15 = 96.
                s = CSng(NumBleu.Value / 100 * triplets(p) + NumVert.Value / 100 * triplets(p + 1) + NumRouge.Value / 100 * triplets(p + 2))
                ' Weights summing above 100, or negative weights, can push the mix outside a byte.
                ' It is clamped to 0..255 so that CByte cannot overflow.
                If s < 0 Then s = 0
                If s > 255 Then s = 255
                ' CByte rounds to the nearest integer, and halves go to the even value, so 96.5 is
                ' stored as 96.
                px(opl * y + x) = CByte(s)
            Next
        Next

        ' Marshal.Copy writes px.Length bytes from Scan0, so the locked rectangle carre must cover
        ' hauteur rows whose stride is opl bytes.
        d = dibgr.LockBits(carre, ImageLockMode.ReadWrite, PixelFormat.Format8bppIndexed)
        Marshal.Copy(px, 0, d.Scan0, px.Length)
        dibgr.UnlockBits(d)
        BtnGris.Image = dibgr : BtnGris.Refresh()

        ' The palette is edited on a local copy and assigned back to the bitmap on the line after
        ' the loop; that reassignment is what puts the new colours into the bitmap.
        Dim palette As ColorPalette = dibnb.Palette
        ' b is a Short because a Byte loop counter would overflow when stepping past 255 at the
        ' end of the loop.
        Dim b As Short
        For b = 0 To 255
            ' With a threshold of 128, gray 96 maps to black and gray 200 maps to white. The pixel
            ' data is left unchanged and only the palette does the thresholding.
            If b < NumSeuilMan.Value Then s = 0 Else s = 255
            palette.Entries(b) = Color.FromArgb(255, CInt(s), CInt(s), CInt(s))
        Next
        dibnb.Palette = palette

        ' The same gray buffer is copied into dibnb unchanged. Its black and white look comes
        ' entirely from the palette set above.
        d = dibnb.LockBits(carre, ImageLockMode.ReadWrite, PixelFormat.Format8bppIndexed)
        Marshal.Copy(px, 0, d.Scan0, px.Length)
        dibnb.UnlockBits(d)
        BtnNB.Image = dibnb : BtnNB.Refresh()
        ' BtnNB and BtnNB2 show the same bitmap object, so they always display the same image.
        BtnNB2.Image = dibnb : BtnNB2.Refresh()
    End Sub

    Private Sub Accepter() Handles BtnOK.Click
        ' Settings are applied before the OK result is set. If Appliquer throws an exception, the
        ' dialog stays open and reports nothing to the caller.
        Appliquer()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
