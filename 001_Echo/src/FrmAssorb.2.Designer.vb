Partial Class FrmAssorb
    Inherits MyForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione maschere Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAssorb))
        Dim DataGridViewCellStyle276 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle288 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle300 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle252 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle264 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle408 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle420 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle432 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle276a As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle288a As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle300a As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle252a As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle264a As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle408a As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle420a As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle432a As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle276b As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle288b As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle300b As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle252b As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle264b As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle408b As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle420b As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle432b As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle276c As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle288c As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle300c As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle300d As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle252c As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle264c As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle408c As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle420c As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle432c As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle276d As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle288d As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle252d As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle432d As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle264d As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle288e As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle300e As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle252e As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle264e As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle408e As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle420e As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle432e As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle276e As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle288f As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle300f As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle252f As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle276f As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle288g As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox6.Text = "Parlatore"
        '
        'BtnInfoLs1m
        '
        Me.BtnInfoLs1m.BackColor = System.Drawing.Color.White
        Me.BtnInfoLs1m.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnInfoLs1m.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnInfoLs1m.ForeColor = System.Drawing.Color.Transparent
        Me.BtnInfoLs1m.Image = CType(resources.GetObject("BtnInfoLs1m.Image"), System.Drawing.Image)
        Me.BtnInfoLs1m.Location = New System.Drawing.Point(180, 107)
        Me.BtnInfoLs1m.Name = "BtnInfoLs1m"
        Me.BtnInfoLs1m.Size = New System.Drawing.Size(32, 33)
        Me.BtnInfoLs1m.TabIndex = 29
        Me.BtnInfoLs1m.UseVisualStyleBackColor = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(155, 119)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(27, 13)
        Me.Label42.TabIndex = 6
        Me.Label42.Text = "dBA"
        '
        'TxtLsA
        '
        Me.TxtLsA.Location = New System.Drawing.Point(99, 115)
        Me.TxtLsA.Name = "TxtLsA"
        Me.TxtLsA.Size = New System.Drawing.Size(50, 20)
        Me.TxtLsA.TabIndex = 5
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(4, 104)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(89, 42)
        Me.Label40.TabIndex = 4
        Me.Label40.Text = "Livello di pressione sonora" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a 1 m"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CboSforzo
        '
        Me.CboSforzo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSforzo.FormattingEnabled = True
        Me.CboSforzo.Items.AddRange(New Object() {"Rilassato", "Normale", "Elevato", "Forte", "Molto forte"})
        Me.CboSforzo.Location = New System.Drawing.Point(99, 60)
        Me.CboSforzo.Name = "CboSforzo"
        Me.CboSforzo.Size = New System.Drawing.Size(85, 21)
        Me.CboSforzo.TabIndex = 3
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(21, 64)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(72, 13)
        Me.Label30.TabIndex = 2
        Me.Label30.Text = "Sforzo vocale"
        '
        'RbtParlF
        '
        Me.RbtParlF.AutoSize = True
        Me.RbtParlF.Location = New System.Drawing.Point(121, 23)
        Me.RbtParlF.Name = "RbtParlF"
        Me.RbtParlF.Size = New System.Drawing.Size(67, 17)
        Me.RbtParlF.TabIndex = 1
        Me.RbtParlF.TabStop = True
        Me.RbtParlF.Tag = "1"
        Me.RbtParlF.Text = "Femmina"
        Me.RbtParlF.UseVisualStyleBackColor = True
        '
        'RbtParlM
        '
        Me.RbtParlM.AutoSize = True
        Me.RbtParlM.Location = New System.Drawing.Point(21, 23)
        Me.RbtParlM.Name = "RbtParlM"
        Me.RbtParlM.Size = New System.Drawing.Size(65, 17)
        Me.RbtParlM.TabIndex = 0
        Me.RbtParlM.TabStop = True
        Me.RbtParlM.Tag = "0"
        Me.RbtParlM.Text = "Maschio"
        Me.RbtParlM.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.RbtCampoDir)
        Me.GroupBox7.Controls.Add(Me.RbtCampoDiff)
        Me.GroupBox7.Controls.Add(Me.PnlR)
        Me.GroupBox7.Location = New System.Drawing.Point(10, 118)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(238, 125)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Metodo di calcolo"
        '
        'RbtCampoDir
        '
        Me.RbtCampoDir.AutoSize = True
        Me.RbtCampoDir.Location = New System.Drawing.Point(16, 50)
        Me.RbtCampoDir.Name = "RbtCampoDir"
        Me.RbtCampoDir.Size = New System.Drawing.Size(204, 30)
        Me.RbtCampoDir.TabIndex = 1
        Me.RbtCampoDir.Tag = "1"
        Me.RbtCampoDir.Text = "Campo riverberato diffuso e contributo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "del suono diretto"
        Me.RbtCampoDir.UseVisualStyleBackColor = True
        '
        'RbtCampoDiff
        '
        Me.RbtCampoDiff.AutoSize = True
        Me.RbtCampoDiff.Checked = True
        Me.RbtCampoDiff.Location = New System.Drawing.Point(16, 19)
        Me.RbtCampoDiff.Name = "RbtCampoDiff"
        Me.RbtCampoDiff.Size = New System.Drawing.Size(216, 30)
        Me.RbtCampoDiff.TabIndex = 0
        Me.RbtCampoDiff.TabStop = True
        Me.RbtCampoDiff.Tag = "0"
        Me.RbtCampoDiff.Text = "Campo riverberato diffuso con contributo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "del suono diretto trascura" &
    "bile"
        Me.RbtCampoDiff.UseVisualStyleBackColor = True
        '
        'PnlR
        '
        Me.PnlR.Controls.Add(Me.Label31)
        Me.PnlR.Controls.Add(Me.TxtR)
        Me.PnlR.Controls.Add(Me.Label32)
        Me.PnlR.Location = New System.Drawing.Point(16, 80)
        Me.PnlR.Name = "PnlR"
        Me.PnlR.Size = New System.Drawing.Size(216, 39)
        Me.PnlR.TabIndex = 2
        Me.PnlR.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(181, 15)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(15, 13)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "m"
        '
        'TxtR
        '
        Me.TxtR.Location = New System.Drawing.Point(125, 11)
        Me.TxtR.Name = "TxtR"
        Me.TxtR.Size = New System.Drawing.Size(50, 20)
        Me.TxtR.TabIndex = 1
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(12, 8)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(107, 26)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "Distanza tra parlatore" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e ascoltatore"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdLn
        '
        Me.GrdLn.AllowUserToAddRows = False
        Me.GrdLn.AllowUserToDeleteRows = False
        Me.GrdLn.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle276.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle276.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle276.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle276.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle276.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle276.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle276.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdLn.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle276
        Me.GrdLn.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdLn.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28})
        DataGridViewCellStyle288.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle288.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle288.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle288.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle288.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle288.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle288.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdLn.DefaultCellStyle = DataGridViewCellStyle288
        Me.GrdLn.Location = New System.Drawing.Point(10, 383)
        Me.GrdLn.Name = "GrdLn"
        Me.GrdLn.RowHeadersWidth = 90
        Me.GrdLn.Size = New System.Drawing.Size(463, 63)
        Me.GrdLn.TabIndex = 60
        Me.GrdLn.TabStop = False
        '
        'DataGridViewTextBoxColumn22
        '
        DataGridViewCellStyle300.Format = "F1"
        Me.DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle300
        Me.DataGridViewTextBoxColumn22.HeaderText = "125Hz"
        Me.DataGridViewTextBoxColumn22.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Width = 50
        '
        'DataGridViewTextBoxColumn23
        '
        DataGridViewCellStyle252.Format = "F1"
        Me.DataGridViewTextBoxColumn23.DefaultCellStyle = DataGridViewCellStyle252
        Me.DataGridViewTextBoxColumn23.HeaderText = "250Hz"
        Me.DataGridViewTextBoxColumn23.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Width = 50
        '
        'DataGridViewTextBoxColumn24
        '
        DataGridViewCellStyle264.Format = "F1"
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle264
        Me.DataGridViewTextBoxColumn24.HeaderText = "500Hz"
        Me.DataGridViewTextBoxColumn24.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.Width = 50
        '
        'DataGridViewTextBoxColumn25
        '
        DataGridViewCellStyle408.Format = "F1"
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle408
        Me.DataGridViewTextBoxColumn25.HeaderText = "1kHz"
        Me.DataGridViewTextBoxColumn25.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.Width = 50
        '
        'DataGridViewTextBoxColumn26
        '
        DataGridViewCellStyle420.Format = "F1"
        Me.DataGridViewTextBoxColumn26.DefaultCellStyle = DataGridViewCellStyle420
        Me.DataGridViewTextBoxColumn26.HeaderText = "2kHz"
        Me.DataGridViewTextBoxColumn26.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.Width = 50
        '
        'DataGridViewTextBoxColumn27
        '
        DataGridViewCellStyle432.Format = "F1"
        Me.DataGridViewTextBoxColumn27.DefaultCellStyle = DataGridViewCellStyle432
        Me.DataGridViewTextBoxColumn27.HeaderText = "4kHz"
        Me.DataGridViewTextBoxColumn27.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.Width = 50
        '
        'DataGridViewTextBoxColumn28
        '
        DataGridViewCellStyle276a.Format = "F1"
        Me.DataGridViewTextBoxColumn28.DefaultCellStyle = DataGridViewCellStyle276a
        Me.DataGridViewTextBoxColumn28.HeaderText = "8kHz"
        Me.DataGridViewTextBoxColumn28.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.Width = 50
        '
        'BtnInfoRc
        '
        Me.BtnInfoRc.BackColor = System.Drawing.Color.White
        Me.BtnInfoRc.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnInfoRc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnInfoRc.ForeColor = System.Drawing.Color.Transparent
        Me.BtnInfoRc.Image = CType(resources.GetObject("BtnInfoRc.Image"), System.Drawing.Image)
        Me.BtnInfoRc.Location = New System.Drawing.Point(594, 21)
        Me.BtnInfoRc.Name = "BtnInfoRc"
        Me.BtnInfoRc.Size = New System.Drawing.Size(32, 33)
        Me.BtnInfoRc.TabIndex = 27
        Me.BtnInfoRc.UseVisualStyleBackColor = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(511, 44)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(79, 13)
        Me.Label35.TabIndex = 26
        Me.Label35.Text = "Distanza critica"
        '
        'GrdRc
        '
        Me.GrdRc.AllowUserToAddRows = False
        Me.GrdRc.AllowUserToDeleteRows = False
        Me.GrdRc.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle288a.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle288a.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle288a.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle288a.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle288a.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle288a.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle288a.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdRc.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle288a
        Me.GrdRc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdRc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn37, Me.DataGridViewTextBoxColumn38, Me.DataGridViewTextBoxColumn39, Me.DataGridViewTextBoxColumn40, Me.DataGridViewTextBoxColumn41, Me.DataGridViewTextBoxColumn42})
        DataGridViewCellStyle300a.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle300a.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle300a.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle300a.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle300a.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle300a.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle300a.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdRc.DefaultCellStyle = DataGridViewCellStyle300a
        Me.GrdRc.Location = New System.Drawing.Point(507, 61)
        Me.GrdRc.Name = "GrdRc"
        Me.GrdRc.ReadOnly = True
        Me.GrdRc.RowHeadersWidth = 90
        Me.GrdRc.Size = New System.Drawing.Size(464, 77)
        Me.GrdRc.TabIndex = 25
        Me.GrdRc.TabStop = False
        '
        'DataGridViewTextBoxColumn36
        '
        DataGridViewCellStyle252a.Format = "F2"
        Me.DataGridViewTextBoxColumn36.DefaultCellStyle = DataGridViewCellStyle252a
        Me.DataGridViewTextBoxColumn36.HeaderText = "125Hz"
        Me.DataGridViewTextBoxColumn36.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.ReadOnly = True
        Me.DataGridViewTextBoxColumn36.Width = 50
        '
        'DataGridViewTextBoxColumn37
        '
        DataGridViewCellStyle264a.Format = "F2"
        Me.DataGridViewTextBoxColumn37.DefaultCellStyle = DataGridViewCellStyle264a
        Me.DataGridViewTextBoxColumn37.HeaderText = "250Hz"
        Me.DataGridViewTextBoxColumn37.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        Me.DataGridViewTextBoxColumn37.ReadOnly = True
        Me.DataGridViewTextBoxColumn37.Width = 50
        '
        'DataGridViewTextBoxColumn38
        '
        DataGridViewCellStyle408a.Format = "F2"
        Me.DataGridViewTextBoxColumn38.DefaultCellStyle = DataGridViewCellStyle408a
        Me.DataGridViewTextBoxColumn38.HeaderText = "500Hz"
        Me.DataGridViewTextBoxColumn38.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.ReadOnly = True
        Me.DataGridViewTextBoxColumn38.Width = 50
        '
        'DataGridViewTextBoxColumn39
        '
        DataGridViewCellStyle420a.Format = "F2"
        Me.DataGridViewTextBoxColumn39.DefaultCellStyle = DataGridViewCellStyle420a
        Me.DataGridViewTextBoxColumn39.HeaderText = "1kHz"
        Me.DataGridViewTextBoxColumn39.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        Me.DataGridViewTextBoxColumn39.ReadOnly = True
        Me.DataGridViewTextBoxColumn39.Width = 50
        '
        'DataGridViewTextBoxColumn40
        '
        DataGridViewCellStyle432a.Format = "F2"
        Me.DataGridViewTextBoxColumn40.DefaultCellStyle = DataGridViewCellStyle432a
        Me.DataGridViewTextBoxColumn40.HeaderText = "2kHz"
        Me.DataGridViewTextBoxColumn40.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        Me.DataGridViewTextBoxColumn40.ReadOnly = True
        Me.DataGridViewTextBoxColumn40.Width = 50
        '
        'DataGridViewTextBoxColumn41
        '
        DataGridViewCellStyle276b.Format = "F2"
        Me.DataGridViewTextBoxColumn41.DefaultCellStyle = DataGridViewCellStyle276b
        Me.DataGridViewTextBoxColumn41.HeaderText = "4kHz"
        Me.DataGridViewTextBoxColumn41.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        Me.DataGridViewTextBoxColumn41.ReadOnly = True
        Me.DataGridViewTextBoxColumn41.Width = 50
        '
        'DataGridViewTextBoxColumn42
        '
        DataGridViewCellStyle288b.Format = "F2"
        Me.DataGridViewTextBoxColumn42.DefaultCellStyle = DataGridViewCellStyle288b
        Me.DataGridViewTextBoxColumn42.HeaderText = "8kHz"
        Me.DataGridViewTextBoxColumn42.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        Me.DataGridViewTextBoxColumn42.ReadOnly = True
        Me.DataGridViewTextBoxColumn42.Width = 50
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label5)
        Me.GroupBox9.Controls.Add(Me.LblC50Lim)
        Me.GroupBox9.Controls.Add(Me.Label38)
        Me.GroupBox9.Controls.Add(Me.LblC50medio)
        Me.GroupBox9.Controls.Add(Me.Label41)
        Me.GroupBox9.Controls.Add(Me.GrdC50)
        Me.GroupBox9.Location = New System.Drawing.Point(14, 475)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(483, 145)
        Me.GroupBox9.TabIndex = 24
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Chiarezza"
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(113, 111)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(269, 29)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "ambiente arredato con due persone al massimo"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblC50Lim
        '
        Me.LblC50Lim.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblC50Lim.Location = New System.Drawing.Point(320, 88)
        Me.LblC50Lim.Name = "LblC50Lim"
        Me.LblC50Lim.Size = New System.Drawing.Size(50, 21)
        Me.LblC50Lim.TabIndex = 24
        Me.LblC50Lim.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(253, 92)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(61, 13)
        Me.Label38.TabIndex = 23
        Me.Label38.Text = "C50 minimo"
        '
        'LblC50medio
        '
        Me.LblC50medio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblC50medio.Location = New System.Drawing.Point(173, 88)
        Me.LblC50medio.Name = "LblC50medio"
        Me.LblC50medio.Size = New System.Drawing.Size(50, 21)
        Me.LblC50medio.TabIndex = 22
        Me.LblC50medio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(111, 92)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(57, 13)
        Me.Label41.TabIndex = 21
        Me.Label41.Text = "C50 medio"
        '
        'GrdC50
        '
        Me.GrdC50.AllowUserToAddRows = False
        Me.GrdC50.AllowUserToDeleteRows = False
        Me.GrdC50.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle300b.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle300b.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle300b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle300b.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle300b.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle300b.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle300b.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdC50.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle300b
        Me.GrdC50.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdC50.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn57, Me.DataGridViewTextBoxColumn58, Me.DataGridViewTextBoxColumn59, Me.DataGridViewTextBoxColumn60, Me.DataGridViewTextBoxColumn61, Me.DataGridViewTextBoxColumn62, Me.DataGridViewTextBoxColumn63})
        DataGridViewCellStyle252b.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle252b.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle252b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle252b.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle252b.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle252b.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle252b.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdC50.DefaultCellStyle = DataGridViewCellStyle252b
        Me.GrdC50.Location = New System.Drawing.Point(10, 19)
        Me.GrdC50.Name = "GrdC50"
        Me.GrdC50.ReadOnly = True
        Me.GrdC50.RowHeadersWidth = 90
        Me.GrdC50.Size = New System.Drawing.Size(463, 63)
        Me.GrdC50.TabIndex = 20
        Me.GrdC50.TabStop = False
        '
        'DataGridViewTextBoxColumn57
        '
        DataGridViewCellStyle264b.Format = "F1"
        Me.DataGridViewTextBoxColumn57.DefaultCellStyle = DataGridViewCellStyle264b
        Me.DataGridViewTextBoxColumn57.HeaderText = "125Hz"
        Me.DataGridViewTextBoxColumn57.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn57.Name = "DataGridViewTextBoxColumn57"
        Me.DataGridViewTextBoxColumn57.ReadOnly = True
        Me.DataGridViewTextBoxColumn57.Width = 50
        '
        'DataGridViewTextBoxColumn58
        '
        DataGridViewCellStyle408b.Format = "F1"
        Me.DataGridViewTextBoxColumn58.DefaultCellStyle = DataGridViewCellStyle408b
        Me.DataGridViewTextBoxColumn58.HeaderText = "250Hz"
        Me.DataGridViewTextBoxColumn58.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn58.Name = "DataGridViewTextBoxColumn58"
        Me.DataGridViewTextBoxColumn58.ReadOnly = True
        Me.DataGridViewTextBoxColumn58.Width = 50
        '
        'DataGridViewTextBoxColumn59
        '
        DataGridViewCellStyle420b.Format = "F1"
        Me.DataGridViewTextBoxColumn59.DefaultCellStyle = DataGridViewCellStyle420b
        Me.DataGridViewTextBoxColumn59.HeaderText = "500Hz"
        Me.DataGridViewTextBoxColumn59.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn59.Name = "DataGridViewTextBoxColumn59"
        Me.DataGridViewTextBoxColumn59.ReadOnly = True
        Me.DataGridViewTextBoxColumn59.Width = 50
        '
        'DataGridViewTextBoxColumn60
        '
        DataGridViewCellStyle432b.Format = "F1"
        Me.DataGridViewTextBoxColumn60.DefaultCellStyle = DataGridViewCellStyle432b
        Me.DataGridViewTextBoxColumn60.HeaderText = "1kHz"
        Me.DataGridViewTextBoxColumn60.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn60.Name = "DataGridViewTextBoxColumn60"
        Me.DataGridViewTextBoxColumn60.ReadOnly = True
        Me.DataGridViewTextBoxColumn60.Width = 50
        '
        'DataGridViewTextBoxColumn61
        '
        DataGridViewCellStyle276c.Format = "F1"
        Me.DataGridViewTextBoxColumn61.DefaultCellStyle = DataGridViewCellStyle276c
        Me.DataGridViewTextBoxColumn61.HeaderText = "2kHz"
        Me.DataGridViewTextBoxColumn61.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn61.Name = "DataGridViewTextBoxColumn61"
        Me.DataGridViewTextBoxColumn61.ReadOnly = True
        Me.DataGridViewTextBoxColumn61.Width = 50
        '
        'DataGridViewTextBoxColumn62
        '
        DataGridViewCellStyle288c.Format = "F1"
        Me.DataGridViewTextBoxColumn62.DefaultCellStyle = DataGridViewCellStyle288c
        Me.DataGridViewTextBoxColumn62.HeaderText = "4kHz"
        Me.DataGridViewTextBoxColumn62.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn62.Name = "DataGridViewTextBoxColumn62"
        Me.DataGridViewTextBoxColumn62.ReadOnly = True
        Me.DataGridViewTextBoxColumn62.Width = 50
        '
        'DataGridViewTextBoxColumn63
        '
        DataGridViewCellStyle300c.Format = "F1"
        Me.DataGridViewTextBoxColumn63.DefaultCellStyle = DataGridViewCellStyle300c
        Me.DataGridViewTextBoxColumn63.HeaderText = "8kHz"
        Me.DataGridViewTextBoxColumn63.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn63.Name = "DataGridViewTextBoxColumn63"
        Me.DataGridViewTextBoxColumn63.ReadOnly = True
        Me.DataGridViewTextBoxColumn63.Width = 50
        '
        'BtnDettSti
        '
        Me.BtnDettSti.Location = New System.Drawing.Point(510, 311)
        Me.BtnDettSti.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnDettSti.Name = "BtnDettSti"
        Me.BtnDettSti.Size = New System.Drawing.Size(80, 40)
        Me.BtnDettSti.TabIndex = 23
        Me.BtnDettSti.Text = "Vedi dettagli"
        Me.BtnDettSti.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label19)
        Me.GroupBox8.Controls.Add(Me.LblStiLim)
        Me.GroupBox8.Controls.Add(Me.Label39)
        Me.GroupBox8.Controls.Add(Me.LblQual)
        Me.GroupBox8.Controls.Add(Me.Label33)
        Me.GroupBox8.Controls.Add(Me.LblSTI)
        Me.GroupBox8.Controls.Add(Me.Label34)
        Me.GroupBox8.Location = New System.Drawing.Point(507, 475)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(464, 145)
        Me.GroupBox8.TabIndex = 22
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Indice di trasmissione del parlato"
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Location = New System.Drawing.Point(88, 111)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(269, 29)
        Me.Label19.TabIndex = 33
        Me.Label19.Text = "ambiente arredato con due persone al massimo"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblStiLim
        '
        Me.LblStiLim.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblStiLim.Location = New System.Drawing.Point(307, 37)
        Me.LblStiLim.Name = "LblStiLim"
        Me.LblStiLim.Size = New System.Drawing.Size(50, 21)
        Me.LblStiLim.TabIndex = 5
        Me.LblStiLim.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(242, 41)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(59, 13)
        Me.Label39.TabIndex = 4
        Me.Label39.Text = "STI minimo"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblQual
        '
        Me.LblQual.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblQual.Location = New System.Drawing.Point(257, 82)
        Me.LblQual.Name = "LblQual"
        Me.LblQual.Size = New System.Drawing.Size(100, 21)
        Me.LblQual.TabIndex = 3
        Me.LblQual.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(90, 79)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(161, 26)
        Me.Label33.TabIndex = 2
        Me.Label33.Text = "Qualità del parlato" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in accordo con CEI EN60268-16"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblSTI
        '
        Me.LblSTI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblSTI.Location = New System.Drawing.Point(115, 37)
        Me.LblSTI.Name = "LblSTI"
        Me.LblSTI.Size = New System.Drawing.Size(50, 21)
        Me.LblSTI.TabIndex = 1
        Me.LblSTI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(85, 41)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(24, 13)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "STI"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(504, 383)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(197, 13)
        Me.Label36.TabIndex = 19
        Me.Label36.Text = "Indice di trasferimento della modulazione"
        '
        'GrdMti
        '
        Me.GrdMti.AllowUserToAddRows = False
        Me.GrdMti.AllowUserToDeleteRows = False
        Me.GrdMti.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle300d.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle300d.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle300d.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle300d.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle300d.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle300d.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle300d.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdMti.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle300d
        Me.GrdMti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdMti.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn50, Me.DataGridViewTextBoxColumn51, Me.DataGridViewTextBoxColumn52, Me.DataGridViewTextBoxColumn53, Me.DataGridViewTextBoxColumn54, Me.DataGridViewTextBoxColumn55, Me.DataGridViewTextBoxColumn56})
        DataGridViewCellStyle252c.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle252c.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle252c.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle252c.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle252c.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle252c.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle252c.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdMti.DefaultCellStyle = DataGridViewCellStyle252c
        Me.GrdMti.Location = New System.Drawing.Point(507, 400)
        Me.GrdMti.Name = "GrdMti"
        Me.GrdMti.ReadOnly = True
        Me.GrdMti.RowHeadersWidth = 90
        Me.GrdMti.Size = New System.Drawing.Size(464, 63)
        Me.GrdMti.TabIndex = 18
        Me.GrdMti.TabStop = False
        '
        'DataGridViewTextBoxColumn50
        '
        DataGridViewCellStyle264c.Format = "F2"
        Me.DataGridViewTextBoxColumn50.DefaultCellStyle = DataGridViewCellStyle264c
        Me.DataGridViewTextBoxColumn50.HeaderText = "125Hz"
        Me.DataGridViewTextBoxColumn50.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        Me.DataGridViewTextBoxColumn50.ReadOnly = True
        Me.DataGridViewTextBoxColumn50.Width = 50
        '
        'DataGridViewTextBoxColumn51
        '
        DataGridViewCellStyle408c.Format = "F2"
        Me.DataGridViewTextBoxColumn51.DefaultCellStyle = DataGridViewCellStyle408c
        Me.DataGridViewTextBoxColumn51.HeaderText = "250Hz"
        Me.DataGridViewTextBoxColumn51.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        Me.DataGridViewTextBoxColumn51.ReadOnly = True
        Me.DataGridViewTextBoxColumn51.Width = 50
        '
        'DataGridViewTextBoxColumn52
        '
        DataGridViewCellStyle420c.Format = "F2"
        Me.DataGridViewTextBoxColumn52.DefaultCellStyle = DataGridViewCellStyle420c
        Me.DataGridViewTextBoxColumn52.HeaderText = "500Hz"
        Me.DataGridViewTextBoxColumn52.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        Me.DataGridViewTextBoxColumn52.ReadOnly = True
        Me.DataGridViewTextBoxColumn52.Width = 50
        '
        'DataGridViewTextBoxColumn53
        '
        DataGridViewCellStyle432c.Format = "F2"
        Me.DataGridViewTextBoxColumn53.DefaultCellStyle = DataGridViewCellStyle432c
        Me.DataGridViewTextBoxColumn53.HeaderText = "1kHz"
        Me.DataGridViewTextBoxColumn53.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        Me.DataGridViewTextBoxColumn53.ReadOnly = True
        Me.DataGridViewTextBoxColumn53.Width = 50
        '
        'DataGridViewTextBoxColumn54
        '
        DataGridViewCellStyle276d.Format = "F2"
        Me.DataGridViewTextBoxColumn54.DefaultCellStyle = DataGridViewCellStyle276d
        Me.DataGridViewTextBoxColumn54.HeaderText = "2kHz"
        Me.DataGridViewTextBoxColumn54.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn54.Name = "DataGridViewTextBoxColumn54"
        Me.DataGridViewTextBoxColumn54.ReadOnly = True
        Me.DataGridViewTextBoxColumn54.Width = 50
        '
        'DataGridViewTextBoxColumn55
        '
        DataGridViewCellStyle288d.Format = "F2"
        Me.DataGridViewTextBoxColumn55.DefaultCellStyle = DataGridViewCellStyle288d
        Me.DataGridViewTextBoxColumn55.HeaderText = "4kHz"
        Me.DataGridViewTextBoxColumn55.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn55.Name = "DataGridViewTextBoxColumn55"
        Me.DataGridViewTextBoxColumn55.ReadOnly = True
        Me.DataGridViewTextBoxColumn55.Width = 50
        '
        'DataGridViewTextBoxColumn56
        '
        DataGridViewCellStyle252d.Format = "F2"
        Me.DataGridViewTextBoxColumn56.DefaultCellStyle = DataGridViewCellStyle252d
        Me.DataGridViewTextBoxColumn56.HeaderText = "8kHz"
        Me.DataGridViewTextBoxColumn56.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn56.Name = "DataGridViewTextBoxColumn56"
        Me.DataGridViewTextBoxColumn56.ReadOnly = True
        Me.DataGridViewTextBoxColumn56.Width = 50
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(511, 152)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(89, 13)
        Me.Label37.TabIndex = 17
        Me.Label37.Text = "Livello del parlato"
        '
        'GrdLs
        '
        Me.GrdLs.AllowUserToAddRows = False
        Me.GrdLs.AllowUserToDeleteRows = False
        Me.GrdLs.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle432d.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle432d.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle432d.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle432d.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle432d.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle432d.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle432d.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdLs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle432d
        Me.GrdLs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdLs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn34, Me.DataGridViewTextBoxColumn35})
        DataGridViewCellStyle264d.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle264d.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle264d.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle264d.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle264d.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle264d.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle264d.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdLs.DefaultCellStyle = DataGridViewCellStyle264d
        Me.GrdLs.Location = New System.Drawing.Point(507, 168)
        Me.GrdLs.Name = "GrdLs"
        Me.GrdLs.ReadOnly = True
        Me.GrdLs.RowHeadersWidth = 90
        Me.GrdLs.Size = New System.Drawing.Size(464, 103)
        Me.GrdLs.TabIndex = 16
        Me.GrdLs.TabStop = False
        '
        'DataGridViewTextBoxColumn29
        '
        DataGridViewCellStyle288e.Format = "F1"
        Me.DataGridViewTextBoxColumn29.DefaultCellStyle = DataGridViewCellStyle288e
        Me.DataGridViewTextBoxColumn29.HeaderText = "125Hz"
        Me.DataGridViewTextBoxColumn29.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.ReadOnly = True
        Me.DataGridViewTextBoxColumn29.Width = 50
        '
        'DataGridViewTextBoxColumn30
        '
        DataGridViewCellStyle300e.Format = "F1"
        Me.DataGridViewTextBoxColumn30.DefaultCellStyle = DataGridViewCellStyle300e
        Me.DataGridViewTextBoxColumn30.HeaderText = "250Hz"
        Me.DataGridViewTextBoxColumn30.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.ReadOnly = True
        Me.DataGridViewTextBoxColumn30.Width = 50
        '
        'DataGridViewTextBoxColumn31
        '
        DataGridViewCellStyle252e.Format = "F1"
        Me.DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle252e
        Me.DataGridViewTextBoxColumn31.HeaderText = "500Hz"
        Me.DataGridViewTextBoxColumn31.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.ReadOnly = True
        Me.DataGridViewTextBoxColumn31.Width = 50
        '
        'DataGridViewTextBoxColumn32
        '
        DataGridViewCellStyle264e.Format = "F1"
        Me.DataGridViewTextBoxColumn32.DefaultCellStyle = DataGridViewCellStyle264e
        Me.DataGridViewTextBoxColumn32.HeaderText = "1kHz"
        Me.DataGridViewTextBoxColumn32.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.ReadOnly = True
        Me.DataGridViewTextBoxColumn32.Width = 50
        '
        'DataGridViewTextBoxColumn33
        '
        DataGridViewCellStyle408e.Format = "F1"
        Me.DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle408e
        Me.DataGridViewTextBoxColumn33.HeaderText = "2kHz"
        Me.DataGridViewTextBoxColumn33.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.ReadOnly = True
        Me.DataGridViewTextBoxColumn33.Width = 50
        '
        'DataGridViewTextBoxColumn34
        '
        DataGridViewCellStyle420e.Format = "F1"
        Me.DataGridViewTextBoxColumn34.DefaultCellStyle = DataGridViewCellStyle420e
        Me.DataGridViewTextBoxColumn34.HeaderText = "4kHz"
        Me.DataGridViewTextBoxColumn34.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.ReadOnly = True
        Me.DataGridViewTextBoxColumn34.Width = 50
        '
        'DataGridViewTextBoxColumn35
        '
        DataGridViewCellStyle432e.Format = "F1"
        Me.DataGridViewTextBoxColumn35.DefaultCellStyle = DataGridViewCellStyle432e
        Me.DataGridViewTextBoxColumn35.HeaderText = "8kHz"
        Me.DataGridViewTextBoxColumn35.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.ReadOnly = True
        Me.DataGridViewTextBoxColumn35.Width = 50
        '
        'TabIrreg
        '
        Me.TabIrreg.AutoScroll = True
        Me.TabIrreg.Controls.Add(Me.TlpIrreg)
        Me.TabIrreg.Location = New System.Drawing.Point(4, 22)
        Me.TabIrreg.Name = "TabIrreg"
        Me.TabIrreg.Size = New System.Drawing.Size(1311, 617)
        Me.TabIrreg.TabIndex = 4
        Me.TabIrreg.Text = "Distribuzione irregolare dell'assorbimento"
        Me.TabIrreg.UseVisualStyleBackColor = True
        '
        'TlpIrreg
        '
        Me.TlpIrreg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TlpIrreg.AutoScroll = True
        Me.TlpIrreg.ColumnCount = 2
        Me.TlpIrreg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TlpIrreg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TlpIrreg.Controls.Add(Me.GroupBox14, 0, 0)
        Me.TlpIrreg.Controls.Add(Me.GroupBox15, 1, 0)
        Me.TlpIrreg.Controls.Add(Me.GroupBox16, 1, 1)
        Me.TlpIrreg.Controls.Add(Me.GroupBox17, 0, 1)
        Me.TlpIrreg.Location = New System.Drawing.Point(0, 0)
        Me.TlpIrreg.Name = "TlpIrreg"
        Me.TlpIrreg.RowCount = 2
        Me.TlpIrreg.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TlpIrreg.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TlpIrreg.Size = New System.Drawing.Size(1311, 619)
        Me.TlpIrreg.TabIndex = 7
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Label57)
        Me.GroupBox14.Controls.Add(Me.TxtH)
        Me.GroupBox14.Controls.Add(Me.Label58)
        Me.GroupBox14.Controls.Add(Me.Label55)
        Me.GroupBox14.Controls.Add(Me.TxtB)
        Me.GroupBox14.Controls.Add(Me.Label56)
        Me.GroupBox14.Controls.Add(Me.Label54)
        Me.GroupBox14.Controls.Add(Me.TxtL)
        Me.GroupBox14.Controls.Add(Me.Label52)
        Me.GroupBox14.Controls.Add(Me.PicIrr)
        Me.GroupBox14.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(560, 267)
        Me.GroupBox14.TabIndex = 1
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Dati geometrici"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(522, 85)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(15, 13)
        Me.Label57.TabIndex = 9
        Me.Label57.Text = "m"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtH
        '
        Me.TxtH.Location = New System.Drawing.Point(466, 81)
        Me.TxtH.Name = "TxtH"
        Me.TxtH.Size = New System.Drawing.Size(50, 20)
        Me.TxtH.TabIndex = 8
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(445, 85)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(15, 13)
        Me.Label58.TabIndex = 7
        Me.Label58.Text = "H"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(522, 59)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(15, 13)
        Me.Label55.TabIndex = 6
        Me.Label55.Text = "m"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtB
        '
        Me.TxtB.Location = New System.Drawing.Point(466, 55)
        Me.TxtB.Name = "TxtB"
        Me.TxtB.Size = New System.Drawing.Size(50, 20)
        Me.TxtB.TabIndex = 5
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(446, 59)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(14, 13)
        Me.Label56.TabIndex = 4
        Me.Label56.Text = "B"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(522, 33)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(15, 13)
        Me.Label54.TabIndex = 3
        Me.Label54.Text = "m"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtL
        '
        Me.TxtL.Location = New System.Drawing.Point(466, 29)
        Me.TxtL.Name = "TxtL"
        Me.TxtL.Size = New System.Drawing.Size(50, 20)
        Me.TxtL.TabIndex = 2
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(447, 33)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(13, 13)
        Me.Label52.TabIndex = 1
        Me.Label52.Text = "L"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PicIrr
        '
        Me.PicIrr.Image = My.Resources.Resources.AmbIrreg
        Me.PicIrr.Location = New System.Drawing.Point(16, 21)
        Me.PicIrr.Name = "PicIrr"
        Me.PicIrr.Size = New System.Drawing.Size(397, 240)
        Me.PicIrr.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicIrr.TabIndex = 0
        Me.PicIrr.TabStop = False
        '
        'GroupBox15
        '
        Me.GroupBox15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox15.Controls.Add(Me.GrdSuperf)
        Me.GroupBox15.Location = New System.Drawing.Point(569, 3)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(739, 267)
        Me.GroupBox15.TabIndex = 3
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Distribuzione di superfici e oggetti"
        '
        'GrdSuperf
        '
        Me.GrdSuperf.AllowUserToAddRows = False
        Me.GrdSuperf.AllowUserToDeleteRows = False
        Me.GrdSuperf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GrdSuperf.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdSuperf.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle276e.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle276e.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle276e.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle276e.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle276e.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle276e.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle276e.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdSuperf.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle276e
        Me.GrdSuperf.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdSuperf.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn45, Me.Column16})
        DataGridViewCellStyle288f.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle288f.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle288f.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle288f.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle288f.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle288f.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle288f.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdSuperf.DefaultCellStyle = DataGridViewCellStyle288f
        Me.GrdSuperf.Location = New System.Drawing.Point(11, 21)
        Me.GrdSuperf.Name = "GrdSuperf"
        DataGridViewCellStyle300f.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle300f.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle300f.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle300f.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle300f.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle300f.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle300f.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdSuperf.RowHeadersDefaultCellStyle = DataGridViewCellStyle300f
        Me.GrdSuperf.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.GrdSuperf.Size = New System.Drawing.Size(719, 230)
        Me.GrdSuperf.TabIndex = 2
        Me.GrdSuperf.TabStop = False
        '
        'DataGridViewTextBoxColumn45
        '
        DataGridViewCellStyle252f.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle252f.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn45.DefaultCellStyle = DataGridViewCellStyle252f
        Me.DataGridViewTextBoxColumn45.HeaderText = "A / Nr"
        Me.DataGridViewTextBoxColumn45.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        Me.DataGridViewTextBoxColumn45.ReadOnly = True
        Me.DataGridViewTextBoxColumn45.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn45.ToolTipText = "Area o Numero"
        Me.DataGridViewTextBoxColumn45.Width = 70
        '
        'Column16
        '
        Me.Column16.HeaderText = "Superficie associata"
        Me.Column16.MinimumWidth = 8
        Me.Column16.Name = "Column16"
        Me.Column16.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Column16.Width = 150
        '
        'GroupBox16
        '
        Me.GroupBox16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox16.Controls.Add(Me.BtnDettIrreg)
        Me.GroupBox16.Controls.Add(Me.BtnInfoT)
        Me.GroupBox16.Controls.Add(Me.Label60)
        Me.GroupBox16.Controls.Add(Me.LblFt)
        Me.GroupBox16.Controls.Add(Me.Label59)
        Me.GroupBox16.Controls.Add(Me.TabT)
        Me.GroupBox16.Location = New System.Drawing.Point(569, 276)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(739, 341)
        Me.GroupBox16.TabIndex = 4
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Risultati"
        '
        'BtnDettIrreg
        '
        Me.BtnDettIrreg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnDettIrreg.Location = New System.Drawing.Point(650, 19)
        Me.BtnDettIrreg.Name = "BtnDettIrreg"
        Me.BtnDettIrreg.Size = New System.Drawing.Size(80, 40)
        Me.BtnDettIrreg.TabIndex = 10
        Me.BtnDettIrreg.Text = "Vedi dettagli"
        Me.BtnDettIrreg.UseVisualStyleBackColor = True
        '
        'BtnInfoT
        '
        Me.BtnInfoT.BackColor = System.Drawing.Color.White
        Me.BtnInfoT.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnInfoT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnInfoT.ForeColor = System.Drawing.Color.Transparent
        Me.BtnInfoT.Image = CType(resources.GetObject("BtnInfoT.Image"), System.Drawing.Image)
        Me.BtnInfoT.Location = New System.Drawing.Point(21, 16)
        Me.BtnInfoT.Name = "BtnInfoT"
        Me.BtnInfoT.Size = New System.Drawing.Size(32, 35)
        Me.BtnInfoT.TabIndex = 7
        Me.BtnInfoT.UseVisualStyleBackColor = False
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(264, 27)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(20, 13)
        Me.Label60.TabIndex = 2
        Me.Label60.Text = "Hz"
        '
        'LblFt
        '
        Me.LblFt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblFt.Location = New System.Drawing.Point(208, 23)
        Me.LblFt.Name = "LblFt"
        Me.LblFt.Size = New System.Drawing.Size(50, 21)
        Me.LblFt.TabIndex = 1
        Me.LblFt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(81, 27)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(121, 13)
        Me.Label59.TabIndex = 0
        Me.Label59.Text = "Frequenza di transizione"
        '
        'TabT
        '
        Me.TabT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabT.Controls.Add(Me.TabPage7)
        Me.TabT.Controls.Add(Me.TabPage8)
        Me.TabT.Controls.Add(Me.TabPage9)
        Me.TabT.Controls.Add(Me.TabPage10)
        Me.TabT.Location = New System.Drawing.Point(4, 51)
        Me.TabT.Name = "TabT"
        Me.TabT.SelectedIndex = 0
        Me.TabT.Size = New System.Drawing.Size(732, 287)
        Me.TabT.TabIndex = 9
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.chrT)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(724, 261)
        Me.TabPage7.TabIndex = 0
        Me.TabPage7.Text = "Visualizzazione grafica"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'chrT
        '
        Me.chrT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chrT.Location = New System.Drawing.Point(3, 3)
        Me.chrT.Name = "chrT"
        Me.chrT.Size = New System.Drawing.Size(718, 255)
        Me.chrT.TabIndex = 10
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.GrdTxyzd)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(724, 261)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "Visualizzazione tabellare"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'GrdTxyzd
        '
        Me.GrdTxyzd.AllowUserToAddRows = False
        Me.GrdTxyzd.AllowUserToDeleteRows = False
        Me.GrdTxyzd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GrdTxyzd.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdTxyzd.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle276f.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle276f.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle276f.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle276f.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle276f.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle276f.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle276f.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdTxyzd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle276f
        Me.GrdTxyzd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdTxyzd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn67, Me.DataGridViewTextBoxColumn68, Me.DataGridViewTextBoxColumn69, Me.DataGridViewTextBoxColumn70, Me.DataGridViewTextBoxColumn71, Me.DataGridViewTextBoxColumn72})
        DataGridViewCellStyle288g.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle288g.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle288g.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle288g.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle288g.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle288g.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle288g.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdTxyzd.DefaultCellStyle = DataGridViewCellStyle288g
        Me.GrdTxyzd.Location = New System.Drawing.Point(3, 6)
        Me.GrdTxyzd.Name = "GrdTxyzd"
    End Sub

End Class
