' Handles two dialog actions. The crown check boxes choose a default crown in the combo box, and
' InserMult shows either the optics group or the tree grid for the selected piece.
Option Strict On
Option Explicit On

Partial Public Class DlgOptions
    Inherits Form

    Sub ChoixCouronne() Handles chkCouronne.CheckedChanged, chkOrbitr.CheckedChanged
        Dim i As Integer
        Dim defaut As String

        If chkCouronne.Checked Then
            If chkOrbitr.Checked Then
                defaut = "Saturnien"
            Else
                defaut = "Couronne"
            End If
            cmbCouronne.Enabled = True
            For i = 0 To cmbCouronne.Items.Count - 1
                ' Items are matched by their displayed text; if no item equals the default, the
                ' current selection is kept.
                If cmbCouronne.Items(i).ToString = defaut Then
                    cmbCouronne.SelectedIndex = i
                    Exit For
                End If
            Next
        Else
            cmbCouronne.Enabled = False
        End If

        Call DefColorArbresConif()
    End Sub

    Private Sub InserMult()
        Call MajArbres()
        ' MajArbres runs before the copy is taken. The piece combo's index selects the entry, so
        ' it must lie within arbres.
        arbreaffichage = arbres(cmbPiece.SelectedIndex).Clone
        ' Section 3 shows the optics group; every other section shows and fills the tree grid
        ' instead.
        grOptiqueMult.Visible = (arbreaffichage.section = 3)
        fgArbres.Visible = (arbreaffichage.section < 3)
        If arbreaffichage.section < 3 Then Call GrilleMajArbre(Me.fgArbres, arbreaffichage)
    End Sub
End Class
