''' <summary>
''' Dialog that edits a registration name and number held on Hemisfer. On load it copies regname and
''' regnum into the text boxes, and a change flag then records edits. OK validates and stores an
''' edit through Hemisfer.VerifEnreg, or closes the dialog when nothing changed.
''' </summary>
Public Class DlgEnreg
    Dim change As Boolean

    Private Sub Initialiser() Handles MyBase.Load
        TxtNom.Text = Hemisfer.regname
        If (Hemisfer.regnum > 0) Then TxtEnreg.Text = CStr(Hemisfer.regnum)

        Me.Text = Hemisfer.MajIn(Hemisfer.ch(361))
        EtiNom.Text = Hemisfer.ch(362)
        EtiNum.Text = Hemisfer.ch(363)
        If Hemisfer.regnum > 0 Then
            TxtNom.Text = Hemisfer.regname : TxtEnreg.Text = CStr(Hemisfer.regnum)
            EtiMsg.Text = Hemisfer.MajIn(Hemisfer.ch(364))
        Else
            EtiMsg.Text = Hemisfer.MajIn(Hemisfer.ch(365))
        End If

        ' Reset after filling the boxes, because setting TxtNom.Text and TxtEnreg.Text fires Modif
        ' and would mark the untouched values as changed.
        change = False
    End Sub

    Private Sub Modif() Handles TxtNom.TextChanged, TxtEnreg.TextChanged
        change = True
    End Sub

    Private Sub Appliquer() Handles BtnOk.Click
        If change Then
            Dim ok As Boolean = False
            ' CInt is reached only for text IsNumeric accepts; anything else leaves ok False and
            ' shows the failure message.
            If IsNumeric(TxtEnreg.Text) Then
                ok = Hemisfer.VerifEnreg(TxtNom.Text, CInt(TxtEnreg.Text))
            End If
            If ok Then
                Hemisfer.regname = TxtNom.Text
                Hemisfer.regnum = CInt(TxtEnreg.Text)
                Hemisfer.NumRayon.Maximum = 99999
                EtiMsg.Text = Hemisfer.MajIn(Hemisfer.ch(366)) & vbCrLf & Hemisfer.MajIn(Hemisfer.ch(367))
            Else
                EtiMsg.Text = Hemisfer.MajIn(Hemisfer.ch(368))
            End If
            ' The dialog stays open after a check, so a second OK with no further edit closes it.
            change = False
        Else : Me.Close()
        End If
    End Sub

    Private Sub Annuler() Handles BtnAnnuler.Click
        Me.Close()
    End Sub

    Private Sub Aide() Handles BtnAide.Click
        Help.ShowHelp(Me, Hemisfer.HlpAide.HelpNamespace)
    End Sub

End Class
