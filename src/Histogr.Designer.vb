<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Histogr
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Histogr))
        Me.BteHisto = New System.Windows.Forms.PictureBox
        Me.GrpEchX = New System.Windows.Forms.GroupBox
        Me.SelXLin = New System.Windows.Forms.RadioButton
        Me.SelXGamma = New System.Windows.Forms.RadioButton
        Me.GrpEchY = New System.Windows.Forms.GroupBox
        Me.SelYLin = New System.Windows.Forms.RadioButton
        Me.SelYLog = New System.Windows.Forms.RadioButton
        Me.TipHisto = New System.Windows.Forms.ToolTip(Me.components)
        Me.HlpHisto = New System.Windows.Forms.HelpProvider
        CType(Me.BteHisto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpEchX.SuspendLayout()
        Me.GrpEchY.SuspendLayout()
        Me.SuspendLayout()
        '
        'BteHisto
        '
        Me.BteHisto.BackColor = System.Drawing.Color.Black
        Me.BteHisto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BteHisto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BteHisto.Location = New System.Drawing.Point(5, 5)
        Me.BteHisto.Name = "BteHisto"
        Me.BteHisto.Size = New System.Drawing.Size(515, 405)
        Me.BteHisto.TabIndex = 1
        Me.BteHisto.TabStop = False
        '
        'GrpEchX
        '
        Me.GrpEchX.Controls.Add(Me.SelXLin)
        Me.GrpEchX.Controls.Add(Me.SelXGamma)
        Me.GrpEchX.Location = New System.Drawing.Point(5, 420)
        Me.GrpEchX.Name = "GrpEchX"
        Me.GrpEchX.Size = New System.Drawing.Size(250, 40)
        Me.GrpEchX.TabIndex = 14
        Me.GrpEchX.TabStop = False
        Me.GrpEchX.Text = "X (brillance)"
        '
        'SelXLin
        '
        Me.SelXLin.AutoSize = True
        Me.SelXLin.Checked = True
        Me.SelXLin.Location = New System.Drawing.Point(10, 15)
        Me.SelXLin.Name = "SelXLin"
        Me.SelXLin.Size = New System.Drawing.Size(58, 17)
        Me.SelXLin.TabIndex = 14
        Me.SelXLin.TabStop = True
        Me.SelXLin.Text = "linéaire"
        Me.SelXLin.UseVisualStyleBackColor = True
        '
        'SelXGamma
        '
        Me.SelXGamma.AutoSize = True
        Me.SelXGamma.Location = New System.Drawing.Point(130, 15)
        Me.SelXGamma.Name = "SelXGamma"
        Me.SelXGamma.Size = New System.Drawing.Size(58, 17)
        Me.SelXGamma.TabIndex = 15
        Me.SelXGamma.Text = "γ = 2.2"
        Me.SelXGamma.UseVisualStyleBackColor = True
        '
        'GrpEchY
        '
        Me.GrpEchY.Controls.Add(Me.SelYLin)
        Me.GrpEchY.Controls.Add(Me.SelYLog)
        Me.GrpEchY.Location = New System.Drawing.Point(271, 420)
        Me.GrpEchY.Name = "GrpEchY"
        Me.GrpEchY.Size = New System.Drawing.Size(250, 40)
        Me.GrpEchY.TabIndex = 15
        Me.GrpEchY.TabStop = False
        Me.GrpEchY.Text = "Y (fréquence)"
        '
        'SelYLin
        '
        Me.SelYLin.AutoSize = True
        Me.SelYLin.Checked = True
        Me.SelYLin.Location = New System.Drawing.Point(10, 15)
        Me.SelYLin.Name = "SelYLin"
        Me.SelYLin.Size = New System.Drawing.Size(58, 17)
        Me.SelYLin.TabIndex = 14
        Me.SelYLin.TabStop = True
        Me.SelYLin.Text = "linéaire"
        Me.SelYLin.UseVisualStyleBackColor = True
        '
        'SelYLog
        '
        Me.SelYLog.AutoSize = True
        Me.SelYLog.Location = New System.Drawing.Point(130, 15)
        Me.SelYLog.Name = "SelYLog"
        Me.SelYLog.Size = New System.Drawing.Size(87, 17)
        Me.SelYLog.TabIndex = 15
        Me.SelYLog.Text = "logarithmique"
        Me.SelYLog.UseVisualStyleBackColor = True
        '
        'HlpHisto
        '
        Me.HlpHisto.HelpNamespace = "help-en.chm"
        '
        'Histogr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(526, 465)
        Me.Controls.Add(Me.GrpEchY)
        Me.Controls.Add(Me.GrpEchX)
        Me.Controls.Add(Me.BteHisto)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HlpHisto.SetHelpKeyword(Me, "freq.htm")
        Me.HlpHisto.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Histogr"
        Me.HlpHisto.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Histogramme"
        CType(Me.BteHisto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpEchX.ResumeLayout(False)
        Me.GrpEchX.PerformLayout()
        Me.GrpEchY.ResumeLayout(False)
        Me.GrpEchY.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BteHisto As System.Windows.Forms.PictureBox
    Private WithEvents GrpEchX As System.Windows.Forms.GroupBox
    Private WithEvents SelXLin As System.Windows.Forms.RadioButton
    Private WithEvents SelXGamma As System.Windows.Forms.RadioButton
    Private WithEvents GrpEchY As System.Windows.Forms.GroupBox
    Private WithEvents SelYLin As System.Windows.Forms.RadioButton
    Private WithEvents SelYLog As System.Windows.Forms.RadioButton
    Friend WithEvents TipHisto As System.Windows.Forms.ToolTip
    Private WithEvents HlpHisto As System.Windows.Forms.HelpProvider
End Class
