Partial Class FrmCalpestio
    Inherits Echo.MyForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCalpestio))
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
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce in laterizio", 0)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T in laterizio (caso 1)", 1)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T in laterizio (caso 2)", 2)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T in laterizio (caso 3)", 3)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce in laterizio e calcestruzzo", 4)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T in laterizio e calcestruzzo (caso 1)", 5)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T in laterizio e calcestruzzo (caso 2)", 6)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T in laterizio e calcestruzzo (caso 3)", 7)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Croce tra elementi in CLT (caso 1)", "1", "2"}, 0, System.Drawing.Color.Empty, System.Drawing.Color.White, Nothing)
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce tra elementi in CLT (caso 2)", 1)
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T tra elementi in CLT (caso 1)", 2)
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T tra elementi in CLT (caso 2)", 3)
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T tra elementi in CLT (caso 3)", 4)
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce - edifici in legno", 0)
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T - edifici in legno (caso 1)", 1)
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T - edifici in legno (caso 2)", 2)
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T - edifici in legno (caso 3)", 3)
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce - edifici in acciaio (UNI TR 11175)", 4)
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T - edifici in acciaio (UNI TR 11175) (caso 1)", 5)
        Dim ListViewItem20 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T - edifici in acciaio (UNI TR 11175) (caso 2)", 6)
        Dim ListViewItem21 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T - edifici in acciaio (UNI TR 11175) (caso 3)", 7)
        Dim ListViewItem22 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Croce", "1", "2"}, 0, System.Drawing.Color.Empty, System.Drawing.Color.White, Nothing)
        Dim ListViewItem23 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T (caso 1)", 1)
        Dim ListViewItem24 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T (caso 2)", 2)
        Dim ListViewItem25 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T (caso 3)", 3)
        Dim ListViewItem26 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce con strati flessibili (caso 1)", 4)
        Dim ListViewItem27 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Croce con strati flessibili (caso 2)"}, 5, System.Drawing.Color.Empty, System.Drawing.Color.White, Nothing)
        Dim ListViewItem28 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T con strati flessibili (caso 1)", 6)
        Dim ListViewItem29 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T con strati flessibili (caso 2)", 7)
        Dim ListViewItem30 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T con strati flessibili (caso 3)", 8)
        Dim ListViewItem31 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T con strati flessibili (caso 4)", 9)
        Dim ListViewItem32 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T con strati flessibili (caso 5)", 10)
        Dim ListViewItem33 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T con strati flessibili (caso 6)", 11)
        Dim ListViewItem34 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce tra elementi pesanti e leggeri (caso 1)", 12)
        Dim ListViewItem35 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Croce tra elementi pesanti e leggeri (caso 2)", 13)
        Dim ListViewItem36 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T tra elementi pesanti e facciata leggera (UNI 11175)", 14)
        Dim ListViewItem37 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T tra elementi pesanti e leggeri (caso 1)", 15)
        Dim ListViewItem38 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T tra elementi pesanti e leggeri (caso 2)", 16)
        Dim ListViewItem39 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("T tra elementi pesanti e leggeri (caso 3)", 17)
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picDivInt = New System.Windows.Forms.PictureBox()
        Me.tabCalp = New System.Windows.Forms.TabControl()
        Me.tabElem = New System.Windows.Forms.TabPage()
        Me.btnStrati = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LblLnwElem = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblRwElem = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDescrDett = New System.Windows.Forms.TextBox()
        Me.txtTitolo = New System.Windows.Forms.TextBox()
        Me.lblMassaSup = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblCat = New System.Windows.Forms.Label()
        Me.btnSel = New System.Windows.Forms.Button()
        Me.GrdElem = New System.Windows.Forms.DataGridView()
        Me.colImgPar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colAggPar = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColDescr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMassaSup = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colArea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLnw = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRw = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStrAdd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDLw = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDRw = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAggAdd = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colCalcAdd = New System.Windows.Forms.DataGridViewButtonColumn()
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
        Me.RbtLabLnfij = New System.Windows.Forms.RadioButton()
        Me.RbtLabDvij = New System.Windows.Forms.RadioButton()
        Me.RbtLabKij = New System.Windows.Forms.RadioButton()
        Me.GrdLnfw = New System.Windows.Forms.DataGridView()
        Me.Column3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LvwGiuntiLater = New System.Windows.Forms.ListView()
        Me.LvwGiuntiCLT = New System.Windows.Forms.ListView()
        Me.LvwGiuntiLegg = New System.Windows.Forms.ListView()
        Me.LvwGiuntiPes = New System.Windows.Forms.ListView()
        Me.LvwGiuntiAz = New System.Windows.Forms.ListView()
        Me.GrdKij = New System.Windows.Forms.DataGridView()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RbtGiuntiLater = New System.Windows.Forms.RadioButton()
        Me.BtnInfoUNIGiuntiLegg = New System.Windows.Forms.Button()
        Me.BtnInfoUNIGiuntiCLT = New System.Windows.Forms.Button()
        Me.CboGiuntiAz = New System.Windows.Forms.ComboBox()
        Me.RbtGiuntiAziende = New System.Windows.Forms.RadioButton()
        Me.RbtGiuntiCLT = New System.Windows.Forms.RadioButton()
        Me.RbtGiuntiMis = New System.Windows.Forms.RadioButton()
        Me.RbtGiuntiLegg = New System.Windows.Forms.RadioButton()
        Me.RbtGiuntiPes = New System.Windows.Forms.RadioButton()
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
        Me.txtLnwUte = New System.Windows.Forms.TextBox()
        Me.pnlCAM = New System.Windows.Forms.Panel()
        Me.grpTipoAmb = New System.Windows.Forms.GroupBox()
        Me.rbtTipoAmb2 = New System.Windows.Forms.RadioButton()
        Me.rbtTipoAmb1 = New System.Windows.Forms.RadioButton()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblLnwCAM = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.pnlDPCM = New System.Windows.Forms.Panel()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblLnwDPCM = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkUte = New System.Windows.Forms.CheckBox()
        Me.chkCAM = New System.Windows.Forms.CheckBox()
        Me.chkDPCM = New System.Windows.Forms.CheckBox()
        Me.cboDestUso = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.BtnInfoRc = New System.Windows.Forms.Button()
        Me.btnC = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.LblULw = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.pnlAlberghi = New System.Windows.Forms.Panel()
        Me.txtVol = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.lblDnTw = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.LblLnw = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblRij = New System.Windows.Forms.Label()
        Me.GrdLij = New System.Windows.Forms.DataGridView()
        Me.colImgPerc = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        CType(Me.picDivInt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCalp.SuspendLayout()
        Me.tabElem.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.GrdElem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGiunti.SuspendLayout()
        Me.TLPGiunti.SuspendLayout()
        CType(Me.GrdLati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlGiunti.SuspendLayout()
        Me.PnlDnfij.SuspendLayout()
        Me.GrpBKijLab.SuspendLayout()
        CType(Me.GrdLnfw, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdKij, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRis.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlUte.SuspendLayout()
        Me.pnlCAM.SuspendLayout()
        Me.grpTipoAmb.SuspendLayout()
        Me.pnlDPCM.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.pnlAlberghi.SuspendLayout()
        CType(Me.GrdLij, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'tabCalp
        '
        Me.tabCalp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabCalp.Controls.Add(Me.tabElem)
        Me.tabCalp.Controls.Add(Me.tabGiunti)
        Me.tabCalp.Controls.Add(Me.tabRis)
        Me.tabCalp.Location = New System.Drawing.Point(12, 174)
        Me.tabCalp.Name = "tabCalp"
        Me.tabCalp.SelectedIndex = 0
        Me.tabCalp.Size = New System.Drawing.Size(1198, 508)
        Me.tabCalp.TabIndex = 8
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
        Me.tabElem.Size = New System.Drawing.Size(1190, 482)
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
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.LblLnwElem)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lblRwElem)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtDescrDett)
        Me.GroupBox1.Controls.Add(Me.txtTitolo)
        Me.GroupBox1.Controls.Add(Me.lblMassaSup)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.lblCat)
        Me.GroupBox1.Location = New System.Drawing.Point(98, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1076, 92)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(944, 71)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 12)
        Me.Label8.TabIndex = 82
        Me.Label8.Text = "n,eq,w"
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(934, 66)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(13, 13)
        Me.Label17.TabIndex = 81
        Me.Label17.Text = "L"
        '
        'Label34
        '
        Me.Label34.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(816, 28)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(10, 12)
        Me.Label34.TabIndex = 80
        Me.Label34.Text = "s"
        '
        'Label35
        '
        Me.Label35.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(806, 23)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(15, 13)
        Me.Label35.TabIndex = 79
        Me.Label35.Text = "m"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(965, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 12)
        Me.Label5.TabIndex = 78
        Me.Label5.Text = "w"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(955, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(15, 13)
        Me.Label6.TabIndex = 77
        Me.Label6.Text = "R"
        '
        'LblLnwElem
        '
        Me.LblLnwElem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblLnwElem.BackColor = System.Drawing.SystemColors.Control
        Me.LblLnwElem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLnwElem.Location = New System.Drawing.Point(984, 62)
        Me.LblLnwElem.Name = "LblLnwElem"
        Me.LblLnwElem.Size = New System.Drawing.Size(50, 20)
        Me.LblLnwElem.TabIndex = 31
        Me.LblLnwElem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1038, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "dB"
        '
        'lblRwElem
        '
        Me.lblRwElem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRwElem.BackColor = System.Drawing.SystemColors.Control
        Me.lblRwElem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRwElem.Location = New System.Drawing.Point(984, 19)
        Me.lblRwElem.Name = "lblRwElem"
        Me.lblRwElem.Size = New System.Drawing.Size(50, 20)
        Me.lblRwElem.TabIndex = 19
        Me.lblRwElem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(1038, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "dB"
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
        Me.lblMassaSup.Location = New System.Drawing.Point(832, 19)
        Me.lblMassaSup.Name = "lblMassaSup"
        Me.lblMassaSup.Size = New System.Drawing.Size(50, 20)
        Me.lblMassaSup.TabIndex = 25
        Me.lblMassaSup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(887, 23)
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
        'btnSel
        '
        Me.btnSel.Location = New System.Drawing.Point(12, 9)
        Me.btnSel.Name = "btnSel"
        Me.btnSel.Size = New System.Drawing.Size(80, 40)
        Me.btnSel.TabIndex = 15
        Me.btnSel.Text = "Seleziona" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "da abaco"
        Me.btnSel.UseVisualStyleBackColor = True
        '
        'GrdElem
        '
        Me.GrdElem.AllowUserToAddRows = False
        Me.GrdElem.AllowUserToDeleteRows = False
        Me.GrdElem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.GrdElem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImgPar, Me.colAggPar, Me.ColDescr, Me.colMassaSup, Me.colArea, Me.colLnw, Me.colRw, Me.colStrAdd, Me.colDLw, Me.colDRw, Me.colAggAdd, Me.colCalcAdd})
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
        Me.GrdElem.Size = New System.Drawing.Size(1162, 378)
        Me.GrdElem.TabIndex = 5
        '
        'colImgPar
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.NullValue = Nothing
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
        Me.ColDescr.HeaderText = "Struttura di base"
        Me.ColDescr.MinimumWidth = 8
        Me.ColDescr.Name = "ColDescr"
        Me.ColDescr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colMassaSup
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "F1"
        Me.colMassaSup.DefaultCellStyle = DataGridViewCellStyle7
        Me.colMassaSup.HeaderText = "mₛ [kg/m²]"
        Me.colMassaSup.MinimumWidth = 8
        Me.colMassaSup.Name = "colMassaSup"
        Me.colMassaSup.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colMassaSup.Width = 60
        '
        'colArea
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colArea.DefaultCellStyle = DataGridViewCellStyle8
        Me.colArea.HeaderText = "Area" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[m²]"
        Me.colArea.MinimumWidth = 8
        Me.colArea.Name = "colArea"
        Me.colArea.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colArea.Visible = False
        Me.colArea.Width = 60
        '
        'colLnw
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "F1"
        Me.colLnw.DefaultCellStyle = DataGridViewCellStyle9
        Me.colLnw.HeaderText = "Ln,eq,0,w" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[dB]"
        Me.colLnw.MinimumWidth = 8
        Me.colLnw.Name = "colLnw"
        Me.colLnw.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colLnw.Width = 60
        '
        'colRw
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "F1"
        Me.colRw.DefaultCellStyle = DataGridViewCellStyle10
        Me.colRw.HeaderText = "Rw" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[dB]"
        Me.colRw.MinimumWidth = 8
        Me.colRw.Name = "colRw"
        Me.colRw.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRw.Width = 60
        '
        'colStrAdd
        '
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colStrAdd.DefaultCellStyle = DataGridViewCellStyle11
        Me.colStrAdd.HeaderText = "Strato addizionale"
        Me.colStrAdd.MinimumWidth = 8
        Me.colStrAdd.Name = "colStrAdd"
        Me.colStrAdd.Width = 150
        '
        'colDLw
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "F1"
        Me.colDLw.DefaultCellStyle = DataGridViewCellStyle12
        Me.colDLw.HeaderText = "ΔLw" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[dB]"
        Me.colDLw.MinimumWidth = 8
        Me.colDLw.Name = "colDLw"
        Me.colDLw.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDLw.Width = 60
        '
        'colDRw
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "F1"
        Me.colDRw.DefaultCellStyle = DataGridViewCellStyle13
        Me.colDRw.HeaderText = "ΔRw" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[dB]"
        Me.colDRw.MinimumWidth = 8
        Me.colDRw.Name = "colDRw"
        Me.colDRw.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDRw.Width = 60
        '
        'colAggAdd
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAggAdd.DefaultCellStyle = DataGridViewCellStyle14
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
        Me.tabGiunti.Size = New System.Drawing.Size(1190, 482)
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
        Me.BtnElimGiunti.TabIndex = 45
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
        Me.TLPGiunti.Size = New System.Drawing.Size(1188, 445)
        Me.TLPGiunti.TabIndex = 33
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
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdLati.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.GrdLati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdLati.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImg, Me.DataGridViewButtonColumn1, Me.DataGridViewTextBoxColumn1, Me.Column1, Me.Column7, Me.Column8, Me.Column9})
        Me.TLPGiunti.SetColumnSpan(Me.GrdLati, 2)
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdLati.DefaultCellStyle = DataGridViewCellStyle16
        Me.GrdLati.Location = New System.Drawing.Point(3, 194)
        Me.GrdLati.Name = "GrdLati"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdLati.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.GrdLati.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.GrdLati.Size = New System.Drawing.Size(1182, 248)
        Me.GrdLati.TabIndex = 34
        '
        'colImg
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.NullValue = Nothing
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.Color.White
        Me.colImg.DefaultCellStyle = DataGridViewCellStyle18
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
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn1.HeaderText = "Tipo di collegamento"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 8
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'Column1
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "F2"
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle20
        Me.Column1.HeaderText = "L" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[m]"
        Me.Column1.MinimumWidth = 8
        Me.Column1.Name = "Column1"
        Me.Column1.ToolTipText = "Lunghezza"
        Me.Column1.Width = 80
        '
        'Column7
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle21
        Me.Column7.HeaderText = "s'" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[MN/m³]"
        Me.Column7.MinimumWidth = 8
        Me.Column7.Name = "Column7"
        Me.Column7.ToolTipText = "Rigidità dinamica"
        Me.Column7.Width = 80
        '
        'Column8
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle22
        Me.Column8.HeaderText = "n" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kN/m²]"
        Me.Column8.MinimumWidth = 8
        Me.Column8.Name = "Column8"
        Me.Column8.ToolTipText = "Carico sul materiale resiliente"
        Me.Column8.Width = 80
        '
        'Column9
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "F2"
        Me.Column9.DefaultCellStyle = DataGridViewCellStyle23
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
        Me.PnlGiunti.Size = New System.Drawing.Size(827, 187)
        Me.PnlGiunti.TabIndex = 33
        '
        'PnlDnfij
        '
        Me.PnlDnfij.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PnlDnfij.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlDnfij.Controls.Add(Me.GrpBKijLab)
        Me.PnlDnfij.Controls.Add(Me.GrdLnfw)
        Me.PnlDnfij.Location = New System.Drawing.Point(1, 0)
        Me.PnlDnfij.Name = "PnlDnfij"
        Me.PnlDnfij.Size = New System.Drawing.Size(512, 187)
        Me.PnlDnfij.TabIndex = 29
        Me.PnlDnfij.Visible = False
        '
        'GrpBKijLab
        '
        Me.GrpBKijLab.Controls.Add(Me.BtnInfoUNIDati)
        Me.GrpBKijLab.Controls.Add(Me.RbtLabLnfij)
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
        'RbtLabLnfij
        '
        Me.RbtLabLnfij.AutoSize = True
        Me.RbtLabLnfij.Location = New System.Drawing.Point(33, 74)
        Me.RbtLabLnfij.Name = "RbtLabLnfij"
        Me.RbtLabLnfij.Size = New System.Drawing.Size(61, 17)
        Me.RbtLabLnfij.TabIndex = 2
        Me.RbtLabLnfij.TabStop = True
        Me.RbtLabLnfij.Tag = "3"
        Me.RbtLabLnfij.Text = "Ln,f,ij,w"
        Me.RbtLabLnfij.UseVisualStyleBackColor = True
        '
        'RbtLabDvij
        '
        Me.RbtLabDvij.AutoSize = True
        Me.RbtLabDvij.Location = New System.Drawing.Point(33, 49)
        Me.RbtLabDvij.Name = "RbtLabDvij"
        Me.RbtLabDvij.Size = New System.Drawing.Size(55, 17)
        Me.RbtLabDvij.TabIndex = 1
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
        Me.RbtLabKij.TabIndex = 0
        Me.RbtLabKij.TabStop = True
        Me.RbtLabKij.Tag = "1"
        Me.RbtLabKij.Text = "Kij"
        Me.RbtLabKij.UseVisualStyleBackColor = True
        '
        'GrdLnfw
        '
        Me.GrdLnfw.AllowUserToAddRows = False
        Me.GrdLnfw.AllowUserToDeleteRows = False
        Me.GrdLnfw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdLnfw.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdLnfw.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GrdLnfw.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdLnfw.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.Column2})
        Me.GrdLnfw.Location = New System.Drawing.Point(193, 6)
        Me.GrdLnfw.Name = "GrdLnfw"
        Me.GrdLnfw.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.GrdLnfw.Size = New System.Drawing.Size(283, 176)
        Me.GrdLnfw.TabIndex = 1
        '
        'Column3
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.NullValue = Nothing
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle24
        Me.Column3.HeaderText = ""
        Me.Column3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column3.MinimumWidth = 8
        Me.Column3.Name = "Column3"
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
        Me.Column2.Width = 150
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
        Me.LvwGiuntiLater.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8})
        Me.LvwGiuntiLater.Location = New System.Drawing.Point(0, 0)
        Me.LvwGiuntiLater.Margin = New System.Windows.Forms.Padding(0)
        Me.LvwGiuntiLater.MultiSelect = False
        Me.LvwGiuntiLater.Name = "LvwGiuntiLater"
        Me.LvwGiuntiLater.Size = New System.Drawing.Size(827, 187)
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
        ListViewItem9.StateImageIndex = 0
        ListViewItem10.StateImageIndex = 0
        ListViewItem11.StateImageIndex = 0
        Me.LvwGiuntiCLT.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem9, ListViewItem10, ListViewItem11, ListViewItem12, ListViewItem13})
        Me.LvwGiuntiCLT.Location = New System.Drawing.Point(0, 0)
        Me.LvwGiuntiCLT.Margin = New System.Windows.Forms.Padding(0)
        Me.LvwGiuntiCLT.MultiSelect = False
        Me.LvwGiuntiCLT.Name = "LvwGiuntiCLT"
        Me.LvwGiuntiCLT.Size = New System.Drawing.Size(827, 187)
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
        Me.LvwGiuntiLegg.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17, ListViewItem18, ListViewItem19, ListViewItem20, ListViewItem21})
        Me.LvwGiuntiLegg.Location = New System.Drawing.Point(0, 0)
        Me.LvwGiuntiLegg.Margin = New System.Windows.Forms.Padding(0)
        Me.LvwGiuntiLegg.MultiSelect = False
        Me.LvwGiuntiLegg.Name = "LvwGiuntiLegg"
        Me.LvwGiuntiLegg.Size = New System.Drawing.Size(827, 187)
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
        ListViewItem22.StateImageIndex = 0
        ListViewItem23.StateImageIndex = 0
        ListViewItem24.StateImageIndex = 0
        ListViewItem26.StateImageIndex = 0
        ListViewItem27.StateImageIndex = 0
        ListViewItem28.StateImageIndex = 0
        ListViewItem29.StateImageIndex = 0
        ListViewItem34.StateImageIndex = 0
        ListViewItem35.StateImageIndex = 0
        ListViewItem36.StateImageIndex = 0
        Me.LvwGiuntiPes.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem22, ListViewItem23, ListViewItem24, ListViewItem25, ListViewItem26, ListViewItem27, ListViewItem28, ListViewItem29, ListViewItem30, ListViewItem31, ListViewItem32, ListViewItem33, ListViewItem34, ListViewItem35, ListViewItem36, ListViewItem37, ListViewItem38, ListViewItem39})
        Me.LvwGiuntiPes.Location = New System.Drawing.Point(0, 0)
        Me.LvwGiuntiPes.Margin = New System.Windows.Forms.Padding(0)
        Me.LvwGiuntiPes.MultiSelect = False
        Me.LvwGiuntiPes.Name = "LvwGiuntiPes"
        Me.LvwGiuntiPes.Size = New System.Drawing.Size(827, 187)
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
        Me.LvwGiuntiAz.Size = New System.Drawing.Size(827, 187)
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
        Me.GrdKij.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdKij.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn1, Me.Column4, Me.DataGridViewTextBoxColumn2})
        Me.GrdKij.Location = New System.Drawing.Point(899, 3)
        Me.GrdKij.Name = "GrdKij"
        Me.GrdKij.ReadOnly = True
        Me.GrdKij.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.GrdKij.Size = New System.Drawing.Size(286, 185)
        Me.GrdKij.TabIndex = 35
        '
        'DataGridViewImageColumn1
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.NullValue = Nothing
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn1.MinimumWidth = 8
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Width = 40
        '
        'Column4
        '
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle27
        Me.Column4.HeaderText = "M"
        Me.Column4.MinimumWidth = 8
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 80
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn2.HeaderText = "Kij/Dv,ij,n"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 8
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 80
        '
        'RbtGiuntiLater
        '
        Me.RbtGiuntiLater.AutoSize = True
        Me.RbtGiuntiLater.Location = New System.Drawing.Point(169, 11)
        Me.RbtGiuntiLater.Name = "RbtGiuntiLater"
        Me.RbtGiuntiLater.Size = New System.Drawing.Size(192, 17)
        Me.RbtGiuntiLater.TabIndex = 31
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
        Me.BtnInfoUNIGiuntiLegg.TabIndex = 30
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
        Me.BtnInfoUNIGiuntiCLT.TabIndex = 29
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
        Me.CboGiuntiAz.TabIndex = 26
        Me.CboGiuntiAz.Visible = False
        '
        'RbtGiuntiAziende
        '
        Me.RbtGiuntiAziende.AutoSize = True
        Me.RbtGiuntiAziende.Location = New System.Drawing.Point(846, 11)
        Me.RbtGiuntiAziende.Name = "RbtGiuntiAziende"
        Me.RbtGiuntiAziende.Size = New System.Drawing.Size(120, 17)
        Me.RbtGiuntiAziende.TabIndex = 25
        Me.RbtGiuntiAziende.Tag = "20"
        Me.RbtGiuntiAziende.Text = "Giunti aziende Fonoplan"
        Me.RbtGiuntiAziende.UseVisualStyleBackColor = True
        '
        'RbtGiuntiCLT
        '
        Me.RbtGiuntiCLT.AutoSize = True
        Me.RbtGiuntiCLT.Location = New System.Drawing.Point(374, 11)
        Me.RbtGiuntiCLT.Name = "RbtGiuntiCLT"
        Me.RbtGiuntiCLT.Size = New System.Drawing.Size(127, 17)
        Me.RbtGiuntiCLT.TabIndex = 18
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
        Me.RbtGiuntiMis.TabIndex = 16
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
        Me.RbtGiuntiLegg.TabIndex = 13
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
        Me.RbtGiuntiPes.TabIndex = 12
        Me.RbtGiuntiPes.Tag = "1"
        Me.RbtGiuntiPes.Text = "Giunti in edifici pesanti"
        Me.RbtGiuntiPes.UseVisualStyleBackColor = True
        '
        'tabRis
        '
        Me.tabRis.AutoScroll = True
        Me.tabRis.Controls.Add(Me.GroupBox2)
        Me.tabRis.Controls.Add(Me.GroupBox3)
        Me.tabRis.Controls.Add(Me.lblRij)
        Me.tabRis.Controls.Add(Me.GrdLij)
        Me.tabRis.Location = New System.Drawing.Point(4, 22)
        Me.tabRis.Name = "tabRis"
        Me.tabRis.Size = New System.Drawing.Size(1190, 482)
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
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Location = New System.Drawing.Point(589, 170)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(508, 319)
        Me.GroupBox2.TabIndex = 52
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
        Me.pnlUte.Controls.Add(Me.txtLnwUte)
        Me.pnlUte.Location = New System.Drawing.Point(326, 240)
        Me.pnlUte.Name = "pnlUte"
        Me.pnlUte.Size = New System.Drawing.Size(162, 69)
        Me.pnlUte.TabIndex = 83
        Me.pnlUte.Visible = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(39, 13)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(13, 13)
        Me.Label49.TabIndex = 79
        Me.Label49.Text = "≤"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(39, 47)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(13, 13)
        Me.Label47.TabIndex = 77
        Me.Label47.Text = "≤"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(13, 52)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(26, 12)
        Me.Label37.TabIndex = 69
        Me.Label37.Text = "nT,w"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(18, 17)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(21, 12)
        Me.Label38.TabIndex = 74
        Me.Label38.Text = "n,w"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(114, 47)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(20, 13)
        Me.Label39.TabIndex = 68
        Me.Label39.Text = "dB"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(8, 13)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(15, 13)
        Me.Label40.TabIndex = 73
        Me.Label40.Text = "L'"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(3, 48)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(15, 13)
        Me.Label42.TabIndex = 66
        Me.Label42.Text = "L'"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(114, 13)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(20, 13)
        Me.Label44.TabIndex = 71
        Me.Label44.Text = "dB"
        '
        'txtDnTwUte
        '
        Me.txtDnTwUte.Location = New System.Drawing.Point(58, 44)
        Me.txtDnTwUte.Name = "txtDnTwUte"
        Me.txtDnTwUte.Size = New System.Drawing.Size(50, 20)
        Me.txtDnTwUte.TabIndex = 85
        '
        'txtLnwUte
        '
        Me.txtLnwUte.Location = New System.Drawing.Point(58, 9)
        Me.txtLnwUte.Name = "txtLnwUte"
        Me.txtLnwUte.Size = New System.Drawing.Size(50, 20)
        Me.txtLnwUte.TabIndex = 84
        '
        'pnlCAM
        '
        Me.pnlCAM.Controls.Add(Me.grpTipoAmb)
        Me.pnlCAM.Controls.Add(Me.Label46)
        Me.pnlCAM.Controls.Add(Me.Label7)
        Me.pnlCAM.Controls.Add(Me.Label26)
        Me.pnlCAM.Controls.Add(Me.lblLnwCAM)
        Me.pnlCAM.Controls.Add(Me.Label29)
        Me.pnlCAM.Location = New System.Drawing.Point(138, 130)
        Me.pnlCAM.Name = "pnlCAM"
        Me.pnlCAM.Size = New System.Drawing.Size(351, 105)
        Me.pnlCAM.TabIndex = 82
        Me.pnlCAM.Visible = False
        '
        'grpTipoAmb
        '
        Me.grpTipoAmb.Controls.Add(Me.rbtTipoAmb2)
        Me.grpTipoAmb.Controls.Add(Me.rbtTipoAmb1)
        Me.grpTipoAmb.Location = New System.Drawing.Point(11, 0)
        Me.grpTipoAmb.Name = "grpTipoAmb"
        Me.grpTipoAmb.Size = New System.Drawing.Size(146, 99)
        Me.grpTipoAmb.TabIndex = 80
        Me.grpTipoAmb.TabStop = False
        Me.grpTipoAmb.Text = "Ambienti"
        '
        'rbtTipoAmb2
        '
        Me.rbtTipoAmb2.AutoSize = True
        Me.rbtTipoAmb2.Location = New System.Drawing.Point(16, 58)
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
        Me.rbtTipoAmb1.Location = New System.Drawing.Point(16, 28)
        Me.rbtTipoAmb1.Name = "rbtTipoAmb1"
        Me.rbtTipoAmb1.Size = New System.Drawing.Size(104, 17)
        Me.rbtTipoAmb1.TabIndex = 1
        Me.rbtTipoAmb1.TabStop = True
        Me.rbtTipoAmb1.Text = "Tra differenti U.I."
        Me.rbtTipoAmb1.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(227, 41)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(13, 13)
        Me.Label46.TabIndex = 76
        Me.Label46.Text = "≤"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(206, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(21, 12)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "n,w"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(195, 41)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(15, 13)
        Me.Label26.TabIndex = 61
        Me.Label26.Text = "L'"
        '
        'lblLnwCAM
        '
        Me.lblLnwCAM.BackColor = System.Drawing.SystemColors.Control
        Me.lblLnwCAM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLnwCAM.Location = New System.Drawing.Point(246, 37)
        Me.lblLnwCAM.Name = "lblLnwCAM"
        Me.lblLnwCAM.Size = New System.Drawing.Size(50, 20)
        Me.lblLnwCAM.TabIndex = 58
        Me.lblLnwCAM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(302, 41)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(20, 13)
        Me.Label29.TabIndex = 59
        Me.Label29.Text = "dB"
        '
        'pnlDPCM
        '
        Me.pnlDPCM.Controls.Add(Me.Label45)
        Me.pnlDPCM.Controls.Add(Me.Label21)
        Me.pnlDPCM.Controls.Add(Me.Label9)
        Me.pnlDPCM.Controls.Add(Me.lblLnwDPCM)
        Me.pnlDPCM.Controls.Add(Me.Label10)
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
        Me.Label45.Text = "≤"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(12, 20)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(21, 12)
        Me.Label21.TabIndex = 57
        Me.Label21.Text = "n,w"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(1, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(15, 13)
        Me.Label9.TabIndex = 56
        Me.Label9.Text = "L'"
        '
        'lblLnwDPCM
        '
        Me.lblLnwDPCM.BackColor = System.Drawing.SystemColors.Control
        Me.lblLnwDPCM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLnwDPCM.Location = New System.Drawing.Point(52, 12)
        Me.lblLnwDPCM.Name = "lblLnwDPCM"
        Me.lblLnwDPCM.Size = New System.Drawing.Size(50, 20)
        Me.lblLnwDPCM.TabIndex = 15
        Me.lblLnwDPCM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(108, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "dB"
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
        Me.chkDPCM.Location = New System.Drawing.Point(36, 91)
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
        Me.cboDestUso.Location = New System.Drawing.Point(21, 38)
        Me.cboDestUso.Name = "cboDestUso"
        Me.cboDestUso.Size = New System.Drawing.Size(341, 21)
        Me.cboDestUso.TabIndex = 49
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(21, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 13)
        Me.Label13.TabIndex = 48
        Me.Label13.Text = "Destinazione d'uso"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BtnInfoRc)
        Me.GroupBox3.Controls.Add(Me.btnC)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.LblULw)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.pnlAlberghi)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label52)
        Me.GroupBox3.Controls.Add(Me.LblLnw)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Location = New System.Drawing.Point(589, 28)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(508, 132)
        Me.GroupBox3.TabIndex = 51
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Indici di valutazione"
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
        'btnC
        '
        Me.btnC.Location = New System.Drawing.Point(415, 22)
        Me.btnC.Name = "btnC"
        Me.btnC.Size = New System.Drawing.Size(80, 40)
        Me.btnC.TabIndex = 54
        Me.btnC.Text = "Coeff. sensibilità"
        Me.btnC.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(343, 36)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(20, 13)
        Me.Label15.TabIndex = 53
        Me.Label15.Text = "dB"
        '
        'LblULw
        '
        Me.LblULw.BackColor = System.Drawing.SystemColors.Control
        Me.LblULw.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblULw.Location = New System.Drawing.Point(287, 32)
        Me.LblULw.Name = "LblULw"
        Me.LblULw.Size = New System.Drawing.Size(50, 20)
        Me.LblULw.TabIndex = 52
        Me.LblULw.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(225, 36)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 13)
        Me.Label19.TabIndex = 51
        Me.Label19.Text = "Incertezza"
        '
        'pnlAlberghi
        '
        Me.pnlAlberghi.Controls.Add(Me.txtVol)
        Me.pnlAlberghi.Controls.Add(Me.Label28)
        Me.pnlAlberghi.Controls.Add(Me.Label32)
        Me.pnlAlberghi.Controls.Add(Me.Label41)
        Me.pnlAlberghi.Controls.Add(Me.Label43)
        Me.pnlAlberghi.Controls.Add(Me.lblDnTw)
        Me.pnlAlberghi.Controls.Add(Me.Label50)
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
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(239, 30)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(26, 12)
        Me.Label28.TabIndex = 24
        Me.Label28.Text = "nT,w"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(151, 23)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(18, 13)
        Me.Label32.TabIndex = 23
        Me.Label32.Text = "m³"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(7, 16)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(82, 26)
        Me.Label41.TabIndex = 21
        Me.Label41.Text = "Volume del " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "locale ricevente"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(327, 23)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(20, 13)
        Me.Label43.TabIndex = 20
        Me.Label43.Text = "dB"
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
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(229, 23)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(15, 13)
        Me.Label50.TabIndex = 18
        Me.Label50.Text = "L'"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(84, 41)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(21, 12)
        Me.Label23.TabIndex = 17
        Me.Label23.Text = "n,w"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(167, 36)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(20, 13)
        Me.Label52.TabIndex = 13
        Me.Label52.Text = "dB"
        '
        'LblLnw
        '
        Me.LblLnw.BackColor = System.Drawing.SystemColors.Control
        Me.LblLnw.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLnw.Location = New System.Drawing.Point(111, 32)
        Me.LblLnw.Name = "LblLnw"
        Me.LblLnw.Size = New System.Drawing.Size(50, 20)
        Me.LblLnw.TabIndex = 12
        Me.LblLnw.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(73, 36)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(15, 13)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "L'"
        '
        'lblRij
        '
        Me.lblRij.BackColor = System.Drawing.SystemColors.Control
        Me.lblRij.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRij.Location = New System.Drawing.Point(22, 34)
        Me.lblRij.Name = "lblRij"
        Me.lblRij.Size = New System.Drawing.Size(525, 20)
        Me.lblRij.TabIndex = 0
        Me.lblRij.Text = "Lij - Livello di rumore da calpestio per trasmissione laterale relativo al percors" & _
    "o i-j"
        Me.lblRij.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrdLij
        '
        Me.GrdLij.AllowUserToAddRows = False
        Me.GrdLij.AllowUserToDeleteRows = False
        Me.GrdLij.AllowUserToResizeColumns = False
        Me.GrdLij.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GrdLij.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdLij.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdLij.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle29
        Me.GrdLij.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdLij.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImgPerc, Me.Column5, Me.Column6})
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdLij.DefaultCellStyle = DataGridViewCellStyle30
        Me.GrdLij.Location = New System.Drawing.Point(22, 54)
        Me.GrdLij.Name = "GrdLij"
        Me.GrdLij.ReadOnly = True
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle31.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle31.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdLij.RowHeadersDefaultCellStyle = DataGridViewCellStyle31
        Me.GrdLij.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.GrdLij.Size = New System.Drawing.Size(525, 595)
        Me.GrdLij.TabIndex = 2
        '
        'colImgPerc
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle32.NullValue = Nothing
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.Color.White
        Me.colImgPerc.DefaultCellStyle = DataGridViewCellStyle32
        Me.colImgPerc.HeaderText = ""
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
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle33.Format = "F2"
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle33
        Me.Column6.HeaderText = "Lij" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[dB]"
        Me.Column6.MinimumWidth = 8
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column6.Width = 60
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(185, 93)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "m²"
        '
        'txtArea
        '
        Me.txtArea.Location = New System.Drawing.Point(129, 90)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(50, 20)
        Me.txtArea.TabIndex = 13
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(25, 93)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(98, 13)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Area del pavimento"
        '
        'FrmCalpestio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1216, 682)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtDescr)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.picDivInt)
        Me.Controls.Add(Me.txtArea)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.tabCalp)
        Me.Name = "FrmCalpestio"
        CType(Me.picDivInt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCalp.ResumeLayout(False)
        Me.tabElem.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.GrdElem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGiunti.ResumeLayout(False)
        Me.tabGiunti.PerformLayout()
        Me.TLPGiunti.ResumeLayout(False)
        CType(Me.GrdLati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlGiunti.ResumeLayout(False)
        Me.PnlDnfij.ResumeLayout(False)
        Me.GrpBKijLab.ResumeLayout(False)
        Me.GrpBKijLab.PerformLayout()
        CType(Me.GrdLnfw, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdKij, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.pnlAlberghi.ResumeLayout(False)
        Me.pnlAlberghi.PerformLayout()
        CType(Me.GrdLij, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
