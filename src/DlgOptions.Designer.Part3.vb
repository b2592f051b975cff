Option Strict On
Option Explicit On

Partial Public Class DlgOptions
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.OptNorman.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptNorman.Location = New System.Drawing.Point(14, 95)
        Me.OptNorman.Name = "OptNorman"
        Me.OptNorman.Size = New System.Drawing.Size(158, 17)
        Me.OptNorman.TabIndex = 6
        Me.OptNorman.Text = "Norman && Campbell (1989) *"
        Me.OptNorman.UseVisualStyleBackColor = True
        '
        'OptSchleppi
        '
        Me.OptSchleppi.AutoSize = True
        Me.OptSchleppi.Checked = True
        Me.OptSchleppi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptSchleppi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptSchleppi.Location = New System.Drawing.Point(14, 167)
        Me.OptSchleppi.Name = "OptSchleppi"
        Me.OptSchleppi.Size = New System.Drawing.Size(244, 17)
        Me.OptSchleppi.TabIndex = 10
        Me.OptSchleppi.Text = "non-linearity and slope (Zalrirex et al., 2007) *"
        Me.OptSchleppi.UseVisualStyleBackColor = True
        '
        'OptThimonier
        '
        Me.OptThimonier.AutoSize = True
        Me.OptThimonier.Checked = True
        Me.OptThimonier.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptThimonier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptThimonier.Location = New System.Drawing.Point(14, 115)
        Me.OptThimonier.Name = "OptThimonier"
        Me.OptThimonier.Size = New System.Drawing.Size(235, 17)
        Me.OptThimonier.TabIndex = 8
        Me.OptThimonier.Text = "weighted ellispoidal (Gartetix et al., 2010) *"
        Me.OptThimonier.UseVisualStyleBackColor = True
        '
        'EtiCorrect
        '
        Me.EtiCorrect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiCorrect.Location = New System.Drawing.Point(11, 148)
        Me.EtiCorrect.Name = "EtiCorrect"
        Me.EtiCorrect.Size = New System.Drawing.Size(220, 16)
        Me.EtiCorrect.TabIndex = 31
        Me.EtiCorrect.Text = "corrections"
        Me.EtiCorrect.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OptNormanVert
        '
        Me.OptNormanVert.AutoSize = True
        Me.OptNormanVert.Checked = True
        Me.OptNormanVert.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptNormanVert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptNormanVert.Location = New System.Drawing.Point(448, 95)
        Me.OptNormanVert.Name = "OptNormanVert"
        Me.OptNormanVert.Size = New System.Drawing.Size(15, 14)
        Me.OptNormanVert.TabIndex = 7
        Me.OptNormanVert.UseVisualStyleBackColor = True
        '
        'OptThimonierVert
        '
        Me.OptThimonierVert.AutoSize = True
        Me.OptThimonierVert.Checked = True
        Me.OptThimonierVert.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptThimonierVert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptThimonierVert.Location = New System.Drawing.Point(448, 115)
        Me.OptThimonierVert.Name = "OptThimonierVert"
        Me.OptThimonierVert.Size = New System.Drawing.Size(15, 14)
        Me.OptThimonierVert.TabIndex = 9
        Me.OptThimonierVert.UseVisualStyleBackColor = True
        '
        'OptIsf
        '
        Me.OptIsf.AutoSize = True
        Me.OptIsf.Checked = True
        Me.OptIsf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptIsf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptIsf.Location = New System.Drawing.Point(20, 11)
        Me.OptIsf.Name = "OptIsf"
        Me.OptIsf.Size = New System.Drawing.Size(141, 17)
        Me.OptIsf.TabIndex = 0
        Me.OptIsf.Text = "calculate leaf area index"
        Me.OptIsf.UseVisualStyleBackColor = True
        '
        'TabCouronne
        '
        Me.TabCouronne.Controls.Add(Me.EtiAzProfil)
        Me.TabCouronne.Controls.Add(Me.NumAzProfil)
        Me.TabCouronne.Controls.Add(Me.ImgProfil)
        Me.TabCouronne.Controls.Add(Me.ImgPlan)
        Me.TabCouronne.Controls.Add(Me.GrpCouronne)
        Me.TabCouronne.Controls.Add(Me.OptCouronne)
        Me.HlpOptions.SetHelpKeyword(Me.TabCouronne, "crown.htm")
        Me.HlpOptions.SetHelpNavigator(Me.TabCouronne, System.Windows.Forms.HelpNavigator.Topic)
        Me.TabCouronne.Location = New System.Drawing.Point(4, 22)
        Me.TabCouronne.Name = "TabCouronne"
        Me.HlpOptions.SetShowHelp(Me.TabCouronne, True)
        Me.TabCouronne.Size = New System.Drawing.Size(512, 339)
        Me.TabCouronne.TabIndex = 8
        Me.TabCouronne.Text = "Crown"
        Me.TabCouronne.UseVisualStyleBackColor = True
        '
        'EtiAzProfil
        '
        Me.EtiAzProfil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiAzProfil.Location = New System.Drawing.Point(446, 275)
        Me.EtiAzProfil.Name = "EtiAzProfil"
        Me.EtiAzProfil.Size = New System.Drawing.Size(55, 30)
        Me.EtiAzProfil.TabIndex = 88
        Me.EtiAzProfil.Text = "azimut"
        Me.EtiAzProfil.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'NumAzProfil
        '
        Me.NumAzProfil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumAzProfil.Location = New System.Drawing.Point(455, 307)
        Me.NumAzProfil.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.NumAzProfil.Name = "NumAzProfil"
        Me.NumAzProfil.Size = New System.Drawing.Size(50, 20)
        Me.NumAzProfil.TabIndex = 16
        Me.NumAzProfil.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ImgProfil
        '
        Me.ImgProfil.BackColor = System.Drawing.Color.White
        Me.ImgProfil.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ImgProfil.Location = New System.Drawing.Point(285, 171)
        Me.ImgProfil.Name = "ImgProfil"
        Me.ImgProfil.Size = New System.Drawing.Size(160, 160)
        Me.ImgProfil.TabIndex = 20
        Me.ImgProfil.TabStop = False
        '
        'ImgPlan
        '
        Me.ImgPlan.BackColor = System.Drawing.Color.White
        Me.ImgPlan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ImgPlan.Location = New System.Drawing.Point(285, 6)
        Me.ImgPlan.Name = "ImgPlan"
        Me.ImgPlan.Size = New System.Drawing.Size(160, 160)
        Me.ImgPlan.TabIndex = 19
        Me.ImgPlan.TabStop = False
        '
        'GrpCouronne
        '
        Me.GrpCouronne.Controls.Add(Me.EtiTol)
        Me.GrpCouronne.Controls.Add(Me.NumTol)
        Me.GrpCouronne.Controls.Add(Me.NumEst)
        Me.GrpCouronne.Controls.Add(Me.EtiEst)
        Me.GrpCouronne.Controls.Add(Me.NumNord)
        Me.GrpCouronne.Controls.Add(Me.EtiNord)
        Me.GrpCouronne.Controls.Add(Me.NumAzSection)
        Me.GrpCouronne.Controls.Add(Me.EtiAzSection)
        Me.GrpCouronne.Controls.Add(Me.NumAzPDV)
        Me.GrpCouronne.Controls.Add(Me.EtiAzPDV)
        Me.GrpCouronne.Controls.Add(Me.NumDPDV)
        Me.GrpCouronne.Controls.Add(Me.EtiDPDV)
        Me.GrpCouronne.Controls.Add(Me.EtiPDV)
        Me.GrpCouronne.Controls.Add(Me.NumHPDV)
        Me.GrpCouronne.Controls.Add(Me.EtiHPDV)
        Me.GrpCouronne.Controls.Add(Me.EtiBase)
        Me.GrpCouronne.Controls.Add(Me.NumHBase)
        Me.GrpCouronne.Controls.Add(Me.EtiHBase)
        Me.GrpCouronne.Controls.Add(Me.EtiInf)
        Me.GrpCouronne.Controls.Add(Me.CboInf)
        Me.GrpCouronne.Controls.Add(Me.NumHInf)
        Me.GrpCouronne.Controls.Add(Me.EtiHInf)
        Me.GrpCouronne.Controls.Add(Me.EtiSup)
        Me.GrpCouronne.Controls.Add(Me.CboSup)
        Me.GrpCouronne.Controls.Add(Me.NumHSup)
        Me.GrpCouronne.Controls.Add(Me.EtiHSup)
        Me.GrpCouronne.Controls.Add(Me.EtiSection)
        Me.GrpCouronne.Controls.Add(Me.NumLargSection)
        Me.GrpCouronne.Controls.Add(Me.EtiLargSection)
        Me.GrpCouronne.Controls.Add(Me.CboSection)
        Me.GrpCouronne.Controls.Add(Me.NumLongSection)
        Me.GrpCouronne.Controls.Add(Me.EtiLongSection)
        Me.GrpCouronne.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpCouronne.Location = New System.Drawing.Point(6, 24)
        Me.GrpCouronne.Name = "GrpCouronne"
        Me.GrpCouronne.Size = New System.Drawing.Size(270, 308)
        Me.GrpCouronne.TabIndex = 12
        Me.GrpCouronne.TabStop = False
        '
        'EtiTol
        '
        Me.EtiTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiTol.Location = New System.Drawing.Point(12, 205)
        Me.EtiTol.Name = "EtiTol"
        Me.EtiTol.Size = New System.Drawing.Size(140, 17)
        Me.EtiTol.TabIndex = 95
        Me.EtiTol.Text = "tolerance (%)"
        Me.EtiTol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumTol
        '
        Me.NumTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumTol.Location = New System.Drawing.Point(210, 203)
        Me.NumTol.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.NumTol.Name = "NumTol"
        Me.NumTol.Size = New System.Drawing.Size(50, 20)
        Me.NumTol.TabIndex = 10
        Me.NumTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumEst
        '
        Me.NumEst.DecimalPlaces = 2
        Me.NumEst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumEst.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumEst.Location = New System.Drawing.Point(65, 283)
        Me.NumEst.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.NumEst.Name = "NumEst"
        Me.NumEst.Size = New System.Drawing.Size(50, 20)
        Me.NumEst.TabIndex = 13
        Me.NumEst.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumEst.Value = New Decimal(New Integer() {8, 0, 0, 65536})
        '
        'EtiEst
        '
        Me.EtiEst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiEst.Location = New System.Drawing.Point(35, 285)
        Me.EtiEst.Name = "EtiEst"
        Me.EtiEst.Size = New System.Drawing.Size(20, 17)
        Me.EtiEst.TabIndex = 93
        Me.EtiEst.Text = "E"
        Me.EtiEst.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumNord
        '
        Me.NumNord.DecimalPlaces = 2
        Me.NumNord.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumNord.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumNord.Location = New System.Drawing.Point(65, 258)
        Me.NumNord.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.NumNord.Name = "NumNord"
        Me.NumNord.Size = New System.Drawing.Size(50, 20)
        Me.NumNord.TabIndex = 12
        Me.NumNord.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumNord.Value = New Decimal(New Integer() {6, 0, 0, 65536})
        '
        'EtiNord
        '
        Me.EtiNord.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiNord.Location = New System.Drawing.Point(35, 260)
        Me.EtiNord.Name = "EtiNord"
        Me.EtiNord.Size = New System.Drawing.Size(20, 17)
        Me.EtiNord.TabIndex = 91
        Me.EtiNord.Text = "N"
        Me.EtiNord.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumAzSection
        '
        Me.NumAzSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumAzSection.Location = New System.Drawing.Point(210, 63)
        Me.NumAzSection.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.NumAzSection.Name = "NumAzSection"
        Me.NumAzSection.Size = New System.Drawing.Size(50, 20)
        Me.NumAzSection.TabIndex = 6
        Me.NumAzSection.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'EtiAzSection
        '
        Me.EtiAzSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiAzSection.Location = New System.Drawing.Point(135, 65)
        Me.EtiAzSection.Name = "EtiAzSection"
        Me.EtiAzSection.Size = New System.Drawing.Size(70, 17)
        Me.EtiAzSection.TabIndex = 89
        Me.EtiAzSection.Text = "azimut"
        Me.EtiAzSection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumAzPDV
        '
        Me.NumAzPDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumAzPDV.Location = New System.Drawing.Point(210, 283)
        Me.NumAzPDV.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.NumAzPDV.Name = "NumAzPDV"
        Me.NumAzPDV.Size = New System.Drawing.Size(50, 20)
        Me.NumAzPDV.TabIndex = 15
        Me.NumAzPDV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumAzPDV.Value = New Decimal(New Integer() {53, 0, 0, 0})
        '
        'EtiAzPDV
        '
        Me.EtiAzPDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiAzPDV.Location = New System.Drawing.Point(135, 285)
        Me.EtiAzPDV.Name = "EtiAzPDV"
        Me.EtiAzPDV.Size = New System.Drawing.Size(70, 17)
        Me.EtiAzPDV.TabIndex = 87
        Me.EtiAzPDV.Text = "azimuth"
        Me.EtiAzPDV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumDPDV
        '
        Me.NumDPDV.DecimalPlaces = 2
        Me.NumDPDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumDPDV.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumDPDV.Location = New System.Drawing.Point(210, 258)
        Me.NumDPDV.Maximum = New Decimal(New Integer() {1414, 0, 0, 65536})
        Me.NumDPDV.Name = "NumDPDV"
        Me.NumDPDV.Size = New System.Drawing.Size(50, 20)
        Me.NumDPDV.TabIndex = 14
        Me.NumDPDV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumDPDV.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'EtiDPDV
        '
        Me.EtiDPDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiDPDV.Location = New System.Drawing.Point(135, 260)
        Me.EtiDPDV.Name = "EtiDPDV"
        Me.EtiDPDV.Size = New System.Drawing.Size(70, 17)
        Me.EtiDPDV.TabIndex = 85
        Me.EtiDPDV.Text = "distance"
        Me.EtiDPDV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiPDV
        '
        Me.EtiPDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiPDV.Location = New System.Drawing.Point(12, 229)
        Me.EtiPDV.Name = "EtiPDV"
        Me.EtiPDV.Size = New System.Drawing.Size(140, 29)
        Me.EtiPDV.TabIndex = 83
        Me.EtiPDV.Text = "point ov view"
        Me.EtiPDV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumHPDV
        '
        Me.NumHPDV.DecimalPlaces = 2
        Me.NumHPDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumHPDV.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumHPDV.Location = New System.Drawing.Point(210, 233)
        Me.NumHPDV.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumHPDV.Name = "NumHPDV"
        Me.NumHPDV.Size = New System.Drawing.Size(50, 20)
        Me.NumHPDV.TabIndex = 11
        Me.NumHPDV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumHPDV.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'EtiHPDV
        '
        Me.EtiHPDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiHPDV.Location = New System.Drawing.Point(135, 235)
        Me.EtiHPDV.Name = "EtiHPDV"
        Me.EtiHPDV.Size = New System.Drawing.Size(70, 17)
        Me.EtiHPDV.TabIndex = 82
        Me.EtiHPDV.Text = "height"
        Me.EtiHPDV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiBase
        '
        Me.EtiBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiBase.Location = New System.Drawing.Point(12, 175)
        Me.EtiBase.Name = "EtiBase"
        Me.EtiBase.Size = New System.Drawing.Size(140, 17)
        Me.EtiBase.TabIndex = 80
        Me.EtiBase.Text = "crown base"
        Me.EtiBase.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumHBase
        '
        Me.NumHBase.DecimalPlaces = 2
        Me.NumHBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumHBase.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumHBase.Location = New System.Drawing.Point(210, 173)
        Me.NumHBase.Maximum = New Decimal(New Integer() {150, 0, 0, 0})
        Me.NumHBase.Name = "NumHBase"
        Me.NumHBase.Size = New System.Drawing.Size(50, 20)
        Me.NumHBase.TabIndex = 9
        Me.NumHBase.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumHBase.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'EtiHBase
        '
        Me.EtiHBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiHBase.Location = New System.Drawing.Point(135, 175)
        Me.EtiHBase.Name = "EtiHBase"
        Me.EtiHBase.Size = New System.Drawing.Size(70, 17)
        Me.EtiHBase.TabIndex = 78
        Me.EtiHBase.Text = "height"
        Me.EtiHBase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiInf
        '
        Me.EtiInf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiInf.Location = New System.Drawing.Point(12, 124)
        Me.EtiInf.Name = "EtiInf"
        Me.EtiInf.Size = New System.Drawing.Size(140, 17)
        Me.EtiInf.TabIndex = 76
        Me.EtiInf.Text = "lower crown"
        Me.EtiInf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CboInf
        '
        Me.CboInf.AutoCompleteCustomSource.AddRange(New String() {"ellipse", "rectangle"})
        Me.CboInf.FormattingEnabled = True
        Me.CboInf.Items.AddRange(New Object() {"cuboid", "pyramid", "ellipsoid"})
        Me.CboInf.Location = New System.Drawing.Point(12, 143)
        Me.CboInf.Name = "CboInf"
        Me.CboInf.Size = New System.Drawing.Size(100, 21)
        Me.CboInf.TabIndex = 3
        Me.CboInf.Text = "ellipsoid"
        '
        'NumHInf
        '
        Me.NumHInf.DecimalPlaces = 2
        Me.NumHInf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumHInf.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumHInf.Location = New System.Drawing.Point(210, 142)
        Me.NumHInf.Maximum = New Decimal(New Integer() {150, 0, 0, 0})
        Me.NumHInf.Name = "NumHInf"
        Me.NumHInf.Size = New System.Drawing.Size(50, 20)
        Me.NumHInf.TabIndex = 8
        Me.NumHInf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumHInf.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'EtiHInf
        '
        Me.EtiHInf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiHInf.Location = New System.Drawing.Point(135, 144)
        Me.EtiHInf.Name = "EtiHInf"
        Me.EtiHInf.Size = New System.Drawing.Size(70, 17)
        Me.EtiHInf.TabIndex = 74
        Me.EtiHInf.Text = "height"
        Me.EtiHInf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiSup
        '
        Me.EtiSup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiSup.Location = New System.Drawing.Point(12, 80)
        Me.EtiSup.Name = "EtiSup"
        Me.EtiSup.Size = New System.Drawing.Size(140, 17)
        Me.EtiSup.TabIndex = 72
        Me.EtiSup.Text = "upper crown"
        Me.EtiSup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CboSup
        '
        Me.CboSup.AutoCompleteCustomSource.AddRange(New String() {"cylindroid", "cone", "ellipsoid"})
        Me.CboSup.FormattingEnabled = True
        Me.CboSup.Items.AddRange(New Object() {"ellipsoid", "cylinder", "cone", "cuboid", "pyramid", "roof", "flat"})
        Me.CboSup.Location = New System.Drawing.Point(12, 99)
        Me.CboSup.Name = "CboSup"
        Me.CboSup.Size = New System.Drawing.Size(100, 21)
        Me.CboSup.TabIndex = 2
        Me.CboSup.Text = "ellipsoid"
        '
        'NumHSup
        '
        Me.NumHSup.DecimalPlaces = 2
        Me.NumHSup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumHSup.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumHSup.Location = New System.Drawing.Point(210, 98)
        Me.NumHSup.Maximum = New Decimal(New Integer() {150, 0, 0, 0})
        Me.NumHSup.Name = "NumHSup"
        Me.NumHSup.Size = New System.Drawing.Size(50, 20)
        Me.NumHSup.TabIndex = 7
        Me.NumHSup.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumHSup.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'EtiHSup
        '
        Me.EtiHSup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiHSup.Location = New System.Drawing.Point(135, 100)
        Me.EtiHSup.Name = "EtiHSup"
        Me.EtiHSup.Size = New System.Drawing.Size(70, 17)
        Me.EtiHSup.TabIndex = 68
        Me.EtiHSup.Text = "height"
        Me.EtiHSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiSection
        '
        Me.EtiSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiSection.Location = New System.Drawing.Point(12, 18)
        Me.EtiSection.Name = "EtiSection"
        Me.EtiSection.Size = New System.Drawing.Size(140, 17)
        Me.EtiSection.TabIndex = 66
        Me.EtiSection.Text = "section"
        Me.EtiSection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumLargSection
        '
        Me.NumLargSection.DecimalPlaces = 2
        Me.NumLargSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumLargSection.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumLargSection.Location = New System.Drawing.Point(210, 38)
        Me.NumLargSection.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumLargSection.Name = "NumLargSection"
        Me.NumLargSection.Size = New System.Drawing.Size(50, 20)
        Me.NumLargSection.TabIndex = 5
        Me.NumLargSection.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumLargSection.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'EtiLargSection
        '
        Me.EtiLargSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiLargSection.Location = New System.Drawing.Point(135, 40)
        Me.EtiLargSection.Name = "EtiLargSection"
        Me.EtiLargSection.Size = New System.Drawing.Size(70, 17)
        Me.EtiLargSection.TabIndex = 64
        Me.EtiLargSection.Text = "width"
        Me.EtiLargSection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CboSection
        '
        Me.CboSection.FormattingEnabled = True
        Me.CboSection.Items.AddRange(New Object() {"ellipse", "rectangle"})
        Me.CboSection.Location = New System.Drawing.Point(12, 37)
        Me.CboSection.Name = "CboSection"
        Me.CboSection.Size = New System.Drawing.Size(100, 21)
        Me.CboSection.TabIndex = 1
        Me.CboSection.Text = "ellipse"
        '
        'NumLongSection
        '
        Me.NumLongSection.DecimalPlaces = 2
        Me.NumLongSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumLongSection.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumLongSection.Location = New System.Drawing.Point(210, 13)
        Me.NumLongSection.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumLongSection.Name = "NumLongSection"
        Me.NumLongSection.Size = New System.Drawing.Size(50, 20)
        Me.NumLongSection.TabIndex = 4
        Me.NumLongSection.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumLongSection.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'EtiLongSection
        '
        Me.EtiLongSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiLongSection.Location = New System.Drawing.Point(135, 15)
        Me.EtiLongSection.Name = "EtiLongSection"
        Me.EtiLongSection.Size = New System.Drawing.Size(70, 17)
        Me.EtiLongSection.TabIndex = 13
        Me.EtiLongSection.Text = "length"
        Me.EtiLongSection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OptCouronne
        '
        Me.OptCouronne.AutoSize = True
        Me.OptCouronne.Checked = True
        Me.OptCouronne.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptCouronne.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptCouronne.Location = New System.Drawing.Point(12, 9)
        Me.OptCouronne.Name = "OptCouronne"
        Me.OptCouronne.Size = New System.Drawing.Size(189, 17)
        Me.OptCouronne.TabIndex = 0
        Me.OptCouronne.Text = "leaf area of derfined crown volume"
        Me.OptCouronne.UseVisualStyleBackColor = True
        '
        'TabLumiere
        '
        Me.TabLumiere.Controls.Add(Me.OptPosSol)
        Me.TabLumiere.Controls.Add(Me.OptTranSeul)
        Me.TabLumiere.Controls.Add(Me.GrpJour)
        Me.TabLumiere.Controls.Add(Me.GrpAnnee)
        Me.TabLumiere.Controls.Add(Me.GrpMod)
        Me.TabLumiere.Controls.Add(Me.OptLum)
        Me.HlpOptions.SetHelpKeyword(Me.TabLumiere, "rad.htm")
        Me.HlpOptions.SetHelpNavigator(Me.TabLumiere, System.Windows.Forms.HelpNavigator.Topic)
        Me.TabLumiere.Location = New System.Drawing.Point(4, 22)
        Me.TabLumiere.Name = "TabLumiere"
        Me.HlpOptions.SetShowHelp(Me.TabLumiere, True)
        Me.TabLumiere.Size = New System.Drawing.Size(512, 339)
        Me.TabLumiere.TabIndex = 7
        Me.TabLumiere.Text = "Light"
        Me.TabLumiere.UseVisualStyleBackColor = True
        '
        'OptPosSol
        '
        Me.OptPosSol.AutoSize = True
        Me.OptPosSol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptPosSol.Location = New System.Drawing.Point(12, 49)
        Me.OptPosSol.Name = "OptPosSol"
        Me.OptPosSol.Size = New System.Drawing.Size(124, 17)
        Me.OptPosSol.TabIndex = 13
        Me.OptPosSol.Text = "include solar position"
        Me.OptPosSol.UseVisualStyleBackColor = True
        '
        'OptTranSeul
        '
        Me.OptTranSeul.AutoSize = True
        Me.OptTranSeul.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptTranSeul.Location = New System.Drawing.Point(12, 30)
        Me.OptTranSeul.Name = "OptTranSeul"
        Me.OptTranSeul.Size = New System.Drawing.Size(140, 17)
        Me.OptTranSeul.TabIndex = 1
        Me.OptTranSeul.Text = "report only transmissions"
        Me.OptTranSeul.UseVisualStyleBackColor = True
        '
        'GrpJour
        '
        Me.GrpJour.Controls.Add(Me.SelSolReel)
        Me.GrpJour.Controls.Add(Me.EtiPas)
        Me.GrpJour.Controls.Add(Me.DomPas)
        Me.GrpJour.Controls.Add(Me.SelLegal)
        Me.GrpJour.Controls.Add(Me.SelSolaire)
        Me.GrpJour.Controls.Add(Me.SelHiver)
        Me.GrpJour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpJour.Location = New System.Drawing.Point(245, 10)
        Me.GrpJour.Name = "GrpJour"
        Me.GrpJour.Size = New System.Drawing.Size(230, 137)
        Me.GrpJour.TabIndex = 6
        Me.GrpJour.TabStop = False
        Me.GrpJour.Text = "daily cycle"
        '
        'SelSolReel
        '
        Me.SelSolReel.AutoSize = True
        Me.SelSolReel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelSolReel.Location = New System.Drawing.Point(10, 37)
        Me.SelSolReel.Name = "SelSolReel"
        Me.SelSolReel.Size = New System.Drawing.Size(89, 17)
        Me.SelSolReel.TabIndex = 8
        Me.SelSolReel.Text = "real solar time"
        Me.SelSolReel.UseVisualStyleBackColor = True
        '
        'EtiPas
        '
        Me.EtiPas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiPas.Location = New System.Drawing.Point(10, 107)
        Me.EtiPas.Name = "EtiPas"
        Me.EtiPas.Size = New System.Drawing.Size(105, 17)
        Me.EtiPas.TabIndex = 58
        Me.EtiPas.Text = "time step"
        Me.EtiPas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DomPas
        '
        Me.DomPas.BackColor = System.Drawing.SystemColors.Window
        Me.DomPas.Location = New System.Drawing.Point(135, 105)
        Me.DomPas.Name = "DomPas"
        Me.DomPas.ReadOnly = True
        Me.DomPas.Size = New System.Drawing.Size(60, 20)
        Me.DomPas.TabIndex = 11
        Me.DomPas.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SelLegal
        '
        Me.SelLegal.AutoSize = True
        Me.SelLegal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelLegal.Location = New System.Drawing.Point(10, 58)
        Me.SelLegal.Name = "SelLegal"
        Me.SelLegal.Size = New System.Drawing.Size(69, 17)
        Me.SelLegal.TabIndex = 9
        Me.SelLegal.Text = "legal time"
        Me.SelLegal.UseVisualStyleBackColor = True
        '
        'SelSolaire
        '
        Me.SelSolaire.AutoSize = True
        Me.SelSolaire.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelSolaire.Location = New System.Drawing.Point(10, 16)
        Me.SelSolaire.Name = "SelSolaire"
        Me.SelSolaire.Size = New System.Drawing.Size(111, 17)
        Me.SelSolaire.TabIndex = 7
        Me.SelSolaire.Text = "average solar time"
        Me.SelSolaire.UseVisualStyleBackColor = True
        '
        'SelHiver
        '
        Me.SelHiver.AutoSize = True
        Me.SelHiver.Checked = True
        Me.SelHiver.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelHiver.Location = New System.Drawing.Point(10, 79)
        Me.SelHiver.Name = "SelHiver"
        Me.SelHiver.Size = New System.Drawing.Size(177, 17)
        Me.SelHiver.TabIndex = 10
        Me.SelHiver.TabStop = True
        Me.SelHiver.Text = "legal time, ignore daylight saving"
        Me.SelHiver.UseVisualStyleBackColor = True
        '
        'GrpAnnee
        '
        Me.GrpAnnee.Controls.Add(Me.DomPasAn)
        Me.GrpAnnee.Controls.Add(Me.EtiPasAn)
        Me.GrpAnnee.Controls.Add(Me.EtiTiret)
        Me.GrpAnnee.Controls.Add(Me.EtiJours)
        Me.GrpAnnee.Controls.Add(Me.NumFin)
        Me.GrpAnnee.Controls.Add(Me.NumDebut)
        Me.GrpAnnee.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpAnnee.Location = New System.Drawing.Point(10, 72)
        Me.GrpAnnee.Name = "GrpAnnee"
        Me.GrpAnnee.Size = New System.Drawing.Size(215, 75)
        Me.GrpAnnee.TabIndex = 2
        Me.GrpAnnee.TabStop = False
        Me.GrpAnnee.Text = "yearly cycle"
        '
        'DomPasAn
        '
        Me.DomPasAn.BackColor = System.Drawing.SystemColors.Window
        Me.DomPasAn.Location = New System.Drawing.Point(97, 47)
        Me.DomPasAn.Name = "DomPasAn"
        Me.DomPasAn.ReadOnly = True
        Me.DomPasAn.Size = New System.Drawing.Size(105, 20)
        Me.DomPasAn.TabIndex = 5
        Me.DomPasAn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'EtiPasAn
        '
        Me.EtiPasAn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiPasAn.Location = New System.Drawing.Point(7, 44)
        Me.EtiPasAn.Name = "EtiPasAn"
        Me.EtiPasAn.Size = New System.Drawing.Size(85, 26)
        Me.EtiPasAn.TabIndex = 61
        Me.EtiPasAn.Text = "time step"
        Me.EtiPasAn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EtiTiret
        '
        Me.EtiTiret.Location = New System.Drawing.Point(144, 18)
        Me.EtiTiret.Name = "EtiTiret"
        Me.EtiTiret.Size = New System.Drawing.Size(10, 20)
        Me.EtiTiret.TabIndex = 60
        Me.EtiTiret.Text = "-"
        Me.EtiTiret.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EtiJours
        '
        Me.EtiJours.Location = New System.Drawing.Point(7, 15)
        Me.EtiJours.Name = "EtiJours"
        Me.EtiJours.Size = New System.Drawing.Size(85, 26)
        Me.EtiJours.TabIndex = 59
        Me.EtiJours.Text = "days of year"
        Me.EtiJours.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumFin
        '
        Me.NumFin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumFin.Location = New System.Drawing.Point(157, 18)
        Me.NumFin.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.NumFin.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumFin.Name = "NumFin"
        Me.NumFin.Size = New System.Drawing.Size(45, 20)
        Me.NumFin.TabIndex = 4
        Me.NumFin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumFin.Value = New Decimal(New Integer() {365, 0, 0, 0})
        '
        'NumDebut
        '
        Me.NumDebut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumDebut.Location = New System.Drawing.Point(97, 18)
        Me.NumDebut.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.NumDebut.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumDebut.Name = "NumDebut"
        Me.NumDebut.Size = New System.Drawing.Size(45, 20)
        Me.NumDebut.TabIndex = 3
        Me.NumDebut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumDebut.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GrpMod
        '
        Me.GrpMod.Controls.Add(Me.OptCorBar)
        Me.GrpMod.Controls.Add(Me.EtiTransMoy)
        Me.GrpMod.Controls.Add(Me.EtiTransMax)
        Me.GrpMod.Controls.Add(Me.EtiTransAmpli)
        Me.GrpMod.Controls.Add(Me.EtiUOC)
        Me.GrpMod.Controls.Add(Me.NumJMaxD)
        Me.GrpMod.Controls.Add(Me.NumJMaxB)
        Me.GrpMod.Controls.Add(Me.NumAmpliD)
        Me.GrpMod.Controls.Add(Me.NumAmpliB)
        Me.GrpMod.Controls.Add(Me.NumSocB)
        Me.GrpMod.Controls.Add(Me.EtiSOCb)
        Me.GrpMod.Controls.Add(Me.NumTAtmD)
        Me.GrpMod.Controls.Add(Me.EtiTAtmD)
        Me.GrpMod.Controls.Add(Me.NumTAtmB)
        Me.GrpMod.Controls.Add(Me.EtiTAtmB)
        Me.GrpMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpMod.Location = New System.Drawing.Point(10, 157)
        Me.GrpMod.Name = "GrpMod"
        Me.GrpMod.Size = New System.Drawing.Size(465, 155)
        Me.GrpMod.TabIndex = 12
        Me.GrpMod.TabStop = False
        Me.GrpMod.Text = "solar radiation model"
        '
        'OptCorBar
        '
        Me.OptCorBar.AutoSize = True
        Me.OptCorBar.Checked = True
        Me.OptCorBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptCorBar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptCorBar.Location = New System.Drawing.Point(90, 102)
        Me.OptCorBar.Name = "OptCorBar"
        Me.OptCorBar.Size = New System.Drawing.Size(190, 17)
        Me.OptCorBar.TabIndex = 19
        Me.OptCorBar.Text = "apply barometric altitude correction"
        Me.OptCorBar.UseVisualStyleBackColor = True
        '
        'EtiTransMoy
        '
        Me.EtiTransMoy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiTransMoy.Location = New System.Drawing.Point(170, 10)
        Me.EtiTransMoy.Name = "EtiTransMoy"
        Me.EtiTransMoy.Size = New System.Drawing.Size(90, 35)
        Me.EtiTransMoy.TabIndex = 62
        Me.EtiTransMoy.Text = "mean normalised value"
        Me.EtiTransMoy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiTransMax
        '
        Me.EtiTransMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiTransMax.Location = New System.Drawing.Point(269, 10)
        Me.EtiTransMax.Name = "EtiTransMax"
        Me.EtiTransMax.Size = New System.Drawing.Size(75, 35)
        Me.EtiTransMax.TabIndex = 61
        Me.EtiTransMax.Text = "maximum (day of year)"
        Me.EtiTransMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiTransAmpli
        '
        Me.EtiTransAmpli.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiTransAmpli.Location = New System.Drawing.Point(353, 10)
        Me.EtiTransAmpli.Name = "EtiTransAmpli"
        Me.EtiTransAmpli.Size = New System.Drawing.Size(75, 35)
        Me.EtiTransAmpli.TabIndex = 60
        Me.EtiTransAmpli.Text = "amplitude"
        Me.EtiTransAmpli.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtiUOC
        '
        Me.EtiUOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EtiUOC.Location = New System.Drawing.Point(352, 130)
        Me.EtiUOC.Name = "EtiUOC"
        Me.EtiUOC.Size = New System.Drawing.Size(80, 17)
        Me.EtiUOC.TabIndex = 59
        Me.EtiUOC.Text = "0 <=> UOC"
        Me.EtiUOC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumJMaxD
        '
        Me.NumJMaxD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumJMaxD.Location = New System.Drawing.Point(294, 74)
        Me.NumJMaxD.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.NumJMaxD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumJMaxD.Name = "NumJMaxD"
        Me.NumJMaxD.Size = New System.Drawing.Size(50, 20)
        Me.NumJMaxD.TabIndex = 17
        Me.NumJMaxD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumJMaxD.Value = New Decimal(New Integer() {355, 0, 0, 0})
        '
        'NumJMaxB
        '
        Me.NumJMaxB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumJMaxB.Location = New System.Drawing.Point(294, 50)
        Me.NumJMaxB.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.NumJMaxB.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumJMaxB.Name = "NumJMaxB"
        Me.NumJMaxB.Size = New System.Drawing.Size(50, 20)
        Me.NumJMaxB.TabIndex = 14
        Me.NumJMaxB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumJMaxB.Value = New Decimal(New Integer() {172, 0, 0, 0})
        '
        'NumAmpliD
        '
        Me.NumAmpliD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumAmpliD.Location = New System.Drawing.Point(378, 74)
        Me.NumAmpliD.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumAmpliD.Name = "NumAmpliD"
        Me.NumAmpliD.Size = New System.Drawing.Size(50, 20)
        Me.NumAmpliD.TabIndex = 18
        Me.NumAmpliD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumAmpliB
        '
        Me.NumAmpliB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

End Class
