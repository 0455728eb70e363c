Partial Class FrmAssorb
    Inherits MyForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim Resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAssorb))
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        rbtAmbAltro.AutoSize = True
        rbtAmbAltro.Location = New System.Drawing.Point(17, 67)
        rbtAmbAltro.Name = "rbtAmbAltro"
        rbtAmbAltro.Size = New System.Drawing.Size(80, 17)
        rbtAmbAltro.TabIndex = 2
        rbtAmbAltro.TabStop = True
        rbtAmbAltro.Tag = "0"
        rbtAmbAltro.Text = "Altre attività"
        rbtAmbAltro.UseVisualStyleBackColor = True
        '
        'rbtAmbSport
        '
        rbtAmbSport.AutoSize = True
        rbtAmbSport.Location = New System.Drawing.Point(17, 45)
        rbtAmbSport.Name = "rbtAmbSport"
        rbtAmbSport.Size = New System.Drawing.Size(177, 17)
        rbtAmbSport.TabIndex = 1
        rbtAmbSport.TabStop = True
        rbtAmbSport.Tag = "2"
        rbtAmbSport.Text = "Attività sportive (2000-10000 m³)"
        rbtAmbSport.UseVisualStyleBackColor = True
        '
        'rbtAmbParl
        '
        rbtAmbParl.AutoSize = True
        rbtAmbParl.Location = New System.Drawing.Point(17, 23)
        rbtAmbParl.Name = "rbtAmbParl"
        rbtAmbParl.Size = New System.Drawing.Size(177, 17)
        rbtAmbParl.TabIndex = 0
        rbtAmbParl.TabStop = True
        rbtAmbParl.Tag = "1"
        rbtAmbParl.Text = "Ascolto del parlato (50-2000 m³) "
        rbtAmbParl.UseVisualStyleBackColor = True
        '
        'lblVerTott11367
        '
        lblVerTott11367.AutoSize = True
        lblVerTott11367.ForeColor = System.Drawing.Color.Red
        lblVerTott11367.Location = New System.Drawing.Point(301, 51)
        lblVerTott11367.Name = "lblVerTott11367"
        lblVerTott11367.Size = New System.Drawing.Size(152, 13)
        lblVerTott11367.TabIndex = 26
        lblVerTott11367.Text = "Verifica T ottimale non prevista"
        lblVerTott11367.Visible = False
        '
        'pnlVerTott
        '
        pnlVerTott.Controls.Add(Label62)
        pnlVerTott.Controls.Add(lblTmax)
        pnlVerTott.Controls.Add(Label29)
        pnlVerTott.Controls.Add(lblTott)
        pnlVerTott.Controls.Add(Label18)
        pnlVerTott.Controls.Add(Label17)
        pnlVerTott.Controls.Add(Label28)
        pnlVerTott.Location = New System.Drawing.Point(267, 15)
        pnlVerTott.Name = "pnlVerTott"
        pnlVerTott.Size = New System.Drawing.Size(396, 93)
        pnlVerTott.TabIndex = 25
        '
        'Label62
        '
        Label62.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label62.Location = New System.Drawing.Point(226, 31)
        Label62.Name = "Label62"
        Label62.Size = New System.Drawing.Size(150, 31)
        Label62.TabIndex = 25
        Label62.Text = "ambiente non occupato"
        Label62.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTmax
        '
        lblTmax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        lblTmax.Location = New System.Drawing.Point(152, 57)
        lblTmax.Name = "lblTmax"
        lblTmax.Size = New System.Drawing.Size(50, 21)
        lblTmax.TabIndex = 24
        lblTmax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Label29.AutoSize = True
        Label29.Location = New System.Drawing.Point(208, 61)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(12, 13)
        Label29.TabIndex = 23
        Label29.Text = "s"
        '
        'lblTott
        '
        lblTott.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        lblTott.Location = New System.Drawing.Point(152, 13)
        lblTott.Name = "lblTott"
        lblTott.Size = New System.Drawing.Size(50, 21)
        lblTott.TabIndex = 20
        lblTott.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Label18.AutoSize = True
        Label18.Location = New System.Drawing.Point(25, 17)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(121, 13)
        Label18.TabIndex = 18
        Label18.Text = "T ottimale 500Hz - 1kHz"
        Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Label17.AutoSize = True
        Label17.Location = New System.Drawing.Point(208, 17)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(12, 13)
        Label17.TabIndex = 19
        Label17.Text = "s"
        '
        'Label28
        '
        Label28.AutoSize = True
        Label28.Location = New System.Drawing.Point(21, 61)
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(125, 13)
        Label28.TabIndex = 22
        Label28.Text = "T massimo 250Hz - 4kHz"
        Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox11
        '
        GroupBox11.Controls.Add(LblNotaSTI)
        GroupBox11.Controls.Add(LblC50min)
        GroupBox11.Controls.Add(Label15)
        GroupBox11.Controls.Add(Label27)
        GroupBox11.Controls.Add(LblSTImin)
        GroupBox11.Controls.Add(Label7)
        GroupBox11.Location = New System.Drawing.Point(14, 513)
        GroupBox11.Name = "GroupBox11"
        GroupBox11.Size = New System.Drawing.Size(323, 89)
        GroupBox11.TabIndex = 33
        GroupBox11.TabStop = False
        '
        'LblNotaSTI
        '
        LblNotaSTI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        LblNotaSTI.Location = New System.Drawing.Point(48, 49)
        LblNotaSTI.Name = "LblNotaSTI"
        LblNotaSTI.Size = New System.Drawing.Size(250, 31)
        LblNotaSTI.TabIndex = 32
        LblNotaSTI.Text = "ambiente arredato con due persone al massimo"
        LblNotaSTI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        LblNotaSTI.Visible = False
        '
        'LblC50min
        '
        LblC50min.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        LblC50min.Location = New System.Drawing.Point(223, 17)
        LblC50min.Name = "LblC50min"
        LblC50min.Size = New System.Drawing.Size(50, 21)
        LblC50min.TabIndex = 29
        LblC50min.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Label15.AutoSize = True
        Label15.Location = New System.Drawing.Point(156, 21)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(61, 13)
        Label15.TabIndex = 27
        Label15.Text = "C50 minimo"
        Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Label27.AutoSize = True
        Label27.Location = New System.Drawing.Point(279, 21)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(20, 13)
        Label27.TabIndex = 28
        Label27.Text = "dB"
        '
        'LblSTImin
        '
        LblSTImin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        LblSTImin.Location = New System.Drawing.Point(71, 17)
        LblSTImin.Name = "LblSTImin"
        LblSTImin.Size = New System.Drawing.Size(50, 21)
        LblSTImin.TabIndex = 26
        LblSTImin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Label7.AutoSize = True
        Label7.Location = New System.Drawing.Point(6, 21)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(59, 13)
        Label7.TabIndex = 24
        Label7.Text = "STI minimo"
        Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpScuola
        '
        grpScuola.Controls.Add(lblVerTlim51297)
        grpScuola.Controls.Add(pnlVerTlim)
        grpScuola.Controls.Add(LblNotaSTI2)
        grpScuola.Controls.Add(rbtDestUsoAltro)
        grpScuola.Controls.Add(rbtDestUsoScuola)
        grpScuola.Controls.Add(pnlScuola)
        grpScuola.Location = New System.Drawing.Point(14, 23)
        grpScuola.Name = "grpScuola"
        grpScuola.Size = New System.Drawing.Size(875, 123)
        grpScuola.TabIndex = 25
        grpScuola.TabStop = False
        grpScuola.Text = "DPCM 5/12/97 - Limiti di legge"
        '
        'lblVerTlim51297
        '
        lblVerTlim51297.AutoSize = True
        lblVerTlim51297.ForeColor = System.Drawing.Color.Red
        lblVerTlim51297.Location = New System.Drawing.Point(301, 45)
        lblVerTlim51297.Name = "lblVerTlim51297"
        lblVerTlim51297.Size = New System.Drawing.Size(129, 13)
        lblVerTlim51297.TabIndex = 27
        lblVerTlim51297.Text = "Verifica limite non prevista"
        lblVerTlim51297.Visible = False
        '
        'pnlVerTlim
        '
        pnlVerTlim.Controls.Add(lblTlim)
        pnlVerTlim.Controls.Add(Label26)
        pnlVerTlim.Controls.Add(Label23)
        pnlVerTlim.Location = New System.Drawing.Point(267, 17)
        pnlVerTlim.Name = "pnlVerTlim"
        pnlVerTlim.Size = New System.Drawing.Size(177, 81)
        pnlVerTlim.TabIndex = 27
        pnlVerTlim.Visible = False
        '
        'lblTlim
        '
        lblTlim.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        lblTlim.Location = New System.Drawing.Point(68, 48)
        lblTlim.Name = "lblTlim"
        lblTlim.Size = New System.Drawing.Size(50, 21)
        lblTlim.TabIndex = 23
        lblTlim.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Label26.AutoSize = True
        Label26.Location = New System.Drawing.Point(124, 52)
        Label26.Name = "Label26"
        Label26.Size = New System.Drawing.Size(12, 13)
        Label26.TabIndex = 22
        Label26.Text = "s"
        '
        'Label23
        '
        Label23.AutoSize = True
        Label23.Location = New System.Drawing.Point(11, 10)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(138, 26)
        Label23.TabIndex = 21
        Label23.Text = "T massimo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "valore medio 250Hz - 2kHz "
        Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblNotaSTI2
        '
        LblNotaSTI2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        LblNotaSTI2.Location = New System.Drawing.Point(452, 40)
        LblNotaSTI2.Name = "LblNotaSTI2"
        LblNotaSTI2.Size = New System.Drawing.Size(250, 31)
        LblNotaSTI2.TabIndex = 33
        LblNotaSTI2.Text = "ambiente arredato con due persone al massimo"
        LblNotaSTI2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        LblNotaSTI2.Visible = False
        '
        'rbtDestUsoAltro
        '
        rbtDestUsoAltro.AutoSize = True
        rbtDestUsoAltro.Location = New System.Drawing.Point(12, 81)
        rbtDestUsoAltro.Name = "rbtDestUsoAltro"
        rbtDestUsoAltro.Size = New System.Drawing.Size(136, 17)
        rbtDestUsoAltro.TabIndex = 26
        rbtDestUsoAltro.TabStop = True
        rbtDestUsoAltro.Tag = "0"
        rbtDestUsoAltro.Text = "Altra destinazione d'uso"
        rbtDestUsoAltro.UseVisualStyleBackColor = True
        '
        'rbtDestUsoScuola
        '
        rbtDestUsoScuola.AutoSize = True
        rbtDestUsoScuola.Location = New System.Drawing.Point(12, 23)
        rbtDestUsoScuola.Name = "rbtDestUsoScuola"
        rbtDestUsoScuola.Size = New System.Drawing.Size(109, 17)
        rbtDestUsoScuola.TabIndex = 25
        rbtDestUsoScuola.TabStop = True
        rbtDestUsoScuola.Tag = "5"
        rbtDestUsoScuola.Text = "Edificio scolastico"
        rbtDestUsoScuola.UseVisualStyleBackColor = True
        '
        'pnlScuola
        '
        pnlScuola.Controls.Add(rbtScuolaAltro)
        pnlScuola.Controls.Add(rbtScuolaPalestre)
        pnlScuola.Controls.Add(rbtScuolaAule)
        pnlScuola.Location = New System.Drawing.Point(152, 17)
        pnlScuola.Name = "pnlScuola"
        pnlScuola.Size = New System.Drawing.Size(111, 65)
        pnlScuola.TabIndex = 24
        pnlScuola.Visible = False
        '
        'rbtScuolaAltro
        '
        rbtScuolaAltro.AutoSize = True
        rbtScuolaAltro.Location = New System.Drawing.Point(12, 41)
        rbtScuolaAltro.Name = "rbtScuolaAltro"
        rbtScuolaAltro.Size = New System.Drawing.Size(92, 17)
        rbtScuolaAltro.TabIndex = 2
        rbtScuolaAltro.TabStop = True
        rbtScuolaAltro.Tag = "0"
        rbtScuolaAltro.Text = "Altro ambiente"
        rbtScuolaAltro.UseVisualStyleBackColor = True
        '
        'rbtScuolaPalestre
        '
        rbtScuolaPalestre.AutoSize = True
        rbtScuolaPalestre.Location = New System.Drawing.Point(12, 23)
        rbtScuolaPalestre.Name = "rbtScuolaPalestre"
        rbtScuolaPalestre.Size = New System.Drawing.Size(63, 17)
        rbtScuolaPalestre.TabIndex = 1
        rbtScuolaPalestre.TabStop = True
        rbtScuolaPalestre.Tag = "2"
        rbtScuolaPalestre.Text = "Palestra"
        rbtScuolaPalestre.UseVisualStyleBackColor = True
        '
        'rbtScuolaAule
        '
        rbtScuolaAule.AutoSize = True
        rbtScuolaAule.Location = New System.Drawing.Point(12, 6)
        rbtScuolaAule.Name = "rbtScuolaAule"
        rbtScuolaAule.Size = New System.Drawing.Size(46, 17)
        rbtScuolaAule.TabIndex = 0
        rbtScuolaAule.TabStop = True
        rbtScuolaAule.Tag = "1"
        rbtScuolaAule.Text = "Aula"
        rbtScuolaAule.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Label24.AutoSize = True
        Label24.Location = New System.Drawing.Point(860, 199)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(12, 13)
        Label24.TabIndex = 16
        Label24.Text = "s"
        '
        'lblTrivM
        '
        lblTrivM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        lblTrivM.Location = New System.Drawing.Point(804, 195)
        lblTrivM.Name = "lblTrivM"
        lblTrivM.Size = New System.Drawing.Size(50, 21)
        lblTrivM.TabIndex = 17
        lblTrivM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Label25.AutoSize = True
        Label25.Location = New System.Drawing.Point(726, 185)
        Label25.Name = "Label25"
        Label25.Size = New System.Drawing.Size(72, 39)
        Label25.TabIndex = 15
        Label25.Text = "T calcolato" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "valore medio" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "250Hz - 2kHz"
        Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabRiv
        '
        TabRiv.AutoScroll = True
        TabRiv.Controls.Add(TableLayoutPanel2)
        TabRiv.Controls.Add(Panel3)
        TabRiv.Location = New System.Drawing.Point(4, 22)
        TabRiv.Margin = New System.Windows.Forms.Padding(2)
        TabRiv.Name = "TabRiv"
        TabRiv.Padding = New System.Windows.Forms.Padding(2)
        TabRiv.Size = New System.Drawing.Size(1311, 617)
        TabRiv.TabIndex = 1
        TabRiv.Text = "Tempo di riverberazione"
        TabRiv.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        TableLayoutPanel2.ColumnCount = 1
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel2.Controls.Add(GroupBox2, 0, 1)
        TableLayoutPanel2.Controls.Add(GroupBox1, 0, 0)
        TableLayoutPanel2.Location = New System.Drawing.Point(2, 3)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 2
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel2.Size = New System.Drawing.Size(1307, 616)
        TableLayoutPanel2.TabIndex = 25
        '
        'GroupBox2
        '
        GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        GroupBox2.Controls.Add(TabTriv)
        GroupBox2.Controls.Add(GrdStrutt)
        GroupBox2.Controls.Add(btnElim)
        GroupBox2.Controls.Add(Label13)
        GroupBox2.Location = New System.Drawing.Point(3, 311)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New System.Drawing.Size(1301, 302)
        GroupBox2.TabIndex = 24
        GroupBox2.TabStop = False
        GroupBox2.Text = "Tabella riassuntiva"
        '
        'TabTriv
        '
        TabTriv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        TabTriv.Controls.Add(TabPage4)
        TabTriv.Controls.Add(TabPage5)
        TabTriv.Location = New System.Drawing.Point(637, 31)
        TabTriv.Name = "TabTriv"
        TabTriv.SelectedIndex = 0
        TabTriv.Size = New System.Drawing.Size(662, 266)
        TabTriv.TabIndex = 20
        '
        'TabPage4
        '
        TabPage4.Controls.Add(chrTriv)
        TabPage4.Location = New System.Drawing.Point(4, 22)
        TabPage4.Name = "TabPage4"
        TabPage4.Padding = New System.Windows.Forms.Padding(3)
        TabPage4.Size = New System.Drawing.Size(654, 240)
        TabPage4.TabIndex = 0
        TabPage4.Text = "Visualizzazione grafica"
        TabPage4.UseVisualStyleBackColor = True
        '
        'chrTriv
        '
        chrTriv.Dock = System.Windows.Forms.DockStyle.Fill
        chrTriv.Location = New System.Drawing.Point(3, 3)
        chrTriv.Name = "chrTriv"
        chrTriv.Size = New System.Drawing.Size(648, 234)
        chrTriv.TabIndex = 0
        '
        'TabPage5
        '
        TabPage5.Controls.Add(GrdTott)
        TabPage5.Controls.Add(GrdT60)
        TabPage5.Location = New System.Drawing.Point(4, 22)
        TabPage5.Name = "TabPage5"
        TabPage5.Padding = New System.Windows.Forms.Padding(3)
        TabPage5.Size = New System.Drawing.Size(654, 240)
        TabPage5.TabIndex = 1
        TabPage5.Text = "Visualizzazione tabellare"
        TabPage5.UseVisualStyleBackColor = True
        '
        'GrdTott
        '
        GrdTott.AllowUserToAddRows = False
        GrdTott.AllowUserToDeleteRows = False
        GrdTott.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        GrdTott.BorderStyle = System.Windows.Forms.BorderStyle.None
        GrdTott.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        GrdTott.ColumnHeadersVisible = False
        GrdTott.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Column14})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        GrdTott.DefaultCellStyle = DataGridViewCellStyle1
        GrdTott.Location = New System.Drawing.Point(6, 91)
        GrdTott.Name = "GrdTott"
        GrdTott.ReadOnly = True
        GrdTott.RowHeadersWidth = 250
        GrdTott.Size = New System.Drawing.Size(370, 152)
        GrdTott.TabIndex = 20
        GrdTott.TabStop = False
        '
        'Column14
        '
        Column14.HeaderText = "Column14"
        Column14.MinimumWidth = 8
        Column14.Name = "Column14"
        Column14.ReadOnly = True
        Column14.Width = 70
        '
        'GrdT60
        '
        GrdT60.AllowUserToAddRows = False
        GrdT60.AllowUserToDeleteRows = False
        GrdT60.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        GrdT60.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllHeaders
        GrdT60.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        GrdT60.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        GrdT60.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        GrdT60.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Column8, Column9, Column10, Column11, Column12, Column13})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        GrdT60.DefaultCellStyle = DataGridViewCellStyle3
        GrdT60.Location = New System.Drawing.Point(6, 6)
        GrdT60.Name = "GrdT60"
        GrdT60.ReadOnly = True
        GrdT60.RowHeadersWidth = 250
        GrdT60.Size = New System.Drawing.Size(646, 82)
        GrdT60.TabIndex = 0
        GrdT60.TabStop = False
        '
        'Column8
        '
        Column8.HeaderText = "125Hz"
        Column8.MinimumWidth = 8
        Column8.Name = "Column8"
        Column8.ReadOnly = True
        Column8.Width = 70
        '
        'Column9
        '
        Column9.HeaderText = "250Hz"
        Column9.MinimumWidth = 8
        Column9.Name = "Column9"
        Column9.ReadOnly = True
        Column9.Width = 70
        '
        'Column10
        '
        Column10.HeaderText = "500Hz"
        Column10.MinimumWidth = 8
        Column10.Name = "Column10"
        Column10.ReadOnly = True
        Column10.Width = 70
        '
        'Column11
        '
        Column11.HeaderText = "1kHz"
        Column11.MinimumWidth = 8
        Column11.Name = "Column11"
        Column11.ReadOnly = True
        Column11.Width = 70
        '
        'Column12
        '
        Column12.HeaderText = "2kHz"
        Column12.MinimumWidth = 8
        Column12.Name = "Column12"
        Column12.ReadOnly = True
        Column12.Width = 70
        '
        'Column13
        '
        Column13.HeaderText = "4kHz"
        Column13.MinimumWidth = 8
        Column13.Name = "Column13"
        Column13.ReadOnly = True
        Column13.Width = 70
        '
        'GrdStrutt
        '
        GrdStrutt.AllowUserToAddRows = False
        GrdStrutt.AllowUserToDeleteRows = False
        GrdStrutt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        GrdStrutt.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        GrdStrutt.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        GrdStrutt.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        GrdStrutt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        GrdStrutt.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn1, DataGridViewTextBoxColumn2, DataGridViewTextBoxColumn3, DataGridViewTextBoxColumn4, DataGridViewTextBoxColumn5, DataGridViewTextBoxColumn6, DataGridViewTextBoxColumn7})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        GrdStrutt.DefaultCellStyle = DataGridViewCellStyle5
        GrdStrutt.Location = New System.Drawing.Point(14, 28)
        GrdStrutt.Name = "GrdStrutt"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        GrdStrutt.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        GrdStrutt.RowHeadersWidth = 160
        GrdStrutt.Size = New System.Drawing.Size(612, 216)
        GrdStrutt.TabIndex = 1
        GrdStrutt.TabStop = False
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle7
        DataGridViewTextBoxColumn1.HeaderText = "A / Nr"
        DataGridViewTextBoxColumn1.MinimumWidth = 10
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ToolTipText = "Area o Numero"
        DataGridViewTextBoxColumn1.Width = 60
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "F2"
        DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle8
        DataGridViewTextBoxColumn2.HeaderText = "125Hz"
        DataGridViewTextBoxColumn2.MinimumWidth = 10
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn2.ReadOnly = True
        DataGridViewTextBoxColumn2.Width = 60
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "F2"
        DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle9
        DataGridViewTextBoxColumn3.HeaderText = "250Hz"
        DataGridViewTextBoxColumn3.MinimumWidth = 10
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.ReadOnly = True
        DataGridViewTextBoxColumn3.Width = 60
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "F2"
        DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle10
        DataGridViewTextBoxColumn4.HeaderText = "500Hz"
        DataGridViewTextBoxColumn4.MinimumWidth = 10
        DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        DataGridViewTextBoxColumn4.ReadOnly = True
        DataGridViewTextBoxColumn4.Width = 60
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "F2"
        DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle11
        DataGridViewTextBoxColumn5.HeaderText = "1kHz"
        DataGridViewTextBoxColumn5.MinimumWidth = 10
        DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        DataGridViewTextBoxColumn5.ReadOnly = True
        DataGridViewTextBoxColumn5.Width = 60
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "F2"
        DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle12
        DataGridViewTextBoxColumn6.HeaderText = "2kHz"
        DataGridViewTextBoxColumn6.MinimumWidth = 10
        DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        DataGridViewTextBoxColumn6.ReadOnly = True
        DataGridViewTextBoxColumn6.Width = 60
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "F2"
        DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle13
        DataGridViewTextBoxColumn7.HeaderText = "4kHz"
        DataGridViewTextBoxColumn7.MinimumWidth = 10
        DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        DataGridViewTextBoxColumn7.ReadOnly = True
        DataGridViewTextBoxColumn7.Width = 60
        '
        'btnElim
        '
        btnElim.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        btnElim.Enabled = False
        btnElim.Location = New System.Drawing.Point(546, 253)
        btnElim.Name = "btnElim"
        btnElim.Size = New System.Drawing.Size(80, 40)
        btnElim.TabIndex = 10
        btnElim.Text = "Elimina"
        btnElim.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Label13.AutoSize = True
        Label13.Location = New System.Drawing.Point(640, 13)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(120, 13)
        Label13.TabIndex = 9
        Label13.Text = "Tempo di riverberazione"
        '
        'GroupBox1
        '
        GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        GroupBox1.Controls.Add(chrAlpha)
        GroupBox1.Controls.Add(btnUte)
        GroupBox1.Controls.Add(grdElem)
        GroupBox1.Controls.Add(cboCat)
        GroupBox1.Controls.Add(btnAgg)
        GroupBox1.Controls.Add(pnlArea)
        GroupBox1.Controls.Add(pnlNr)
        GroupBox1.Location = New System.Drawing.Point(3, 3)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New System.Drawing.Size(1301, 302)
        GroupBox1.TabIndex = 23
        GroupBox1.TabStop = False
        GroupBox1.Text = "Definizione superfici ed elementi"
        '
        'chrAlpha
        '
        chrAlpha.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        chrAlpha.Location = New System.Drawing.Point(644, 11)
        chrAlpha.Name = "chrAlpha"
        chrAlpha.Size = New System.Drawing.Size(651, 285)
        chrAlpha.TabIndex = 14
        '
        'btnUte
        '
        btnUte.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        btnUte.Location = New System.Drawing.Point(436, 258)
        btnUte.Name = "btnUte"
        btnUte.Size = New System.Drawing.Size(104, 41)
        btnUte.TabIndex = 13
        btnUte.Text = "Superfici/elementi utente"
        btnUte.UseVisualStyleBackColor = True
        '
        'grdElem
        '
        grdElem.AllowUserToAddRows = False
        grdElem.AllowUserToDeleteRows = False
        grdElem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        grdElem.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        grdElem.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        grdElem.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        grdElem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        grdElem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Column1, Column2, Column3, Column4, Column5, Column6, Column7})
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        grdElem.DefaultCellStyle = DataGridViewCellStyle15
        grdElem.Location = New System.Drawing.Point(14, 46)
        grdElem.Name = "grdElem"
        grdElem.ReadOnly = True
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        grdElem.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        grdElem.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        grdElem.Size = New System.Drawing.Size(612, 206)
        grdElem.TabIndex = 1
        grdElem.TabStop = False
        '
        'Column1
        '
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Column1.DefaultCellStyle = DataGridViewCellStyle17
        Column1.HeaderText = "Descrizione"
        Column1.MinimumWidth = 10
        Column1.Name = "Column1"
        Column1.ReadOnly = True
        Column1.Width = 160
        '
        'Column2
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "F2"
        Column2.DefaultCellStyle = DataGridViewCellStyle18
        Column2.HeaderText = "125Hz"
        Column2.MinimumWidth = 10
        Column2.Name = "Column2"
        Column2.ReadOnly = True
        Column2.Width = 60
        '
        'Column3
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.Format = "F2"
        Column3.DefaultCellStyle = DataGridViewCellStyle19
        Column3.HeaderText = "250Hz"
        Column3.MinimumWidth = 10
        Column3.Name = "Column3"
        Column3.ReadOnly = True
        Column3.Width = 60
        '
        'Column4
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "F2"
        Column4.DefaultCellStyle = DataGridViewCellStyle20
        Column4.HeaderText = "500Hz"
        Column4.MinimumWidth = 10
        Column4.Name = "Column4"
        Column4.ReadOnly = True
        Column4.Width = 60
        '
        'Column5
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "F2"
        Column5.DefaultCellStyle = DataGridViewCellStyle21
        Column5.HeaderText = "1kHz"
        Column5.MinimumWidth = 10
        Column5.Name = "Column5"
        Column5.ReadOnly = True
        Column5.Width = 60
        '
        'Column6
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Format = "F2"
        Column6.DefaultCellStyle = DataGridViewCellStyle22
        Column6.HeaderText = "2kHz"
        Column6.MinimumWidth = 10
        Column6.Name = "Column6"
        Column6.ReadOnly = True
        Column6.Width = 60
        '
        'Column7
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "F2"
        Column7.DefaultCellStyle = DataGridViewCellStyle23
        Column7.HeaderText = "4kHz"
        Column7.MinimumWidth = 10
        Column7.Name = "Column7"
        Column7.ReadOnly = True
        Column7.Width = 60
        '
        'cboCat
        '
        cboCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboCat.FormattingEnabled = True
        cboCat.Items.AddRange(New Object() {"Pavimenti", "Soffitti", "Pareti", "Buffles", "Risuonatori", "Elementi umani", "Elementi di arredo", "Varie", "Materiali utente"})
        cboCat.Location = New System.Drawing.Point(14, 19)
        cboCat.Name = "cboCat"
        cboCat.Size = New System.Drawing.Size(236, 21)
        cboCat.TabIndex = 0
        '
        'btnAgg
        '
        btnAgg.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        btnAgg.Location = New System.Drawing.Point(546, 258)
        btnAgg.Name = "btnAgg"
        btnAgg.Size = New System.Drawing.Size(80, 40)
        btnAgg.TabIndex = 10
        btnAgg.Text = "Aggiungi"
        btnAgg.UseVisualStyleBackColor = True
        '
        'pnlArea
        '
        pnlArea.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        pnlArea.Controls.Add(Label11)
        pnlArea.Controls.Add(txtArea)
        pnlArea.Controls.Add(Label12)
        pnlArea.Location = New System.Drawing.Point(15, 262)
        pnlArea.Name = "pnlArea"
        pnlArea.Size = New System.Drawing.Size(160, 35)
        pnlArea.TabIndex = 11
        '
        'Label11
        '
        Label11.AutoSize = True
        Label11.Location = New System.Drawing.Point(129, 10)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(18, 13)
        Label11.TabIndex = 7
        Label11.Text = "m²"
        '
        'txtArea
        '
        txtArea.Location = New System.Drawing.Point(73, 6)
        txtArea.Name = "txtArea"
        txtArea.Size = New System.Drawing.Size(50, 20)
        txtArea.TabIndex = 6
        '
        'Label12
        '
        Label12.AutoSize = True
        Label12.Location = New System.Drawing.Point(38, 10)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(29, 13)
        Label12.TabIndex = 5
        Label12.Text = "Area"
        '
        'pnlNr
        '
        pnlNr.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        pnlNr.Controls.Add(txtNr)
        pnlNr.Controls.Add(Label14)
        pnlNr.Location = New System.Drawing.Point(15, 262)
        pnlNr.Name = "pnlNr"
        pnlNr.Size = New System.Drawing.Size(160, 35)
        pnlNr.TabIndex = 12
        '
        'txtNr
        '
        txtNr.Location = New System.Drawing.Point(73, 6)
        txtNr.Name = "txtNr"
        txtNr.Size = New System.Drawing.Size(50, 20)
        txtNr.TabIndex = 6
        '
        'Label14
        '
        Label14.AutoSize = True
        Label14.Location = New System.Drawing.Point(12, 3)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(55, 26)
        Label14.TabIndex = 5
        Label14.Text = "Numero di" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "elementi"
        Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel3
        '
        Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Panel3.Location = New System.Drawing.Point(946, 263)
        Panel3.Name = "Panel3"
        Panel3.Size = New System.Drawing.Size(21, 257)
        Panel3.TabIndex = 14
        '
        'TabSTI
        '
        TabSTI.AutoScroll = True
        TabSTI.Controls.Add(GroupBox5)
        TabSTI.Controls.Add(BtnInfoRc)
        TabSTI.Controls.Add(Label35)
        TabSTI.Controls.Add(GrdRc)
        TabSTI.Controls.Add(GroupBox9)
        TabSTI.Controls.Add(BtnDettSti)
        TabSTI.Controls.Add(GroupBox8)
        TabSTI.Controls.Add(Label36)
        TabSTI.Controls.Add(GrdMti)
        TabSTI.Controls.Add(Label37)
        TabSTI.Controls.Add(GrdLs)
        TabSTI.Location = New System.Drawing.Point(4, 22)
        TabSTI.Margin = New System.Windows.Forms.Padding(2)
        TabSTI.Name = "TabSTI"
        TabSTI.Size = New System.Drawing.Size(1311, 617)
        TabSTI.TabIndex = 2
        TabSTI.Text = "STI"
        TabSTI.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        GroupBox5.Controls.Add(BtnTcalc)
        GroupBox5.Controls.Add(BtnInfoQ)
        GroupBox5.Controls.Add(Label4)
        GroupBox5.Controls.Add(GrdQ)
        GroupBox5.Controls.Add(Label8)
        GroupBox5.Controls.Add(GrdT)
        GroupBox5.Controls.Add(Label9)
        GroupBox5.Controls.Add(GroupBox6)
        GroupBox5.Controls.Add(GroupBox7)
        GroupBox5.Controls.Add(GrdLn)
        GroupBox5.Location = New System.Drawing.Point(14, 17)
        GroupBox5.Name = "GroupBox5"
        GroupBox5.Size = New System.Drawing.Size(483, 455)
        GroupBox5.TabIndex = 1
        GroupBox5.TabStop = False
        GroupBox5.Text = "Dati in ingresso"
        '
        'BtnTcalc
        '
        BtnTcalc.Location = New System.Drawing.Point(316, 19)
        BtnTcalc.Margin = New System.Windows.Forms.Padding(2)
        BtnTcalc.Name = "BtnTcalc"
        BtnTcalc.Size = New System.Drawing.Size(157, 21)
        BtnTcalc.TabIndex = 0
        BtnTcalc.Text = "Inserisci T calcolato"
        BtnTcalc.UseVisualStyleBackColor = True
        '
        'BtnInfoQ
        '
        BtnInfoQ.BackColor = System.Drawing.Color.White
        BtnInfoQ.FlatAppearance.BorderColor = System.Drawing.Color.White
        BtnInfoQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        BtnInfoQ.ForeColor = System.Drawing.Color.Transparent
        BtnInfoQ.Image = CType(Resources.GetObject("BtnInfoQ.Image"), System.Drawing.Image)
        BtnInfoQ.Location = New System.Drawing.Point(132, 245)
        BtnInfoQ.Name = "BtnInfoQ"
        BtnInfoQ.Size = New System.Drawing.Size(32, 33)
        BtnInfoQ.TabIndex = 4
        BtnInfoQ.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Label4.AutoSize = True
        Label4.Location = New System.Drawing.Point(7, 265)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(120, 13)
        Label4.TabIndex = 7
        Label4.Text = "Direttività della sorgente"
        '
        'GrdQ
        '
        GrdQ.AllowUserToAddRows = False
        GrdQ.AllowUserToDeleteRows = False
        GrdQ.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        GrdQ.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle24
        GrdQ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        GrdQ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn15, DataGridViewTextBoxColumn16, DataGridViewTextBoxColumn17, DataGridViewTextBoxColumn18, DataGridViewTextBoxColumn19, DataGridViewTextBoxColumn20, DataGridViewTextBoxColumn21})
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        GrdQ.DefaultCellStyle = DataGridViewCellStyle25
        GrdQ.Location = New System.Drawing.Point(10, 281)
        GrdQ.Name = "GrdQ"
        GrdQ.RowHeadersWidth = 90
        GrdQ.Size = New System.Drawing.Size(463, 84)
        GrdQ.TabIndex = 50
        GrdQ.TabStop = False
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle26.Format = "F1"
        DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle26
        DataGridViewTextBoxColumn15.HeaderText = "125Hz"
        DataGridViewTextBoxColumn15.MinimumWidth = 10
        DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        DataGridViewTextBoxColumn15.Width = 50
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle27.Format = "F1"
        DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle27
        DataGridViewTextBoxColumn16.HeaderText = "250Hz"
        DataGridViewTextBoxColumn16.MinimumWidth = 10
        DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        DataGridViewTextBoxColumn16.Width = 50
        '
        'DataGridViewTextBoxColumn17
        '
        DataGridViewCellStyle28.Format = "F1"
        DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle28
        DataGridViewTextBoxColumn17.HeaderText = "500Hz"
        DataGridViewTextBoxColumn17.MinimumWidth = 10
        DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        DataGridViewTextBoxColumn17.Width = 50
        '
        'DataGridViewTextBoxColumn18
        '
        DataGridViewCellStyle29.Format = "F1"
        DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle29
        DataGridViewTextBoxColumn18.HeaderText = "1kHz"
        DataGridViewTextBoxColumn18.MinimumWidth = 10
        DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        DataGridViewTextBoxColumn18.Width = 50
        '
        'DataGridViewTextBoxColumn19
        '
        DataGridViewCellStyle30.Format = "F1"
        DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle30
        DataGridViewTextBoxColumn19.HeaderText = "2kHz"
        DataGridViewTextBoxColumn19.MinimumWidth = 10
        DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        DataGridViewTextBoxColumn19.Width = 50
        '
        'DataGridViewTextBoxColumn20
        '
        DataGridViewCellStyle31.Format = "F1"
        DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle31
        DataGridViewTextBoxColumn20.HeaderText = "4kHz"
        DataGridViewTextBoxColumn20.MinimumWidth = 10
        DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        DataGridViewTextBoxColumn20.Width = 50
        '
        'DataGridViewTextBoxColumn21
        '
        DataGridViewCellStyle32.Format = "F1"
        DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle32
        DataGridViewTextBoxColumn21.HeaderText = "8kHz"
        DataGridViewTextBoxColumn21.MinimumWidth = 10
        DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        DataGridViewTextBoxColumn21.Width = 50
        '
        'Label8
        '
        Label8.AutoSize = True
        Label8.Location = New System.Drawing.Point(6, 28)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(120, 13)
        Label8.TabIndex = 5
        Label8.Text = "Tempo di riverberazione"
        '
        'GrdT
        '
        GrdT.AllowUserToAddRows = False
        GrdT.AllowUserToDeleteRows = False
        GrdT.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle33.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle33.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle33.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        GrdT.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle33
        GrdT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        GrdT.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn8, DataGridViewTextBoxColumn9, DataGridViewTextBoxColumn10, DataGridViewTextBoxColumn11, DataGridViewTextBoxColumn12, DataGridViewTextBoxColumn13, DataGridViewTextBoxColumn14})
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle34.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        GrdT.DefaultCellStyle = DataGridViewCellStyle34
        GrdT.Location = New System.Drawing.Point(10, 44)
        GrdT.Name = "GrdT"
        GrdT.RowHeadersWidth = 90
        GrdT.Size = New System.Drawing.Size(463, 70)
        GrdT.TabIndex = 1
        GrdT.TabStop = False
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle35.Format = "F2"
        DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle35
        DataGridViewTextBoxColumn8.HeaderText = "125Hz"
        DataGridViewTextBoxColumn8.MinimumWidth = 10
        DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        DataGridViewTextBoxColumn8.Width = 50
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle36.Format = "F2"
        DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle36
        DataGridViewTextBoxColumn9.HeaderText = "250Hz"
        DataGridViewTextBoxColumn9.MinimumWidth = 10
        DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        DataGridViewTextBoxColumn9.Width = 50
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle37.Format = "F2"
        DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle37
        DataGridViewTextBoxColumn10.HeaderText = "500Hz"
        DataGridViewTextBoxColumn10.MinimumWidth = 10
        DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        DataGridViewTextBoxColumn10.Width = 50
        '
        'DataGridViewTextBoxColumn11
        '
        DataGridViewCellStyle38.Format = "F2"
        DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle38
        DataGridViewTextBoxColumn11.HeaderText = "1kHz"
        DataGridViewTextBoxColumn11.MinimumWidth = 10
        DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        DataGridViewTextBoxColumn11.Width = 50
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle39.Format = "F2"
        DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle39
        DataGridViewTextBoxColumn12.HeaderText = "2kHz"
        DataGridViewTextBoxColumn12.MinimumWidth = 10
        DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        DataGridViewTextBoxColumn12.Width = 50
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle40.Format = "F2"
        DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle40
        DataGridViewTextBoxColumn13.HeaderText = "4kHz"
        DataGridViewTextBoxColumn13.MinimumWidth = 10
        DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        DataGridViewTextBoxColumn13.Width = 50
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle41.Format = "F2"
        DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle41
        DataGridViewTextBoxColumn14.HeaderText = "8kHz"
        DataGridViewTextBoxColumn14.MinimumWidth = 10
        DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        DataGridViewTextBoxColumn14.Width = 50
        '
        'Label9
        '
        Label9.AutoSize = True
        Label9.Location = New System.Drawing.Point(7, 367)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(130, 13)
        Label9.TabIndex = 3
        Label9.Text = "Livello del rumore di fondo"
        '
        'GroupBox6
        '
        GroupBox6.Controls.Add(BtnInfoLs1m)
        GroupBox6.Controls.Add(Label42)
        GroupBox6.Controls.Add(TxtLsA)
        GroupBox6.Controls.Add(Label40)
        GroupBox6.Controls.Add(CboSforzo)
        GroupBox6.Controls.Add(Label30)
        GroupBox6.Controls.Add(RbtParlF)
        GroupBox6.Controls.Add(RbtParlM)
        GroupBox6.Location = New System.Drawing.Point(256, 118)
        GroupBox6.Name = "GroupBox6"
        GroupBox6.Size = New System.Drawing.Size(217, 154)
        GroupBox6.TabIndex = 3
        GroupBox6.TabStop = False
        '
    End Sub

End Class
