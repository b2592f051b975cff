Imports System.Math

Partial Public Class Hemisfer
    Inherits System.Windows.Forms.Form

End Class
