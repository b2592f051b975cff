' Loads and saves the settings that go with each hemispherical photo. Charger lets the user pick
' image files and fills ensembleimg. ChargeParam reads one image's settings, either from a binary
' .hvs file (ChargeHvs) or from a key=value .ini file (ChargeIni), then resolves the lens and site
' names to rows of Lenses.csv and Sites.csv through ChercheCsv. SauveParam writes the current
' settings back as a sectioned .ini file, keeping a numbered copy of the previous one. These
' routines pass nothing to each other directly; they share form fields such as centre, rc, magn,
' declin, expos, obj, nomsite and arb, so a reader must run before the lookups that depend on what
' it set.
Imports System.Globalization
Imports System.Globalization.CultureInfo
Imports System.Globalization.NumberFormatInfo
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO

Partial Public Class Hemisfer
    Inherits System.Windows.Forms.Form

#Region " Charge les fichiers d'images "

    ''' <summary>
    ''' Reads the parameter file of ensemblepar(num) into the form fields, then resolves lens and
    ''' site, then derives the spinner limits, crown mode and monte from the loaded values.
    ''' </summary>
    Private Sub ChargeParam(ByVal num As Integer)
        'Num correspond à la position dans EnsembleImg devant l'image suivie
        'Charge les paramètres de l'image suivie
        Dim champs As String()

        Defauts()
        ' Clears arb so a crown from the previous image does not carry over. ChargeIni creates a
        ' new one only when it meets a CROWN or POV key, and the test below then decides crown
        ' mode.
        arb = Nothing
        ' The extension is compared in upper case, so ".hvs" and ".HVS" both take the binary
        ' reader; every other extension is read as an .ini file.
        If UCase(System.IO.Path.GetExtension(ensemblepar(num))) = ".HVS" Then
            ChargeHvs(num)
        Else
            ChargeIni(num)
        End If

        ' obj.nom was set by the reader just called. A named lens is rebuilt from the whole CSV
        ' row whose first field matches that name.
        If obj.nom <> "linear" Then
            'Objectif linéaire déjà chargé
            champs = ChercheCsv(obj.nom, "Lenses.csv", fichobj)
            ' Fewer than 5 fields means no usable lens row. champs(0) = "0" means Lenses.csv could not
            ' be read in either folder. Either way the linear lens is used.
            If champs.Length < 5 Then
                If champs(0) = "0" Then
                    MsgBox(MajIn(ch(503)))
                Else
                    MsgBox(MajIn(ch(502)))
                End If
                obj = New Objectif("linear", ch(108))
            Else
                obj = New Objectif(champs)
            End If
        End If

        ' Both limits truncate. With obj.angle = 90, da = 10 and na = 4, NumAnneaux.Maximum = 9
        ' and NumLargAn.Maximum = Int(900 / 4) / 10 = 22.5, which keeps one decimal.
        NumAnneaux.Maximum = Int(obj.angle / da)
        NumLargAn.Maximum = Int(obj.angle * 10 / na) / 10

        ' The site is looked up only when the file named a site that differs from the current
        ' station, so a run of images from one site skips the CSV read. nouveau and siteprec
        ' record the change.
        If nomsite <> "" And nomsite <> station.nom Then
            nouveau = True
            siteprec = station.nom
            champs = ChercheCsv(nomsite, "Sites.csv", fichsites)
            ' A one-element result means no row matched. It is {"0"} when neither Sites.csv could
            ' be opened and {"1"} when a file was read without a match (see ChercheCsv).
            If champs.Length = 1 Then
                If champs(0) = "0" Then
                    MsgBox(MajIn(ch(504)))
                Else
                    MsgBox(nomsite + ": " + ch(505))
                End If
                station = New SitePh(nomsite, ch(136))
            Else
                station = New SitePh(champs)
            End If
            ChoixFuseau()
        End If

        If IsNothing(arb) Then
            sfarbre = False
        Else
            ' arb.Valide decides crown mode, so a crown given only in part in the .ini leaves
            ' sfarbre False.
            sfarbre = arb.Valide
            ' A valid crown puts the program in crown mode, which excludes the leaf area index.
            If sfarbre Then calcisf = False
        End If

        If Not sfarbre Then NumSecteurs.Value = nz

        ' 360 marks "no declination read". ChargeHvs always sets it, and ChargeIni keeps it unless
        ' a DECLINATION key appears, so the site's declination fills it in.
        If declin = 360 Then declin = station.decl
        ' For example, expos 270, magn 5 and declin 0 give 455 Mod 360 = 95, while expos 90, magn
        ' 10 and declin 2 give 278.
        monte = (expos + magn - declin + 180) Mod 360
        param = True
    End Sub

    ''' <summary>
    ''' Searches dossierpar, then appdata, for the first CSV row whose first field equals cle. It
    ''' returns that row, and fichgarde receives the path of the file that held it. fichgarde is
    ''' left untouched when nothing matches.
    ''' </summary>
    Private Function ChercheCsv(ByVal cle As String, ByVal fichier As String, _
                                 ByRef fichgarde As String) As String()
        Dim separ As String
        Dim scsv As TextFieldParser = Nothing
        Dim dossiers() As String	  'Noms des dossiers hvs, puis appdata
        Dim ligne() As String
        Dim i As Int16
        Dim res() As String

        'Pour s'adapter au Vista sur C:
        dossiers = New String() {dossierpar, appdata}
        ' res and ligne start as the same array, so the write of "1" below also changes res(0).
        ' That is how callers tell "file opened, key absent" ({"1"}) from "no file opened"
        ' ({"0"}).
        ligne = New String() {"0"}
        res = ligne

        For i = 0 To 1
            Try
                scsv = My.Computer.FileSystem.OpenTextFieldParser(dossiers(i) + fichier)
                scsv.TextFieldType = FileIO.FieldType.Delimited
                ' The delimiter is chosen per file by TestSepar before any field is read, so each
                ' folder's copy may use its own separator.
                separ = TestSepar(dossiers(i) + fichier)
                scsv.SetDelimiters(New String() {separ})
                ligne(0) = "1"  'Pour éviter erreur en fin de data

                ' Stops at the first matching row that has at least two fields. A matching row
                ' with a single field leaves res.Length at 1, and the search goes on.
                While Not scsv.EndOfData And res.Length < 2
                    'Lire une ligne de données
                    ligne = scsv.ReadFields()
                    If ligne(0) = cle Then res = ligne
                End While

            Catch ouch As Exception
                'Nothing
            Finally
                If Not scsv Is Nothing Then scsv.Close()
            End Try
            ' The first folder with a match wins, so a copy in dossierpar hides the one in
            ' appdata.
            If res.Length > 1 Then
                fichgarde = dossiers(i) + fichier
                Exit For
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' Reads the binary .hvs layout. Strings are a length byte followed by single-byte characters,
    ''' and integers are two little-endian bytes (low + 256 * high). Each offset builds on the
    ''' lengths read before it.
    ''' </summary>
    Private Sub ChargeHvs(ByVal num As Short)
        'Charge les paramètres de l'image suivie à partir du .hvs
        Dim a As Int16
        Dim fichier As Byte()
        Dim r, v, b As Byte
        Dim l1, l2, l3, l4, l5 As Int16
        Dim sdecli As Double
        Dim ouch As Exception

        fichierpar = dossierpar + ensemblepar(num)
        'Pour supprimer erreur ignore inutile
        If Not ignorefixe Then ignore = False

        Try
            'Charge le .hvs en table d'octets
            fichier = My.Computer.FileSystem.ReadAllBytes(fichierpar)

            'Lecture de l'entête
            l1 = fichier(0) 'Longueur nom du fichier image
            ensembleimg(num) = ""
            For a = 1 To l1
                ensembleimg(num) += Chr(fichier(a))
            Next

            ' l2 is the length of a block that is skipped. With l1 = 8 and l2 = 0, the threshold
            ' lies in bytes 15 and 16, and bytes 200 and 1 give seuilpar = 200 + 256 = 456.
            l2 = fichier(l1 + 5) + 256 * fichier(l1 + 6)
            seuilpar = fichier(l1 + l2 + 7) + 256 * fichier(l1 + l2 + 8)
            If modeseuil > 0 Then seuil(0) = seuilpar
            r = fichier(l1 + l2 + 11) 'Couleur à isoler
            v = fichier(l1 + l2 + 12)
            b = fichier(l1 + l2 + 13)
            If Not ignorefixe And fichier(l1 + l2 + 14) = 1 Then
                ignore = True
            End If
            ' The stored colour replaces cignore only when ignore ended up set and the user has
            ' not fixed it.
            If ignore And Not ignorefixe Then cignore = Color.FromArgb(r, v, b)
            If fichier(l1 + l2 + 15) = 1 Then negatif = True Else negatif = False

            'Lecture du paramétrage
            l3 = fichier(l1 + l2 + 23) + 256 * fichier(l1 + l2 + 24)
            'Position du cercle
            centre.X = fichier(l1 + l2 + l3 + 25) + 256 * fichier(l1 + l2 + l3 + 26)
            ' Only the low two bytes of each four-byte slot are read for X, Y and rc, so values
            ' above 65535 would not be recovered.
            centre.Y = fichier(l1 + l2 + l3 + 29) + 256 * fichier(l1 + l2 + l3 + 30)
            rc = fichier(l1 + l2 + l3 + 33) + 256 * fichier(l1 + l2 + l3 + 34)

            ' The 8-byte double starting at this offset is read with the machine's byte order.
            sdecli = BitConverter.ToDouble(fichier, l1 + l2 + l3 + 37)
            ' Adding 360 before Mod brings a result between -360 and 0 into range. For example,
            ' -15 becomes 345.
            magn = (Degres(sdecli) + 360) Mod 360
            l4 = fichier(l1 + l2 + l3 + 45)
            obj.nom = ""
            ' The loop bounds follow from the length byte l4. With l4 = 0 the loop does not run
            ' and obj.nom stays empty.
            For a = l1 + l2 + l3 + 46 To l1 + l2 + l3 + l4 + 45
                obj.nom += Chr(fichier(a))
            Next

            l5 = fichier(l1 + l2 + l3 + l4 + 46)
            nomsite = ""
            For a = l1 + l2 + l3 + l4 + 47 To l1 + l2 + l3 + l4 + l5 + 46
                nomsite += Chr(fichier(a))
            Next

        Catch ouch
            ' A truncated file raises an index error here. It is reported, and the fields read
            ' before the error are kept.
            MsgBox(ouch.Message)
        End Try
        ' Set after the Try so that it holds even when reading failed, letting ChargeParam take
        ' the site's declination.
        declin = 360
    End Sub

    ''' <summary>
    ''' Reads "key=value" lines with the key compared in upper case. Lines that do not split into
    ''' exactly two fields are skipped, such as section headers like [Image], blank lines and values
    ''' that contain "=".
    ''' </summary>
    Private Sub ChargeIni(ByVal num As Short)
        'Charge les paramètres de l'image suivie à partir du .ini
        Dim r, v, b As Byte
        ' This local ch hides the form member of the same name, which is why messages below go
        ' through Me.ch.
        Dim ch() As String = {""}
        Dim rouge As Byte = 0
        Dim vert As Byte = 0
        Dim bleu As Byte = 0
        Dim scsv As TextFieldParser = Nothing
        Dim err1 As Exception
        Dim err2 As Exception
        Dim chop As String
        Dim reponse As MsgBoxResult
        Dim ste As String  'Message d'erreur

        fichierpar = dossierpar + ensemblepar(num)
        'Pour supprimer erreur ignore inutile
        If Not ignorefixe Then ignore = False
        declin = 360

        Try
            scsv = My.Computer.FileSystem.OpenTextFieldParser(fichierpar)
            scsv.TextFieldType = FileIO.FieldType.Delimited
            scsv.SetDelimiters(New String() {"="})
            'Lire les données jusqu'à la fin du fichier
            While Not scsv.EndOfData
                Try
                    ch = scsv.ReadFields()
                    If ch.Length = 2 Then
                        chop = UCase(ch(0))
                        ' InStr returns a position, and Or combines the positions bitwise, so any
                        ' nonzero result counts as True. LOWERCROWN and UPPERCROWN match too.
                        ' Creating arb before the Select keeps the crown assignments from meeting
                        ' Nothing.
                        If (((InStr(chop, "CROWN") Or InStr(chop, "POV")) And IsNothing(arb))) Then
                            arb = New Arbre
                        End If
                        Select Case chop
                            Case "FILENAME"
                                ensembleimg(num) = ch(1)
                            Case "DATE"
                                datephoto = EnDate(ch(1))
                                paramdate = True
                            Case "THRESHOLD"
                                'Si division en blocs on ne lit que le premier seuil
                                seuilpar = CInt(ch(1))
                                If modeseuil > 0 Then seuil(0) = seuilpar
                                'Les 4 données couleur ci-dessous sont dans la version 2.4
                            Case "ANALYSERED"
                                If Not coulfixe Then rouge = CInt(ch(1))
                            Case "ANALYSEGREEN"
                                If Not coulfixe Then vert = CInt(ch(1))
                            Case "ANALYSEBLUE"
                                If Not coulfixe Then bleu = CInt(ch(1))
                            Case "WEIGHTRED"
                                If Not coulfixe Then prouge = CInt(ch(1))
                            Case "WEIGHTGREEN"
                                If Not coulfixe Then pvert = CInt(ch(1))
                            Case "WEIGHTBLUE"
                                If Not coulfixe Then pbleu = CInt(ch(1))
                            Case "GAMMA"
                                If Not gammafixe Then gam = EnSimple(ch(1))
                            Case "NEGATIVE"
                                If UCase(ch(1)) = "FALSE" Then ch(1) = "0"
                                ' "FALSE" is mapped to 0 first, and any other number that is not
                                ' zero sets negatif.
                                If CInt(ch(1)) = 0 Then negatif = False _
                               Else negatif = True
                            Case "IGNORE"
                                If Not ignorefixe And CByte(ch(1)) <> 0 Then
                                    ignore = True
                                End If
                            ' Any one of the three colour keys turns ignore on, even with no
                            ' IGNORE key. The colour itself is built after the loop.
                            Case "IGNORERED"
                                If Not ignorefixe Then ignore = True
                                r = CByte(ch(1))
                            Case "IGNOREGREEN"
                                If Not ignorefixe Then ignore = True
                                v = CByte(ch(1))
                            Case "IGNOREBLUE"
                                If Not ignorefixe Then ignore = True
                                b = CByte(ch(1))
                            Case "TOLERANCE"
                                If Not ignorefixe Then tignore = CByte(ch(1))
                            Case "CENTERX"
                                centre.X = EnSimple(ch(1))
                            Case "CENTERY"
                                centre.Y = EnSimple(ch(1))
                            Case "RADIUS"
                                rc = EnSimple(ch(1))
                            Case "NORTH"
                                magn = EnSimple(ch(1))
                            Case "DECLINATION"
                                declin = EnSimple(ch(1))
                            Case "SLOPE"
                                pente = EnSimple(ch(1))
                            Case "ASPECT"
                                expos = EnSimple(ch(1))
                            Case "DIRECTION"
                                'Version 1.4 ou antérieure
                                expos = (900 - EnSimple(ch(1)) - magn + declin) Mod 360
                            Case "LENSNAME"
                                If ch(1) = "-" Then
                                    ' The linear lens is built at once. Because its name is
                                    ' "linear", ChargeParam then skips Lenses.csv.
                                    obj = New Objectif("linear", Me.ch(108))
                                Else
                                    obj.nom = ch(1)
                                End If
                            Case "SITENAME"
                                nomsite = ch(1)
                            Case "CROWNSECTION"
                                arb.section = ch(1)
                            Case "CROWNLENGTH"
                                ' The file holds full length and width, while arb keeps half of
                                ' each. SauveParam doubles them back on writing.
                                arb.dlon = NbSimple(ch(1)) / 2
                            Case "CROWNWIDTH"
                                arb.dlar = NbSimple(ch(1)) / 2
                            Case "CROWNAZIMUTH"
                                arb.orient = NbSimple(ch(1))
                            Case "CROWNBASE"
                                arb.hbase = NbSimple(ch(1))
                            Case "LOWERCROWN"
                                arb.formeinf = ch(1)
                            Case "LOWERCROWNHEIGHT"
                                arb.hinf = NbSimple(ch(1))
                            Case "UPPERCROWN"
                                arb.formesup = ch(1)
                            Case "UPPERCROWNHEIGHT"
                                arb.hsup = NbSimple(ch(1))
                            Case "CROWNTOLERANCE"
                                arb.toler = CInt(ch(1))
                            Case "POVHEIGHT"
                                arb.pdv.z = NbSimple(ch(1))
                            Case "POVNORTHING"
                                arb.pdv.x = NbSimple(ch(1))
                            Case "POVEASTING"
                                arb.pdv.y = NbSimple(ch(1))
                            Case Else
                                ' An unknown key asks OK/Cancel. Cancel stops reading the
                                ' remaining lines, but the colour weights below are still computed
                                ' and the file is still closed.
                                reponse = MsgBox(Me.ch(507) + ": " + ch(0), MsgBoxStyle.OkCancel)
                                If reponse = MsgBoxResult.Cancel Then Exit While
                        End Select
                    End If
                Catch err1
                    ' A conversion error affects only the current line. ch still holds that line's
                    ' fields for the message, and reading resumes with the next line.
                    ste = ensemblepar(num) + System.Environment.NewLine
                    If ch.Length > 1 Then
                        ste = ste + ch(0) + "=" + ch(1) + System.Environment.NewLine
                    End If
                    MsgBox(ste + err1.Message)
                End Try
            End While

            ' The sum is widened with CInt so that adding three Bytes cannot overflow. With 200,
            ' 100 and 100, the weights become 50, 25 and 25, and blue takes the remainder so the
            ' three add to 100.
            If Not coulfixe And (CInt(rouge) + vert + bleu) > 0 Then
                'Le fichier .ini contient un masque couleur1 et +
                prouge = 100 * rouge / (CInt(rouge) + vert + bleu)
                pvert = 100 * vert / (CInt(rouge) + vert + bleu)
                pbleu = 100 - prouge - pvert
            End If
            If ignore And Not ignorefixe Then cignore = Color.FromArgb(r, v, b)

        Catch err2
            MsgBox(ensemblepar(num) + System.Environment.NewLine + err2.Message)
        Finally
            If Not scsv Is Nothing Then scsv.Close()
        End Try
        ' Only the bare file name is kept, even after a read error. SauveParam later reuses it as
        ' the default name.
        fichierini = Path.GetFileName(fichierpar)
    End Sub

    ''' <summary>
    ''' Tries '.' as the decimal separator, then ',', then the current culture. The final attempt is
    ''' not caught, so its error reaches ChargeIni's per-line handler.
    ''' </summary>
    Friend Function NbSimple(ByVal s As String) As Single

        Dim ns As Single
        Dim nfi As New NumberFormatInfo

        'Pour interpréter les nombres dans les fichiers .ini
        nfi.NumberGroupSeparator = ""
        Try
            ns = CSng(Decimal.Parse(s, nfi))
        Catch e1 As Exception
            nfi.NumberDecimalSeparator = ","
            Try
                ns = CSng(Decimal.Parse(s, nfi))
            Catch e2 As Exception
                ns = CSng(Decimal.Parse(s, NumberFormatInfo.CurrentInfo))
            End Try
        End Try

        Return ns
    End Function

    ''' <summary>
    ''' Lets the user pick one or more images from a single folder, stores their names starting at
    ''' index 1, resets the per-image state and loads the first image.
    ''' </summary>
    Private Sub Charger() Handles BtnOuvrir.Click, MnuOuvrir.Click
        'Ouvrir un fichier de type image ou voxel
        'A n'utiliser que via Menu Fichier ou Bouton Charge

        DlgOuvrir.Filter = Me.MajIn(ch(321)) + " (" + ch(322) + ")" _
          + "|" + ch(322)
        DlgOuvrir.FileName = ""
        Desactiver()
        DlgOuvrir.ShowDialog()

        ' A cancelled dialog leaves FileName empty, so controls are re-enabled and nothing
        ' changes.
        If DlgOuvrir.FileName = "" Then
            Activer()
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        'Répertoire du fichier
        dossierpar = System.IO.Path.GetDirectoryName(DlgOuvrir.FileName) + "\"
        'Nombre de fichiers photo
        nbimages = UBound(DlgOuvrir.SafeFileNames) + 1
        ' ReDim gives indices 0 to nbimages. Slot 0 is left without a name, and the names fill
        ' slots 1 to nbimages.
        ReDim Me.ensembleimg(nbimages)
        If ordrexp And Not ordrefi Then
            'L'ensemble de noms est décalé d'un cran par rapport
            'aux noms de fichiers hvs qui sont dans l'ordre exploration
            DlgOuvrir.SafeFileNames.CopyTo(ensembleimg, 0)
            ' With names A, B and C this gives {Nothing, B, C, A}; otherwise the result is
            ' {Nothing, A, B, C}.
            ensembleimg(nbimages) = ensembleimg(0)
            ensembleimg(0) = Nothing
        Else
            DlgOuvrir.SafeFileNames.CopyTo(ensembleimg, 1)
        End If
        ' Sorting puts Nothing before every string, so slot 0 stays empty after the sort.
        If ordrefi Then Array.Sort(ensembleimg)

        ' Clears the flags of the previous image before ChargeImage(1) loads the first one.
        param = False : paramdate = False : fichierini = "" : paramodif = False
        ChargeImage(1)
        AfficheImage(typeimg)
        AfficheNombres()
        Activer()
    End Sub

    Private Function SauveParam() As Byte
        ' Saves with the user choosing the file name (mode 2).
        SauveParam(2)
    End Function

    Private Function SauveParam(ByVal mode As Byte) As Byte
        'Sauvegarde des paramètres de l'image traitée
        'Mode = 0 renommage de l'ancien fichier .ini ; 1 sauvegarde auto,
        '  pas si ignorefixe ; 2: sauvegarde avec choix;
        'En retour 1 si annulation d'enregistrement
        Dim fparam As StreamWriter
        Dim datastring As String = ""
        Dim fparamback As String = ""
        Dim i As Int32

        ' Nothing is loaded, so nothing is written, and the function returns 0 (the same as
        ' returning without a value).
        If nbimages = 0 Then Exit Function

        If fichierini = "" Then
            ' For example, "IMG_01.jpg" gives the default name "IMG_01.ini".
            fichierini = Path.GetFileNameWithoutExtension(fichier) + ".ini"
        End If
        If mode = 1 Then
            If MsgBox(fichier + ": " + System.Environment.NewLine +
                        ch(508), _
                       vbQuestion + vbYesNo) = MsgBoxResult.No Then
                Exit Function
            End If
        End If

        If mode = 1 Or mode = 2 Then
            fichierini = NomFichierParam(fichierini)
            ' An empty name from NomFichierParam means the user cancelled, which is the only case
            ' that returns 1.
            If fichierini = "" Then Return 1
        Else
            'Renomme fichierini avec chemin
            fichierini = dossierpar + Path.GetFileName(fichierini)
        End If

        'On renomme la sauvegarde précédente
        If File.Exists(fichierini) Then
            'Nouveau fichierpar toujours sans numéro de version

            Dim nomback As String = Path.GetFileNameWithoutExtension(fichierini)
            ' Takes the first unused number. With "site.001" present, the old file becomes
            ' "site.002". If all 999 names are taken, fparamback ends at ".999", Rename fails, and
            ' the failure is reported.
            For i = 1 To 999
                fparamback = dossierpar + nomback + "." + Format(i, "000")
                If Not File.Exists(fparamback) Then Exit For
            Next

            Try
                Rename(fichierini, fparamback)
            Catch err1 As Exception
                ' Modes 0 to 2 report the failure; higher modes stay silent. In every mode the
                ' writer below then replaces the file.
                If mode < 3 Then MsgBox(err1.Message)
            End Try
        End If

        'Puis on sauvegarde le nouveau
        datastring = "[Image]" + System.Environment.NewLine
        datastring += "Filename=" + Path.GetFileName(fichier) + System.Environment.NewLine
        ' Numbers and the date are written with current-culture formatting, which NbSimple's comma
        ' fallback can read back.
        datastring += "Date=" + datephoto.ToString + System.Environment.NewLine


        datastring += "[Colours]" + System.Environment.NewLine
        datastring += "WeightRed=" + prouge.ToString() + System.Environment.NewLine
        datastring += "WeightGreen=" + pvert.ToString + System.Environment.NewLine
        datastring += "WeightBlue=" + pbleu.ToString + System.Environment.NewLine
        If negatif Then datastring += "Negative=1" _
          + System.Environment.NewLine
        If ignore Then
            datastring += "IgnoreRed=" + cignore.R.ToString() _
              + System.Environment.NewLine
            datastring += "IgnoreGreen=" + cignore.G.ToString() _
              + System.Environment.NewLine
            datastring += "IgnoreBlue=" + cignore.B.ToString() _
              + System.Environment.NewLine
            datastring += "Tolerance=" + tignore.ToString() _
              + System.Environment.NewLine
        End If
        datastring += "Gamma=" + gam.ToString() _
          + System.Environment.NewLine
        ' The threshold is written only when seuilcalc is set or modeseuil is below 2. When it is
        ' absent, ChargeIni leaves seuil(0) as it was.
        If seuilcalc Or modeseuil < 2 Then
            datastring += "Threshold=" + seuil(0).ToString() _
              + System.Environment.NewLine
        End If

        datastring += "[Position]" + System.Environment.NewLine
        datastring += "CenterX=" + centre.X.ToString() _
          + System.Environment.NewLine
        datastring += "CenterY=" + centre.Y.ToString() _
          + System.Environment.NewLine
        datastring += "Radius=" + rc.ToString() _
          + System.Environment.NewLine
        datastring += "North=" + magn.ToString() _
          + System.Environment.NewLine
        If declini Then
            datastring += "Declination=" + declin.ToString() _
                    + System.Environment.NewLine
        End If

        datastring += "[Slope]" + System.Environment.NewLine
        datastring += "Slope=" + pente.ToString() _
          + System.Environment.NewLine
        ' The aspect is written only for a positive slope, rounded to whole degrees.
        If pente > 0 Then
            datastring += "Aspect=" + Format(expos, "0") _
              + System.Environment.NewLine
        End If

        datastring += "[Lens]" + System.Environment.NewLine
        datastring += "Lensname=" + obj.nom + System.Environment.NewLine
        datastring += "[Site]" + System.Environment.NewLine
        datastring += "Sitename=" + station.nom + System.Environment.NewLine
        ' The crown section is written only in crown mode with an arb present. Length and width
        ' are doubled back from the half-values kept in arb.
        If sfarbre And Not IsNothing(arb) Then
            datastring += "[Tree]" + System.Environment.NewLine
            datastring += "CrownSection=" + CStr(arb.section) + System.Environment.NewLine
            datastring += "CrownLength=" + CStr(2 * arb.dlon) + System.Environment.NewLine
            datastring += "CrownWidth=" + CStr(2 * arb.dlar) + System.Environment.NewLine
            datastring += "CrownAzimuth=" + CStr(arb.orient) + System.Environment.NewLine
            datastring += "CrownBase=" + CStr(arb.hbase) + System.Environment.NewLine
            datastring += "LowerCrown=" + CStr(arb.formeinf) + System.Environment.NewLine
            datastring += "LowerCrownHeight=" + CStr(arb.hinf) + System.Environment.NewLine
            datastring += "UpperCrown=" + CStr(arb.formesup) + System.Environment.NewLine
            datastring += "UpperCrownHeight=" + CStr(arb.hsup) + System.Environment.NewLine
            datastring += "CrownTolerance=" + CStr(arb.toler) + System.Environment.NewLine
            datastring += "POVHeight=" + CStr(arb.pdv.z) + System.Environment.NewLine
            datastring += "POVNorthing=" + CStr(arb.pdv.x) + System.Environment.NewLine
            datastring += "POVEasting=" + CStr(arb.pdv.y) + System.Environment.NewLine
        End If

        ' False opens the file for overwriting rather than appending.
        fparam = My.Computer.FileSystem.OpenTextFileWriter(fichierini, False)
        fparam.Write(datastring)
        fparam.Close()
        ' After a successful write in modes 1 and 2, the backup is removed, so a numbered copy is
        ' kept only in the other modes. File.Exists is False when no old file was renamed.
        If File.Exists(fparamback) And (mode = 1 Or mode = 2) Then
            File.Delete(fparamback)
        End If

        ' Clearing paramodif marks the settings as saved. Controls are re-enabled only in modes
        ' below 3.
        paramodif = False
        If mode < 3 Then Activer()
        AfficheEtat(ch(311))
    End Function

#End Region

End Class
