' Event handlers for the options dialog: they keep site coordinates, the site list, the objectif
' list with its angle and projection polynomial, the crown geometry and the viewpoint position
' consistent with one another. Choosing a combo entry copies the matching list element into the
' edit controls, edits write back into that element, the Valide handlers turn a typed name into a
' new entry, and the Sauve handlers write the list to a CSV file and rebuild its saved copy.
' CboSite and CboObjectif hold one item per element of sites or objectifs, at the same index,
' followed by a trailing "new…" placeholder; adding and deleting keep that alignment. Each save
' button is enabled only while the working list differs from its saved copy (sitesorig or
' objorig). The shared blocage flag stops controls that update each other from re-entering their
' handlers.
Option Explicit On
Imports System.IO

Partial Public Class DlgOptions
    Inherits System.Windows.Forms.Form

    '*****************************************************************************************************
    '**PANNEAU GENERAL
    '*****************************************************************************************************
    Private Sub ChoixLongitDMS() Handles NumLongitDeg.ValueChanged, NumLongitMin.ValueChanged, NumLongitSec.ValueChanged
        ' While blocage is raised, a change made by another handler is ignored, so the degree,
        ' minute and second boxes and NumLongit do not keep rewriting each other.
        If blocage Then Return
        ' Degrees, minutes and seconds become decimal degrees, e.g. 45° 30' 36" gives 45 + 0.5 +
        ' 0.01 = 45.51.
        longit = NumLongitDeg.Value + NumLongitMin.Value / 60 + NumLongitSec.Value / 3600
        ' A total above 180 is clamped. The flag then stays clear, so handlers that test blocage
        ' still run when NumLongit changes. Otherwise the flag is raised so they return early.
        If longit > 180 Then
            longit = 180
        Else
            blocage = True
        End If
        NumLongit.Value = CDec(Math.Round(longit, 5))
        blocage = False
    End Sub

    ''' <summary>
    ''' Same conversion as ChoixLongitDMS, clamped to 90 instead of 180.
    ''' </summary>
    Private Sub ChoixLatitDMS() Handles NumLatitDeg.ValueChanged, NumLatitMin.ValueChanged, NumLatitSec.ValueChanged
        If blocage Then Return
        latit = NumLatitDeg.Value + NumLatitMin.Value / 60 + NumLatitSec.Value / 3600
        If latit > 90 Then
            latit = 90
        Else
            blocage = True
        End If
        NumLatit.Value = CDec(Math.Round(latit, 5))
        blocage = False
    End Sub

    Private Sub ChoixEstOuest() Handles SelEst.CheckedChanged
        ' An index of -1 or the trailing placeholder index (equal to sites.Count) has no site to
        ' update.
        If (CboSite.SelectedIndex < 0) Or (CboSite.SelectedIndex >= sites.Count) Then Return
        If SelEst.Checked Then
            ' Only the sign of the stored longitude changes; the magnitude shown in NumLongit is
            ' kept.
            sites(CboSite.SelectedIndex).longit = Math.Abs(sites(CboSite.SelectedIndex).longit)
        Else
            sites(CboSite.SelectedIndex).longit = -Math.Abs(sites(CboSite.SelectedIndex).longit)
        End If
        ' The save button reflects whether the working list now differs from the last saved copy.
        BtnSauveSite.Enabled = Not CompSites(sites, sitesorig)
    End Sub

    Private Sub ChoixNordSud() Handles SelNord.CheckedChanged
        If (CboSite.SelectedIndex < 0) Or (CboSite.SelectedIndex >= sites.Count) Then Return
        If SelNord.Checked Then
            sites(CboSite.SelectedIndex).latit = Math.Abs(sites(CboSite.SelectedIndex).latit)
        Else
            sites(CboSite.SelectedIndex).latit = -Math.Abs(sites(CboSite.SelectedIndex).latit)
        End If
        BtnSauveSite.Enabled = Not CompSites(sites, sitesorig)
    End Sub

    '*****************************************************************************************************
    '**PANNEAU GEOMETRIE
    '*****************************************************************************************************
    Private Sub OptionIsf() Handles OptIsf.CheckedChanged
        ' OptIsf and OptCouronne uncheck each other, so at most one is on, though both may be off.
        GrpIsf.Enabled = OptIsf.Checked
        If OptIsf.Checked Then OptCouronne.Checked = False
    End Sub

    Private Sub OptionLumiere() Handles OptLum.CheckedChanged
        GrpAnnee.Enabled = OptLum.Checked
        GrpJour.Enabled = OptLum.Checked
        GrpMod.Enabled = OptLum.Checked
    End Sub

    '*****************************************************************************************************
    '**SITES
    '*****************************************************************************************************
    Public Sub NouveauSite() Handles BtnNouvSite.Click
        ' The last item is always the placeholder, so selecting it switches the combo into typing
        ' mode through ChoixSite.
        CboSite.SelectedIndex = CboSite.Items.Count - 1
        CboSite.Focus()
    End Sub

    Private Sub ChoixSite() Handles CboSite.SelectedIndexChanged
        ' No selection (a list being refilled, or the selected entry removed) means no site.
        If CboSite.SelectedIndex < 0 Then
            sitechoisi = New SitePh("", "")
        ElseIf CboSite.SelectedIndex >= sites.Count Then
            ' The placeholder is selected: the combo becomes editable so a new name can be typed,
            ' and the fields show a blank site.
            CboSite.DropDownStyle = ComboBoxStyle.DropDown
            sitechoisi = New SitePh("", "")
        Else
            CboSite.DropDownStyle = ComboBoxStyle.DropDownList
            ' sitechoisi refers to the list element itself, so changes through sites(i) are seen
            ' through sitechoisi too.
            sitechoisi = sites(CboSite.SelectedIndex)
        End If
        TxtDescSite.Text = sitechoisi.desc
        ' If no system time zone has the site's Id, CboFuseau keeps its previous selection.
        For Each fu As TimeZoneInfo In TimeZoneInfo.GetSystemTimeZones
            If fu.Id = sitechoisi.fuseau Then
                CboFuseau.SelectedItem = fu
                Exit For
            End If
        Next fu
        NumAlti.Value = CDec(sitechoisi.alt)
        NumDecli.Value = CDec(sitechoisi.decl)
        ' The radios carry the sign and the numeric boxes the absolute value. Setting a radio
        ' fires ChoixEstOuest or ChoixNordSud, which rewrites the same value and leaves it
        ' unchanged.
        If sitechoisi.longit < 0 Then
            SelOuest.Checked = True
        Else
            SelEst.Checked = True
        End If
        If sitechoisi.latit < 0 Then
            SelSud.Checked = True
        Else
            SelNord.Checked = True
        End If
        NumLongit.Value = CDec(Math.Abs(sitechoisi.longit))
        NumLatit.Value = CDec(Math.Abs(sitechoisi.latit))
        ' Deleting is offered only when the combo shows a name.
        BtnEffaceSite.Enabled = (CboSite.Text <> "")
    End Sub

    Private Sub DescSite() Handles TxtDescSite.TextChanged
        ' Refilling TxtDescSite from ChoixSite also lands here and just writes back the same text.
        If (CboSite.SelectedIndex >= sites.Count) Or (CboSite.SelectedIndex < 0) Then Return
        sites(CboSite.SelectedIndex).desc = TxtDescSite.Text
        BtnSauveSite.Enabled = Not CompSites(sites, sitesorig)
    End Sub

    Private Sub FuseauSite() Handles CboFuseau.SelectedIndexChanged
        If (CboSite.SelectedIndex >= sites.Count) Or (CboSite.SelectedIndex < 0) Then Return
        ' SelectedItem is a TimeZoneInfo, so Id is the zone identifier that ChoixSite searches
        ' for.
        sites(CboSite.SelectedIndex).fuseau = CboFuseau.SelectedItem.Id
        BtnSauveSite.Enabled = Not CompSites(sites, sitesorig)
    End Sub

    Private Function CompSites(ByRef liste1 As List(Of SitePh), ByRef liste2 As List(Of SitePh)) As Boolean
        ' Lists of different length differ. Otherwise elements are compared pairwise with Equals,
        ' and the loop stops at the first mismatch; two empty lists compare equal.
        If liste1.Count <> liste2.Count Then Return False
        CompSites = True
        For i As Integer = 0 To liste1.Count - 1
            If Not liste1(i).Equals(liste2(i)) Then
                CompSites = False
                Exit For
            End If
        Next i
    End Function

    Private Sub ValideSite() Handles CboSite.Validated, BtnFauxOK.Click
        If CboSite.Text = "" Then Return
        ' A name typed over the trailing entry may leave that entry selected (Mono).
        If CboSite.SelectedIndex = -1 Or CboSite.SelectedIndex = CboSite.Items.Count - 1 Then
            ' A typed name that matches an existing item just selects that item, so no duplicate
            ' entry is created.
            For Each s As Object In CboSite.Items
                If CboSite.Text = s Then
                    CboSite.SelectedItem = s
                    Return
                End If
            Next s
            Dim motcle As String = CboSite.Text
            ' The placeholder is removed, the new name is appended and the placeholder is
            ' re-added, keeping it last and keeping combo index i matched to sites(i).
            CboSite.Items.RemoveAt(CboSite.Items.Count - 1)
            CboSite.Items.Add(motcle)
            CboSite.Items.Add(Hemisfer.ch(133) & "...")
            CboSite.SelectedItem = motcle
            CboSite.DropDownStyle = ComboBoxStyle.DropDownList
            sitechoisi.nom = motcle
            ' Appending to sites after the new name's combo item keeps both at the same index.
            sites.Add(sitechoisi)
            BtnSauveSite.Enabled = Not CompSites(sites, sitesorig)
        End If
    End Sub

    Private Sub EffaceSite() Handles BtnEffaceSite.Click
        Dim i As Integer = CboSite.SelectedIndex
        If i >= 0 And i < sites.Count Then
            sites.RemoveAt(i)
            CboSite.Items.RemoveAt(i)
            ' Deleting the first entry selects the next one (or the "new" entry).
            CboSite.SelectedIndex = Math.Max(i - 1, 0)
            BtnSauveSite.Enabled = Not CompSites(sites, sitesorig)
        End If
    End Sub

    Private Sub SauveSites() Handles BtnSauveSite.Click
        ' Without a sites file that lists a site, the user's copy in the application data folder
        ' is written. An existing file is overwritten only after the user answers Yes.
        If IsNothing(Hemisfer.fichsites) Then Hemisfer.fichsites = Hemisfer.appdata & "Sites.csv"
        If File.Exists(Hemisfer.fichsites) Then
            Dim rep As DialogResult = MessageBox.Show(Hemisfer.fichsites & ":" & vbCrLf & Hemisfer.ch(510), "", MessageBoxButtons.YesNo)
            If rep = DialogResult.No Then Return
        End If
        Dim f As StreamWriter = Nothing
        Dim sep As String = ","
        Try
            ' The file is opened with append set to False, so its previous content is replaced,
            ' using the Hemisfer.jeu encoding.
            f = My.Computer.FileSystem.OpenTextFileWriter(Hemisfer.fichsites, False, Hemisfer.jeu)
            f.WriteLine(SitePh.Titres(sep))
            ' The saved copy is rebuilt from clones, so later edits to sites do not alter it. If
            ' writing fails partway, it holds only the clones made so far and the save button
            ' stays enabled.
            sitesorig.Clear()
            For Each s As SitePh In sites
                f.WriteLine(s.EnLigne(sep))
                sitesorig.Add(s.Clone)
            Next s
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Not IsNothing(f) Then f.Close()
        End Try
        BtnSauveSite.Enabled = Not CompSites(sites, sitesorig)
    End Sub

    '*****************************************************************************************************
    '**OBJECTIFS
    '*****************************************************************************************************
    Public Sub NouvelObj() Handles BtnNouvObj.Click
        ' Selecting the trailing placeholder starts a new objectif, as in NouveauSite.
        CboObjectif.SelectedIndex = CboObjectif.Items.Count - 1
        CboObjectif.Focus()
    End Sub

    Private Sub ChoixObjectif() Handles CboObjectif.SelectedIndexChanged
        ' Unlike ChoixSite, an empty selection leaves the current objchoisi and fields untouched.
        If CboObjectif.SelectedIndex < 0 Then Return
        If CboObjectif.SelectedIndex >= objectifs.Count Then
            CboObjectif.DropDownStyle = ComboBoxStyle.DropDown
            objchoisi = New Objectif("", "")
        Else
            CboObjectif.DropDownStyle = ComboBoxStyle.DropDownList
            objchoisi = objectifs(CboObjectif.SelectedIndex)
        End If
        TxtDescObj.Text = objchoisi.desc
        NumAngle.Value = CDec(objchoisi.angle)
        ' The "0.0#######" format always shows at least one decimal and at most eight.
        TxtA1.Text = Format(objchoisi.coeff(1), "0.0#######")
        TxtA2.Text = Format(objchoisi.coeff(2), "0.0#######")
        TxtA3.Text = Format(objchoisi.coeff(3), "0.0#######")
        TxtA4.Text = Format(objchoisi.coeff(4), "0.0#######")
        TxtA5.Text = Format(objchoisi.coeff(5), "0.0#######")
        ' The ring count cannot exceed the number of whole steps of Hemisfer.da within the angle,
        ' e.g. an angle of 90 with da of 10 allows 9.
        NumAnneaux.Maximum = CDec(Int(objchoisi.angle / Hemisfer.da))
        ' The entry equal to Hemisfer.objlin is read-only. SauveObj never writes it to the file.
        ObjectifModifiable(Not objchoisi.Equals(Hemisfer.objlin))
    End Sub

    Private Sub DescObj() Handles TxtDescObj.TextChanged
        If (CboObjectif.SelectedIndex >= objectifs.Count) Or (CboObjectif.SelectedIndex < 0) Then Return
        ' objchoisi is the list element itself when a real entry is selected, so this edits
        ' objectifs directly.
        objchoisi.desc = TxtDescObj.Text
        BtnSauveObj.Enabled = Not CompObj(objectifs, objorig)
    End Sub

    Private Sub AngleObjNum() Handles NumAngle.ValueChanged
        ' The designer sets NumAngle before the bar's range: nothing to follow until the dialog exists.
        If Not Created Then Return
        ' CInt rounds, e.g. 90.4 moves the bar to 90.
        BarAngle.Value = CInt(NumAngle.Value)
        objchoisi.angle = CSng(NumAngle.Value)
        BtnSauveObj.Enabled = Not CompObj(objectifs, objorig)
    End Sub

    Private Sub AngleObjBar() Handles BarAngle.ValueChanged
        ' The numeric box is overwritten only if it rounds to a different value, so a fractional
        ' angle such as 90.4 survives its own echo through the bar.
        If Math.Round(NumAngle.Value) <> BarAngle.Value Then NumAngle.Value = CDec(BarAngle.Value)
    End Sub

    Private Function CompObj(ByRef liste1 As List(Of Objectif), ByRef liste2 As List(Of Objectif)) As Boolean
        If liste1.Count <> liste2.Count Then Return False
        CompObj = True
        For i As Integer = 0 To liste1.Count - 1
            If Not liste1(i).Equals(liste2(i)) Then
                CompObj = False
                Exit For
            End If
        Next i
    End Function

    Private Sub ValideObj() Handles CboObjectif.Validated, BtnFauxOK.Click
        If CboObjectif.Text = "" Then Return
        ' Same flow as ValideSite: match an existing name, or insert a new entry before the
        ' placeholder and append objchoisi to objectifs.
        If CboObjectif.SelectedIndex = -1 Or CboObjectif.SelectedIndex = CboObjectif.Items.Count - 1 Then
            For Each s As Object In CboObjectif.Items
                If CboObjectif.Text = s Then
                    CboObjectif.SelectedItem = s
                    Return
                End If
            Next s
            Dim motcle As String = CboObjectif.Text
            CboObjectif.Items.RemoveAt(CboObjectif.Items.Count - 1)
            CboObjectif.Items.Add(motcle)
            CboObjectif.Items.Add(Hemisfer.ch(109) & "...")
            CboObjectif.SelectedItem = motcle
            CboObjectif.DropDownStyle = ComboBoxStyle.DropDownList
            objchoisi.nom = motcle
            objectifs.Add(objchoisi)
            BtnSauveObj.Enabled = Not CompObj(objectifs, objorig)
        End If
    End Sub

    Private Sub EffaceObj() Handles BtnEffaceObj.Click
        Dim i As Integer = CboObjectif.SelectedIndex
        ' Both lists lose the same index, so their alignment is kept; the previous entry (or index
        ' 0) is then selected.
        If i >= 0 And i < objectifs.Count Then
            objectifs.RemoveAt(i)
            CboObjectif.Items.RemoveAt(i)
            CboObjectif.SelectedIndex = Math.Max(i - 1, 0)
            BtnSauveObj.Enabled = Not CompObj(objectifs, objorig)
        End If
    End Sub

    Private Sub ObjectifModifiable(ByVal cond As Boolean)
        ' Only the first four coefficient boxes are toggled. These are the ones EntreeCoeff
        ' accepts; the fifth is only set by calculation.
        TxtDescObj.Enabled = cond
        BtnEffaceObj.Enabled = cond
        NumAngle.Enabled = cond
        BarAngle.Enabled = cond
        TxtA1.Enabled = cond
        TxtA2.Enabled = cond
        TxtA3.Enabled = cond
        TxtA4.Enabled = cond
    End Sub

    Private Sub DessinGraphe(ByVal origine As Object, ByVal e As PaintEventArgs) Handles ImgGeom.Paint
        Dim crayon As New Pen(Color.Red, 1)
        Dim pcadre As New Pen(Color.Blue, 1)
        Dim pangle As New Pen(Color.Cyan, 1)
        Dim deg As Byte
        Dim sum As Single
        Dim p As Byte
        Dim origingraph As New Point(6, 116)
        Dim suivant As Point
        ' A control whose Tag is true gets no drawing.
        If origine.tag Then Return
        ' The curve plots, for each whole degree up to the bar's angle, the polynomial sum of
        ' coeff(p)·θ^p over p = 1 to 5, with θ the angle in radians.
        For deg = 1 To CByte(BarAngle.Value)
            sum = 0
            For p = 1 To 5
                sum += objchoisi.coeff(p) * Trigo.Radians(deg) ^ p
            Next
            ' Each degree is 2 pixels to the right, and a sum of 1 reaches the top of the frame.
            ' E.g. 45° with a sum of 0.5 gives the point (96, 61).
            suivant = New Point(6 + 2 * deg, CInt(116 - 110 * sum))
            e.Graphics.DrawLine(crayon, origingraph, suivant)
            origingraph = suivant
        Next deg
        ' A vertical line marks the objectif's angle; 90° falls on the frame's right edge at x =
        ' 186.
        e.Graphics.DrawLine(pangle, 6 + 2 * BarAngle.Value, 6, 6 + 2 * BarAngle.Value, 116)
        ' The frame spans 180 pixels (90° at 2 px per degree) by 110 pixels (a sum of 0 to 1).
        e.Graphics.DrawRectangle(pcadre, New Rectangle(6, 6, 180, 110))
        crayon.Dispose() : pcadre.Dispose() : pangle.Dispose()
    End Sub

    Private Sub SauveObj() Handles BtnSauveObj.Click
        If File.Exists(Hemisfer.fichobj) Then
            ' The graph is not redrawn while the confirmation box is open; it is repainted once
            ' the handler is back.
            RemoveHandler ImgGeom.Paint, AddressOf DessinGraphe
            Dim rep As DialogResult = MessageBox.Show(Hemisfer.fichobj & ":" & vbCrLf & Hemisfer.ch(510), "", MessageBoxButtons.YesNo)
            AddHandler ImgGeom.Paint, AddressOf DessinGraphe
            ImgGeom.Refresh()
            If rep = DialogResult.No Then Return
        End If
        Dim f As StreamWriter = Nothing
        Dim sep As String = ","
        Try
            f = My.Computer.FileSystem.OpenTextFileWriter(Hemisfer.fichobj, False, Hemisfer.jeu)
            f.WriteLine(Objectif.Titres(sep))
            objorig.Clear()
            ' objorig is rebuilt with objlin first, then a clone of every entry written. The
            ' comparison below therefore finds no change only when objectifs also starts with
            ' objlin.
            objorig.Add(Hemisfer.objlin.Clone)
            For Each o As Objectif In objectifs
                If Not o.Equals(Hemisfer.objlin) Then
                    f.WriteLine(o.EnLigne(sep))
                    objorig.Add(o.Clone)
                End If
            Next o
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Not IsNothing(f) Then f.Close()
        End Try
        BtnSauveObj.Enabled = Not CompObj(objectifs, objorig)
    End Sub

    Private Sub FocusCoeff(ByVal champ As TextBox, ByVal e As System.EventArgs) Handles TxtA1.Enter, TxtA2.Enter, TxtA3.Enter, TxtA4.Enter
        ' Entering a coefficient box selects its whole text, so typing replaces it.
        champ.SelectAll()
    End Sub

    Private Sub EntreeCoeff(ByVal champ As TextBox, ByVal e As System.EventArgs) Handles TxtA1.Validated, TxtA2.Validated, TxtA3.Validated, TxtA4.Validated
        Dim i, num As Byte
        Dim formul As Single = 0

        ' The coefficient number is the last character of the box name, e.g. TxtA3 gives 3.
        num = CInt(Strings.Right(champ.Name, 1))
        If IsNumeric(champ.Text) Then
            ' Nothing is recalculated when the value read from the text equals the stored
            ' coefficient.
            If Inter.EnSimple(champ.Text) <> objchoisi.coeff(num) Then
                objchoisi.coeff(num) = CSng(Math.Round(Inter.EnSimple(champ.Text), 6))
                BtnSauveObj.Enabled = True
                ' formul is the polynomial up to the edited term, evaluated at the objectif's
                ' angle θ.
                For i = 1 To num
                    formul += objchoisi.coeff(i) * Trigo.Radians(CSng(NumAngle.Value)) ^ i
                Next i
                Dim c As Control
                For Each c In GrpGeom.Controls
                    If c.Name.Contains("TxtA") Then
                        i = CInt(Strings.Right(c.Name, 1))
                        If i = num + 1 Then
                            ' The next coefficient is chosen so that the polynomial equals exactly
                            ' 1 at θ. E.g. at 90° (θ ≈ 1.5708) with A1 = 0.5, formul is 0.7854 and
                            ' A2 = 0.2146 / 2.4674 ≈ 0.087.
                            objchoisi.coeff(i) = CSng(Math.Round((1 - formul) / Trigo.Radians(CSng(NumAngle.Value)) ^ i, 6))
                            c.Text = Format(objchoisi.coeff(i), "0.######")
                            If i = 5 Then
                                ' Focus moves on to the derived box for further editing, or to the
                                ' save button after the last one.
                                BtnSauveObj.Focus()
                            Else
                                c.Focus()
                            End If
                        ElseIf i > num + 1 Then
                            ' The boxes after the derived one are shown as 0 in their text.
                            c.Text = "0"
                        End If
                    End If
                Next
            End If
        Else
            ' For a non-numeric entry, a message is shown without repainting the graph, and focus
            ' goes back to the box.
            RemoveHandler ImgGeom.Paint, AddressOf DessinGraphe
            MessageBox.Show(Me, Hemisfer.MajIn(Hemisfer.ch(509)), "Hemisfer")
            AddHandler ImgGeom.Paint, AddressOf DessinGraphe
            ImgGeom.Refresh()
            champ.Focus()
        End If
    End Sub

    Private Sub EntreeNum(ByVal champ As NumericUpDown, ByVal e As KeyEventArgs) Handles NumAmpliB.KeyDown, NumAmpliD.KeyDown, NumJMaxB.KeyDown, NumJMaxD.KeyDown, NumTAtmB.KeyDown, NumTAtmD.KeyDown, NumAlphaMin.KeyDown, NumAlti.KeyDown, NumAngle.KeyDown, NumDebut.KeyDown, NumFin.KeyDown, NumLongitSec.KeyDown, NumLatitSec.KeyDown, NumLongitMin.KeyDown, NumLatitMin.KeyDown, NumLatitDeg.KeyDown, NumLongitDeg.KeyDown, NumLongit.KeyDown, NumLatit.KeyDown, NumRouge.KeyDown, NumVert.KeyDown, NumBleu.KeyDown, NumSeuilMin.KeyDown, NumSeuilMax.KeyDown, NumSeuilMan.KeyDown, NumSocB.KeyDown, NumM.KeyDown, NumAlphaMax.KeyDown, NumP.KeyDown, NumGamma.KeyDown, NumToler.KeyDown, NumDecli.KeyDown, NumAnneaux.KeyDown, NumDPDV.KeyDown, NumHPDV.KeyDown, NumHBase.KeyDown, NumHInf.KeyDown, NumHSup.KeyDown, NumLargSection.KeyDown, NumLongSection.KeyDown, NumAzPDV.KeyDown, NumAzSection.KeyDown, NumEst.KeyDown, NumNord.KeyDown, NumTol.KeyDown, NumAzProfil.KeyDown
        ' Pressing Enter keeps the value within the control's range and selects the whole text so
        ' the next entry replaces it.
        If e.KeyCode = Keys.Enter Then
            If champ.Value > champ.Maximum Then champ.Value = champ.Maximum
            If champ.Value < champ.Minimum Then champ.Value = champ.Minimum
            champ.Select(0, champ.Text.Length)
        End If
    End Sub

    Private Sub ChoixIgnore() Handles BtnIgnore.Click, BtnX.Click
        ' BtnX is the button shown while the option is off, so picking a colour from it also
        ' switches the option on.
        If DlgCouleur.ShowDialog() = DialogResult.OK Then
            BtnIgnore.BackColor = DlgCouleur.Color
            OptIgnore.Checked = True
        End If
    End Sub

    Private Sub BasculeIgnore() Handles OptIgnore.CheckedChanged
        ' Exactly one of the two colour buttons is visible, and the tolerance can be set only
        ' while the option is on.
        If OptIgnore.Checked Then
            BtnIgnore.Visible = True
            BtnX.Visible = False
            EtiToler.Enabled = True
            NumToler.Enabled = True
        Else
            BtnIgnore.Visible = False
            BtnX.Visible = True
            EtiToler.Enabled = False
            NumToler.Enabled = False
        End If
    End Sub

    Private Sub Aide() Handles BtnAide.Click
        ' Each tab has its own help topic, taken from aides by tab index.
        Help.ShowHelp(Me, HlpOptions.HelpNamespace, HelpNavigator.Topic, aides(TabOptions.SelectedIndex))
    End Sub

    Private Sub References() Handles LieRefs.LinkClicked
        Help.ShowHelp(Me, HlpOptions.HelpNamespace, HelpNavigator.Topic, "ref.htm")
    End Sub

    Private Sub OptionArbre() Handles OptCouronne.CheckedChanged
        ' OptionIsf applies the reverse rule, so the two options never stay checked together.
        GrpCouronne.Enabled = OptCouronne.Checked
        If OptCouronne.Checked Then OptIsf.Checked = False
    End Sub

    Private Sub ChoixCouronne() Handles CboInf.SelectedIndexChanged, CboSup.SelectedIndexChanged, NumLargSection.ValueChanged, NumLongSection.ValueChanged, NumAzSection.ValueChanged, NumHSup.ValueChanged, NumHInf.ValueChanged, NumHBase.ValueChanged, NumTol.ValueChanged, NumHPDV.ValueChanged, NumNord.ValueChanged, NumEst.ValueChanged, NumAzProfil.ValueChanged
        ' Any change to the crown parameters redraws both the plan view and the profile view.
        ImgPlan.Refresh()
        ImgProfil.Refresh()
    End Sub

    Private Sub ChoixBase() Handles CboSection.SelectedIndexChanged
        ' The previous selections are kept before the lists are emptied, so they can be restored
        ' after refilling.
        Dim i As Short = CShort(CboInf.SelectedIndex)
        Dim j As Short = CShort(CboSup.SelectedIndex)
        CboInf.Items.Clear()
        CboSup.Items.Clear()
        ' Section index 0 offers the elliptic shapes; any other index offers the rectangular ones.
        If CboSection.SelectedIndex = 0 Then
            CboInf.Items.AddRange(formesellipt)
            CboSup.Items.AddRange(formesellipt)
        Else
            CboInf.Items.AddRange(formesrect)
            CboSup.Items.AddRange(formesrect)
        End If
        ' An index the new list is too short for falls back to 0, e.g. 3 with a two-item list; -1
        ' (no selection) stays -1.
        If i >= CboInf.Items.Count Then i = 0
        If j >= CboSup.Items.Count Then j = 0
        CboInf.SelectedIndex = i
        CboSup.SelectedIndex = j
        ImgPlan.Refresh()
        ImgProfil.Refresh()
    End Sub

    Private Sub PdvPol() Handles NumNord.ValueChanged, NumEst.ValueChanged
        If blocage Then Return
        blocage = True
        ' Adding 360 and taking Mod 360 turns a negative angle into one from 0 to 359, e.g. -90
        ' becomes 270. Raising blocage stops PdvCart from recomputing north and east from the
        ' rounded results.
        NumAzPDV.Value = CDec(Math.Round(360 + Trigo.Degres(Trigo.AnglePolaire(CSng(NumNord.Value), CSng(NumEst.Value)))) Mod 360)
        ' The distance is the hypotenuse of the two offsets, e.g. north 3 and east 4 give 5.
        NumDPDV.Value = CDec(Math.Round(Math.Sqrt(NumNord.Value ^ 2 + NumEst.Value ^ 2), 2))
        blocage = False
    End Sub

    Private Sub PdvCart() Handles NumDPDV.ValueChanged, NumAzPDV.ValueChanged
        If blocage Then Return
        blocage = True
        ' The inverse conversion measures the azimuth from north toward east, e.g. distance 10 at
        ' azimuth 90 gives north 0 and east 10 after rounding to two decimals.
        NumNord.Value = CDec(Math.Round(NumDPDV.Value * Math.Cos(Trigo.Radians(CSng(NumAzPDV.Value))), 2))
        NumEst.Value = CDec(Math.Round(NumDPDV.Value * Math.Sin(Trigo.Radians(CSng(NumAzPDV.Value))), 2))
        blocage = False
    End Sub

    Private Sub DlgOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The dialog's controls are set up by Initialiser every time the form loads.
        Initialiser()
    End Sub
End Class
