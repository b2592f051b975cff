Option Strict On
Option Explicit On

Partial Public Class Hemisfer
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region
End Class
