Partial Class DlgOptions
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgOptions))
        Me.BtnIgnore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnIgnore.ForeColor = System.Drawing.Color.Black
        Me.BtnIgnore.Location = New System.Drawing.Point(150, 23)
        Me.BtnIgnore.Name = "BtnIgnore"
        Me.BtnIgnore.Size = New System.Drawing.Size(30, 22)
        Me.BtnIgnore.TabIndex = 16
        Me.BtnIgnore.TabStop = False
        Me.BtnIgnore.UseVisualStyleBackColor = False
        '
        'OptIgnore
        '
        Me.OptIgnore.AutoSize = True
        Me.OptIgnore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptIgnore.Location = New System.Drawing.Point(8, 17)
        Me.OptIgnore.Name = "OptIgnore"
        Me.OptIgnore.Size = New System.Drawing.Size(87, 17)
        Me.OptIgnore.TabIndex = 18
        Me.OptIgnore.Text = "ignore colour"
        Me.OptIgnore.UseVisualStyleBackColor = True
        '
        'OptCoulFixe
        '
        Me.OptCoulFixe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptCoulFixe.Location = New System.Drawing.Point(12, 241)
        Me.OptCoulFixe.Name = "OptCoulFixe"
        Me.OptCoulFixe.Size = New System.Drawing.Size(130, 32)
        Me.OptCoulFixe.TabIndex = 17
        Me.OptCoulFixe.Text = "fixed setting"
        Me.OptCoulFixe.UseVisualStyleBackColor = True
        '
        'BtnNB
        '
        Me.BtnNB.BackColor = System.Drawing.Color.White
        Me.BtnNB.Location = New System.Drawing.Point(352, 120)
        Me.BtnNB.Name = "BtnNB"
        Me.BtnNB.Size = New System.Drawing.Size(102, 102)
        Me.BtnNB.TabIndex = 16
        Me.BtnNB.TabStop = False
        Me.BtnNB.UseVisualStyleBackColor = False
        '
        'BtnGris
        '
        Me.BtnGris.BackColor = System.Drawing.Color.White
        Me.BtnGris.Location = New System.Drawing.Point(227, 120)
        Me.BtnGris.Name = "BtnGris"
        Me.BtnGris.Size = New System.Drawing.Size(102, 102)
        Me.BtnGris.TabIndex = 15
        Me.BtnGris.TabStop = False
        Me.BtnGris.UseVisualStyleBackColor = False
        '
        'BtnRGB
        '
        Me.BtnRGB.BackColor = System.Drawing.Color.White
        Me.BtnRGB.Image = CType(resources.GetObject("BtnRGB.Image"), System.Drawing.Image)
        Me.BtnRGB.Location = New System.Drawing.Point(102, 120)
        Me.BtnRGB.Name = "BtnRGB"
        Me.BtnRGB.Size = New System.Drawing.Size(102, 102)
        Me.BtnRGB.TabIndex = 14
        Me.BtnRGB.TabStop = False
        Me.BtnRGB.UseVisualStyleBackColor = False
        '
        'NumBleu
        '
        Me.NumBleu.Location = New System.Drawing.Point(352, 75)
        Me.NumBleu.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.NumBleu.Name = "NumBleu"
        Me.NumBleu.Size = New System.Drawing.Size(55, 20)
        Me.NumBleu.TabIndex = 5
        Me.NumBleu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumBleu.Value = New Decimal(New Integer() {34, 0, 0, 0})
        '
        'CurBleu
        '
        Me.CurBleu.BackColor = System.Drawing.SystemColors.Control
        Me.CurBleu.LargeChange = 10
        Me.CurBleu.Location = New System.Drawing.Point(103, 75)
        Me.CurBleu.Maximum = 100
        Me.CurBleu.MaximumSize = New System.Drawing.Size(215, 16)
        Me.CurBleu.Minimum = -100
        Me.CurBleu.MinimumSize = New System.Drawing.Size(215, 16)
        Me.CurBleu.Name = "CurBleu"
        Me.CurBleu.Size = New System.Drawing.Size(215, 45)
        Me.CurBleu.TabIndex = 4
        Me.CurBleu.TabStop = False
        Me.CurBleu.TickFrequency = 10
        Me.CurBleu.Value = 34
        '
        'NumVert
        '
        Me.NumVert.Location = New System.Drawing.Point(352, 45)
        Me.NumVert.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.NumVert.Name = "NumVert"
        Me.NumVert.Size = New System.Drawing.Size(55, 20)
        Me.NumVert.TabIndex = 3
        Me.NumVert.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumVert.Value = New Decimal(New Integer() {33, 0, 0, 0})
        '
        'CurVert
        '
        Me.CurVert.BackColor = System.Drawing.SystemColors.Control
        Me.CurVert.LargeChange = 10
        Me.CurVert.Location = New System.Drawing.Point(103, 45)
        Me.CurVert.Maximum = 100
        Me.CurVert.MaximumSize = New System.Drawing.Size(215, 16)
        Me.CurVert.Minimum = -100
        Me.CurVert.MinimumSize = New System.Drawing.Size(215, 16)
        Me.CurVert.Name = "CurVert"
        Me.CurVert.Size = New System.Drawing.Size(215, 45)
        Me.CurVert.TabIndex = 2
        Me.CurVert.TabStop = False
        Me.CurVert.TickFrequency = 10
        Me.CurVert.Value = 33
        '
        'NumRouge
        '
        Me.NumRouge.Location = New System.Drawing.Point(352, 15)
        Me.NumRouge.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.NumRouge.Name = "NumRouge"
        Me.NumRouge.Size = New System.Drawing.Size(55, 20)
        Me.NumRouge.TabIndex = 1
        Me.NumRouge.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumRouge.Value = New Decimal(New Integer() {33, 0, 0, 0})
        '
        'CurRouge
        '
        Me.CurRouge.BackColor = System.Drawing.SystemColors.Control
        Me.CurRouge.LargeChange = 10
        Me.CurRouge.Location = New System.Drawing.Point(103, 15)
        Me.CurRouge.Maximum = 100
        Me.CurRouge.MaximumSize = New System.Drawing.Size(215, 16)
        Me.CurRouge.Minimum = -100
        Me.CurRouge.MinimumSize = New System.Drawing.Size(215, 16)
        Me.CurRouge.Name = "CurRouge"
        Me.CurRouge.Size = New System.Drawing.Size(215, 45)
        Me.CurRouge.TabIndex = 0
        Me.CurRouge.TabStop = False
        Me.CurRouge.TickFrequency = 10
        Me.CurRouge.Value = 33
        '
        'TabOptions
        '
        Me.TabOptions.Controls.Add(Me.TabSite)
        Me.TabOptions.Controls.Add(Me.TabObjectif)
        Me.TabOptions.Controls.Add(Me.TabCouleurs)
        Me.TabOptions.Controls.Add(Me.TabSeuil)
        Me.TabOptions.Controls.Add(Me.TabISF)
        Me.TabOptions.Controls.Add(Me.TabCouronne)
        Me.TabOptions.Controls.Add(Me.TabLumiere)
        Me.TabOptions.Controls.Add(Me.TabResultats)
        Me.TabOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabOptions.Location = New System.Drawing.Point(7, 10)
        Me.TabOptions.Name = "TabOptions"
        Me.TabOptions.SelectedIndex = 0
        Me.TabOptions.Size = New System.Drawing.Size(520, 365)
        Me.TabOptions.TabIndex = 1
        '
        'TabObjectif
        '
        Me.TabObjectif.Controls.Add(Me.BtnChargeObj)
        Me.TabObjectif.Controls.Add(Me.BtnSauveObj)
        Me.TabObjectif.Controls.Add(Me.BtnNouvObj)
        Me.TabObjectif.Controls.Add(Me.BtnEffaceObj)
        Me.TabObjectif.Controls.Add(Me.EtiDescObj)
        Me.TabObjectif.Controls.Add(Me.TxtDescObj)
        Me.TabObjectif.Controls.Add(Me.EtiObjectif)
        Me.TabObjectif.Controls.Add(Me.CboObjectif)
        Me.TabObjectif.Controls.Add(Me.GrpGeom)
        Me.HlpOptions.SetHelpKeyword(Me.TabObjectif, "lens.htm")
        Me.HlpOptions.SetHelpNavigator(Me.TabObjectif, System.Windows.Forms.HelpNavigator.Topic)
        Me.TabObjectif.Location = New System.Drawing.Point(4, 22)
        Me.TabObjectif.Name = "TabObjectif"
        Me.HlpOptions.SetShowHelp(Me.TabObjectif, True)
        Me.TabObjectif.Size = New System.Drawing.Size(512, 339)
        Me.TabObjectif.TabIndex = 6
        Me.TabObjectif.Text = "Lens"
        Me.TabObjectif.UseVisualStyleBackColor = True
        '
        'BtnChargeObj
        '
        Me.BtnChargeObj.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnChargeObj.Image = CType(resources.GetObject("BtnChargeObj.Image"), System.Drawing.Image)
        Me.BtnChargeObj.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.BtnChargeObj.Location = New System.Drawing.Point(428, 22)
        Me.BtnChargeObj.Name = "BtnChargeObj"
        Me.BtnChargeObj.Size = New System.Drawing.Size(22, 22)
        Me.BtnChargeObj.TabIndex = 97
        Me.BtnChargeObj.UseVisualStyleBackColor = True
        '
        'BtnSauveObj
        '
        Me.BtnSauveObj.Enabled = False
        Me.BtnSauveObj.Image = CType(resources.GetObject("BtnSauveObj.Image"), System.Drawing.Image)
        Me.BtnSauveObj.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.BtnSauveObj.Location = New System.Drawing.Point(398, 22)
        Me.BtnSauveObj.Name = "BtnSauveObj"
        Me.BtnSauveObj.Size = New System.Drawing.Size(22, 22)
        Me.BtnSauveObj.TabIndex = 10
        Me.BtnSauveObj.UseVisualStyleBackColor = True
        '
        'BtnNouvObj
        '
        Me.BtnNouvObj.Image = CType(resources.GetObject("BtnNouvObj.Image"), System.Drawing.Image)
        Me.BtnNouvObj.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.BtnNouvObj.Location = New System.Drawing.Point(338, 22)
        Me.BtnNouvObj.Name = "BtnNouvObj"
        Me.BtnNouvObj.Size = New System.Drawing.Size(22, 22)
        Me.BtnNouvObj.TabIndex = 8
        Me.BtnNouvObj.UseVisualStyleBackColor = True
        '
        'BtnEffaceObj
        '
        Me.BtnEffaceObj.Image = CType(resources.GetObject("BtnEffaceObj.Image"), System.Drawing.Image)
        Me.BtnEffaceObj.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.BtnEffaceObj.Location = New System.Drawing.Point(368, 22)
        Me.BtnEffaceObj.Name = "BtnEffaceObj"
        Me.BtnEffaceObj.Size = New System.Drawing.Size(22, 22)
        Me.BtnEffaceObj.TabIndex = 9
        Me.BtnEffaceObj.UseVisualStyleBackColor = True
        '
        'EtiDescObj
        '
        Me.EtiDescObj.AutoSize = True
        Me.EtiDescObj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiDescObj.Location = New System.Drawing.Point(20, 52)
        Me.EtiDescObj.Name = "EtiDescObj"
        Me.EtiDescObj.Size = New System.Drawing.Size(60, 13)
        Me.EtiDescObj.TabIndex = 89
        Me.EtiDescObj.Text = "Description"
        Me.EtiDescObj.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtDescObj
        '
        Me.TxtDescObj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDescObj.Location = New System.Drawing.Point(20, 69)
        Me.TxtDescObj.Name = "TxtDescObj"
        Me.TxtDescObj.Size = New System.Drawing.Size(430, 20)
        Me.TxtDescObj.TabIndex = 1
        '
        'EtiObjectif
        '
        Me.EtiObjectif.AutoSize = True
        Me.EtiObjectif.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiObjectif.Location = New System.Drawing.Point(20, 7)
        Me.EtiObjectif.Name = "EtiObjectif"
        Me.EtiObjectif.Size = New System.Drawing.Size(30, 13)
        Me.EtiObjectif.TabIndex = 87
        Me.EtiObjectif.Text = "Lens"
        Me.EtiObjectif.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CboObjectif
        '
        Me.CboObjectif.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboObjectif.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboObjectif.FormattingEnabled = True
        Me.CboObjectif.Location = New System.Drawing.Point(20, 24)
        Me.CboObjectif.Name = "CboObjectif"
        Me.CboObjectif.Size = New System.Drawing.Size(250, 21)
        Me.CboObjectif.TabIndex = 0
        '
        'GrpGeom
        '
        Me.GrpGeom.Controls.Add(Me.NumAngle)
        Me.GrpGeom.Controls.Add(Me.TxtA5)
        Me.GrpGeom.Controls.Add(Me.TxtA4)
        Me.GrpGeom.Controls.Add(Me.TxtA3)
        Me.GrpGeom.Controls.Add(Me.TxtA2)
        Me.GrpGeom.Controls.Add(Me.TxtA1)
        Me.GrpGeom.Controls.Add(Me.EtiA5)
        Me.GrpGeom.Controls.Add(Me.EtiA4)
        Me.GrpGeom.Controls.Add(Me.EtiA3)
        Me.GrpGeom.Controls.Add(Me.EtiA2)
        Me.GrpGeom.Controls.Add(Me.EtiA1)
        Me.GrpGeom.Controls.Add(Me.EtiAngle)
        Me.GrpGeom.Controls.Add(Me.BarAngle)
        Me.GrpGeom.Controls.Add(Me.ImgGeom)
        Me.GrpGeom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpGeom.Location = New System.Drawing.Point(20, 99)
        Me.GrpGeom.Name = "GrpGeom"
        Me.GrpGeom.Size = New System.Drawing.Size(430, 190)
        Me.GrpGeom.TabIndex = 2
        Me.GrpGeom.TabStop = False
        Me.GrpGeom.Text = "Geometry"
        '
        'NumAngle
        '
        Me.NumAngle.DecimalPlaces = 1
        Me.NumAngle.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumAngle.Location = New System.Drawing.Point(109, 19)
        Me.NumAngle.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.NumAngle.Name = "NumAngle"
        Me.NumAngle.Size = New System.Drawing.Size(53, 20)
        Me.NumAngle.TabIndex = 2
        Me.NumAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumAngle.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'TxtA5
        '
        Me.TxtA5.BackColor = System.Drawing.SystemColors.Control
        Me.TxtA5.Enabled = False
        Me.TxtA5.Location = New System.Drawing.Point(90, 151)
        Me.TxtA5.Name = "TxtA5"
        Me.TxtA5.Size = New System.Drawing.Size(72, 20)
        Me.TxtA5.TabIndex = 6
        Me.TxtA5.TabStop = False
        '
        'TxtA4
        '
        Me.TxtA4.Location = New System.Drawing.Point(90, 126)
        Me.TxtA4.Name = "TxtA4"
        Me.TxtA4.Size = New System.Drawing.Size(72, 20)
        Me.TxtA4.TabIndex = 7
        '
        'TxtA3
        '
        Me.TxtA3.Location = New System.Drawing.Point(90, 101)
        Me.TxtA3.Name = "TxtA3"
        Me.TxtA3.Size = New System.Drawing.Size(72, 20)
        Me.TxtA3.TabIndex = 6
        '
        'TxtA2
        '
        Me.TxtA2.Location = New System.Drawing.Point(90, 76)
        Me.TxtA2.Name = "TxtA2"
        Me.TxtA2.Size = New System.Drawing.Size(72, 20)
        Me.TxtA2.TabIndex = 5
        '
        'TxtA1
        '
        Me.TxtA1.Location = New System.Drawing.Point(90, 51)
        Me.TxtA1.Name = "TxtA1"
        Me.TxtA1.Size = New System.Drawing.Size(72, 20)
        Me.TxtA1.TabIndex = 4
        '
        'EtiA5
        '
        Me.EtiA5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiA5.Location = New System.Drawing.Point(46, 156)
        Me.EtiA5.Name = "EtiA5"
        Me.EtiA5.Size = New System.Drawing.Size(30, 13)
        Me.EtiA5.TabIndex = 95
        Me.EtiA5.Text = "a5"
        Me.EtiA5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiA4
        '
        Me.EtiA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiA4.Location = New System.Drawing.Point(46, 131)
        Me.EtiA4.Name = "EtiA4"
        Me.EtiA4.Size = New System.Drawing.Size(30, 13)
        Me.EtiA4.TabIndex = 94
        Me.EtiA4.Text = "a4"
        Me.EtiA4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiA3
        '
        Me.EtiA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiA3.Location = New System.Drawing.Point(46, 106)
        Me.EtiA3.Name = "EtiA3"
        Me.EtiA3.Size = New System.Drawing.Size(30, 13)
        Me.EtiA3.TabIndex = 93
        Me.EtiA3.Text = "a3"
        Me.EtiA3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiA2
        '
        Me.EtiA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiA2.Location = New System.Drawing.Point(46, 81)
        Me.EtiA2.Name = "EtiA2"
        Me.EtiA2.Size = New System.Drawing.Size(30, 13)
        Me.EtiA2.TabIndex = 92
        Me.EtiA2.Text = "a2"
        Me.EtiA2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiA1
        '
        Me.EtiA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiA1.Location = New System.Drawing.Point(46, 56)
        Me.EtiA1.Name = "EtiA1"
        Me.EtiA1.Size = New System.Drawing.Size(30, 13)
        Me.EtiA1.TabIndex = 91
        Me.EtiA1.Text = "a1"
        Me.EtiA1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiAngle
        '
        Me.EtiAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiAngle.Location = New System.Drawing.Point(6, 21)
        Me.EtiAngle.Name = "EtiAngle"
        Me.EtiAngle.Size = New System.Drawing.Size(100, 13)
        Me.EtiAngle.TabIndex = 90
        Me.EtiAngle.Text = "angle"
        Me.EtiAngle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BarAngle
        '
        Me.BarAngle.AutoSize = False
        Me.BarAngle.Location = New System.Drawing.Point(199, 14)
        Me.BarAngle.Maximum = 90
        Me.BarAngle.Name = "BarAngle"
        Me.BarAngle.Size = New System.Drawing.Size(207, 26)
        Me.BarAngle.TabIndex = 3
        Me.BarAngle.TabStop = False
        Me.BarAngle.Value = 90
        '
        'ImgGeom
        '
        Me.ImgGeom.BackColor = System.Drawing.Color.White
        Me.ImgGeom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ImgGeom.Location = New System.Drawing.Point(204, 50)
        Me.ImgGeom.Name = "ImgGeom"
        Me.ImgGeom.Size = New System.Drawing.Size(197, 127)
        Me.ImgGeom.TabIndex = 1
        Me.ImgGeom.TabStop = False
        '
        'TabSeuil
        '
        Me.TabSeuil.Controls.Add(Me.GrpGamma)
        Me.TabSeuil.Controls.Add(Me.GrpMethSeuil)
        Me.TabSeuil.Controls.Add(Me.GrpSeuil)
        Me.TabSeuil.Controls.Add(Me.BtnNB2)
        Me.TabSeuil.Controls.Add(Me.EtiSeuilMax)
        Me.TabSeuil.Controls.Add(Me.EtiSeuilMan)
        Me.TabSeuil.Controls.Add(Me.EtiSeuilMin)
        Me.TabSeuil.Controls.Add(Me.NumSeuilMax)
        Me.TabSeuil.Controls.Add(Me.CurSeuilMax)
        Me.TabSeuil.Controls.Add(Me.NumSeuilMan)
        Me.TabSeuil.Controls.Add(Me.CurSeuilMan)
        Me.TabSeuil.Controls.Add(Me.NumSeuilMin)
        Me.TabSeuil.Controls.Add(Me.CurSeuilMin)
        Me.TabSeuil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HlpOptions.SetHelpKeyword(Me.TabSeuil, "thhold.htm")
        Me.HlpOptions.SetHelpNavigator(Me.TabSeuil, System.Windows.Forms.HelpNavigator.Topic)
        Me.TabSeuil.Location = New System.Drawing.Point(4, 22)
        Me.TabSeuil.Name = "TabSeuil"
        Me.HlpOptions.SetShowHelp(Me.TabSeuil, True)
        Me.TabSeuil.Size = New System.Drawing.Size(512, 339)
        Me.TabSeuil.TabIndex = 4
        Me.TabSeuil.Text = "Threshold"
        Me.TabSeuil.UseVisualStyleBackColor = True
        '
        'GrpGamma
        '
        Me.GrpGamma.Controls.Add(Me.OptGammaFixe)
        Me.GrpGamma.Controls.Add(Me.EtiGamma)
        Me.GrpGamma.Controls.Add(Me.NumGamma)
        Me.GrpGamma.Location = New System.Drawing.Point(344, 18)
        Me.GrpGamma.Name = "GrpGamma"
        Me.GrpGamma.Size = New System.Drawing.Size(118, 80)
        Me.GrpGamma.TabIndex = 13
        Me.GrpGamma.TabStop = False
        Me.GrpGamma.Text = "gamma"
        '
        'OptGammaFixe
        '
        Me.OptGammaFixe.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OptGammaFixe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptGammaFixe.Location = New System.Drawing.Point(10, 42)
        Me.OptGammaFixe.Name = "OptGammaFixe"
        Me.OptGammaFixe.Size = New System.Drawing.Size(100, 32)
        Me.OptGammaFixe.TabIndex = 7
        Me.OptGammaFixe.Text = "fixed setting"
        Me.OptGammaFixe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OptGammaFixe.UseVisualStyleBackColor = True
        '
        'EtiGamma
        '
        Me.EtiGamma.AutoSize = True
        Me.EtiGamma.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiGamma.Location = New System.Drawing.Point(30, 16)
        Me.EtiGamma.Name = "EtiGamma"
        Me.EtiGamma.Size = New System.Drawing.Size(26, 16)
        Me.EtiGamma.TabIndex = 58
        Me.EtiGamma.Text = "γ ="
        '
        'NumGamma
        '
        Me.NumGamma.DecimalPlaces = 1
        Me.NumGamma.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumGamma.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumGamma.Location = New System.Drawing.Point(55, 15)
        Me.NumGamma.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.NumGamma.Name = "NumGamma"
        Me.NumGamma.Size = New System.Drawing.Size(55, 20)
        Me.NumGamma.TabIndex = 6
        Me.NumGamma.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumGamma.Value = New Decimal(New Integer() {22, 0, 0, 65536})
        '
        'GrpMethSeuil
        '
        Me.GrpMethSeuil.Controls.Add(Me.SelSeuilNH)
        Me.GrpMethSeuil.Controls.Add(Me.SelSeuilRC)
        Me.GrpMethSeuil.Location = New System.Drawing.Point(15, 255)
        Me.GrpMethSeuil.Name = "GrpMethSeuil"
        Me.GrpMethSeuil.Size = New System.Drawing.Size(447, 33)
        Me.GrpMethSeuil.TabIndex = 16
        Me.GrpMethSeuil.TabStop = False
        '
        'SelSeuilNH
        '
        Me.SelSeuilNH.AutoSize = True
        Me.SelSeuilNH.Checked = True
        Me.SelSeuilNH.Location = New System.Drawing.Point(10, 10)
        Me.SelSeuilNH.Name = "SelSeuilNH"
        Me.SelSeuilNH.Size = New System.Drawing.Size(143, 17)
        Me.SelSeuilNH.TabIndex = 17
        Me.SelSeuilNH.TabStop = True
        Me.SelSeuilNH.Text = "Nobis && Hunziker, 2005 *"
        Me.SelSeuilNH.UseVisualStyleBackColor = True
        '
        'SelSeuilRC
        '
        Me.SelSeuilRC.AutoSize = True
        Me.SelSeuilRC.Location = New System.Drawing.Point(210, 10)
        Me.SelSeuilRC.Name = "SelSeuilRC"
        Me.SelSeuilRC.Size = New System.Drawing.Size(137, 17)
        Me.SelSeuilRC.TabIndex = 18
        Me.SelSeuilRC.Text = "Ridler && Calvard, 1978 *"
        Me.SelSeuilRC.UseVisualStyleBackColor = True
        '
        'GrpSeuil
        '
        Me.GrpSeuil.Controls.Add(Me.LblM)
        Me.GrpSeuil.Controls.Add(Me.NumAnneaux)
        Me.GrpSeuil.Controls.Add(Me.SelSeuilSepar)
        Me.GrpSeuil.Controls.Add(Me.SelSeuilAnneaux)
        Me.GrpSeuil.Controls.Add(Me.SelSeuilAuto)
        Me.GrpSeuil.Controls.Add(Me.SelSeuilPar)
        Me.GrpSeuil.Controls.Add(Me.SelSeuilMan)
        Me.GrpSeuil.Location = New System.Drawing.Point(15, 115)
        Me.GrpSeuil.Name = "GrpSeuil"
        Me.GrpSeuil.Size = New System.Drawing.Size(320, 125)
        Me.GrpSeuil.TabIndex = 8
        Me.GrpSeuil.TabStop = False
        '
        'LblM
        '
        Me.LblM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblM.Location = New System.Drawing.Point(235, 100)
        Me.LblM.Name = "LblM"
        Me.LblM.Size = New System.Drawing.Size(24, 16)
        Me.LblM.TabIndex = 40
        Me.LblM.Text = "m ="
        Me.LblM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumAnneaux
        '
        Me.NumAnneaux.Location = New System.Drawing.Point(265, 100)
        Me.NumAnneaux.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.NumAnneaux.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumAnneaux.Name = "NumAnneaux"
        Me.NumAnneaux.Size = New System.Drawing.Size(49, 20)
        Me.NumAnneaux.TabIndex = 13
        Me.NumAnneaux.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumAnneaux.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'SelSeuilSepar
        '
        Me.SelSeuilSepar.AutoSize = True
        Me.SelSeuilSepar.Location = New System.Drawing.Point(10, 64)
        Me.SelSeuilSepar.Name = "SelSeuilSepar"
        Me.SelSeuilSepar.Size = New System.Drawing.Size(182, 17)
        Me.SelSeuilSepar.TabIndex = 14
        Me.SelSeuilSepar.Tag = "4"
        Me.SelSeuilSepar.Text = "detection separately for each ring"
        Me.SelSeuilSepar.UseVisualStyleBackColor = True
        '
        'SelSeuilAnneaux
        '
        Me.SelSeuilAnneaux.AutoSize = True
        Me.SelSeuilAnneaux.Location = New System.Drawing.Point(10, 82)
        Me.SelSeuilAnneaux.Name = "SelSeuilAnneaux"
        Me.SelSeuilAnneaux.Size = New System.Drawing.Size(202, 17)
        Me.SelSeuilAnneaux.TabIndex = 12
        Me.SelSeuilAnneaux.Tag = "3"
        Me.SelSeuilAnneaux.Text = "detection over a fixed number of rings"
        Me.SelSeuilAnneaux.UseVisualStyleBackColor = True
        '
        'SelSeuilAuto
        '
        Me.SelSeuilAuto.AutoSize = True
        Me.SelSeuilAuto.Location = New System.Drawing.Point(10, 46)
        Me.SelSeuilAuto.Name = "SelSeuilAuto"
        Me.SelSeuilAuto.Size = New System.Drawing.Size(264, 17)
        Me.SelSeuilAuto.TabIndex = 11
        Me.SelSeuilAuto.Tag = "2"
        Me.SelSeuilAuto.Text = "automatic detection (same rings as LAI calculation)"
        Me.SelSeuilAuto.UseVisualStyleBackColor = True
        '
        'SelSeuilPar
        '
        Me.SelSeuilPar.AutoSize = True
        Me.SelSeuilPar.Location = New System.Drawing.Point(10, 28)
        Me.SelSeuilPar.Name = "SelSeuilPar"
        Me.SelSeuilPar.Size = New System.Drawing.Size(111, 17)
        Me.SelSeuilPar.TabIndex = 10
        Me.SelSeuilPar.Tag = "1"
        Me.SelSeuilPar.Text = "from parameter file"
        Me.SelSeuilPar.UseVisualStyleBackColor = True
        '
        'SelSeuilMan
        '
        Me.SelSeuilMan.AutoSize = True
        Me.SelSeuilMan.Checked = True
        Me.SelSeuilMan.Location = New System.Drawing.Point(10, 10)
        Me.SelSeuilMan.Name = "SelSeuilMan"
        Me.SelSeuilMan.Size = New System.Drawing.Size(81, 17)
        Me.SelSeuilMan.TabIndex = 9
        Me.SelSeuilMan.TabStop = True
        Me.SelSeuilMan.Tag = "0"
        Me.SelSeuilMan.Text = "fixed setting"
        Me.SelSeuilMan.UseVisualStyleBackColor = True
        '
        'BtnNB2
        '
        Me.BtnNB2.BackColor = System.Drawing.Color.White
        Me.BtnNB2.Location = New System.Drawing.Point(362, 120)
        Me.BtnNB2.Name = "BtnNB2"
        Me.BtnNB2.Size = New System.Drawing.Size(100, 100)
        Me.BtnNB2.TabIndex = 15
        Me.BtnNB2.TabStop = False
        Me.BtnNB2.UseVisualStyleBackColor = False
        '
        'EtiSeuilMax
        '
        Me.EtiSeuilMax.AutoSize = True
        Me.EtiSeuilMax.Location = New System.Drawing.Point(13, 60)
        Me.EtiSeuilMax.Name = "EtiSeuilMax"
        Me.EtiSeuilMax.Size = New System.Drawing.Size(51, 13)
        Me.EtiSeuilMax.TabIndex = 55
        Me.EtiSeuilMax.Text = "Maximum"
        '
        'EtiSeuilMan
        '
        Me.EtiSeuilMan.AutoSize = True
        Me.EtiSeuilMan.Location = New System.Drawing.Point(13, 35)
        Me.EtiSeuilMan.Name = "EtiSeuilMan"
        Me.EtiSeuilMan.Size = New System.Drawing.Size(54, 13)
        Me.EtiSeuilMan.TabIndex = 54
        Me.EtiSeuilMan.Text = "Threshold"
        '
        'EtiSeuilMin
        '
        Me.EtiSeuilMin.AutoSize = True
        Me.EtiSeuilMin.Location = New System.Drawing.Point(13, 10)
        Me.EtiSeuilMin.Name = "EtiSeuilMin"
        Me.EtiSeuilMin.Size = New System.Drawing.Size(48, 13)
        Me.EtiSeuilMin.TabIndex = 53
        Me.EtiSeuilMin.Text = "Minimum"
        '
        'NumSeuilMax
        '
        Me.NumSeuilMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumSeuilMax.Location = New System.Drawing.Point(280, 75)
        Me.NumSeuilMax.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumSeuilMax.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumSeuilMax.Name = "NumSeuilMax"
        Me.NumSeuilMax.Size = New System.Drawing.Size(55, 20)
        Me.NumSeuilMax.TabIndex = 5
        Me.NumSeuilMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumSeuilMax.Value = New Decimal(New Integer() {192, 0, 0, 0})
        '
        'CurSeuilMax
        '
        Me.CurSeuilMax.BackColor = System.Drawing.SystemColors.Control
        Me.CurSeuilMax.LargeChange = 10
        Me.CurSeuilMax.Location = New System.Drawing.Point(10, 74)
        Me.CurSeuilMax.Maximum = 255
        Me.CurSeuilMax.MaximumSize = New System.Drawing.Size(269, 20)
        Me.CurSeuilMax.Minimum = 1
        Me.CurSeuilMax.MinimumSize = New System.Drawing.Size(269, 20)
        Me.CurSeuilMax.Name = "CurSeuilMax"
        Me.CurSeuilMax.Size = New System.Drawing.Size(269, 45)
        Me.CurSeuilMax.TabIndex = 4
        Me.CurSeuilMax.TabStop = False
        Me.CurSeuilMax.TickFrequency = 10
        Me.CurSeuilMax.Value = 192
        '
        'NumSeuilMan
        '
        Me.NumSeuilMan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumSeuilMan.Location = New System.Drawing.Point(280, 50)
        Me.NumSeuilMan.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumSeuilMan.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumSeuilMan.Name = "NumSeuilMan"
        Me.NumSeuilMan.Size = New System.Drawing.Size(55, 20)
        Me.NumSeuilMan.TabIndex = 3
        Me.NumSeuilMan.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumSeuilMan.Value = New Decimal(New Integer() {128, 0, 0, 0})
        '
        'CurSeuilMan
        '
        Me.CurSeuilMan.BackColor = System.Drawing.SystemColors.Control
        Me.CurSeuilMan.LargeChange = 10
        Me.CurSeuilMan.Location = New System.Drawing.Point(10, 49)
        Me.CurSeuilMan.Maximum = 255
        Me.CurSeuilMan.MaximumSize = New System.Drawing.Size(269, 20)
        Me.CurSeuilMan.Minimum = 1
        Me.CurSeuilMan.MinimumSize = New System.Drawing.Size(269, 20)
        Me.CurSeuilMan.Name = "CurSeuilMan"
        Me.CurSeuilMan.Size = New System.Drawing.Size(269, 45)
        Me.CurSeuilMan.TabIndex = 2
        Me.CurSeuilMan.TabStop = False
        Me.CurSeuilMan.TickFrequency = 10
        Me.CurSeuilMan.Value = 128
        '
        'NumSeuilMin
        '
        Me.NumSeuilMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumSeuilMin.Location = New System.Drawing.Point(280, 25)
        Me.NumSeuilMin.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumSeuilMin.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumSeuilMin.Name = "NumSeuilMin"
        Me.NumSeuilMin.Size = New System.Drawing.Size(55, 20)
        Me.NumSeuilMin.TabIndex = 1
        Me.NumSeuilMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumSeuilMin.Value = New Decimal(New Integer() {64, 0, 0, 0})
        '
        'CurSeuilMin
        '
        Me.CurSeuilMin.BackColor = System.Drawing.SystemColors.Control
        Me.CurSeuilMin.LargeChange = 10
        Me.CurSeuilMin.Location = New System.Drawing.Point(10, 24)
        Me.CurSeuilMin.Maximum = 255
        Me.CurSeuilMin.MaximumSize = New System.Drawing.Size(269, 20)
        Me.CurSeuilMin.Minimum = 1
        Me.CurSeuilMin.MinimumSize = New System.Drawing.Size(269, 20)
        Me.CurSeuilMin.Name = "CurSeuilMin"
        Me.CurSeuilMin.Size = New System.Drawing.Size(269, 45)
        Me.CurSeuilMin.TabIndex = 0
        Me.CurSeuilMin.TabStop = False
        Me.CurSeuilMin.TickFrequency = 10
        Me.CurSeuilMin.Value = 64
        '
        'TabISF
        '
        Me.TabISF.Controls.Add(Me.GrpIsf)
        Me.TabISF.Controls.Add(Me.OptIsf)
        Me.HlpOptions.SetHelpKeyword(Me.TabISF, "analysis.htm")
        Me.HlpOptions.SetHelpNavigator(Me.TabISF, System.Windows.Forms.HelpNavigator.Topic)
        Me.TabISF.Location = New System.Drawing.Point(4, 22)
        Me.TabISF.Name = "TabISF"
        Me.HlpOptions.SetShowHelp(Me.TabISF, True)
        Me.TabISF.Size = New System.Drawing.Size(512, 339)
        Me.TabISF.TabIndex = 5
        Me.TabISF.Text = "LAI"
        Me.TabISF.UseVisualStyleBackColor = True
        '
        'GrpIsf
        '
        Me.GrpIsf.Controls.Add(Me.OptGonsamo)
        Me.GrpIsf.Controls.Add(Me.NumAlphaMin)
        Me.GrpIsf.Controls.Add(Me.EtiAlpha)
        Me.GrpIsf.Controls.Add(Me.NumAlphaMax)
        Me.GrpIsf.Controls.Add(Me.NumP)
        Me.GrpIsf.Controls.Add(Me.NumM)
        Me.GrpIsf.Controls.Add(Me.EtiP)
        Me.GrpIsf.Controls.Add(Me.EtiM)
        Me.GrpIsf.Controls.Add(Me.EtiVertical)
        Me.GrpIsf.Controls.Add(Me.EtiAngleFol)
        Me.GrpIsf.Controls.Add(Me.OptMiller)
        Me.GrpIsf.Controls.Add(Me.OptChen)
        Me.GrpIsf.Controls.Add(Me.OptLAI2000)
        Me.GrpIsf.Controls.Add(Me.OptLangXiang)
        Me.GrpIsf.Controls.Add(Me.OptLang)
        Me.GrpIsf.Controls.Add(Me.OptWalter)
        Me.GrpIsf.Controls.Add(Me.OptNorman)
        Me.GrpIsf.Controls.Add(Me.OptSchleppi)
        Me.GrpIsf.Controls.Add(Me.OptThimonier)
        Me.GrpIsf.Controls.Add(Me.EtiCorrect)
        Me.GrpIsf.Controls.Add(Me.OptNormanVert)
        Me.GrpIsf.Controls.Add(Me.OptThimonierVert)
        Me.GrpIsf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpIsf.Location = New System.Drawing.Point(6, 29)
        Me.GrpIsf.Name = "GrpIsf"
        Me.GrpIsf.Size = New System.Drawing.Size(480, 290)
        Me.GrpIsf.TabIndex = 1
        Me.GrpIsf.TabStop = False
        '
        'OptGonsamo
        '
        Me.OptGonsamo.AutoSize = True
        Me.OptGonsamo.Checked = True
        Me.OptGonsamo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptGonsamo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptGonsamo.Location = New System.Drawing.Point(14, 75)
        Me.OptGonsamo.Name = "OptGonsamo"
        Me.OptGonsamo.Size = New System.Drawing.Size(137, 17)
        Me.OptGonsamo.TabIndex = 5
        Me.OptGonsamo.Text = "Gonsamo et al. (2018) *"
        Me.OptGonsamo.UseVisualStyleBackColor = True
        '
        'NumAlphaMin
        '
        Me.NumAlphaMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumAlphaMin.Location = New System.Drawing.Point(293, 254)
        Me.NumAlphaMin.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.NumAlphaMin.Name = "NumAlphaMin"
        Me.NumAlphaMin.Size = New System.Drawing.Size(52, 20)
        Me.NumAlphaMin.TabIndex = 16
        Me.NumAlphaMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'EtiAlpha
        '
        Me.EtiAlpha.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiAlpha.Location = New System.Drawing.Point(363, 257)
        Me.EtiAlpha.Name = "EtiAlpha"
        Me.EtiAlpha.Size = New System.Drawing.Size(40, 16)
        Me.EtiAlpha.TabIndex = 41
        Me.EtiAlpha.Text = "≤ α ≤"
        Me.EtiAlpha.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NumAlphaMax
        '
        Me.NumAlphaMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumAlphaMax.Location = New System.Drawing.Point(413, 254)
        Me.NumAlphaMax.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.NumAlphaMax.Name = "NumAlphaMax"
        Me.NumAlphaMax.Size = New System.Drawing.Size(50, 20)
        Me.NumAlphaMax.TabIndex = 17
        Me.NumAlphaMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumAlphaMax.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'NumP
        '
        Me.NumP.DecimalPlaces = 2
        Me.NumP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumP.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumP.Location = New System.Drawing.Point(378, 221)
        Me.NumP.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumP.Minimum = New Decimal(New Integer() {1, 0, 0, 458752})
        Me.NumP.Name = "NumP"
        Me.NumP.Size = New System.Drawing.Size(85, 20)
        Me.NumP.TabIndex = 15
        Me.NumP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumP.Value = New Decimal(New Integer() {2, 0, 0, 131072})
        '
        'NumM
        '
        Me.NumM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumM.Location = New System.Drawing.Point(378, 201)
        Me.NumM.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumM.Name = "NumM"
        Me.NumM.Size = New System.Drawing.Size(85, 20)
        Me.NumM.TabIndex = 13
        Me.NumM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumM.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'EtiP
        '
        Me.EtiP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiP.Location = New System.Drawing.Point(350, 224)
        Me.EtiP.Name = "EtiP"
        Me.EtiP.Size = New System.Drawing.Size(24, 16)
        Me.EtiP.TabIndex = 40
        Me.EtiP.Text = "p ="
        Me.EtiP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EtiM
        '
        Me.EtiM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiM.Location = New System.Drawing.Point(350, 204)
        Me.EtiM.Name = "EtiM"
        Me.EtiM.Size = New System.Drawing.Size(24, 16)
        Me.EtiM.TabIndex = 39
        Me.EtiM.Text = "m ="
        Me.EtiM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EtiVertical
        '
        Me.EtiVertical.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiVertical.Location = New System.Drawing.Point(273, 13)
        Me.EtiVertical.Name = "EtiVertical"
        Me.EtiVertical.Size = New System.Drawing.Size(190, 16)
        Me.EtiVertical.TabIndex = 23
        Me.EtiVertical.Text = "vertical projection"
        Me.EtiVertical.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiAngleFol
        '
        Me.EtiAngleFol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiAngleFol.Location = New System.Drawing.Point(11, 258)
        Me.EtiAngleFol.Name = "EtiAngleFol"
        Me.EtiAngleFol.Size = New System.Drawing.Size(220, 16)
        Me.EtiAngleFol.TabIndex = 37
        Me.EtiAngleFol.Text = "leaf angle (°)"
        Me.EtiAngleFol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OptMiller
        '
        Me.OptMiller.AutoSize = True
        Me.OptMiller.Checked = True
        Me.OptMiller.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptMiller.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptMiller.Location = New System.Drawing.Point(14, 15)
        Me.OptMiller.Name = "OptMiller"
        Me.OptMiller.Size = New System.Drawing.Size(90, 17)
        Me.OptMiller.TabIndex = 2
        Me.OptMiller.Text = "Miller (1967) *"
        Me.OptMiller.UseVisualStyleBackColor = True
        '
        'OptChen
        '
        Me.OptChen.AutoSize = True
        Me.OptChen.Checked = True
        Me.OptChen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptChen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptChen.Location = New System.Drawing.Point(14, 227)
        Me.OptChen.Name = "OptChen"
        Me.OptChen.Size = New System.Drawing.Size(177, 17)
        Me.OptChen.TabIndex = 14
        Me.OptChen.Text = "clumping (Chen && Cihlar, 1995) *"
        Me.OptChen.UseVisualStyleBackColor = True
        '
        'OptLAI2000
        '
        Me.OptLAI2000.AutoSize = True
        Me.OptLAI2000.Checked = True
        Me.OptLAI2000.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptLAI2000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptLAI2000.Location = New System.Drawing.Point(14, 35)
        Me.OptLAI2000.Name = "OptLAI2000"
        Me.OptLAI2000.Size = New System.Drawing.Size(106, 17)
        Me.OptLAI2000.TabIndex = 3
        Me.OptLAI2000.Text = "Li-Cor LAI-2000 *"
        Me.OptLAI2000.UseVisualStyleBackColor = True
        '
        'OptLangXiang
        '
        Me.OptLangXiang.AutoSize = True
        Me.OptLangXiang.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptLangXiang.Location = New System.Drawing.Point(14, 207)
        Me.OptLangXiang.Name = "OptLangXiang"
        Me.OptLangXiang.Size = New System.Drawing.Size(177, 17)
        Me.OptLangXiang.TabIndex = 12
        Me.OptLangXiang.Text = "clumping (Lang && Xiang, 1986) *"
        Me.OptLangXiang.UseVisualStyleBackColor = True
        '
        'OptLang
        '
        Me.OptLang.AutoSize = True
        Me.OptLang.Checked = True
        Me.OptLang.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptLang.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptLang.Location = New System.Drawing.Point(14, 55)
        Me.OptLang.Name = "OptLang"
        Me.OptLang.Size = New System.Drawing.Size(90, 17)
        Me.OptLang.TabIndex = 4
        Me.OptLang.Text = "Lang (1987) *"
        Me.OptLang.UseVisualStyleBackColor = True
        '
        'OptWalter
        '
        Me.OptWalter.AutoSize = True
        Me.OptWalter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptWalter.Location = New System.Drawing.Point(14, 187)
        Me.OptWalter.Name = "OptWalter"
        Me.OptWalter.Size = New System.Drawing.Size(260, 17)
        Me.OptWalter.TabIndex = 11
        Me.OptWalter.Text = "slope and clumping (Walter && Torquebiau, 2000) *"
        Me.OptWalter.UseVisualStyleBackColor = True
        '
        'OptNorman
        '
        Me.OptNorman.AutoSize = True
        Me.OptNorman.Checked = True
        Me.OptNorman.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub

End Class
