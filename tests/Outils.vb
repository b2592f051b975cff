Imports System.Reflection

''' <summary>Accès aux membres privés de la fenêtre principale, comme le font ses propres contrôles</summary>
Module Outils
    Private Const Drapeaux As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Function Fenetre() As Global.Hemisfer.Hemisfer
        Dim f As Global.Hemisfer.Hemisfer = Global.Hemisfer.My.MyProject.Forms.Hemisfer
        If Not f.Visible Then f.Show() : Application.DoEvents()
        Return f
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

    ''' <summary>Dossier temporaire avec des photos hémisphériques faites ici</summary>
    Function Dossier(ParamArray formats() As PixelFormat) As String
        Dim d As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()) & "/"
        IO.Directory.CreateDirectory(d)
        For i As Integer = 0 To formats.Length - 1
            Using b As New Bitmap(200, 200, PixelFormat.Format24bppRgb)
                Using g As Graphics = Graphics.FromImage(b)
                    g.Clear(Color.Black)
                    g.FillEllipse(New SolidBrush(Color.FromArgb(120, 170, 230)), 10, 10, 180, 180)
                    g.FillEllipse(New SolidBrush(Color.FromArgb(30, 60, 20)), 40 + 10 * i, 50, 60 + 30 * i, 70)
                End Using
                Dim c As Bitmap = b.Clone(New Rectangle(0, 0, 200, 200), formats(i))
                c.Save(d & "photo" & i & IIf(formats(i) = PixelFormat.Format24bppRgb, ".png", ".bmp"), If(formats(i) = PixelFormat.Format24bppRgb, Imaging.ImageFormat.Png, Imaging.ImageFormat.Bmp))
            End Using
        Next
        Return d
    End Function

    ''' <summary>Dépose des fichiers sur la fenêtre (DragDrop)</summary>
    Sub Deposer(ByVal f As Form, ByVal ParamArray fichiers() As String)
        Dim liste As New Specialized.StringCollection
        liste.AddRange(fichiers)
        Dim d As New DataObject
        d.SetFileDropList(liste)
        Appel(f, "OnDragDrop", New DragEventArgs(d, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub
End Module
