Imports System.Reflection

''' <summary>Accès aux membres privés des fenêtres, comme le font leurs propres contrôles</summary>
Module Outils
    Private Const Drapeaux As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' Tient le fil du finaliseur de Mono dès la première fenêtre et jusqu'à la fin des tests : sinon il
    ''' libère dans libgdiplus les polices des fenêtres des tests finis pendant qu'un test dessine, et le
    ''' processus finit parfois sur un « double free ».
    ''' </summary>
    Private Class Verrou
        Shared tenu, fin As Boolean
        Protected Overrides Sub Finalize()
            tenu = True
            Do Until fin : Threading.Thread.Sleep(50) : Loop
        End Sub
        Shared Sub Tenir()
            If Not tenu Then AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() fin = True
            Do Until tenu
                Dim v As New Verrou : v = Nothing
                GC.Collect() : Threading.Thread.Sleep(10)
            Loop
        End Sub
    End Class

    ''' <summary>Fenêtre principale neuve, démarrée sans réglages enregistrés</summary>
    Function Fenetre() As Global.Hemisfer.Hemisfer
        Verrou.Tenir()
        Global.Hemisfer.My.MyProject.Forms.Hemisfer = Nothing
        Global.Hemisfer.My.MyProject.Forms.DlgOptions = Nothing
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\Zalrirex\Hemisfer", False)
        Dim f As Global.Hemisfer.Hemisfer = Global.Hemisfer.My.MyProject.Forms.Hemisfer
        f.Show() : Application.DoEvents()
        Return f
    End Function

    ''' <summary>Boîte des options ouverte (non modale) sur la fenêtre principale</summary>
    Function Options(ByVal page As Byte) As Global.Hemisfer.DlgOptions
        Global.Hemisfer.My.MyProject.Forms.Hemisfer.numopt = page
        Dim d As Global.Hemisfer.DlgOptions = Global.Hemisfer.My.MyProject.Forms.DlgOptions
        d.Show() : Application.DoEvents()
        Return d
    End Function

    Function Appel(ByVal o As Object, ByVal nom As String, ByVal ParamArray args() As Object) As Object
        For Each m As MethodInfo In o.GetType().GetMethods(Drapeaux)
            If m.Name = nom AndAlso m.GetParameters().Length = args.Length Then Return m.Invoke(o, args)
        Next
        Throw New MissingMethodException(nom)
    End Function

    Function Lire(ByVal o As Object, ByVal nom As String) As Object
        Return o.GetType().GetField(nom, Drapeaux).GetValue(o)
    End Function

    Sub Ecrire(ByVal o As Object, ByVal nom As String, ByVal valeur As Object)
        o.GetType().GetField(nom, Drapeaux).SetValue(o, valeur)
    End Sub

    Function Ctl(Of T)(ByVal o As Object, ByVal nom As String) As T
        Dim p As PropertyInfo = o.GetType().GetProperty(nom, Drapeaux)
        If p IsNot Nothing Then Return CType(p.GetValue(o), T)
        Return CType(o.GetType().GetField(nom, Drapeaux).GetValue(o), T)
    End Function

    ''' <summary>Dossier temporaire avec des photos hémisphériques faites ici : la i-ième a une trouée plus grande</summary>
    Function Dossier(ByVal nombre As Integer) As String
        Dim d As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()) & "/"
        IO.Directory.CreateDirectory(d)
        For i As Integer = 0 To nombre - 1
            Using b As New Bitmap(200, 200, PixelFormat.Format24bppRgb)
                Using g As Graphics = Graphics.FromImage(b)
                    g.Clear(Color.Black)
                    g.FillEllipse(New SolidBrush(Color.FromArgb(30, 60, 20)), 10, 10, 180, 180)
                    g.FillEllipse(New SolidBrush(Color.FromArgb(200, 220, 250)), 70 - 20 * i, 70 - 20 * i, 60 + 40 * i, 60 + 40 * i)
                End Using
                b.Save(d & "photo" & i & ".png", Imaging.ImageFormat.Png)
            End Using
        Next
        Return d
    End Function

    ''' <summary>Image BMP à palette écrite octet par octet, lignes de haut en bas</summary>
    Sub EcrireBmp(ByVal chemin As String, ByVal bits As Integer, ByVal largeur As Integer, ByVal lignes()() As Byte, ByVal palette() As Color)
        Dim ligne As Integer = ((largeur * bits + 31) \ 32) * 4, debut As Integer = 54 + 4 * palette.Length
        Using w As New IO.BinaryWriter(IO.File.Create(chemin))
            w.Write(CShort(&H4D42)) : w.Write(debut + ligne * lignes.Length) : w.Write(0) : w.Write(debut)
            w.Write(40) : w.Write(largeur) : w.Write(lignes.Length) : w.Write(CShort(1)) : w.Write(CShort(bits))
            w.Write(0) : w.Write(ligne * lignes.Length) : w.Write(2835) : w.Write(2835) : w.Write(palette.Length) : w.Write(0)
            For Each c As Color In palette
                w.Write(c.B) : w.Write(c.G) : w.Write(c.R) : w.Write(CByte(0))
            Next
            For y As Integer = lignes.Length - 1 To 0 Step -1
                Dim octets(ligne - 1) As Byte
                Array.Copy(lignes(y), octets, lignes(y).Length)
                w.Write(octets)
            Next
        End Using
    End Sub

    ''' <summary>Dépose des fichiers sur la fenêtre (DragDrop)</summary>
    Sub Deposer(ByVal f As Form, ByVal ParamArray fichiers() As String)
        Dim liste As New Specialized.StringCollection
        liste.AddRange(fichiers)
        Dim d As New DataObject
        d.SetFileDropList(liste)
        Appel(f, "OnDragDrop", New DragEventArgs(d, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>Textes des boîtes de message ouvertes pendant l'action, fermées aussitôt</summary>
    Function Messages(ByVal action As Action) As List(Of String)
        Dim textes As New List(Of String), t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each b As Form In Application.OpenForms.Cast(Of Form).ToArray
                                   If b.GetType.Name = "MessageBoxForm" Then textes.Add(Lire(b, "msgbox_text")) : b.Close()
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
        Return textes
    End Function

    ''' <summary>Peint un contrôle dans une image (comme à l'écran)</summary>
    Function Rendu(ByVal c As Control) As Bitmap
        Dim b As New Bitmap(Math.Max(1, c.Width), Math.Max(1, c.Height))
        c.DrawToBitmap(b, New Rectangle(0, 0, b.Width, b.Height))
        Return b
    End Function

    ''' <summary>Nombre de pixels d'une couleur dans le rendu d'un contrôle</summary>
    Function Compte(ByVal c As Control, ByVal couleur As Color) As Integer
        Dim b As Bitmap = Rendu(c)
        For x As Integer = 0 To b.Width - 1
            For y As Integer = 0 To b.Height - 1
                If b.GetPixel(x, y).ToArgb = couleur.ToArgb Then Compte += 1
            Next
        Next
    End Function
End Module
