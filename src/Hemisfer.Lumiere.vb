' Writes computed light results to text files and drives the option and toggle controls of the
' form. EcritLum walks the chosen day range in steps of pasmin minutes and sums per-minute beam
' values and an atmospheric term into per-slot accumulators. It writes a row whenever a day,
' multi-day or month period closes, then adds a whole-range summary and ratio lines, and appends
' the text to a file with a retry prompt on I/O errors. LigneFmFr builds one row of factors whose
' columns depend on the bits of methcorr. The option handlers all go through Options, which
' disables the form, opens DlgOptions on the page stored in numopt, then redraws and re-enables
' it.
Partial Public Class Hemisfer
    Inherits System.Windows.Forms.Form
    Const CSOL As Single = 1367.0! 'Constante solaire en W/m2

    ''' <summary>Construction de la chaîne correspondant à une ligne de fm et fr selon les méthodes choisies</summary>
    Private Function LigneFmFr(ByVal s As String, ByVal j As Byte, ByVal z As Short) As String
        Dim sign As String = ""
        ' The sector label column is only added when results are per sector and there is more than
        ' one sector, so single-sector rows start with the row label.
        If isfparsect And nz > 1 Then sign &= SepAp(" ", s, 7)
        sign &= Rempl(ch(199 + 2 * j), s, 15)
        ' Every method fills two columns; fm (and fms below) has no fr partner, so a "-" fills the
        ' second column to keep the later fm/fr pairs aligned.
        sign &= SepAv(FPourcent(fm(j), 3, 4), s, -7) & SepAv("-", s, -7)
        ' Columns follow the bits of methcorr: bit 1 or a positive pente adds fms, bits 2 and 4
        ' add pairs only when nz > 1, and bit 8 adds the cc pair plus the sc pair when bit 1 or
        ' pente also holds. For methcorr = 9 and nz = 1 the row is label, fm, fms, cc pair and sc
        ' pair.
        If (methcorr And 1) > 0 Or pente > 0 Then sign &= SepAv(FPourcent(fms(j), 3, 4), s, -7) & SepAv("-", s, -7)
        If (methcorr And 2) > 0 And nz > 1 Then sign &= SepAv(FPourcent(fmwt(j), 3, 4), s, -7) & SepAv(FPourcent(frwt(j), 3, 4), s, -7)
        If (methcorr And 4) > 0 And nz > 1 Then sign &= SepAv(FPourcent(fmlx(j), 3, 4), s, -7) & SepAv(FPourcent(frlx(j), 3, 4), s, -7)
        If (methcorr And 8) > 0 Then sign &= SepAv(FPourcent(fmcc(j), 3, 4), s, -7) & SepAv(FPourcent(frcc(j), 3, 4), s, -7)
        If (methcorr And 8) > 0 And ((methcorr And 1) > 0 Or pente > 0) Then sign &= SepAv(FPourcent(fmsc(j), 3, 4), s, -7) & SepAv(FPourcent(frsc(j), 3, 4), s, -7)
        Return sign & vbNewLine
    End Function

    ''' <summary>Ecriture des données lumineuses</summary>
    Private Sub EcritLum(ByVal numero As Integer, ByVal rv(,) As Short, ByVal rb(,) As Short, _
                    ByVal bhpot(,) As Single, ByVal bhtopo(,) As Single, ByVal bheff(,) As Single, _
                    ByVal bnpot(,) As Single, ByVal bneff(,) As Single, ByVal bppot(,) As Single, _
                    ByVal bpeff(,) As Single, ByVal betas(,) As Single, ByVal phis(,) As Single, _
                    ByVal tdh As Single, ByVal tdn As Single, ByVal dnhpot As Single)
        Dim sign As String = "", bm As System.IO.StreamWriter
        Dim sep As String, s As String, ts As String, tsd As String
        Dim nzp As Short, pm As Short, nzd As Short, nzh As Short, m As Short, ieb As Short, imois As Short, aeb(11) As Short
        Dim phisr As Single, decsol As Single, tsr As Single, Ddj As Single, Ev As Single, ph As Single
        Dim dsc As Single, gp As Single, phis0 As Single, betas0 As Single, angssolm As Single
        Dim Ebn As Single, Edn As Single, Kn As Single
        Dim nbpj As Integer, nbr As Integer, nbe As Integer, ipas As Integer, pasm As Integer, i As Integer
        Dim finpas As Boolean
        Dim tr As Single, dheff As Single, dnpot As Single, dneff As Single
        Dim bhpotsm() As Single, bhtopsm() As Single, bheffsm() As Single, bnpotsm() As Single, bneffsm() As Single
        Dim bppotsm() As Single, bpeffsm() As Single, hr() As Single, th2r() As Single, tr2r() As Single, hb() As Single
        Dim rbsm() As Integer, nbsm() As Integer, rvsm() As Integer
        Dim fch As Single, bhpotm As Single, bhtopom As Single, bheffm As Single, bnpotm As Single, bneffm As Single
        Dim bppotm As Single, bpeffm As Single, th2m As Single, tr2m As Single, hbm As Single
        Dim nbem As Integer, rvm As Integer, rbm As Integer

        sep = seplum
        ts = "00:00"
        ' The latitude and the orientation corrected by declin are converted to radians once,
        ' since every per-minute sun position below uses them.
        phis0 = Trigo.Radians(station.latit)
        betas0 = Trigo.Radians(magn - declin)
        nzh = 0 : nzd = 1
        ' Day-of-year of the last day of each month in a 365-day year; reaching one of these days
        ' counts one month end for the pasmois grouping.
        aeb(0) = 31 : aeb(1) = 59 : aeb(2) = 90 : aeb(3) = 120 : aeb(4) = 151 : aeb(5) = 181 : aeb(6) = 212 : aeb(7) = 243
        aeb(8) = 273 : aeb(9) = 304 : aeb(10) = 334 : aeb(11) = 365
        ieb = 0
        AfficheEtat(ch(313))
        ' The section header is only written when several result sets go to an INI-style file.
        If resmult And UCase(extlum) = "INI" Then sign = "[Results]" & vbNewLine
        sign &= ensembleimg(numero) & vbNewLine
        s = SepAp(ch(240), sep, -7)
        If pasjour > 1 Or pasmois > 0 Then s &= SepAp("", sep, -7)
        If pasmin < 1440 Then s &= SepAp(SepAp(ch(244), sep, -7), sep, -7)
        If transeul Then
            s &= SepAp("Tdh", sep, -7) & SepAp("Tdn", sep, -7) & SepAp("Tbh", sep, -7) & SepAp("Tbn", sep, -7)
        Else
            s &= SepAp("Dhpot", sep, -7) & SepAp("Dheff", sep, -7) & SepAp("Dnpot", sep, -7) & SepAp("Dneff", sep, -7)
            s &= SepAp("Bhpot", sep, -7) & SepAp("Bhtopo", sep, -7) & SepAp("Bheff", sep, -7)
            s &= SepAp("Bnpot", sep, -7) & SepAp("Bneff", sep, -7)
        End If
        s &= "tB"
        If incpossol Then s &= SepAv(ch(39), sep, -7) & SepAv(ch(260), sep, -7)
        sign &= s & vbNewLine
        ' Steps per day and the global step range; with pasmin = 60, jourdebut = 1 and jourfin =
        ' 365 this gives 24 steps per day and ipas from 0 to 8759.
        nbpj = CInt(1440 / pasmin)
        nbr = (jourdebut - 1) * nbpj : nbe = jourfin * nbpj - 1
        nzd = jourdebut
        ' Accumulators are indexed by time-of-day slot, so when periods span several days each
        ' slot keeps summing the same hour across those days until the period closes.
        ReDim bhpotsm(nbpj), bhtopsm(nbpj), bheffsm(nbpj), bnpotsm(nbpj), bneffsm(nbpj), bppotsm(nbpj), bpeffsm(nbpj)
        ReDim hr(nbpj), th2r(nbpj), tr2r(nbpj), hb(nbpj), rbsm(nbpj), nbsm(nbpj), rvsm(nbpj)
        th2m = 0.0 : tr2m = 0.0 : hbm = 0.0 : rbm = 0
        bhpotm = 0.0 : bhtopom = 0.0 : bheffm = 0.0 : bnpotm = 0.0 : bneffm = 0.0 : bppotm = 0.0 : bpeffm = 0.0
        fch = 0.0 : nbem = 0 : rvm = 0
        For ipas = nbr To nbe
            ' Slot within the day; the day and minute of each sample come from the absolute minute
            ' below.
            i = ipas Mod nbpj
            If ts = "24:00" Then tsd = "00:00" Else tsd = ts
            For pasm = 0 To pasmin - 1
                ' Absolute minute converted to a 1-based day and a minute of that day; with pasmin
                ' = 60, ipas = 25 and pasm = 30, minute 1530 gives nzp = 2 and pm = 90.
                nzp = 1 + (ipas * pasmin + pasm) \ 1440
                pm = ipas * pasmin + pasm - 1440 * (nzp - 1)
                ' Beam values are divided by rv for that minute, and a minute counts in nbsm when
                ' rb is at least half of rv; rvsm counts every minute of the slot, including those
                ' with rv = 0, and is the later divisor.
                If rv(nzp, pm) > 0 Then
                    bhpotsm(i) += bhpot(nzp, pm) / rv(nzp, pm)
                    bhtopsm(i) += bhtopo(nzp, pm) / rv(nzp, pm)
                    bheffsm(i) += bheff(nzp, pm) / rv(nzp, pm)
                    bnpotsm(i) += bnpot(nzp, pm) / rv(nzp, pm)
                    bneffsm(i) += bneff(nzp, pm) / rv(nzp, pm)
                    bppotsm(i) += bppot(nzp, pm) / rv(nzp, pm)
                    bpeffsm(i) += bpeff(nzp, pm) / rv(nzp, pm)
                    If 2 * rb(nzp, pm) >= rv(nzp, pm) Then nbsm(i) += 1
                End If
                rvsm(i) += 1
                ' Day-level values are computed once, on the first minute of each new day, since
                ' nzh starts at 0 and then holds the last day handled.
                If nzp > nzh Then
                    ' Day angle in radians: 0.0172142... is 2π/365.
                    phisr = 0.01721420632103996 * (nzp - 1)
                    tsr = Math.Round(DecalSolaire(nzp, DatDate.Value.Year))
                    ' Seasonal cosine terms peaking on days jmaxb and jmaxd, divided by 100 to
                    ' turn the coefficients into fractions.
                    Ebn = (tatmbn + tamplib * Math.Cos(2 * Math.PI * CShort(nzp - jmaxb) / 365)) / 100
                    Edn = (tatmdn + tamplid * Math.Cos(2 * Math.PI * CShort(nzp - jmaxd) / 365)) / 100
                    If corbar Then Edn *= (1 - Ebn ^ Atmos.Barometre(station.alt)) / (1 - Ebn)
                    Kn = Atmos.Turbidite(Edn)
                    decsol = Heures.DeclinSolaire(phisr)
                    ' finpas set on the previous day closed a period, so this new day becomes the
                    ' start day nzd of the next one.
                    If finpas Then nzd = nzp : finpas = False
                    For imois = 0 To 11 'Dernier jour avant un changement de mois
                        If nzp = aeb(imois) Then ieb += 1
                    Next
                    ' ieb counts month ends crossed and is reset when it reaches pasmois; with
                    ' pasmois = 3 the period closes on days 90, 181, 273 and 365.
                    If ieb > 0 And pasmois > 0 AndAlso ieb Mod pasmois = 0 Then finpas = True : ieb = 0
                    If pasjour > 0 AndAlso (nzp - jourdebut + 1) Mod pasjour = 0 Then finpas = True
                    If nzp = jourfin Then finpas = True
                    nzh = nzp
                End If
                ' Hour angle in radians, zero when pm equals 720 plus the rounded offset tsr; one
                ' hour off gives ±π/12.
                Ddj = (pm - tsr - 720) * Math.PI / 720
                ' Sine of the sun elevation from latitude, declination and hour angle.
                Ev = (Math.Sin(phis0) * Math.Sin(decsol) + Math.Cos(phis0) * Math.Cos(decsol) * Math.Cos(Ddj))
                ' The atmospheric term is summed down to a sine of -0.1, slightly below the
                ' horizon, while position averages only use minutes with the sun above it.
                If Ev > -0.1 Then
                    ph = Trigo.Asin(Ev)
                    hr(i) += Edn * Atmos.FElevation(Kn, ph)
                    If ph >= 0 And incpossol Then
                        th2r(i) += ph
                        ' Cosine of the azimuth, clamped to [-1, 1] so rounding cannot push it
                        ' outside the domain; gp takes the matching sine with its sign from the
                        ' hour angle.
                        dsc = Math.Min(1, Math.Max(-1, (Math.Cos(phis0) * Math.Sin(decsol) - Math.Sin(phis0) * Math.Cos(decsol) * Math.Cos(Ddj)) / Math.Cos(ph)))
                        tr2r(i) += dsc
                        gp = Math.Sign(-Ddj) * Math.Sqrt(1 - dsc ^ 2)
                        hb(i) += gp : rbsm(i) += 1
                    End If
                End If
            Next
            ' finpas stays true for every step of the closing day, so each slot is written once on
            ' that day and then cleared.
            If finpas Then
                fch += hr(i) : bhpotm += bhpotsm(i) : bhtopom += bhtopsm(i) : bheffm += bheffsm(i)
                bnpotm += bnpotsm(i) : bneffm += bneffsm(i) : bppotm += bppotsm(i) : bpeffm += bpeffsm(i)
                nbem += nbsm(i) : rvm += rvsm(i)
                ' Slot sums are divided by the minute count and scaled by CSOL; the diffuse
                ' columns scale the same base tr by the ratios passed in.
                tr = hr(i) / rvsm(i) * CSOL : dnpot = tr * dnhpot : dheff = tr * tdh : dneff = tr * tdn
                bhpotsm(i) = bhpotsm(i) / rvsm(i) * CSOL : bhtopsm(i) = bhtopsm(i) / rvsm(i) * CSOL : bheffsm(i) = bheffsm(i) / rvsm(i) * CSOL
                bnpotsm(i) = bnpotsm(i) / rvsm(i) * CSOL : bneffsm(i) = bneffsm(i) / rvsm(i) * CSOL : bppotsm(i) = bppotsm(i) / rvsm(i) * CSOL
                bpeffsm(i) = bpeffsm(i) / rvsm(i) * CSOL
                If incpossol And rbsm(i) > 0 Then
                    th2m += th2r(i) : hbm += hb(i) : tr2m += tr2r(i) : rbm += rbsm(i)
                    ph = th2r(i) / rbsm(i)
                    ' The mean azimuth comes from summed cosines and sines rather than averaged
                    ' angles, so morning and evening values near the wrap point do not cancel
                    ' wrongly; negatives are shifted into [0, 2π).
                    angssolm = Trigo.AnglePolaire(tr2r(i), hb(i))
                    If angssolm < 0 Then angssolm += 2 * Math.PI
                End If
                ' pm is reused to build the end time of the slot from its last minute: pm = 59
                ' gives "01:00" and pm = 1439 gives "24:00", which becomes "00:00" as the start
                ' time of the next slot.
                m = (pm + 1) \ 60 : pm = (pm + 1) Mod 60
                ts = Format(m, "00") & ":" & Format(pm, "00")
                s = ""
                ' The start-day column only appears when rows cover more than one day, matching
                ' the header built above.
                If pasjour > 1 Or pasmois > 0 Then s &= SepAp(CStr(nzd), sep, -7)
                s &= SepAp(CStr(nzp), sep, -7)
                If pasmin < 1440 Then s &= SepAp(tsd, sep, -7) & SepAp(ts, sep, -7)
                If transeul Then
                    If tr > 0 Then s &= SepAp(Format(tdh, "0.000"), sep, -7) Else s &= SepAp("-", sep, -7)
                    If dnpot > 0 Then s &= SepAp(Format(tdn, "0.000"), sep, -7) Else s &= SepAp("-", sep, -7)
                    If bhpotsm(i) > 0 Then s &= SepAp(Format(bheffsm(i) / bhpotsm(i), "0.000"), sep, -7) Else s &= SepAp("-", sep, -7)
                    If bnpotsm(i) > 0 Then s &= SepAp(Format(bneffsm(i) / bnpotsm(i), "0.000"), sep, -7) Else s &= SepAp("-", sep, -7)
                Else
                    s &= SepAp(Format(tr, "0.0"), sep, -7) & SepAp(Format(dheff, "0.0"), sep, -7)
                    s &= SepAp(Format(dnpot, "0.0"), sep, -7) & SepAp(Format(dneff, "0.0"), sep, -7)
                    s &= SepAp(Format(bhpotsm(i), "0.0"), sep, -7) & SepAp(Format(bhtopsm(i), "0.0"), sep, -7) _
                        & SepAp(Format(bheffsm(i), "0.0"), sep, -7)
                    s &= SepAp(Format(bnpotsm(i), "0.0"), sep, -7) & SepAp(Format(bneffsm(i), "0.0"), sep, -7)
                End If
                s &= CStr(nbsm(i))
                If incpossol And rbsm(i) > 0 Then s &= SepAv(Format(Trigo.Degres(angssolm), "0.0"), sep, -7) _
                    & SepAv(Format(Trigo.Degres(ph), "0.0"), sep, -7)
                sign &= s & vbNewLine
                ' Slot accumulators are cleared after writing so the next period starts from zero.
                hr(i) = 0.0 : bhpotsm(i) = 0.0 : bhtopsm(i) = 0.0 : bheffsm(i) = 0.0
                bnpotsm(i) = 0.0 : bneffsm(i) = 0.0 : bppotsm(i) = 0.0 : bpeffsm(i) = 0.0
                nbsm(i) = 0 : rvsm(i) = 0
                th2r(i) = 0.0 : hb(i) = 0.0 : tr2r(i) = 0.0 : rbsm(i) = 0
            End If
            ' Progress is reported as the fraction of steps done.
            AfficheEtat(ch(313), ipas / nbe, Color.Orange)
        Next
        ' Summary row over everything written: its totals gathered only the slots flushed at each
        ' closing period.
        If pasjour > 1 Or pasmois > 0 Then s = SepAp(CStr(jourdebut), sep, -7) & SepAp(CStr(jourfin), sep, -7) Else s = SepAp(Format(jourdebut, "0") & "-" & Format(jourfin, "0"), sep, -7)
        If pasmin < 1440 Then s &= SepAp("00:00", sep, -7) & SepAp("24:00", sep, -7)
        If transeul Then
            If fch > 0 Then s &= SepAp(Format(tdh, "0.000"), sep, -7) Else s &= SepAp("-", sep, -7)
            If fch * dnhpot > 0 Then s &= SepAp(Format(tdn, "0.000"), sep, -7) Else s &= SepAp("-", sep, -7)
            If bhpotm > 0 Then s &= SepAp(Format(bheffm / bhpotm, "0.000"), sep, -7) Else s &= SepAp("-", sep, -7)
            If bnpotm > 0 Then s &= SepAp(Format(bneffm / bnpotm, "0.000"), sep, -7) Else s &= SepAp("-", sep, -7)
        Else
            ' Whole-range means divide by rvm, the total minute count of all written slots.
            tr = fch / rvm * CSOL
            s &= SepAp(Format(tr, "0.0"), sep, -7) & SepAp(Format(tr * tdh, "0.0"), sep, -7)
            s &= SepAp(Format(tr * dnhpot, "0.0"), sep, -7) & SepAp(Format(tr * tdn, "0.0"), sep, -7)
            s &= SepAp(Format(bhpotm / rvm * CSOL, "0.0"), sep, -7) & SepAp(Format(bhtopom / rvm * CSOL, "0.0"), sep, -7)
            s &= SepAp(Format(bheffm / rvm * CSOL, "0.0"), sep, -7)
            s &= SepAp(Format(bnpotm / rvm * CSOL, "0.0"), sep, -7) & SepAp(Format(bneffm / rvm * CSOL, "0.0"), sep, -7)
        End If
        s &= CStr(nbem)
        If incpossol And rbm > 0 Then
            ph = th2m / rbm
            angssolm = Trigo.AnglePolaire(tr2m, hbm)
            If angssolm < 0 Then angssolm += 2 * Math.PI
            s &= SepAv(Format(Trigo.Degres(angssolm), "0.0"), sep, -7) & SepAv(Format(Trigo.Degres(ph), "0.0"), sep, -7)
        End If
        ' DLI is tdh itself, BLI the ratio of effective to potential beam, and GLI weights the two
        ' by their potential sums fch and bhpotm.
        s &= vbNewLine & SepAp("DLI", sep, -7) & SepAp(Format(tdh, "0.00%"), sep, -7)
        s &= vbNewLine & SepAp("BLI", sep, -7) & SepAp(Format(bheffm / bhpotm, "0.00%"), sep, -7)
        s &= vbNewLine & SepAp("GLI", sep, -7) & SepAp(Format((tdh * fch + bheffm) / (fch + bhpotm), "0.00%"), sep, -7)
        sign &= s & vbNewLine
        AfficheNombres()
        ' With several result sets each one gets its own file named after its image; otherwise an
        ' empty name falls back to Rad.dat in dossierpar.
        If resmult Then
            fichlum = dossierpar & IO.Path.GetFileNameWithoutExtension(ensembleimg(numero)) & "." & extlum
            TxtFichLum.Text = IO.Path.GetFileName(fichlum)
        ElseIf fichlum = "" Then
            fichlum = dossierpar & "Rad.dat"
        End If
        If Not IsNumeric(seplum) Then
            ' Three passes of halving double spaces shrink a run of up to 8 spaces to one, which
            ' is then replaced by the separator.
            sign = sign.Replace("  ", " ") : sign = sign.Replace("  ", " ") : sign = sign.Replace("  ", " ")
            sign = sign.Replace(" ", seplum)
        End If
        Dim ok As Boolean = True, rep As MsgBoxResult
        While ok
            Try
                ' The file is opened in append mode, so each call adds its block after earlier
                ' results.
                bm = My.Computer.FileSystem.OpenTextFileWriter(fichlum, True, jeu)
                ' The comment header is written only once per file: for every set when each set
                ' has its own file, otherwise only for the first.
                If (resmult Or numero = 1) And commlum <> "" Then bm.WriteLine(commlum) : bm.WriteLine()
                bm.Write(sign)
                bm.Close()
                ok = False
            Catch exdnf As IO.DirectoryNotFoundException
                MsgBox(exdnf.Message, , Nothing) : ok = False
            Catch exptl As IO.PathTooLongException
                MsgBox(exptl.Message, , Nothing) : ok = False
            Catch exio As IO.IOException
                ' The file is released first, so that a retry can open it again.
                Try : bm.Close() : Catch : End Try
                rep = MsgBox(exio.Message, MsgBoxStyle.RetryCancel, Nothing)
                ok = (rep = MsgBoxResult.Retry)
            Catch ex As Exception
                MsgBox(ex.Message, , Nothing) : ok = False
            End Try
        End While
    End Sub

    ''' <summary>Ecriture des résultats pour un jeu de valeurs données</summary>
    ''' <param name="fichier">Nom du fichier d'enregistrement des résultats</param>
    ''' <param name="deh">Tableau des données horaires à reporter</param>
    Private Sub EcritJoursHeures(ByVal deh() As Single, ByVal fichier As String, ByVal comment As String)
        ' deh is read as 365 rows of 24 values, so it must hold at least 8760 elements; each row
        ' starts with its day number and the file is appended to.
        Dim c As System.IO.StreamWriter, i As Short, j As Short
        Try
            c = My.Computer.FileSystem.OpenTextFileWriter(fichier, True, jeu)
            c.WriteLine(comment)
            For i = 1 To 365
                c.Write(i)
                For j = 0 To 23
                    ' Values are written with two decimals and tab-separated; the Integer overload
                    ' below writes them unformatted.
                    c.Write(vbTab & FormatNumber(deh(24 * (i - 1) + j), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                Next
                c.WriteLine()
            Next i
            If c IsNot Nothing Then c.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , Nothing)
        End Try
    End Sub
    Private Sub EcritJoursHeures(ByVal deh() As Integer, ByVal fichier As String, ByVal comment As String)
        Dim c As IO.StreamWriter, i As Short, j As Short
        Try
            c = My.Computer.FileSystem.OpenTextFileWriter(fichier, True, jeu)
            c.WriteLine(comment)
            For i = 1 To 365
                c.Write(i)
                For j = 0 To 23
                    c.Write(vbTab & deh(24 * (i - 1) + j))
                Next j
                c.WriteLine()
            Next i
            If c IsNot Nothing Then c.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , Nothing)
        End Try
    End Sub

    ''' <summary>Demande l'arrêt du calcul solaire</summary>
    Private Sub DemandeArret() Handles BtnArret.Click
        ' Only raises the arret flag; Arreter then restores the interface.
        arret = True
    End Sub

    ''' <summary>Reprise de l'interface après l'arrêt complet du calcul solaire</summary>
    Private Sub Arreter()
        ' Shows the stop message, then re-enables the controls and the display.
        MsgBox(MajIn(ch(307)))
        Activer() : AfficheNombres(ch(307))
    End Sub

#Region "Envoi options"
    ''' <summary>Définition du site</summary>
    Private Sub OptionsSite() Handles MnuSite.Click, ImgSite.Click
        Options(1)
    End Sub

    ''' <summary>Définition de l'objectif</summary>
    Private Sub OptionsObjectif() Handles MnuObjectif.Click, ImgObjectif.Click
        Options(2)
    End Sub

    ''' <summary>Définition des couleurs d'affichage</summary>
    Private Sub OptionsCouleurs() Handles MnuCouleurs.Click, ImgCouleurs.Click
        Options(3)
    End Sub

    ''' <summary>Définition des seuils d'affichage</summary>
    Private Sub OptionsSeuil() Handles MnuSeuil.Click, ImgSeuil.Click
        Options(4)
    End Sub

    ''' <summary>Options du calcul des ISF</summary>
    Private Sub OptionsISF() Handles MnuOptIsf.Click
        Options(5)
    End Sub
    Private Sub OptionsISF2() Handles BtnIsf.DoubleClick
        ' Two calls advance the three-state cycle by two steps, from none to tree, ISF to none, or
        ' tree to ISF, and the dialog then opens on the tree page or the ISF page.
        BasculeIsf()
        BasculeIsf()
        If sfarbre Then Options(6) Else Options(5)
    End Sub

    ''' <summary>Basculer entre sans calcul, calcul des ISF et arbre</summary>
    Private Sub BasculeIsf() Handles BtnIsf.Click
        ' Cycles none → ISF → tree → none; leaving tree mode restores NumSecteurs to nz and
        ' redraws the frame.
        If sfarbre Then
            calcisf = False : sfarbre = False
            BtnIsf.Image = Me.MnuOptIsf.Image : BtnIsf.ToolTipText = ch(153)
            NumSecteurs.Value = nz
            Cadre.Refresh()
        ElseIf calcisf = True Then
            calcisf = False : sfarbre = True
            BtnIsf.Image = Me.MnuArbre.Image : BtnIsf.ToolTipText = ch(403)
        Else
            calcisf = True : sfarbre = False
            BtnIsf.Image = Me.MnuOptIsf.Image : BtnIsf.ToolTipText = ch(153)
            NumSecteurs.Value = nz
        End If
        ' The button stays checked in both active modes, and the sector count cannot be edited in
        ' tree mode.
        BtnIsf.Checked = calcisf Or sfarbre : NumSecteurs.Enabled = Not sfarbre
        Cadre.Refresh()
    End Sub

    ''' <summary>Définition de la parcelle objet d'étude</summary>
    Private Sub OptionsArbre() Handles MnuArbre.Click
        Options(6)
    End Sub

    ''' <summary>Options de calcul de la lumière</summary>
    Private Sub OptionsLum() Handles MnuOptLum.Click
        Options(7)
    End Sub
    Private Sub OptionsLum2() Handles BtnLum.DoubleClick
        BasculeLum()
        Options(7)
    End Sub

    ''' <summary>Basculer entre calcul ou pas de lumière</summary>
    Private Sub BasculeLum() Handles BtnLum.Click
        ' The button state is the single source for calclum.
        BtnLum.Checked = Not (BtnLum.Checked)
        calclum = BtnLum.Checked
    End Sub

    Private Sub OptionsResultats() Handles MnuResultats.Click
        Options(8)
    End Sub

    ''' <summary>Raffiche après modif options</summary>
    Private Sub Options(ByVal numoption As Byte)
        ' numopt is set before ShowDialog so the dialog opens on that page; the form stays
        ' disabled while it is open, and the image, numbers and any visible histogram are redrawn
        ' afterwards.
        Desactiver() : numopt = numoption : DlgOptions.ShowDialog()
        AfficheImage(modeaff) : AfficheNombres()
        If Histogr.Visible Then Histogr.RafraichHisto()
        Activer()
    End Sub
#End Region
End Class
