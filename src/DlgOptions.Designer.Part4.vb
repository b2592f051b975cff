Partial Class DlgOptions
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgOptions))
        '
        'NumAmpliB
        '
        Me.NumAmpliB.Location = New System.Drawing.Point(378, 50)
        Me.NumAmpliB.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumAmpliB.Name = "NumAmpliB"
        Me.NumAmpliB.Size = New System.Drawing.Size(50, 20)
        Me.NumAmpliB.TabIndex = 15
        Me.NumAmpliB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumSocB
        '
        Me.NumSocB.DecimalPlaces = 2
        Me.NumSocB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumSocB.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumSocB.Location = New System.Drawing.Point(294, 127)
        Me.NumSocB.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumSocB.Minimum = New Decimal(New Integer() {999, 0, 0, -2147352576})
        Me.NumSocB.Name = "NumSocB"
        Me.NumSocB.Size = New System.Drawing.Size(50, 20)
        Me.NumSocB.TabIndex = 20
        Me.NumSocB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumSocB.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'EtiSOCb
        '
        Me.EtiSOCb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiSOCb.Location = New System.Drawing.Point(7, 130)
        Me.EtiSOCb.Name = "EtiSOCb"
        Me.EtiSOCb.Size = New System.Drawing.Size(280, 17)
        Me.EtiSOCb.TabIndex = 16
        Me.EtiSOCb.Text = "standard overcast sky (SOC) factor b *"
        Me.EtiSOCb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumTAtmD
        '
        Me.NumTAtmD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumTAtmD.Location = New System.Drawing.Point(210, 74)
        Me.NumTAtmD.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumTAtmD.Name = "NumTAtmD"
        Me.NumTAtmD.Size = New System.Drawing.Size(50, 20)
        Me.NumTAtmD.TabIndex = 16
        Me.NumTAtmD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumTAtmD.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'EtiTAtmD
        '
        Me.EtiTAtmD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiTAtmD.Location = New System.Drawing.Point(8, 77)
        Me.EtiTAtmD.Name = "EtiTAtmD"
        Me.EtiTAtmD.Size = New System.Drawing.Size(195, 17)
        Me.EtiTAtmD.TabIndex = 15
        Me.EtiTAtmD.Text = "diffuse transmission (%)"
        Me.EtiTAtmD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumTAtmB
        '
        Me.NumTAtmB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumTAtmB.Location = New System.Drawing.Point(210, 50)
        Me.NumTAtmB.Maximum = New Decimal(New Integer() {80, 0, 0, 0})
        Me.NumTAtmB.Name = "NumTAtmB"
        Me.NumTAtmB.Size = New System.Drawing.Size(50, 20)
        Me.NumTAtmB.TabIndex = 13
        Me.NumTAtmB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumTAtmB.Value = New Decimal(New Integer() {40, 0, 0, 0})
        '
        'EtiTAtmB
        '
        Me.EtiTAtmB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiTAtmB.Location = New System.Drawing.Point(8, 53)
        Me.EtiTAtmB.Name = "EtiTAtmB"
        Me.EtiTAtmB.Size = New System.Drawing.Size(195, 17)
        Me.EtiTAtmB.TabIndex = 13
        Me.EtiTAtmB.Text = "direct transmission (%)"
        Me.EtiTAtmB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OptLum
        '
        Me.OptLum.AutoSize = True
        Me.OptLum.Checked = True
        Me.OptLum.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptLum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptLum.Location = New System.Drawing.Point(12, 11)
        Me.OptLum.Name = "OptLum"
        Me.OptLum.Size = New System.Drawing.Size(150, 17)
        Me.OptLum.TabIndex = 0
        Me.OptLum.Text = "calculate local light regime"
        Me.OptLum.UseVisualStyleBackColor = True
        '
        'TabResultats
        '
        Me.TabResultats.Controls.Add(Me.EtiExtLum)
        Me.TabResultats.Controls.Add(Me.EtiExtIsf)
        Me.TabResultats.Controls.Add(Me.TxtExtLum)
        Me.TabResultats.Controls.Add(Me.TxtExtIsf)
        Me.TabResultats.Controls.Add(Me.GroupBox1)
        Me.TabResultats.Controls.Add(Me.Grp1n)
        Me.TabResultats.Controls.Add(Me.EtiResLum)
        Me.TabResultats.Controls.Add(Me.EtiResIsf)
        Me.TabResultats.Controls.Add(Me.GrpConf)
        Me.TabResultats.Controls.Add(Me.EtiCommLum)
        Me.TabResultats.Controls.Add(Me.TxtCommLum)
        Me.TabResultats.Controls.Add(Me.EtiCommIsf)
        Me.TabResultats.Controls.Add(Me.TxtCommIsf)
        Me.TabResultats.Controls.Add(Me.GrpDetails)
        Me.TabResultats.Controls.Add(Me.OptSauveLum)
        Me.TabResultats.Controls.Add(Me.BtnFichierLum)
        Me.TabResultats.Controls.Add(Me.TxtFichierLum)
        Me.TabResultats.Controls.Add(Me.OptSauveIsf)
        Me.TabResultats.Controls.Add(Me.BtnFichierIsf)
        Me.TabResultats.Controls.Add(Me.TxtFichierIsf)
        Me.TabResultats.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HlpOptions.SetHelpKeyword(Me.TabResultats, "results.htm")
        Me.HlpOptions.SetHelpNavigator(Me.TabResultats, System.Windows.Forms.HelpNavigator.Topic)
        Me.TabResultats.Location = New System.Drawing.Point(4, 22)
        Me.TabResultats.Name = "TabResultats"
        Me.TabResultats.Padding = New System.Windows.Forms.Padding(3)
        Me.HlpOptions.SetShowHelp(Me.TabResultats, True)
        Me.TabResultats.Size = New System.Drawing.Size(512, 339)
        Me.TabResultats.TabIndex = 1
        Me.TabResultats.Text = "Results"
        Me.TabResultats.UseVisualStyleBackColor = True
        '
        'EtiExtLum
        '
        Me.EtiExtLum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiExtLum.Location = New System.Drawing.Point(25, 208)
        Me.EtiExtLum.Name = "EtiExtLum"
        Me.EtiExtLum.Size = New System.Drawing.Size(20, 18)
        Me.EtiExtLum.TabIndex = 64
        Me.EtiExtLum.Text = "*."
        Me.EtiExtLum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiExtIsf
        '
        Me.EtiExtIsf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiExtIsf.Location = New System.Drawing.Point(25, 57)
        Me.EtiExtIsf.Name = "EtiExtIsf"
        Me.EtiExtIsf.Size = New System.Drawing.Size(20, 18)
        Me.EtiExtIsf.TabIndex = 63
        Me.EtiExtIsf.Text = "*."
        Me.EtiExtIsf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtExtLum
        '
        Me.TxtExtLum.Location = New System.Drawing.Point(45, 207)
        Me.TxtExtLum.Name = "TxtExtLum"
        Me.TxtExtLum.Size = New System.Drawing.Size(380, 20)
        Me.TxtExtLum.TabIndex = 15
        Me.TxtExtLum.Text = "dat"
        Me.TxtExtLum.Visible = False
        '
        'TxtExtIsf
        '
        Me.TxtExtIsf.Location = New System.Drawing.Point(45, 56)
        Me.TxtExtIsf.Name = "TxtExtIsf"
        Me.TxtExtIsf.Size = New System.Drawing.Size(380, 20)
        Me.TxtExtIsf.TabIndex = 6
        Me.TxtExtIsf.Text = "dat"
        Me.TxtExtIsf.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SelUtf8)
        Me.GroupBox1.Controls.Add(Me.SelAnsi)
        Me.GroupBox1.Location = New System.Drawing.Point(305, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(120, 33)
        Me.GroupBox1.TabIndex = 62
        Me.GroupBox1.TabStop = False
        '
        'SelUtf8
        '
        Me.SelUtf8.AutoSize = True
        Me.SelUtf8.Location = New System.Drawing.Point(62, 10)
        Me.SelUtf8.Name = "SelUtf8"
        Me.SelUtf8.Size = New System.Drawing.Size(55, 17)
        Me.SelUtf8.TabIndex = 4
        Me.SelUtf8.Text = "UTF-8"
        Me.SelUtf8.UseVisualStyleBackColor = True
        '
        'SelAnsi
        '
        Me.SelAnsi.AutoSize = True
        Me.SelAnsi.Checked = True
        Me.SelAnsi.Location = New System.Drawing.Point(6, 10)
        Me.SelAnsi.Name = "SelAnsi"
        Me.SelAnsi.Size = New System.Drawing.Size(50, 17)
        Me.SelAnsi.TabIndex = 3
        Me.SelAnsi.TabStop = True
        Me.SelAnsi.Text = "ANSI"
        Me.SelAnsi.UseVisualStyleBackColor = True
        '
        'Grp1n
        '
        Me.Grp1n.Controls.Add(Me.SelMult)
        Me.Grp1n.Controls.Add(Me.SelUnique)
        Me.Grp1n.Location = New System.Drawing.Point(25, 0)
        Me.Grp1n.Name = "Grp1n"
        Me.Grp1n.Size = New System.Drawing.Size(270, 33)
        Me.Grp1n.TabIndex = 61
        Me.Grp1n.TabStop = False
        '
        'SelMult
        '
        Me.SelMult.AutoSize = True
        Me.SelMult.Location = New System.Drawing.Point(7, 10)
        Me.SelMult.Name = "SelMult"
        Me.SelMult.Size = New System.Drawing.Size(90, 17)
        Me.SelMult.TabIndex = 2
        Me.SelMult.Text = "1 file / picture"
        Me.SelMult.UseVisualStyleBackColor = True
        '
        'SelUnique
        '
        Me.SelUnique.AutoSize = True
        Me.SelUnique.Checked = True
        Me.SelUnique.Location = New System.Drawing.Point(144, 10)
        Me.SelUnique.Name = "SelUnique"
        Me.SelUnique.Size = New System.Drawing.Size(75, 17)
        Me.SelUnique.TabIndex = 1
        Me.SelUnique.TabStop = True
        Me.SelUnique.Text = "1 file for all"
        Me.SelUnique.UseVisualStyleBackColor = True
        '
        'EtiResLum
        '
        Me.EtiResLum.AutoSize = True
        Me.EtiResLum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiResLum.Location = New System.Drawing.Point(25, 190)
        Me.EtiResLum.Name = "EtiResLum"
        Me.EtiResLum.Size = New System.Drawing.Size(112, 13)
        Me.EtiResLum.TabIndex = 58
        Me.EtiResLum.Text = "results file: light regime"
        Me.EtiResLum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EtiResIsf
        '
        Me.EtiResIsf.AutoSize = True
        Me.EtiResIsf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiResIsf.Location = New System.Drawing.Point(25, 39)
        Me.EtiResIsf.Name = "EtiResIsf"
        Me.EtiResIsf.Size = New System.Drawing.Size(75, 13)
        Me.EtiResIsf.TabIndex = 57
        Me.EtiResIsf.Text = "results file: LAI"
        Me.EtiResIsf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GrpConf
        '
        Me.GrpConf.Controls.Add(Me.SelSauveUtil)
        Me.GrpConf.Controls.Add(Me.SelSauveConf)
        Me.GrpConf.Controls.Add(Me.SelSauveModif)
        Me.GrpConf.Location = New System.Drawing.Point(26, 264)
        Me.GrpConf.Name = "GrpConf"
        Me.GrpConf.Size = New System.Drawing.Size(400, 72)
        Me.GrpConf.TabIndex = 14
        Me.GrpConf.TabStop = False
        Me.GrpConf.Text = "saving parameters"
        '
        'SelSauveUtil
        '
        Me.SelSauveUtil.AutoSize = True
        Me.SelSauveUtil.Location = New System.Drawing.Point(8, 52)
        Me.SelSauveUtil.Name = "SelSauveUtil"
        Me.SelSauveUtil.Size = New System.Drawing.Size(97, 17)
        Me.SelSauveUtil.TabIndex = 21
        Me.SelSauveUtil.Tag = "2"
        Me.SelSauveUtil.Text = "on request only"
        Me.SelSauveUtil.UseVisualStyleBackColor = True
        '
        'SelSauveConf
        '
        Me.SelSauveConf.AutoSize = True
        Me.SelSauveConf.Location = New System.Drawing.Point(8, 32)
        Me.SelSauveConf.Name = "SelSauveConf"
        Me.SelSauveConf.Size = New System.Drawing.Size(117, 17)
        Me.SelSauveConf.TabIndex = 19
        Me.SelSauveConf.Tag = "1"
        Me.SelSauveConf.Text = "ask for confirmation"
        Me.SelSauveConf.UseVisualStyleBackColor = True
        '
        'SelSauveModif
        '
        Me.SelSauveModif.AutoSize = True
        Me.SelSauveModif.Checked = True
        Me.SelSauveModif.Location = New System.Drawing.Point(8, 14)
        Me.SelSauveModif.Name = "SelSauveModif"
        Me.SelSauveModif.Size = New System.Drawing.Size(241, 17)
        Me.SelSauveModif.TabIndex = 18
        Me.SelSauveModif.TabStop = True
        Me.SelSauveModif.Tag = "0"
        Me.SelSauveModif.Text = "always if modified (file name like picture name)"
        Me.SelSauveModif.UseVisualStyleBackColor = True
        '
        'EtiCommLum
        '
        Me.EtiCommLum.Location = New System.Drawing.Point(25, 237)
        Me.EtiCommLum.Name = "EtiCommLum"
        Me.EtiCommLum.Size = New System.Drawing.Size(95, 18)
        Me.EtiCommLum.TabIndex = 55
        Me.EtiCommLum.Text = "comment:"
        Me.EtiCommLum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtCommLum
        '
        Me.TxtCommLum.Location = New System.Drawing.Point(125, 235)
        Me.TxtCommLum.Name = "TxtCommLum"
        Me.TxtCommLum.Size = New System.Drawing.Size(300, 20)
        Me.TxtCommLum.TabIndex = 17
        '
        'EtiCommIsf
        '
        Me.EtiCommIsf.Location = New System.Drawing.Point(25, 159)
        Me.EtiCommIsf.Name = "EtiCommIsf"
        Me.EtiCommIsf.Size = New System.Drawing.Size(95, 18)
        Me.EtiCommIsf.TabIndex = 53
        Me.EtiCommIsf.Text = "comment:"
        Me.EtiCommIsf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtCommIsf
        '
        Me.TxtCommIsf.Location = New System.Drawing.Point(125, 157)
        Me.TxtCommIsf.Name = "TxtCommIsf"
        Me.TxtCommIsf.Size = New System.Drawing.Size(300, 20)
        Me.TxtCommIsf.TabIndex = 13
        '
        'GrpDetails
        '
        Me.GrpDetails.Controls.Add(Me.OptParSect)
        Me.GrpDetails.Controls.Add(Me.OptSynthese)
        Me.GrpDetails.Controls.Add(Me.SelComplet)
        Me.GrpDetails.Controls.Add(Me.SelDetail)
        Me.GrpDetails.Controls.Add(Me.SelGlobal)
        Me.GrpDetails.Location = New System.Drawing.Point(25, 80)
        Me.GrpDetails.Name = "GrpDetails"
        Me.GrpDetails.Size = New System.Drawing.Size(400, 72)
        Me.GrpDetails.TabIndex = 4
        Me.GrpDetails.TabStop = False
        Me.GrpDetails.Text = "level of detail"
        '
        'OptParSect
        '
        Me.OptParSect.Location = New System.Drawing.Point(200, 43)
        Me.OptParSect.Name = "OptParSect"
        Me.OptParSect.Size = New System.Drawing.Size(190, 18)
        Me.OptParSect.TabIndex = 12
        Me.OptParSect.Text = "LAI per sector"
        Me.OptParSect.UseVisualStyleBackColor = True
        '
        'OptSynthese
        '
        Me.OptSynthese.Location = New System.Drawing.Point(200, 22)
        Me.OptSynthese.Name = "OptSynthese"
        Me.OptSynthese.Size = New System.Drawing.Size(190, 18)
        Me.OptSynthese.TabIndex = 11
        Me.OptSynthese.Text = "synthesis per site"
        Me.OptSynthese.UseVisualStyleBackColor = True
        '
        'SelComplet
        '
        Me.SelComplet.Location = New System.Drawing.Point(8, 50)
        Me.SelComplet.Name = "SelComplet"
        Me.SelComplet.Size = New System.Drawing.Size(170, 18)
        Me.SelComplet.TabIndex = 10
        Me.SelComplet.TabStop = True
        Me.SelComplet.Text = "full results"
        Me.SelComplet.UseVisualStyleBackColor = True
        '
        'SelDetail
        '
        Me.SelDetail.Location = New System.Drawing.Point(8, 32)
        Me.SelDetail.Name = "SelDetail"
        Me.SelDetail.Size = New System.Drawing.Size(170, 18)
        Me.SelDetail.TabIndex = 9
        Me.SelDetail.TabStop = True
        Me.SelDetail.Text = "detailled results"
        Me.SelDetail.UseVisualStyleBackColor = True
        '
        'SelGlobal
        '
        Me.SelGlobal.Location = New System.Drawing.Point(8, 14)
        Me.SelGlobal.Name = "SelGlobal"
        Me.SelGlobal.Size = New System.Drawing.Size(170, 18)
        Me.SelGlobal.TabIndex = 8
        Me.SelGlobal.TabStop = True
        Me.SelGlobal.Text = "global results"
        Me.SelGlobal.UseVisualStyleBackColor = True
        '
        'OptSauveLum
        '
        Me.OptSauveLum.AutoSize = True
        Me.OptSauveLum.Location = New System.Drawing.Point(26, 189)
        Me.OptSauveLum.Name = "OptSauveLum"
        Me.OptSauveLum.Size = New System.Drawing.Size(134, 17)
        Me.OptSauveLum.TabIndex = 11
        Me.OptSauveLum.Text = "Save light regime in file"
        Me.OptSauveLum.UseVisualStyleBackColor = True
        Me.OptSauveLum.Visible = False
        '
        'TxtFichierLum
        '
        Me.TxtFichierLum.Location = New System.Drawing.Point(25, 207)
        Me.TxtFichierLum.Name = "TxtFichierLum"
        Me.TxtFichierLum.ReadOnly = True
        Me.TxtFichierLum.Size = New System.Drawing.Size(400, 20)
        Me.TxtFichierLum.TabIndex = 14
        '
        'OptSauveIsf
        '
        Me.OptSauveIsf.AutoSize = True
        Me.OptSauveIsf.Location = New System.Drawing.Point(26, 38)
        Me.OptSauveIsf.Name = "OptSauveIsf"
        Me.OptSauveIsf.Size = New System.Drawing.Size(130, 17)
        Me.OptSauveIsf.TabIndex = 2
        Me.OptSauveIsf.Text = "Save LAI results in file"
        Me.OptSauveIsf.UseVisualStyleBackColor = True
        Me.OptSauveIsf.Visible = False
        '
        'TxtFichierIsf
        '
        Me.TxtFichierIsf.Location = New System.Drawing.Point(25, 56)
        Me.TxtFichierIsf.Name = "TxtFichierIsf"
        Me.TxtFichierIsf.ReadOnly = True
        Me.TxtFichierIsf.Size = New System.Drawing.Size(400, 20)
        Me.TxtFichierIsf.TabIndex = 5
        '
        'DlgSauver
        '
        Me.DlgSauver.AddExtension = False
        Me.DlgSauver.DefaultExt = "*.dat"
        Me.DlgSauver.Filter = "Results files (*.dat;*.txt;*.tab;*.csv)|*.dat;*.txt;*.tab;*.csv"
        Me.DlgSauver.OverwritePrompt = False
        Me.DlgSauver.Title = "Results file"
        '
        'HlpOptions
        '
        Me.HlpOptions.HelpNamespace = "help-en.chm"
        '
        'BtnAide
        '
        Me.BtnAide.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnAide.CausesValidation = False
        Me.HlpOptions.SetHelpNavigator(Me.BtnAide, System.Windows.Forms.HelpNavigator.TopicId)
        Me.BtnAide.Location = New System.Drawing.Point(36, 384)
        Me.BtnAide.Name = "BtnAide"
        Me.HlpOptions.SetShowHelp(Me.BtnAide, True)
        Me.BtnAide.Size = New System.Drawing.Size(67, 23)
        Me.BtnAide.TabIndex = 90
        Me.BtnAide.Text = "Help"
        '
        'BtnFauxOK
        '
        Me.BtnFauxOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnFauxOK.Location = New System.Drawing.Point(270, 384)
        Me.BtnFauxOK.Name = "BtnFauxOK"
        Me.BtnFauxOK.Size = New System.Drawing.Size(67, 23)
        Me.BtnFauxOK.TabIndex = 5
        Me.BtnFauxOK.TabStop = False
        Me.BtnFauxOK.Text = "(OK)"
        '
        'BtnAppliquer
        '
        Me.BtnAppliquer.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnAppliquer.Location = New System.Drawing.Point(350, 384)
        Me.BtnAppliquer.Name = "BtnAppliquer"
        Me.BtnAppliquer.Size = New System.Drawing.Size(67, 23)
        Me.BtnAppliquer.TabIndex = 93
        Me.BtnAppliquer.Text = "Apply"
        '
        'LieRefs
        '
        Me.LieRefs.ActiveLinkColor = System.Drawing.Color.Blue
        Me.LieRefs.AutoSize = True
        Me.LieRefs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LieRefs.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LieRefs.LinkColor = System.Drawing.Color.Blue
        Me.LieRefs.Location = New System.Drawing.Point(130, 388)
        Me.LieRefs.Name = "LieRefs"
        Me.LieRefs.Size = New System.Drawing.Size(64, 13)
        Me.LieRefs.TabIndex = 91
        Me.LieRefs.TabStop = True
        Me.LieRefs.Text = "* references"
        Me.LieRefs.Visible = False
        Me.LieRefs.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'DlgOuvrir
        '
        Me.DlgOuvrir.DefaultExt = "csv"
        '
        'BtnRectangle
        '
        Me.BtnRectangle.Image = CType(resources.GetObject("BtnRectangle.Image"), System.Drawing.Image)
        Me.BtnRectangle.Name = "BtnRectangle"
        Me.BtnRectangle.Size = New System.Drawing.Size(170, 22)
        Me.BtnRectangle.Tag = "0"
        Me.BtnRectangle.Text = "Rectangular objects"
        '
        'BtnEllispe
        '
        Me.BtnEllispe.Image = CType(resources.GetObject("BtnEllispe.Image"), System.Drawing.Image)
        Me.BtnEllispe.Name = "BtnEllispe"
        Me.BtnEllispe.Size = New System.Drawing.Size(170, 22)
        Me.BtnEllispe.Tag = "1"
        Me.BtnEllispe.Text = "Elliptic objects"
        '
        'BtnArrondi
        '
        Me.BtnArrondi.Image = CType(resources.GetObject("BtnArrondi.Image"), System.Drawing.Image)
        Me.BtnArrondi.Name = "BtnArrondi"
        Me.BtnArrondi.Size = New System.Drawing.Size(170, 22)
        Me.BtnArrondi.Tag = "2"
        Me.BtnArrondi.Text = "Rounded objects"
        '
        'BtnHexagone
        '
        Me.BtnHexagone.Image = CType(resources.GetObject("BtnHexagone.Image"), System.Drawing.Image)
        Me.BtnHexagone.Name = "BtnHexagone"
        Me.BtnHexagone.Size = New System.Drawing.Size(170, 22)
        Me.BtnHexagone.Tag = "3"
        Me.BtnHexagone.Text = "Hexagonal objects"
        '
        'BtnPointu
        '
        Me.BtnPointu.Image = CType(resources.GetObject("BtnPointu.Image"), System.Drawing.Image)
        Me.BtnPointu.Name = "BtnPointu"
        Me.BtnPointu.Size = New System.Drawing.Size(170, 22)
        Me.BtnPointu.Tag = "4"
        Me.BtnPointu.Text = "Pointed objects"
        '
        'BtnLosange
        '
        Me.BtnLosange.Image = CType(resources.GetObject("BtnLosange.Image"), System.Drawing.Image)
        Me.BtnLosange.Name = "BtnLosange"
        Me.BtnLosange.Size = New System.Drawing.Size(170, 22)
        Me.BtnLosange.Tag = "5"
        Me.BtnLosange.Text = "Rhombic objects"
        '
        'DlgOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 416)
        Me.Controls.Add(Me.BtnAide)
        Me.Controls.Add(Me.LieRefs)
        Me.Controls.Add(Me.BtnAppliquer)
        Me.Controls.Add(Me.BtnAnnuler)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.TabOptions)
        Me.Controls.Add(Me.BtnFauxOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgOptions"
        Me.HlpOptions.SetShowHelp(Me, True)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.TabSite.ResumeLayout(False)
        Me.TabSite.PerformLayout()
        CType(Me.NumDecli, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumAlti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpLatit.ResumeLayout(False)
        Me.GrpLongit.ResumeLayout(False)
        CType(Me.NumLongitDeg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumLatitSec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumLatitMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumLatitDeg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumLongitSec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumLongitMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumLatit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumLongit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCouleurs.ResumeLayout(False)
        Me.TabCouleurs.PerformLayout()
        Me.GrpIgnore.ResumeLayout(False)
        Me.GrpIgnore.PerformLayout()
        CType(Me.NumToler, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumBleu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurBleu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumVert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurVert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumRouge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurRouge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabOptions.ResumeLayout(False)
        Me.TabObjectif.ResumeLayout(False)
        Me.TabObjectif.PerformLayout()
        Me.GrpGeom.ResumeLayout(False)
        Me.GrpGeom.PerformLayout()
        CType(Me.NumAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgGeom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabSeuil.ResumeLayout(False)
        Me.TabSeuil.PerformLayout()
        Me.GrpGamma.ResumeLayout(False)
        Me.GrpGamma.PerformLayout()
        CType(Me.NumGamma, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpMethSeuil.ResumeLayout(False)
        Me.GrpMethSeuil.PerformLayout()
        Me.GrpSeuil.ResumeLayout(False)
        Me.GrpSeuil.PerformLayout()
        CType(Me.NumAnneaux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumSeuilMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurSeuilMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumSeuilMan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurSeuilMan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumSeuilMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurSeuilMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabISF.ResumeLayout(False)
        Me.TabISF.PerformLayout()
        Me.GrpIsf.ResumeLayout(False)
        Me.GrpIsf.PerformLayout()
        CType(Me.NumAlphaMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumAlphaMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCouronne.ResumeLayout(False)
        Me.TabCouronne.PerformLayout()
        CType(Me.NumAzProfil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgProfil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgPlan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpCouronne.ResumeLayout(False)
        CType(Me.NumTol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumEst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumNord, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumAzSection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumAzPDV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumDPDV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumHPDV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumHBase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumHInf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumHSup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumLargSection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumLongSection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabLumiere.ResumeLayout(False)
        Me.TabLumiere.PerformLayout()
        Me.GrpJour.ResumeLayout(False)
        Me.GrpJour.PerformLayout()
        Me.GrpAnnee.ResumeLayout(False)
        CType(Me.NumFin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumDebut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpMod.ResumeLayout(False)
        Me.GrpMod.PerformLayout()
        CType(Me.NumJMaxD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumJMaxB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumAmpliD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumAmpliB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumSocB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumTAtmD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumTAtmB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabResultats.ResumeLayout(False)
        Me.TabResultats.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp1n.ResumeLayout(False)
        Me.Grp1n.PerformLayout()
        Me.GrpConf.ResumeLayout(False)
        Me.GrpConf.PerformLayout()
        Me.GrpDetails.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
