' Holds the options dialog's state: paired lists of sites and objectives, the chosen site,
' objective and tree, and fixed choice tables. The constructor builds the controls, and Dispose
' releases the component container before the base form.
Imports System.Math
Imports System.Windows.Forms.DialogResult
Partial Public Class DlgOptions
    Inherits System.Windows.Forms.Form

    Private affichergris As Boolean = False
    Private blocage As Boolean = False
    Private sites As New List(Of SitePh)
    Private sitesorig As New List(Of SitePh)
    Private sitechoisi As New SitePh("", "")
    Private objectifs As New List(Of Objectif)
    Private objorig As New List(Of Objectif)
    Private objchoisi As New Objectif("", "")
    Private arbchoisi As New Arbre

    ''' <summary>
    ''' Field initializers run during construction, so these shape labels are read from the Hemisfer
    ''' form's ch table whenever a dialog is created.
    ''' </summary>
    Private formessect() As String = {My.Forms.Hemisfer.ch(409), My.Forms.Hemisfer.ch(410)}
    Private formesellipt() As String = {My.Forms.Hemisfer.ch(411), My.Forms.Hemisfer.ch(412), My.Forms.Hemisfer.ch(413)}
    Private formesrect() As String = {My.Forms.Hemisfer.ch(414), My.Forms.Hemisfer.ch(415)}
    ''' <summary>
    ''' Every step divides 1440, a day in minutes, evenly; for example 1440/30 gives 48 steps.
    ''' </summary>
    Private minutes() As Short = {1440, 720, 480, 360, 240, 180, 120, 60, 30, 20, 15, 10, 5, 3, 2, 1}
    ''' <summary>
    ''' Every step divides 12, the months of a year.
    ''' </summary>
    Private mois() As Short = {12, 6, 4, 3, 2, 1}
    Private aides() As String = {"site.htm", "lens.htm", "colours.htm", "thhold.htm", "analysis.htm", _
                                 "crown.htm", "rad.htm", "results.htm"}

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Finally still runs the base Dispose if releasing the components throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
