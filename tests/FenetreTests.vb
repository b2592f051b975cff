Public Class FenetreTests

    <Fact>
    Public Sub DeposerDesPhotosLesCharge()
        Dim f = Fenetre()
        Dim d As String = Dossier(PixelFormat.Format24bppRgb, PixelFormat.Format8bppIndexed)
        Deposer(f, d & "photo0.png", d & "photo1.bmp")
        Assert.Equal("1 / 2", f.TxtNumero.Text)
        Appel(f, "AfficheImage", CByte(0))
        Appel(f, "AfficheImage", CByte(1))
    End Sub

End Class
