Partial Class FrmDivInt
    Inherits MyForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDivInt))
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
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce in laterizio", 0)
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T in laterizio (caso 1)", 1)
        Dim ListViewItem20 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T in laterizio (caso 2)", 2)
        Dim ListViewItem21 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T in laterizio (caso 3)", 3)
        Dim ListViewItem22 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce in laterizio e calcestruzzo", 4)
        Dim ListViewItem23 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T in laterizio e calcestruzzo (caso 1)", 5)
        Dim ListViewItem24 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T in laterizio e calcestruzzo (caso 2)", 6)
        Dim ListViewItem25 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T in laterizio e calcestruzzo (caso 3)", 7)
        Dim ListViewItem26 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Croce tra elementi in CLT (caso 1)", "1", "2"}, 0, System.Drawing.Color.Empty, System.Drawing.Color.White, Nothing)
        Dim ListViewItem27 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce tra elementi in CLT (caso 2)", 1)
        Dim ListViewItem28 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T tra elementi in CLT (caso 1)", 2)
        Dim ListViewItem29 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T tra elementi in CLT (caso 2)", 3)
        Dim ListViewItem30 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T tra elementi in CLT (caso 3)", 4)
        Dim ListViewItem31 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce - edifici in legno", 0)
        Dim ListViewItem32 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T - edifici in legno (caso 1)", 1)
        Dim ListViewItem33 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T - edifici in legno (caso 2)", 2)
        Dim ListViewItem34 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T - edifici in legno (caso 3)", 3)
        Dim ListViewItem35 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce - edifici in acciaio (UNI TR 11175)", 4)
        Dim ListViewItem36 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T - edifici in acciaio (UNI TR 11175) (caso 1)", 5)
        Dim ListViewItem37 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T - edifici in acciaio (UNI TR 11175) (caso 2)", 6)
        Dim ListViewItem38 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T - edifici in acciaio (UNI TR 11175) (caso 3)", 7)
        Dim ListViewItem39 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Croce", "1", "2"}, 0, System.Drawing.Color.Empty, System.Drawing.Color.White, Nothing)
        Dim ListViewItem40 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T (caso 1)", 1)
        Dim ListViewItem41 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T (caso 2)", 2)
        Dim ListViewItem42 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T (caso 3)", 3)
        Dim ListViewItem43 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce con strati flessibili (caso 1)", 4)
        Dim ListViewItem44 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Croce con strati flessibili (caso 2)"}, 5, System.Drawing.Color.Empty, System.Drawing.Color.White, Nothing)
        Dim ListViewItem45 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T con strati flessibili (caso 1)", 6)
        Dim ListViewItem46 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T con strati flessibili (caso 2)", 7)
        Dim ListViewItem47 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T con strati flessibili (caso 3)", 8)
        Dim ListViewItem48 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T con strati flessibili (caso 4)", 9)
        Dim ListViewItem49 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T con strati flessibili (caso 5)", 10)
        Dim ListViewItem50 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T con strati flessibili (caso 6)", 11)
        Dim ListViewItem51 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce tra elementi pesanti e leggeri (caso 1)", 12)
        Dim ListViewItem52 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce tra elementi pesanti e leggeri (caso 2)", 13)
        Dim ListViewItem53 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T tra elementi pesanti e facciata leggera (UNI 11175)", 14)
        Dim ListViewItem54 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T tra elementi pesanti e leggeri (caso 1)", 15)
        Dim ListViewItem55 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T tra elementi pesanti e leggeri (caso 2)", 16)
        Dim ListViewItem56 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T tra elementi pesanti e leggeri (caso 3)", 17)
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
        Me.picDivInt = New System.Windows.Forms.PictureBox()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GrdElem = New System.Windows.Forms.DataGridView()
        Me.colImgPar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colAggPar = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColDescr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMassaSup = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colArea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRw = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStrAdd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDRw = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAggAdd = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colCalcAdd = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.tabDivInt = New System.Windows.Forms.TabControl()
        Me.tabElem = New System.Windows.Forms.TabPage()
        Me.btnStrati = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtDescrDett = New System.Windows.Forms.TextBox()
        Me.txtTitolo = New System.Windows.Forms.TextBox()
        Me.lblMassaSup = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblCat = New System.Windows.Forms.Label()
        Me.PnlRw = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblRwElem = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnSel = New System.Windows.Forms.Button()
        Me.tabGiunti = New System.Windows.Forms.TabPage()
        Me.BtnElimGiunti = New System.Windows.Forms.Button()
        Me.TLPGiunti = New System.Windows.Forms.TableLayoutPanel()
        Me.GrdLati = New System.Windows.Forms.DataGridView()
        Me.colImg = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewButtonColumn1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PnlGiunti = New System.Windows.Forms.Panel()
        Me.PnlDnfij = New System.Windows.Forms.Panel()
        Me.GrpBKijLab = New System.Windows.Forms.GroupBox()
        Me.BtnInfoUNIDati = New System.Windows.Forms.Button()
        Me.RbtLabDnfij = New System.Windows.Forms.RadioButton()
        Me.RbtLabDvij = New System.Windows.Forms.RadioButton()
        Me.RbtLabKij = New System.Windows.Forms.RadioButton()
        Me.GrdDnfw = New System.Windows.Forms.DataGridView()
        Me.Column3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LvwGiuntiLater = New System.Windows.Forms.ListView()
        Me.LvwGiuntiCLT = New System.Windows.Forms.ListView()
        Me.LvwGiuntiLegg = New System.Windows.Forms.ListView()
        Me.LvwGiuntiPes = New System.Windows.Forms.ListView()
        Me.LvwGiuntiAz = New System.Windows.Forms.ListView()
        Me.GrdKij = New System.Windows.Forms.DataGridView()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RbtGiuntiLater = New System.Windows.Forms.RadioButton()
        Me.BtnInfoUNIGiuntiLegg = New System.Windows.Forms.Button()
        Me.BtnInfoUNIGiuntiCLT = New System.Windows.Forms.Button()
        Me.CboGiuntiAz = New System.Windows.Forms.ComboBox()
        Me.RbtGiuntiAziende = New System.Windows.Forms.RadioButton()
        Me.RbtGiuntiCLT = New System.Windows.Forms.RadioButton()
        Me.RbtGiuntiMis = New System.Windows.Forms.RadioButton()
        Me.RbtGiuntiLegg = New System.Windows.Forms.RadioButton()
        Me.RbtGiuntiPes = New System.Windows.Forms.RadioButton()
        Me.TabTrasm = New System.Windows.Forms.TabPage()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LblDns = New System.Windows.Forms.Label()
        Me.BtnAggH = New System.Windows.Forms.Button()
        Me.GrdDns = New System.Windows.Forms.DataGridView()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column19 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.tabRis = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pnlUte = New System.Windows.Forms.Panel()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtDnTwUte = New System.Windows.Forms.TextBox()
        Me.txtRwUte = New System.Windows.Forms.TextBox()
        Me.pnlCAM = New System.Windows.Forms.Panel()
        Me.grpTipoAmb = New System.Windows.Forms.GroupBox()
        Me.rbtTipoAmb3 = New System.Windows.Forms.RadioButton()
        Me.rbtTipoAmb2 = New System.Windows.Forms.RadioButton()
        Me.rbtTipoAmb1 = New System.Windows.Forms.RadioButton()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblDnTwCAM = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.lblRwCAM = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.pnlDPCM = New System.Windows.Forms.Panel()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblRwDPCM = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.chkUte = New System.Windows.Forms.CheckBox()
        Me.chkCAM = New System.Windows.Forms.CheckBox()
        Me.chkDPCM = New System.Windows.Forms.CheckBox()
        Me.cboDestUso = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.BtnInfoRc = New System.Windows.Forms.Button()
        Me.BtnC = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblURw = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.pnlAlberghi = New System.Windows.Forms.Panel()
        Me.txtVol = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblDnTw = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblRw = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblRij = New System.Windows.Forms.Label()
        Me.grdRij = New System.Windows.Forms.DataGridView()
        Me.colImgPerc = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Lbl1 = New System.Windows.Forms.Label()
        Me.Lbl2 = New System.Windows.Forms.Label()
        CType(Me.picDivInt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdElem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDivInt.SuspendLayout()
        Me.tabElem.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PnlRw.SuspendLayout()
        Me.tabGiunti.SuspendLayout()
        Me.TLPGiunti.SuspendLayout()
        CType(Me.GrdLati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlGiunti.SuspendLayout()
        Me.PnlDnfij.SuspendLayout()
        Me.GrpBKijLab.SuspendLayout()
        CType(Me.GrdDnfw, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdKij, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabTrasm.SuspendLayout()
        CType(Me.GrdDns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRis.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlUte.SuspendLayout()
        Me.pnlCAM.SuspendLayout()
        Me.grpTipoAmb.SuspendLayout()
        Me.pnlDPCM.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.pnlAlberghi.SuspendLayout()
        CType(Me.grdRij, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picDivInt
        '
        Me.picDivInt.Image = CType(resources.GetObject("picDivInt.Image"), System.Drawing.Image)
        Me.picDivInt.Location = New System.Drawing.Point(535, 3)
        Me.picDivInt.Name = "picDivInt"
        Me.picDivInt.Size = New System.Drawing.Size(200, 184)
        Me.picDivInt.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picDivInt.TabIndex = 0
        Me.picDivInt.TabStop = False
        '
        'txtDescr
        '
        Me.txtDescr.Location = New System.Drawing.Point(12, 37)
        Me.txtDescr.Multiline = True
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescr.Size = New System.Drawing.Size(504, 34)
        Me.txtDescr.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Descrizione"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(174, 94)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "m²"
        '
        'txtArea
        '
        Me.txtArea.Location = New System.Drawing.Point(118, 90)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(50, 20)
        Me.txtArea.TabIndex = 13
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(25, 93)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(87, 13)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Area del divisorio"
        '
        'GrdElem
        '
        Me.GrdElem.AllowUserToAddRows = False
        Me.GrdElem.AllowUserToDeleteRows = False
        Me.GrdElem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GrdElem.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdElem.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdElem.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.GrdElem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdElem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImgPar, Me.colAggPar, Me.ColDescr, Me.colMassaSup, Me.colArea, Me.colRw, Me.colStrAdd, Me.colDRw, Me.colAggAdd, Me.colCalcAdd})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdElem.DefaultCellStyle = DataGridViewCellStyle2
        Me.GrdElem.Location = New System.Drawing.Point(12, 101)
        Me.GrdElem.Name = "GrdElem"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdElem.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.GrdElem.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.GrdElem.Size = New System.Drawing.Size(1162, 388)
        Me.GrdElem.TabIndex = 5
        '
        'colImgPar
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.NullValue = CType(resources.GetObject("DataGridViewCellStyle2.NullValue"), Object)
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.White
        Me.colImgPar.DefaultCellStyle = DataGridViewCellStyle4
        Me.colImgPar.HeaderText = ""
        Me.colImgPar.MinimumWidth = 8
        Me.colImgPar.Name = "colImgPar"
        Me.colImgPar.ReadOnly = True
        Me.colImgPar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colImgPar.Width = 40
        '
        'colAggPar
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAggPar.DefaultCellStyle = DataGridViewCellStyle5
        Me.colAggPar.HeaderText = ""
        Me.colAggPar.MinimumWidth = 8
        Me.colAggPar.Name = "colAggPar"
        Me.colAggPar.ReadOnly = True
        Me.colAggPar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAggPar.Width = 80
        '
        'ColDescr
        '
        Me.ColDescr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColDescr.DefaultCellStyle = DataGridViewCellStyle6
        Me.ColDescr.HeaderText = "Descrizione"
        Me.ColDescr.MinimumWidth = 8
        Me.ColDescr.Name = "ColDescr"
        Me.ColDescr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colMassaSup
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "F1"
        Me.colMassaSup.DefaultCellStyle = DataGridViewCellStyle7
        Me.colMassaSup.HeaderText = "mₛ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kg/m²]"
        Me.colMassaSup.MinimumWidth = 8
        Me.colMassaSup.Name = "colMassaSup"
        Me.colMassaSup.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colMassaSup.Width = 60
        '
        'colArea
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colArea.DefaultCellStyle = DataGridViewCellStyle8
        Me.colArea.HeaderText = "A" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[m²]"
        Me.colArea.MinimumWidth = 8
        Me.colArea.Name = "colArea"
        Me.colArea.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colArea.Visible = False
        Me.colArea.Width = 60
        '
        'colRw
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "F1"
        Me.colRw.DefaultCellStyle = DataGridViewCellStyle9
        Me.colRw.HeaderText = "Rw" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[dB]"
        Me.colRw.MinimumWidth = 8
        Me.colRw.Name = "colRw"
        Me.colRw.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRw.Width = 60
        '
        'colStrAdd
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colStrAdd.DefaultCellStyle = DataGridViewCellStyle10
        Me.colStrAdd.HeaderText = "Strato addizionale"
        Me.colStrAdd.MinimumWidth = 8
        Me.colStrAdd.Name = "colStrAdd"
        Me.colStrAdd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStrAdd.Width = 200
        '
        'colDRw
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "F1"
        Me.colDRw.DefaultCellStyle = DataGridViewCellStyle11
        Me.colDRw.HeaderText = "ΔRw" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[dB]"
        Me.colDRw.MinimumWidth = 8
        Me.colDRw.Name = "colDRw"
        Me.colDRw.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDRw.Width = 60
        '
        'colAggAdd
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAggAdd.DefaultCellStyle = DataGridViewCellStyle12
        Me.colAggAdd.HeaderText = "Strato addizionale"
        Me.colAggAdd.MinimumWidth = 8
        Me.colAggAdd.Name = "colAggAdd"
        Me.colAggAdd.ReadOnly = True
        Me.colAggAdd.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAggAdd.Width = 60
        '
        'colCalcAdd
        '
        Me.colCalcAdd.HeaderText = "Strato addizionale"
        Me.colCalcAdd.MinimumWidth = 8
        Me.colCalcAdd.Name = "colCalcAdd"
        Me.colCalcAdd.ReadOnly = True
        Me.colCalcAdd.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colCalcAdd.Width = 60
        '
        'tabDivInt
        '
        Me.tabDivInt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabDivInt.Controls.Add(Me.tabElem)
        Me.tabDivInt.Controls.Add(Me.tabGiunti)
        Me.tabDivInt.Controls.Add(Me.TabTrasm)
        Me.tabDivInt.Controls.Add(Me.tabRis)
        Me.tabDivInt.Location = New System.Drawing.Point(12, 174)
        Me.tabDivInt.Name = "tabDivInt"
        Me.tabDivInt.SelectedIndex = 0
        Me.tabDivInt.Size = New System.Drawing.Size(1198, 518)
        Me.tabDivInt.TabIndex = 8
        '
        'tabElem
        '
        Me.tabElem.AutoScroll = True
        Me.tabElem.Controls.Add(Me.btnStrati)
        Me.tabElem.Controls.Add(Me.GroupBox1)
        Me.tabElem.Controls.Add(Me.btnSel)
        Me.tabElem.Controls.Add(Me.GrdElem)
        Me.tabElem.Location = New System.Drawing.Point(4, 22)
        Me.tabElem.Name = "tabElem"
        Me.tabElem.Padding = New System.Windows.Forms.Padding(3)
        Me.tabElem.Size = New System.Drawing.Size(1190, 492)
        Me.tabElem.TabIndex = 0
        Me.tabElem.Text = "Selezione elementi"
        Me.tabElem.UseVisualStyleBackColor = True
        '
        'btnStrati
        '
        Me.btnStrati.Enabled = False
        Me.btnStrati.Location = New System.Drawing.Point(12, 55)
        Me.btnStrati.Name = "btnStrati"
        Me.btnStrati.Size = New System.Drawing.Size(80, 40)
        Me.btnStrati.TabIndex = 20
        Me.btnStrati.Text = "Visualizza stratigrafia"
        Me.btnStrati.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.txtDescrDett)
        Me.GroupBox1.Controls.Add(Me.txtTitolo)
        Me.GroupBox1.Controls.Add(Me.lblMassaSup)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.lblCat)
        Me.GroupBox1.Controls.Add(Me.PnlRw)
        Me.GroupBox1.Location = New System.Drawing.Point(98, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1076, 92)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        '
        'Label34
        '
        Me.Label34.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(934, 71)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(10, 12)
        Me.Label34.TabIndex = 78
        Me.Label34.Text = "s"
        '
        'Label35
        '
        Me.Label35.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(924, 66)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(15, 13)
        Me.Label35.TabIndex = 77
        Me.Label35.Text = "m"
        '
        'txtDescrDett
        '
        Me.txtDescrDett.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescrDett.Location = New System.Drawing.Point(421, 13)
        Me.txtDescrDett.Multiline = True
        Me.txtDescrDett.Name = "txtDescrDett"
        Me.txtDescrDett.ReadOnly = True
        Me.txtDescrDett.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescrDett.Size = New System.Drawing.Size(365, 69)
        Me.txtDescrDett.TabIndex = 27
        '
        'txtTitolo
        '
        Me.txtTitolo.Location = New System.Drawing.Point(199, 38)
        Me.txtTitolo.Multiline = True
        Me.txtTitolo.Name = "txtTitolo"
        Me.txtTitolo.ReadOnly = True
        Me.txtTitolo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTitolo.Size = New System.Drawing.Size(204, 44)
        Me.txtTitolo.TabIndex = 26
        '
        'lblMassaSup
        '
        Me.lblMassaSup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMassaSup.BackColor = System.Drawing.SystemColors.Control
        Me.lblMassaSup.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMassaSup.Location = New System.Drawing.Point(951, 62)
        Me.lblMassaSup.Name = "lblMassaSup"
        Me.lblMassaSup.Size = New System.Drawing.Size(50, 20)
        Me.lblMassaSup.TabIndex = 25
        Me.lblMassaSup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(1006, 66)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(35, 13)
        Me.Label24.TabIndex = 24
        Me.Label24.Text = "kg/m²"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(196, 19)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(62, 13)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "Descrizione"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 19)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(85, 13)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "Tipo di elemento"
        '
        'lblCat
        '
        Me.lblCat.BackColor = System.Drawing.SystemColors.Control
        Me.lblCat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCat.Location = New System.Drawing.Point(9, 38)
        Me.lblCat.Name = "lblCat"
        Me.lblCat.Size = New System.Drawing.Size(172, 20)
        Me.lblCat.TabIndex = 20
        Me.lblCat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlRw
        '
        Me.PnlRw.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlRw.Controls.Add(Me.Label3)
        Me.PnlRw.Controls.Add(Me.Label6)
        Me.PnlRw.Controls.Add(Me.lblRwElem)
        Me.PnlRw.Controls.Add(Me.Label4)
        Me.PnlRw.Location = New System.Drawing.Point(892, 15)
        Me.PnlRw.Name = "PnlRw"
        Me.PnlRw.Size = New System.Drawing.Size(148, 30)
        Me.PnlRw.TabIndex = 28
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(40, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 12)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "w"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(30, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(15, 13)
        Me.Label6.TabIndex = 75
        Me.Label6.Text = "R"
        '
        'lblRwElem
        '
        Me.lblRwElem.BackColor = System.Drawing.SystemColors.Control
        Me.lblRwElem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRwElem.Location = New System.Drawing.Point(59, 4)
        Me.lblRwElem.Name = "lblRwElem"
        Me.lblRwElem.Size = New System.Drawing.Size(50, 20)
        Me.lblRwElem.TabIndex = 19
        Me.lblRwElem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(114, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "dB"
        '
        'btnSel
        '
        Me.btnSel.Location = New System.Drawing.Point(12, 9)
        Me.btnSel.Name = "btnSel"
        Me.btnSel.Size = New System.Drawing.Size(80, 40)
        Me.btnSel.TabIndex = 15
        Me.btnSel.Text = "Seleziona" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "da abaco"
        Me.btnSel.UseVisualStyleBackColor = True
        '
        'tabGiunti
        '
        Me.tabGiunti.AutoScroll = True
        Me.tabGiunti.Controls.Add(Me.BtnElimGiunti)
        Me.tabGiunti.Controls.Add(Me.TLPGiunti)
        Me.tabGiunti.Controls.Add(Me.RbtGiuntiLater)
        Me.tabGiunti.Controls.Add(Me.BtnInfoUNIGiuntiLegg)
        Me.tabGiunti.Controls.Add(Me.BtnInfoUNIGiuntiCLT)
        Me.tabGiunti.Controls.Add(Me.CboGiuntiAz)
        Me.tabGiunti.Controls.Add(Me.RbtGiuntiAziende)
        Me.tabGiunti.Controls.Add(Me.RbtGiuntiCLT)
        Me.tabGiunti.Controls.Add(Me.RbtGiuntiMis)
        Me.tabGiunti.Controls.Add(Me.RbtGiuntiLegg)
        Me.tabGiunti.Controls.Add(Me.RbtGiuntiPes)
        Me.tabGiunti.Location = New System.Drawing.Point(4, 22)
        Me.tabGiunti.Name = "tabGiunti"
        Me.tabGiunti.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGiunti.Size = New System.Drawing.Size(1190, 492)
        Me.tabGiunti.TabIndex = 1
        Me.tabGiunti.Text = "Selezione giunti"
        Me.tabGiunti.UseVisualStyleBackColor = True
        '
        'BtnElimGiunti
        '
        Me.BtnElimGiunti.BackgroundImage = CType(resources.GetObject("BtnElimGiunti.BackgroundImage"), System.Drawing.Image)
        Me.BtnElimGiunti.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnElimGiunti.Location = New System.Drawing.Point(1128, 3)
        Me.BtnElimGiunti.Name = "BtnElimGiunti"
        Me.BtnElimGiunti.Size = New System.Drawing.Size(30, 32)
        Me.BtnElimGiunti.TabIndex = 44
        Me.BtnElimGiunti.UseVisualStyleBackColor = True
        Me.BtnElimGiunti.Visible = False
        '
        'TLPGiunti
        '
        Me.TLPGiunti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TLPGiunti.ColumnCount = 2
        Me.TLPGiunti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TLPGiunti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TLPGiunti.Controls.Add(Me.GrdLati, 0, 1)
        Me.TLPGiunti.Controls.Add(Me.PnlGiunti, 0, 0)
        Me.TLPGiunti.Controls.Add(Me.GrdKij, 1, 0)
        Me.TLPGiunti.Location = New System.Drawing.Point(2, 36)
        Me.TLPGiunti.Margin = New System.Windows.Forms.Padding(2)
        Me.TLPGiunti.Name = "TLPGiunti"
        Me.TLPGiunti.RowCount = 2
        Me.TLPGiunti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 43.0!))
        Me.TLPGiunti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 57.0!))
        Me.TLPGiunti.Size = New System.Drawing.Size(1188, 458)
        Me.TLPGiunti.TabIndex = 43
        '
        'GrdLati
        '
        Me.GrdLati.AllowUserToAddRows = False
        Me.GrdLati.AllowUserToDeleteRows = False
        Me.GrdLati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdLati.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdLati.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdLati.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.GrdLati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdLati.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImg, Me.DataGridViewButtonColumn1, Me.DataGridViewTextBoxColumn1, Me.Column1, Me.Column7, Me.Column8, Me.Column9})
        Me.TLPGiunti.SetColumnSpan(Me.GrdLati, 2)
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdLati.DefaultCellStyle = DataGridViewCellStyle14
        Me.GrdLati.Location = New System.Drawing.Point(3, 199)
        Me.GrdLati.Name = "GrdLati"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdLati.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.GrdLati.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.GrdLati.Size = New System.Drawing.Size(1182, 256)
        Me.GrdLati.TabIndex = 100
        '
        'colImg
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.NullValue = CType(resources.GetObject("DataGridViewCellStyle14.NullValue"), Object)
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.White
        Me.colImg.DefaultCellStyle = DataGridViewCellStyle16
        Me.colImg.HeaderText = "Lato"
        Me.colImg.MinimumWidth = 8
        Me.colImg.Name = "colImg"
        Me.colImg.ReadOnly = True
        Me.colImg.Width = 40
        '
        'DataGridViewButtonColumn1
        '
        Me.DataGridViewButtonColumn1.HeaderText = ""
        Me.DataGridViewButtonColumn1.MinimumWidth = 8
        Me.DataGridViewButtonColumn1.Name = "DataGridViewButtonColumn1"
        Me.DataGridViewButtonColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewButtonColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewButtonColumn1.Width = 80
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn1.HeaderText = "Tipo di collegamento"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 8
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'Column1
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "F2"
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle18
        Me.Column1.HeaderText = "L" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[m]"
        Me.Column1.MinimumWidth = 8
        Me.Column1.Name = "Column1"
        Me.Column1.ToolTipText = "Lunghezza"
        Me.Column1.Width = 80
        '
        'Column7
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle19
        Me.Column7.HeaderText = "s'" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[MN/m³]"
        Me.Column7.MinimumWidth = 8
        Me.Column7.Name = "Column7"
        Me.Column7.ToolTipText = "Rigidità dinamica"
        Me.Column7.Width = 80
        '
        'Column8
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle20
        Me.Column8.HeaderText = "n" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kN/m²]"
        Me.Column8.MinimumWidth = 8
        Me.Column8.Name = "Column8"
        Me.Column8.ToolTipText = "Carico sul materiale resiliente"
        Me.Column8.Width = 80
        '
        'Column9
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "F2"
        Me.Column9.DefaultCellStyle = DataGridViewCellStyle21
        Me.Column9.HeaderText = "ΔI" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[dB]"
        Me.Column9.MinimumWidth = 8
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Width = 80
        '
        'PnlGiunti
        '
        Me.PnlGiunti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlGiunti.Controls.Add(Me.PnlDnfij)
        Me.PnlGiunti.Controls.Add(Me.LvwGiuntiLater)
        Me.PnlGiunti.Controls.Add(Me.LvwGiuntiCLT)
        Me.PnlGiunti.Controls.Add(Me.LvwGiuntiLegg)
        Me.PnlGiunti.Controls.Add(Me.LvwGiuntiPes)
        Me.PnlGiunti.Controls.Add(Me.LvwGiuntiAz)
        Me.PnlGiunti.Location = New System.Drawing.Point(2, 2)
        Me.PnlGiunti.Margin = New System.Windows.Forms.Padding(2)
        Me.PnlGiunti.Name = "PnlGiunti"
        Me.PnlGiunti.Size = New System.Drawing.Size(827, 192)
        Me.PnlGiunti.TabIndex = 33
        '
        'PnlDnfij
        '
        Me.PnlDnfij.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PnlDnfij.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlDnfij.Controls.Add(Me.GrpBKijLab)
        Me.PnlDnfij.Controls.Add(Me.GrdDnfw)
        Me.PnlDnfij.Location = New System.Drawing.Point(1, 0)
        Me.PnlDnfij.Name = "PnlDnfij"
        Me.PnlDnfij.Size = New System.Drawing.Size(512, 192)
        Me.PnlDnfij.TabIndex = 29
        Me.PnlDnfij.Visible = False
        '
        'GrpBKijLab
        '
        Me.GrpBKijLab.Controls.Add(Me.BtnInfoUNIDati)
        Me.GrpBKijLab.Controls.Add(Me.RbtLabDnfij)
        Me.GrpBKijLab.Controls.Add(Me.RbtLabDvij)
        Me.GrpBKijLab.Controls.Add(Me.RbtLabKij)
        Me.GrpBKijLab.Location = New System.Drawing.Point(12, 6)
        Me.GrpBKijLab.Name = "GrpBKijLab"
        Me.GrpBKijLab.Size = New System.Drawing.Size(128, 106)
        Me.GrpBKijLab.TabIndex = 0
        Me.GrpBKijLab.TabStop = False
        Me.GrpBKijLab.Text = "Dati misurati"
        '
        'BtnInfoUNIDati
        '
        Me.BtnInfoUNIDati.BackColor = System.Drawing.Color.White
        Me.BtnInfoUNIDati.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnInfoUNIDati.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnInfoUNIDati.ForeColor = System.Drawing.Color.Transparent
        Me.BtnInfoUNIDati.Image = CType(resources.GetObject("BtnInfoUNIDati.Image"), System.Drawing.Image)
        Me.BtnInfoUNIDati.Location = New System.Drawing.Point(91, -3)
        Me.BtnInfoUNIDati.Name = "BtnInfoUNIDati"
        Me.BtnInfoUNIDati.Size = New System.Drawing.Size(32, 33)
        Me.BtnInfoUNIDati.TabIndex = 30
        Me.BtnInfoUNIDati.UseVisualStyleBackColor = False
        '
        'RbtLabDnfij
        '
        Me.RbtLabDnfij.AutoSize = True
        Me.RbtLabDnfij.Location = New System.Drawing.Point(33, 74)
        Me.RbtLabDnfij.Name = "RbtLabDnfij"
        Me.RbtLabDnfij.Size = New System.Drawing.Size(63, 17)
        Me.RbtLabDnfij.TabIndex = 3
        Me.RbtLabDnfij.TabStop = True
        Me.RbtLabDnfij.Tag = "3"
        Me.RbtLabDnfij.Text = "Dn,f,ij,w"
        Me.RbtLabDnfij.UseVisualStyleBackColor = True
        '
        'RbtLabDvij
        '
        Me.RbtLabDvij.AutoSize = True
        Me.RbtLabDvij.Location = New System.Drawing.Point(33, 49)
        Me.RbtLabDvij.Name = "RbtLabDvij"
        Me.RbtLabDvij.Size = New System.Drawing.Size(55, 17)
        Me.RbtLabDvij.TabIndex = 2
        Me.RbtLabDvij.TabStop = True
        Me.RbtLabDvij.Tag = "2"
        Me.RbtLabDvij.Text = "Dv,ij,n"
        Me.RbtLabDvij.UseVisualStyleBackColor = True
        '
        'RbtLabKij
        '
        Me.RbtLabKij.AutoSize = True
        Me.RbtLabKij.Location = New System.Drawing.Point(33, 25)
        Me.RbtLabKij.Name = "RbtLabKij"
        Me.RbtLabKij.Size = New System.Drawing.Size(36, 17)
        Me.RbtLabKij.TabIndex = 1
        Me.RbtLabKij.TabStop = True
        Me.RbtLabKij.Tag = "1"
        Me.RbtLabKij.Text = "Kij"
        Me.RbtLabKij.UseVisualStyleBackColor = True
        '
        'GrdDnfw
        '
        Me.GrdDnfw.AllowUserToAddRows = False
        Me.GrdDnfw.AllowUserToDeleteRows = False
        Me.GrdDnfw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdDnfw.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdDnfw.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.GrdDnfw.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdDnfw.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.Column2})
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdDnfw.DefaultCellStyle = DataGridViewCellStyle23
        Me.GrdDnfw.Location = New System.Drawing.Point(193, 6)
        Me.GrdDnfw.Name = "GrdDnfw"
        Me.GrdDnfw.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.GrdDnfw.Size = New System.Drawing.Size(283, 181)
        Me.GrdDnfw.TabIndex = 1
        '
        'Column3
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.NullValue = CType(resources.GetObject("DataGridViewCellStyle23.NullValue"), Object)
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.Color.White
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle24
        Me.Column3.HeaderText = ""
        Me.Column3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column3.MinimumWidth = 8
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 40
        '
        'Column2
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Format = "F2"
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle25
        Me.Column2.HeaderText = "Kij"
        Me.Column2.MinimumWidth = 8
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 80
        '
        'LvwGiuntiLater
        '
        Me.LvwGiuntiLater.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.LvwGiuntiLater.BackColor = System.Drawing.Color.White
        Me.LvwGiuntiLater.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LvwGiuntiLater.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LvwGiuntiLater.GridLines = True
        Me.LvwGiuntiLater.HideSelection = False
        Me.LvwGiuntiLater.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LvwGiuntiLater.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem18, ListViewItem19, ListViewItem20, ListViewItem21, ListViewItem22, ListViewItem23, ListViewItem24, ListViewItem25})
        Me.LvwGiuntiLater.Location = New System.Drawing.Point(0, 0)
        Me.LvwGiuntiLater.Margin = New System.Windows.Forms.Padding(0)
        Me.LvwGiuntiLater.MultiSelect = False
        Me.LvwGiuntiLater.Name = "LvwGiuntiLater"
        Me.LvwGiuntiLater.Size = New System.Drawing.Size(827, 192)
        Me.LvwGiuntiLater.TabIndex = 35
        Me.LvwGiuntiLater.Tag = "50"
        Me.LvwGiuntiLater.UseCompatibleStateImageBehavior = False
        Me.LvwGiuntiLater.Visible = False
        '
        'LvwGiuntiCLT
        '
        Me.LvwGiuntiCLT.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.LvwGiuntiCLT.BackColor = System.Drawing.Color.White
        Me.LvwGiuntiCLT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LvwGiuntiCLT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LvwGiuntiCLT.GridLines = True
        Me.LvwGiuntiCLT.HideSelection = False
        Me.LvwGiuntiCLT.ImeMode = System.Windows.Forms.ImeMode.NoControl
        ListViewItem26.StateImageIndex = 0
        ListViewItem27.StateImageIndex = 0
        ListViewItem28.StateImageIndex = 0
        Me.LvwGiuntiCLT.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem26, ListViewItem27, ListViewItem28, ListViewItem29, ListViewItem30})
        Me.LvwGiuntiCLT.Location = New System.Drawing.Point(0, 0)
        Me.LvwGiuntiCLT.Margin = New System.Windows.Forms.Padding(0)
        Me.LvwGiuntiCLT.MultiSelect = False
        Me.LvwGiuntiCLT.Name = "LvwGiuntiCLT"
        Me.LvwGiuntiCLT.Size = New System.Drawing.Size(827, 192)
        Me.LvwGiuntiCLT.TabIndex = 33
        Me.LvwGiuntiCLT.Tag = "21"
        Me.LvwGiuntiCLT.UseCompatibleStateImageBehavior = False
        Me.LvwGiuntiCLT.Visible = False
        '
        'LvwGiuntiLegg
        '
        Me.LvwGiuntiLegg.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.LvwGiuntiLegg.BackColor = System.Drawing.Color.White
        Me.LvwGiuntiLegg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LvwGiuntiLegg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LvwGiuntiLegg.GridLines = True
        Me.LvwGiuntiLegg.HideSelection = False
        Me.LvwGiuntiLegg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LvwGiuntiLegg.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem31, ListViewItem32, ListViewItem33, ListViewItem34, ListViewItem35, ListViewItem36, ListViewItem37, ListViewItem38})
        Me.LvwGiuntiLegg.Location = New System.Drawing.Point(0, 0)
        Me.LvwGiuntiLegg.Margin = New System.Windows.Forms.Padding(0)
        Me.LvwGiuntiLegg.MultiSelect = False
        Me.LvwGiuntiLegg.Name = "LvwGiuntiLegg"
        Me.LvwGiuntiLegg.Size = New System.Drawing.Size(827, 192)
        Me.LvwGiuntiLegg.TabIndex = 32
        Me.LvwGiuntiLegg.Tag = "41"
        Me.LvwGiuntiLegg.UseCompatibleStateImageBehavior = False
        Me.LvwGiuntiLegg.Visible = False
        '
        'LvwGiuntiPes
        '
        Me.LvwGiuntiPes.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.LvwGiuntiPes.BackColor = System.Drawing.Color.White
        Me.LvwGiuntiPes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LvwGiuntiPes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LvwGiuntiPes.GridLines = True
        Me.LvwGiuntiPes.HideSelection = False
        Me.LvwGiuntiPes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        ListViewItem39.StateImageIndex = 0
        ListViewItem40.StateImageIndex = 0
        ListViewItem41.StateImageIndex = 0
        ListViewItem43.StateImageIndex = 0
        ListViewItem44.StateImageIndex = 0
        ListViewItem45.StateImageIndex = 0
        ListViewItem46.StateImageIndex = 0
        ListViewItem51.StateImageIndex = 0
        ListViewItem52.StateImageIndex = 0
        ListViewItem53.StateImageIndex = 0
        Me.LvwGiuntiPes.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem39, ListViewItem40, ListViewItem41, ListViewItem42, ListViewItem43, ListViewItem44, ListViewItem45, ListViewItem46, ListViewItem47, ListViewItem48, ListViewItem49, ListViewItem50, ListViewItem51, ListViewItem52, ListViewItem53, ListViewItem54, ListViewItem55, ListViewItem56})
        Me.LvwGiuntiPes.Location = New System.Drawing.Point(0, 0)
        Me.LvwGiuntiPes.Margin = New System.Windows.Forms.Padding(0)
        Me.LvwGiuntiPes.MultiSelect = False
        Me.LvwGiuntiPes.Name = "LvwGiuntiPes"
        Me.LvwGiuntiPes.Size = New System.Drawing.Size(827, 192)
        Me.LvwGiuntiPes.TabIndex = 31
        Me.LvwGiuntiPes.Tag = "1"
        Me.LvwGiuntiPes.UseCompatibleStateImageBehavior = False
        Me.LvwGiuntiPes.Visible = False
        '
        'LvwGiuntiAz
        '
        Me.LvwGiuntiAz.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.LvwGiuntiAz.BackColor = System.Drawing.Color.White
        Me.LvwGiuntiAz.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LvwGiuntiAz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LvwGiuntiAz.GridLines = True
        Me.LvwGiuntiAz.HideSelection = False
        Me.LvwGiuntiAz.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LvwGiuntiAz.Location = New System.Drawing.Point(0, 0)
        Me.LvwGiuntiAz.Margin = New System.Windows.Forms.Padding(0)
        Me.LvwGiuntiAz.MultiSelect = False
        Me.LvwGiuntiAz.Name = "LvwGiuntiAz"
        Me.LvwGiuntiAz.Size = New System.Drawing.Size(827, 192)
        Me.LvwGiuntiAz.TabIndex = 34
        Me.LvwGiuntiAz.Tag = "1"
        Me.LvwGiuntiAz.UseCompatibleStateImageBehavior = False
        Me.LvwGiuntiAz.Visible = False
        '
        'GrdKij
        '
        Me.GrdKij.AllowUserToAddRows = False
        Me.GrdKij.AllowUserToDeleteRows = False
        Me.GrdKij.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdKij.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdKij.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.GrdKij.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdKij.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn2, Me.Column4, Me.DataGridViewTextBoxColumn7})
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdKij.DefaultCellStyle = DataGridViewCellStyle27
        Me.GrdKij.Location = New System.Drawing.Point(895, 3)
        Me.GrdKij.Name = "GrdKij"
        Me.GrdKij.ReadOnly = True
        Me.GrdKij.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.GrdKij.Size = New System.Drawing.Size(290, 190)
        Me.GrdKij.TabIndex = 100
        '
        'DataGridViewImageColumn2
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.NullValue = CType(resources.GetObject("DataGridViewCellStyle27.NullValue"), Object)
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn2.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewImageColumn2.HeaderText = ""
        Me.DataGridViewImageColumn2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn2.MinimumWidth = 8
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.ReadOnly = True
        Me.DataGridViewImageColumn2.Width = 40
        '
        'Column4
        '
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle29
        Me.Column4.HeaderText = "M"
        Me.Column4.MinimumWidth = 8
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 80
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn7.HeaderText = "Kij/Dv,ij,n"
        Me.DataGridViewTextBoxColumn7.MinimumWidth = 8
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 80
        '
        'RbtGiuntiLater
        '
        Me.RbtGiuntiLater.AutoSize = True
        Me.RbtGiuntiLater.Location = New System.Drawing.Point(169, 11)
        Me.RbtGiuntiLater.Name = "RbtGiuntiLater"
        Me.RbtGiuntiLater.Size = New System.Drawing.Size(192, 17)
        Me.RbtGiuntiLater.TabIndex = 42
        Me.RbtGiuntiLater.Tag = "4"
        Me.RbtGiuntiLater.Text = "Giunti per strutture in laterocemento"
        Me.RbtGiuntiLater.UseVisualStyleBackColor = True
        '
        'BtnInfoUNIGiuntiLegg
        '
        Me.BtnInfoUNIGiuntiLegg.BackColor = System.Drawing.Color.White
        Me.BtnInfoUNIGiuntiLegg.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnInfoUNIGiuntiLegg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnInfoUNIGiuntiLegg.ForeColor = System.Drawing.Color.Transparent
        Me.BtnInfoUNIGiuntiLegg.Image = CType(resources.GetObject("BtnInfoUNIGiuntiLegg.Image"), System.Drawing.Image)
        Me.BtnInfoUNIGiuntiLegg.Location = New System.Drawing.Point(663, 3)
        Me.BtnInfoUNIGiuntiLegg.Name = "BtnInfoUNIGiuntiLegg"
        Me.BtnInfoUNIGiuntiLegg.Size = New System.Drawing.Size(32, 32)
        Me.BtnInfoUNIGiuntiLegg.TabIndex = 41
        Me.BtnInfoUNIGiuntiLegg.UseVisualStyleBackColor = False
        Me.BtnInfoUNIGiuntiLegg.Visible = False
        '
        'BtnInfoUNIGiuntiCLT
        '
        Me.BtnInfoUNIGiuntiCLT.BackColor = System.Drawing.Color.White
        Me.BtnInfoUNIGiuntiCLT.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnInfoUNIGiuntiCLT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnInfoUNIGiuntiCLT.ForeColor = System.Drawing.Color.Transparent
        Me.BtnInfoUNIGiuntiCLT.Image = CType(resources.GetObject("BtnInfoUNIGiuntiCLT.Image"), System.Drawing.Image)
        Me.BtnInfoUNIGiuntiCLT.Location = New System.Drawing.Point(497, 3)
        Me.BtnInfoUNIGiuntiCLT.Name = "BtnInfoUNIGiuntiCLT"
        Me.BtnInfoUNIGiuntiCLT.Size = New System.Drawing.Size(32, 32)
        Me.BtnInfoUNIGiuntiCLT.TabIndex = 40
        Me.BtnInfoUNIGiuntiCLT.UseVisualStyleBackColor = False
        Me.BtnInfoUNIGiuntiCLT.Visible = False
        '
        'CboGiuntiAz
        '
        Me.CboGiuntiAz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboGiuntiAz.FormattingEnabled = True
        Me.CboGiuntiAz.Location = New System.Drawing.Point(972, 9)
        Me.CboGiuntiAz.Name = "CboGiuntiAz"
        Me.CboGiuntiAz.Size = New System.Drawing.Size(150, 21)
        Me.CboGiuntiAz.TabIndex = 39
        Me.CboGiuntiAz.Visible = False
        '
        'RbtGiuntiAziende
        '
        Me.RbtGiuntiAziende.AutoSize = True
        Me.RbtGiuntiAziende.Location = New System.Drawing.Point(846, 11)
        Me.RbtGiuntiAziende.Name = "RbtGiuntiAziende"
        Me.RbtGiuntiAziende.Size = New System.Drawing.Size(120, 17)
        Me.RbtGiuntiAziende.TabIndex = 38
        Me.RbtGiuntiAziende.Tag = "20"
        Me.RbtGiuntiAziende.Text = "Giunti aziende Isotecna"
        Me.RbtGiuntiAziende.UseVisualStyleBackColor = True
        '
        'RbtGiuntiCLT
        '
        Me.RbtGiuntiCLT.AutoSize = True
        Me.RbtGiuntiCLT.Location = New System.Drawing.Point(374, 11)
        Me.RbtGiuntiCLT.Name = "RbtGiuntiCLT"
        Me.RbtGiuntiCLT.Size = New System.Drawing.Size(127, 17)
        Me.RbtGiuntiCLT.TabIndex = 37
        Me.RbtGiuntiCLT.Tag = "2"
        Me.RbtGiuntiCLT.Text = "Giunti in edifici in CLT"
        Me.RbtGiuntiCLT.UseVisualStyleBackColor = True
        '
        'RbtGiuntiMis
        '
        Me.RbtGiuntiMis.AutoSize = True
        Me.RbtGiuntiMis.Location = New System.Drawing.Point(727, 11)
        Me.RbtGiuntiMis.Name = "RbtGiuntiMis"
        Me.RbtGiuntiMis.Size = New System.Drawing.Size(107, 17)
        Me.RbtGiuntiMis.TabIndex = 36
        Me.RbtGiuntiMis.Tag = "10"
        Me.RbtGiuntiMis.Text = "Dati di laboratorio"
        Me.RbtGiuntiMis.UseVisualStyleBackColor = True
        '
        'RbtGiuntiLegg
        '
        Me.RbtGiuntiLegg.AutoSize = True
        Me.RbtGiuntiLegg.Location = New System.Drawing.Point(539, 11)
        Me.RbtGiuntiLegg.Name = "RbtGiuntiLegg"
        Me.RbtGiuntiLegg.Size = New System.Drawing.Size(127, 17)
        Me.RbtGiuntiLegg.TabIndex = 35
        Me.RbtGiuntiLegg.Tag = "3"
        Me.RbtGiuntiLegg.Text = "Giunti in edifici leggeri"
        Me.RbtGiuntiLegg.UseVisualStyleBackColor = True
        '
        'RbtGiuntiPes
        '
        Me.RbtGiuntiPes.AutoSize = True
        Me.RbtGiuntiPes.Location = New System.Drawing.Point(29, 11)
        Me.RbtGiuntiPes.Name = "RbtGiuntiPes"
        Me.RbtGiuntiPes.Size = New System.Drawing.Size(130, 17)
        Me.RbtGiuntiPes.TabIndex = 34
        Me.RbtGiuntiPes.Tag = "1"
        Me.RbtGiuntiPes.Text = "Giunti in edifici pesanti"
        Me.RbtGiuntiPes.UseVisualStyleBackColor = True
        '
        'TabTrasm
        '
        Me.TabTrasm.AutoScroll = True
        Me.TabTrasm.Controls.Add(Me.Label28)
        Me.TabTrasm.Controls.Add(Me.Label32)
        Me.TabTrasm.Controls.Add(Me.Label9)
        Me.TabTrasm.Controls.Add(Me.LblDns)
        Me.TabTrasm.Controls.Add(Me.BtnAggH)
        Me.TabTrasm.Controls.Add(Me.GrdDns)
        Me.TabTrasm.Location = New System.Drawing.Point(4, 22)
        Me.TabTrasm.Name = "TabTrasm"
        Me.TabTrasm.Size = New System.Drawing.Size(1190, 492)
        Me.TabTrasm.TabIndex = 3
        Me.TabTrasm.Text = "Trasmissioni laterali aeree"
        Me.TabTrasm.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(535, 38)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(15, 12)
        Me.Label28.TabIndex = 19
        Me.Label28.Text = "ns"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(524, 33)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(59, 13)
        Me.Label32.TabIndex = 18
        Me.Label32.Text = "D      totale"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(645, 33)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "dB"
        '
        'LblDns
        '
        Me.LblDns.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblDns.Location = New System.Drawing.Point(589, 29)
        Me.LblDns.Name = "LblDns"
        Me.LblDns.Size = New System.Drawing.Size(50, 20)
        Me.LblDns.TabIndex = 1
        Me.LblDns.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnAggH
        '
        Me.BtnAggH.Location = New System.Drawing.Point(20, 64)
        Me.BtnAggH.Name = "BtnAggH"
        Me.BtnAggH.Size = New System.Drawing.Size(38, 33)
        Me.BtnAggH.TabIndex = 3
        Me.BtnAggH.Text = "+"
        Me.BtnAggH.UseVisualStyleBackColor = True
        '
        'GrdDns
        '
        Me.GrdDns.AllowUserToAddRows = False
        Me.GrdDns.AllowUserToDeleteRows = False
        Me.GrdDns.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GrdDns.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdDns.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle31.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle31.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdDns.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle31
        Me.GrdDns.ColumnHeadersHeight = 35
        Me.GrdDns.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GrdDns.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column10, Me.Column18, Me.Column19, Me.Column11, Me.Column12})
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle32.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdDns.DefaultCellStyle = DataGridViewCellStyle32
        Me.GrdDns.Location = New System.Drawing.Point(19, 63)
        Me.GrdDns.Name = "GrdDns"
        Me.GrdDns.RowHeadersWidth = 40
        Me.GrdDns.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.GrdDns.Size = New System.Drawing.Size(810, 426)
        Me.GrdDns.TabIndex = 4
        '
        'Column10
        '
        Me.Column10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column10.DefaultCellStyle = DataGridViewCellStyle33
        Me.Column10.HeaderText = "Descrizione"
        Me.Column10.MinimumWidth = 8
        Me.Column10.Name = "Column10"
        '
        'Column18
        '
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column18.DefaultCellStyle = DataGridViewCellStyle34
        Me.Column18.HeaderText = "Dns" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[dB]"
        Me.Column18.MinimumWidth = 8
        Me.Column18.Name = "Column18"
        Me.Column18.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column18.Width = 80
        '
        'Column19
        '
        Me.Column19.HeaderText = ""
        Me.Column19.MinimumWidth = 8
        Me.Column19.Name = "Column19"
        Me.Column19.Width = 80
        '
        'Column11
        '
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle35.NullValue = "Duplica"
        Me.Column11.DefaultCellStyle = DataGridViewCellStyle35
        Me.Column11.HeaderText = ""
        Me.Column11.MinimumWidth = 8
        Me.Column11.Name = "Column11"
        Me.Column11.Width = 80
        '
        'Column12
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle36.NullValue = "Elimina"
        Me.Column12.DefaultCellStyle = DataGridViewCellStyle36
        Me.Column12.HeaderText = ""
        Me.Column12.MinimumWidth = 8
        Me.Column12.Name = "Column12"
        Me.Column12.Width = 80
        '
        'tabRis
        '
        Me.tabRis.AutoScroll = True
        Me.tabRis.Controls.Add(Me.GroupBox2)
        Me.tabRis.Controls.Add(Me.GroupBox5)
        Me.tabRis.Controls.Add(Me.lblRij)
        Me.tabRis.Controls.Add(Me.grdRij)
        Me.tabRis.Location = New System.Drawing.Point(4, 22)
        Me.tabRis.Name = "tabRis"
        Me.tabRis.Size = New System.Drawing.Size(1190, 492)
        Me.tabRis.TabIndex = 2
        Me.tabRis.Text = "Risultati"
        Me.tabRis.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pnlUte)
        Me.GroupBox2.Controls.Add(Me.pnlCAM)
        Me.GroupBox2.Controls.Add(Me.pnlDPCM)
        Me.GroupBox2.Controls.Add(Me.chkUte)
        Me.GroupBox2.Controls.Add(Me.chkCAM)
        Me.GroupBox2.Controls.Add(Me.chkDPCM)
        Me.GroupBox2.Controls.Add(Me.cboDestUso)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(589, 170)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(508, 319)
        Me.GroupBox2.TabIndex = 50
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Valori di riferimento"
        '
        'pnlUte
        '
        Me.pnlUte.Controls.Add(Me.Label49)
        Me.pnlUte.Controls.Add(Me.Label47)
        Me.pnlUte.Controls.Add(Me.Label37)
        Me.pnlUte.Controls.Add(Me.Label38)
        Me.pnlUte.Controls.Add(Me.Label39)
        Me.pnlUte.Controls.Add(Me.Label40)
        Me.pnlUte.Controls.Add(Me.Label42)
        Me.pnlUte.Controls.Add(Me.Label44)
        Me.pnlUte.Controls.Add(Me.txtDnTwUte)
        Me.pnlUte.Controls.Add(Me.txtRwUte)
        Me.pnlUte.Location = New System.Drawing.Point(321, 240)
        Me.pnlUte.Name = "pnlUte"
        Me.pnlUte.Size = New System.Drawing.Size(167, 69)
        Me.pnlUte.TabIndex = 83
        Me.pnlUte.Visible = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(44, 14)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(13, 13)
        Me.Label49.TabIndex = 79
        Me.Label49.Text = "≥"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(44, 48)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(13, 13)
        Me.Label47.TabIndex = 77
        Me.Label47.Text = "≥"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(16, 52)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(26, 12)
        Me.Label37.TabIndex = 69
        Me.Label37.Text = "nT,w"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(29, 18)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(13, 12)
        Me.Label38.TabIndex = 74
        Me.Label38.Text = "w"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(119, 48)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(20, 13)
        Me.Label39.TabIndex = 68
        Me.Label39.Text = "dB"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(18, 13)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(17, 13)
        Me.Label40.TabIndex = 73
        Me.Label40.Text = "R'"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(6, 48)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(15, 13)
        Me.Label42.TabIndex = 66
        Me.Label42.Text = "D"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(119, 14)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(20, 13)
        Me.Label44.TabIndex = 71
        Me.Label44.Text = "dB"
        '
        'txtDnTwUte
        '
        Me.txtDnTwUte.Location = New System.Drawing.Point(63, 44)
        Me.txtDnTwUte.Name = "txtDnTwUte"
        Me.txtDnTwUte.Size = New System.Drawing.Size(50, 20)
        Me.txtDnTwUte.TabIndex = 85
        '
        'txtRwUte
        '
        Me.txtRwUte.Location = New System.Drawing.Point(63, 10)
        Me.txtRwUte.Name = "txtRwUte"
        Me.txtRwUte.Size = New System.Drawing.Size(50, 20)
        Me.txtRwUte.TabIndex = 84
        '
        'pnlCAM
        '
        Me.pnlCAM.Controls.Add(Me.grpTipoAmb)
        Me.pnlCAM.Controls.Add(Me.Label48)
        Me.pnlCAM.Controls.Add(Me.Label46)
        Me.pnlCAM.Controls.Add(Me.Label30)
        Me.pnlCAM.Controls.Add(Me.Label22)
        Me.pnlCAM.Controls.Add(Me.Label31)
        Me.pnlCAM.Controls.Add(Me.Label26)
        Me.pnlCAM.Controls.Add(Me.lblDnTwCAM)
        Me.pnlCAM.Controls.Add(Me.Label33)
        Me.pnlCAM.Controls.Add(Me.lblRwCAM)
        Me.pnlCAM.Controls.Add(Me.Label29)
        Me.pnlCAM.Location = New System.Drawing.Point(138, 130)
        Me.pnlCAM.Name = "pnlCAM"
        Me.pnlCAM.Size = New System.Drawing.Size(351, 105)
        Me.pnlCAM.TabIndex = 82
        Me.pnlCAM.Visible = False
        '
        'grpTipoAmb
        '
        Me.grpTipoAmb.Controls.Add(Me.rbtTipoAmb3)
        Me.grpTipoAmb.Controls.Add(Me.rbtTipoAmb2)
        Me.grpTipoAmb.Controls.Add(Me.rbtTipoAmb1)
        Me.grpTipoAmb.Location = New System.Drawing.Point(11, 0)
        Me.grpTipoAmb.Name = "grpTipoAmb"
        Me.grpTipoAmb.Size = New System.Drawing.Size(146, 99)
        Me.grpTipoAmb.TabIndex = 80
        Me.grpTipoAmb.TabStop = False
        Me.grpTipoAmb.Text = "Ambienti"
        '
        'rbtTipoAmb3
        '
        Me.rbtTipoAmb3.AutoSize = True
        Me.rbtTipoAmb3.Location = New System.Drawing.Point(16, 61)
        Me.rbtTipoAmb3.Name = "rbtTipoAmb3"
        Me.rbtTipoAmb3.Size = New System.Drawing.Size(103, 30)
        Me.rbtTipoAmb3.TabIndex = 3
        Me.rbtTipoAmb3.TabStop = True
        Me.rbtTipoAmb3.Text = "Uso comune vs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ambienti abitativi"
        Me.rbtTipoAmb3.UseVisualStyleBackColor = True
        '
        'rbtTipoAmb2
        '
        Me.rbtTipoAmb2.AutoSize = True
        Me.rbtTipoAmb2.Location = New System.Drawing.Point(16, 41)
        Me.rbtTipoAmb2.Name = "rbtTipoAmb2"
        Me.rbtTipoAmb2.Size = New System.Drawing.Size(77, 17)
        Me.rbtTipoAmb2.TabIndex = 2
        Me.rbtTipoAmb2.TabStop = True
        Me.rbtTipoAmb2.Text = "Stessa U.I."
        Me.rbtTipoAmb2.UseVisualStyleBackColor = True
        '
        'rbtTipoAmb1
        '
        Me.rbtTipoAmb1.AutoSize = True
        Me.rbtTipoAmb1.Location = New System.Drawing.Point(16, 19)
        Me.rbtTipoAmb1.Name = "rbtTipoAmb1"
        Me.rbtTipoAmb1.Size = New System.Drawing.Size(104, 17)
        Me.rbtTipoAmb1.TabIndex = 1
        Me.rbtTipoAmb1.TabStop = True
        Me.rbtTipoAmb1.Text = "Tra differenti U.I."
        Me.rbtTipoAmb1.UseVisualStyleBackColor = True
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(227, 61)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(13, 13)
        Me.Label48.TabIndex = 78
        Me.Label48.Text = "≥"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(227, 27)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(13, 13)
        Me.Label46.TabIndex = 76
        Me.Label46.Text = "≥"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(199, 65)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(26, 12)
        Me.Label30.TabIndex = 29
        Me.Label30.Text = "nT,w"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(212, 31)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(13, 12)
        Me.Label22.TabIndex = 62
        Me.Label22.Text = "w"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(302, 61)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(20, 13)
        Me.Label31.TabIndex = 28
        Me.Label31.Text = "dB"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(201, 27)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(17, 13)
        Me.Label26.TabIndex = 61
        Me.Label26.Text = "R'"
        '
        'lblDnTwCAM
        '
        Me.lblDnTwCAM.BackColor = System.Drawing.SystemColors.Control
        Me.lblDnTwCAM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDnTwCAM.Location = New System.Drawing.Point(246, 57)
        Me.lblDnTwCAM.Name = "lblDnTwCAM"
        Me.lblDnTwCAM.Size = New System.Drawing.Size(50, 20)
        Me.lblDnTwCAM.TabIndex = 27
        Me.lblDnTwCAM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(188, 61)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(15, 13)
        Me.Label33.TabIndex = 26
        Me.Label33.Text = "D"
        '
        'lblRwCAM
        '
        Me.lblRwCAM.BackColor = System.Drawing.SystemColors.Control
        Me.lblRwCAM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRwCAM.Location = New System.Drawing.Point(246, 23)
        Me.lblRwCAM.Name = "lblRwCAM"
        Me.lblRwCAM.Size = New System.Drawing.Size(50, 20)
        Me.lblRwCAM.TabIndex = 58
        Me.lblRwCAM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(302, 27)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(20, 13)
        Me.Label29.TabIndex = 59
        Me.Label29.Text = "dB"
        '
        'pnlDPCM
        '
        Me.pnlDPCM.Controls.Add(Me.Label45)
        Me.pnlDPCM.Controls.Add(Me.Label21)
        Me.pnlDPCM.Controls.Add(Me.Label25)
        Me.pnlDPCM.Controls.Add(Me.lblRwDPCM)
        Me.pnlDPCM.Controls.Add(Me.Label20)
        Me.pnlDPCM.Location = New System.Drawing.Point(332, 77)
        Me.pnlDPCM.Name = "pnlDPCM"
        Me.pnlDPCM.Size = New System.Drawing.Size(141, 48)
        Me.pnlDPCM.TabIndex = 81
        Me.pnlDPCM.Visible = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(33, 16)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(13, 13)
        Me.Label45.TabIndex = 75
        Me.Label45.Text = "≥"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(18, 20)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(13, 12)
        Me.Label21.TabIndex = 57
        Me.Label21.Text = "w"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(7, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(17, 13)
        Me.Label25.TabIndex = 56
        Me.Label25.Text = "R'"
        '
        'lblRwDPCM
        '
        Me.lblRwDPCM.BackColor = System.Drawing.SystemColors.Control
        Me.lblRwDPCM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRwDPCM.Location = New System.Drawing.Point(52, 12)
        Me.lblRwDPCM.Name = "lblRwDPCM"
        Me.lblRwDPCM.Size = New System.Drawing.Size(50, 20)
        Me.lblRwDPCM.TabIndex = 15
        Me.lblRwDPCM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(108, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(20, 13)
        Me.Label20.TabIndex = 16
        Me.Label20.Text = "dB"
        '
        'chkUte
        '
        Me.chkUte.AutoSize = True
        Me.chkUte.Location = New System.Drawing.Point(36, 265)
        Me.chkUte.Name = "chkUte"
        Me.chkUte.Size = New System.Drawing.Size(85, 17)
        Me.chkUte.TabIndex = 72
        Me.chkUte.Text = "Valori utente"
        Me.chkUte.UseVisualStyleBackColor = True
        '
        'chkCAM
        '
        Me.chkCAM.AutoSize = True
        Me.chkCAM.Location = New System.Drawing.Point(36, 170)
        Me.chkCAM.Name = "chkCAM"
        Me.chkCAM.Size = New System.Drawing.Size(76, 17)
        Me.chkCAM.TabIndex = 60
        Me.chkCAM.Text = "CAM 2025"
        Me.chkCAM.UseVisualStyleBackColor = True
        '
        'chkDPCM
        '
        Me.chkDPCM.AutoSize = True
        Me.chkDPCM.Location = New System.Drawing.Point(36, 92)
        Me.chkDPCM.Name = "chkDPCM"
        Me.chkDPCM.Size = New System.Drawing.Size(100, 17)
        Me.chkDPCM.TabIndex = 50
        Me.chkDPCM.Text = "DPCM 5/12/97"
        Me.chkDPCM.UseVisualStyleBackColor = True
        '
        'cboDestUso
        '
        Me.cboDestUso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDestUso.FormattingEnabled = True
        Me.cboDestUso.Items.AddRange(New Object() {"Edifici adibiti a residenza", "Edifici adibiti ad alberghi o pensioni", "Edifici adibiti ad uffici", "Edifici adibiti ad ospedali, cliniche o case di cura", "Edifici adibiti ad attività scolastiche a tutti i livelli", "Edifici adibiti ad attività ricreative o di culto", "Edifici adibiti ad attività commerciali"})
        Me.cboDestUso.Location = New System.Drawing.Point(21, 38)
        Me.cboDestUso.Name = "cboDestUso"
        Me.cboDestUso.Size = New System.Drawing.Size(341, 21)
        Me.cboDestUso.TabIndex = 49
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(21, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 13)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "Destinazione d'uso"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.BtnInfoRc)
        Me.GroupBox5.Controls.Add(Me.BtnC)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.LblURw)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.pnlAlberghi)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.lblRw)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Location = New System.Drawing.Point(589, 28)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(508, 132)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Indici di valutazione"
        '
        'BtnInfoRc
        '
        Me.BtnInfoRc.BackColor = System.Drawing.Color.White
        Me.BtnInfoRc.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnInfoRc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnInfoRc.ForeColor = System.Drawing.Color.Transparent
        Me.BtnInfoRc.Image = CType(resources.GetObject("BtnInfoRc.Image"), System.Drawing.Image)
        Me.BtnInfoRc.Location = New System.Drawing.Point(369, 26)
        Me.BtnInfoRc.Name = "BtnInfoRc"
        Me.BtnInfoRc.Size = New System.Drawing.Size(32, 32)
        Me.BtnInfoRc.TabIndex = 55
        Me.BtnInfoRc.UseVisualStyleBackColor = False
        '
        'BtnC
        '
        Me.BtnC.Location = New System.Drawing.Point(415, 22)
        Me.BtnC.Name = "BtnC"
        Me.BtnC.Size = New System.Drawing.Size(80, 40)
        Me.BtnC.TabIndex = 54
        Me.BtnC.Text = "Coeff. sensibilità"
        Me.BtnC.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(343, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 13)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "dB"
        '
        'LblURw
        '
        Me.LblURw.BackColor = System.Drawing.SystemColors.Control
        Me.LblURw.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblURw.Location = New System.Drawing.Point(287, 32)
        Me.LblURw.Name = "LblURw"
        Me.LblURw.Size = New System.Drawing.Size(50, 20)
        Me.LblURw.TabIndex = 52
        Me.LblURw.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(225, 36)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(56, 13)
        Me.Label27.TabIndex = 51
        Me.Label27.Text = "Incertezza"
        '
        'pnlAlberghi
        '
        Me.pnlAlberghi.Controls.Add(Me.txtVol)
        Me.pnlAlberghi.Controls.Add(Me.Label5)
        Me.pnlAlberghi.Controls.Add(Me.Label7)
        Me.pnlAlberghi.Controls.Add(Me.Label10)
        Me.pnlAlberghi.Controls.Add(Me.Label13)
        Me.pnlAlberghi.Controls.Add(Me.lblDnTw)
        Me.pnlAlberghi.Controls.Add(Me.Label15)
        Me.pnlAlberghi.Location = New System.Drawing.Point(16, 63)
        Me.pnlAlberghi.Name = "pnlAlberghi"
        Me.pnlAlberghi.Size = New System.Drawing.Size(361, 52)
        Me.pnlAlberghi.TabIndex = 50
        '
        'txtVol
        '
        Me.txtVol.Location = New System.Drawing.Point(95, 19)
        Me.txtVol.Name = "txtVol"
        Me.txtVol.Size = New System.Drawing.Size(50, 20)
        Me.txtVol.TabIndex = 25
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(239, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 12)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "nT,w"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(151, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(18, 13)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "m³"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(82, 26)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Volume del " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "locale ricevente"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(327, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 20
        Me.Label13.Text = "dB"
        '
        'lblDnTw
        '
        Me.lblDnTw.BackColor = System.Drawing.SystemColors.Control
        Me.lblDnTw.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDnTw.Location = New System.Drawing.Point(271, 19)
        Me.lblDnTw.Name = "lblDnTw"
        Me.lblDnTw.Size = New System.Drawing.Size(50, 20)
        Me.lblDnTw.TabIndex = 19
        Me.lblDnTw.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(229, 23)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(15, 13)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "D"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(92, 41)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(13, 12)
        Me.Label23.TabIndex = 17
        Me.Label23.Text = "w"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(167, 36)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(20, 13)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "dB"
        '
        'lblRw
        '
        Me.lblRw.BackColor = System.Drawing.SystemColors.Control
        Me.lblRw.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRw.Location = New System.Drawing.Point(111, 32)
        Me.lblRw.Name = "lblRw"
        Me.lblRw.Size = New System.Drawing.Size(50, 20)
        Me.lblRw.TabIndex = 12
        Me.lblRw.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(82, 36)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(17, 13)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "R'"
        '
        'lblRij
        '
        Me.lblRij.BackColor = System.Drawing.SystemColors.Control
        Me.lblRij.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRij.Location = New System.Drawing.Point(22, 34)
        Me.lblRij.Name = "lblRij"
        Me.lblRij.Size = New System.Drawing.Size(525, 20)
        Me.lblRij.TabIndex = 0
        Me.lblRij.Text = "Rij - Potere fonoisolante per trasmissione laterale relativo al percorso i-j"
        Me.lblRij.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdRij
        '
        Me.grdRij.AllowUserToAddRows = False
        Me.grdRij.AllowUserToDeleteRows = False
        Me.grdRij.AllowUserToResizeColumns = False
        Me.grdRij.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdRij.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdRij.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle37.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle37.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle37.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle37.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle37.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdRij.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle37
        Me.grdRij.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRij.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImgPerc, Me.Column5, Me.Column6})
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle38.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle38.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle38.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdRij.DefaultCellStyle = DataGridViewCellStyle38
        Me.grdRij.Location = New System.Drawing.Point(22, 54)
        Me.grdRij.Name = "grdRij"
        Me.grdRij.ReadOnly = True
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle39.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle39.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle39.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle39.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle39.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdRij.RowHeadersDefaultCellStyle = DataGridViewCellStyle39
        Me.grdRij.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.grdRij.Size = New System.Drawing.Size(525, 431)
        Me.grdRij.TabIndex = 2
        '
        'colImgPerc
        '
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle40.NullValue = CType(resources.GetObject("DataGridViewCellStyle38.NullValue"), Object)
        DataGridViewCellStyle40.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colImgPerc.DefaultCellStyle = DataGridViewCellStyle40
        Me.colImgPerc.HeaderText = ""
        Me.colImgPerc.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colImgPerc.MinimumWidth = 8
        Me.colImgPerc.Name = "colImgPerc"
        Me.colImgPerc.ReadOnly = True
        Me.colImgPerc.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colImgPerc.Width = 40
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column5.HeaderText = "Tipo di collegamento"
        Me.Column5.MinimumWidth = 8
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column6
        '
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle41.Format = "F2"
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle41
        Me.Column6.HeaderText = "Rij" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[dB]"
        Me.Column6.MinimumWidth = 8
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column6.Width = 60
        '
        'Lbl1
        '
        Me.Lbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1.Location = New System.Drawing.Point(732, 57)
        Me.Lbl1.Name = "Lbl1"
        Me.Lbl1.Size = New System.Drawing.Size(25, 25)
        Me.Lbl1.TabIndex = 15
        Me.Lbl1.Text = "1"
        Me.Lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl2
        '
        Me.Lbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl2.Location = New System.Drawing.Point(732, 92)
        Me.Lbl2.Name = "Lbl2"
        Me.Lbl2.Size = New System.Drawing.Size(25, 25)
        Me.Lbl2.TabIndex = 16
        Me.Lbl2.Text = "2"
        Me.Lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmDivInt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1216, 692)
        Me.Controls.Add(Me.Lbl2)
        Me.Controls.Add(Me.Lbl1)
        Me.Controls.Add(Me.txtDescr)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.picDivInt)
        Me.Controls.Add(Me.txtArea)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.tabDivInt)
        Me.Name = "FrmDivInt"
        CType(Me.picDivInt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdElem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDivInt.ResumeLayout(False)
        Me.tabElem.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PnlRw.ResumeLayout(False)
        Me.PnlRw.PerformLayout()
        Me.tabGiunti.ResumeLayout(False)
        Me.tabGiunti.PerformLayout()
        Me.TLPGiunti.ResumeLayout(False)
        CType(Me.GrdLati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlGiunti.ResumeLayout(False)
        Me.PnlDnfij.ResumeLayout(False)
        Me.GrpBKijLab.ResumeLayout(False)
        Me.GrpBKijLab.PerformLayout()
        CType(Me.GrdDnfw, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdKij, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabTrasm.ResumeLayout(False)
        Me.TabTrasm.PerformLayout()
        CType(Me.GrdDns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRis.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlUte.ResumeLayout(False)
        Me.pnlUte.PerformLayout()
        Me.pnlCAM.ResumeLayout(False)
        Me.pnlCAM.PerformLayout()
        Me.grpTipoAmb.ResumeLayout(False)
        Me.grpTipoAmb.PerformLayout()
        Me.pnlDPCM.ResumeLayout(False)
        Me.pnlDPCM.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.pnlAlberghi.ResumeLayout(False)
        Me.pnlAlberghi.PerformLayout()
        CType(Me.grdRij, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
