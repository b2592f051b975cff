<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgEnreg
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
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
	Friend WithEvents EtiNom As System.Windows.Forms.Label
	Friend WithEvents EtiNum As System.Windows.Forms.Label
	Friend WithEvents TxtNom As System.Windows.Forms.TextBox
	Friend WithEvents TxtEnreg As System.Windows.Forms.TextBox
	Friend WithEvents BtnOk As System.Windows.Forms.Button
	Friend WithEvents BtnAnnuler As System.Windows.Forms.Button

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgEnreg))
        Me.EtiNom = New System.Windows.Forms.Label()
        Me.EtiNum = New System.Windows.Forms.Label()
        Me.TxtNom = New System.Windows.Forms.TextBox()
        Me.TxtEnreg = New System.Windows.Forms.TextBox()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.BtnAnnuler = New System.Windows.Forms.Button()
        Me.BtnAide = New System.Windows.Forms.Button()
        Me.EtiMsg = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'EtiNom
        '
        Me.EtiNom.Location = New System.Drawing.Point(12, 20)
        Me.EtiNom.Name = "EtiNom"
        Me.EtiNom.Size = New System.Drawing.Size(180, 23)
        Me.EtiNom.TabIndex = 0
        Me.EtiNom.Text = "name"
        Me.EtiNom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiNum
        '
        Me.EtiNum.Location = New System.Drawing.Point(12, 55)
        Me.EtiNum.Name = "EtiNum"
        Me.EtiNum.Size = New System.Drawing.Size(180, 23)
        Me.EtiNum.TabIndex = 2
        Me.EtiNum.Text = "registration number"
        Me.EtiNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtNom
        '
        Me.TxtNom.Location = New System.Drawing.Point(198, 22)
        Me.TxtNom.Name = "TxtNom"
        Me.TxtNom.Size = New System.Drawing.Size(180, 20)
        Me.TxtNom.TabIndex = 1
        '
        'TxtEnreg
        '
        Me.TxtEnreg.Location = New System.Drawing.Point(198, 57)
        Me.TxtEnreg.Name = "TxtEnreg"
        Me.TxtEnreg.Size = New System.Drawing.Size(180, 20)
        Me.TxtEnreg.TabIndex = 3
        '
        'BtnOk
        '
        Me.BtnOk.Location = New System.Drawing.Point(45, 130)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(90, 23)
        Me.BtnOk.TabIndex = 4
        Me.BtnOk.Text = "OK"
        '
        'BtnAnnuler
        '
        Me.BtnAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnAnnuler.Location = New System.Drawing.Point(155, 130)
        Me.BtnAnnuler.Name = "BtnAnnuler"
        Me.BtnAnnuler.Size = New System.Drawing.Size(90, 23)
        Me.BtnAnnuler.TabIndex = 5
        Me.BtnAnnuler.Text = "Cancel"
        '
        'BtnAide
        '
        Me.BtnAide.Location = New System.Drawing.Point(265, 130)
        Me.BtnAide.Name = "BtnAide"
        Me.BtnAide.Size = New System.Drawing.Size(90, 23)
        Me.BtnAide.TabIndex = 6
        Me.BtnAide.Text = "Help"
        '
        'EtiMsg
        '
        Me.EtiMsg.Location = New System.Drawing.Point(12, 90)
        Me.EtiMsg.Name = "EtiMsg"
        Me.EtiMsg.Size = New System.Drawing.Size(375, 30)
        Me.EtiMsg.TabIndex = 7
        Me.EtiMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DlgEnreg
        '
        Me.AcceptButton = Me.BtnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnAnnuler
        Me.ClientSize = New System.Drawing.Size(394, 175)
        Me.Controls.Add(Me.EtiMsg)
        Me.Controls.Add(Me.BtnAide)
        Me.Controls.Add(Me.BtnAnnuler)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.TxtEnreg)
        Me.Controls.Add(Me.TxtNom)
        Me.Controls.Add(Me.EtiNum)
        Me.Controls.Add(Me.EtiNom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgEnreg"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Registration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnAide As System.Windows.Forms.Button
    Friend WithEvents EtiMsg As System.Windows.Forms.Label
End Class
