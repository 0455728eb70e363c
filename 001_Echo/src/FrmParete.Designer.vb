<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmParete
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmParete))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblMassaSup = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblSpess = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cboTipo = New System.Windows.Forms.ComboBox()
        Me.grpAcu = New System.Windows.Forms.GroupBox()
        Me.pnlLnw = New System.Windows.Forms.Panel()
        Me.btnLnw = New System.Windows.Forms.Button()
        Me.txtLnw = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtRw = New System.Windows.Forms.TextBox()
        Me.btnRw = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnGiu = New System.Windows.Forms.Button()
        Me.btnSu = New System.Windows.Forms.Button()
        Me.BtnSucc = New System.Windows.Forms.Button()
        Me.BtnPrec = New System.Windows.Forms.Button()
        Me.LblNrElem = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnDuplica = New System.Windows.Forms.Button()
        Me.btnElimina = New System.Windows.Forms.Button()
        Me.updNr = New System.Windows.Forms.NumericUpDown()
        Me.txtSpess = New System.Windows.Forms.TextBox()
        Me.btnSostituisci = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnInserisci = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GrdStrati = New System.Windows.Forms.DataGridView()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GrdMat = New System.Windows.Forms.DataGridView()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cboCat = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.txtDescrDett = New System.Windows.Forms.TextBox()
        Me.grpDati = New System.Windows.Forms.GroupBox()
        Me.cboAziende = New System.Windows.Forms.ComboBox()
        Me.rbtDatoAz = New System.Windows.Forms.RadioButton()
        Me.rbtDato10351n = New System.Windows.Forms.RadioButton()
        Me.rbtDato11552 = New System.Windows.Forms.RadioButton()
        Me.rbtDatoUte = New System.Windows.Forms.RadioButton()
        Me.rbtDatoBiblio = New System.Windows.Forms.RadioButton()
        Me.rbtDato6946 = New System.Windows.Forms.RadioButton()
        Me.rbtDato10355 = New System.Windows.Forms.RadioButton()
        Me.rbtDato10456 = New System.Windows.Forms.RadioButton()
        Me.rbtDato10351 = New System.Windows.Forms.RadioButton()
        Me.picGraf = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pnlApriSalva = New System.Windows.Forms.Panel()
        Me.btnSalva = New System.Windows.Forms.Button()
        Me.btnNuovo = New System.Windows.Forms.Button()
        Me.btnApri = New System.Windows.Forms.Button()
        Me.pnlOkAnn = New System.Windows.Forms.Panel()
        Me.btnSalvaArch = New System.Windows.Forms.Button()
        Me.btnAnn = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpAcu.SuspendLayout()
        Me.pnlLnw.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.updNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdStrati, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdMat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDati.SuspendLayout()
        CType(Me.picGraf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlApriSalva.SuspendLayout()
        Me.pnlOkAnn.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.cboTipo)
        Me.Panel1.Controls.Add(Me.grpAcu)
        Me.Panel1.Controls.Add(Me.btnGiu)
        Me.Panel1.Controls.Add(Me.btnSu)
        Me.Panel1.Controls.Add(Me.BtnSucc)
        Me.Panel1.Controls.Add(Me.BtnPrec)
        Me.Panel1.Controls.Add(Me.LblNrElem)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GrdStrati)
        Me.Panel1.Controls.Add(Me.GrdMat)
        Me.Panel1.Controls.Add(Me.cboCat)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtDescr)
        Me.Panel1.Controls.Add(Me.txtDescrDett)
        Me.Panel1.Controls.Add(Me.grpDati)
        Me.Panel1.Controls.Add(Me.picGraf)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.pnlApriSalva)
        Me.Panel1.Controls.Add(Me.pnlOkAnn)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1006, 700)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblMassaSup)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.lblSpess)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 632)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(311, 67)
        Me.GroupBox3.TabIndex = 136
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Risultati"
        '
        'lblMassaSup
        '
        Me.lblMassaSup.BackColor = System.Drawing.SystemColors.Control
        Me.lblMassaSup.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMassaSup.Location = New System.Drawing.Point(217, 28)
        Me.lblMassaSup.Name = "lblMassaSup"
        Me.lblMassaSup.Size = New System.Drawing.Size(50, 20)
        Me.lblMassaSup.TabIndex = 14
        Me.lblMassaSup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(273, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "kg/m²"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(151, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 26)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Massa superficiale"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSpess
        '
        Me.lblSpess.BackColor = System.Drawing.SystemColors.Control
        Me.lblSpess.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpess.Location = New System.Drawing.Point(67, 28)
        Me.lblSpess.Name = "lblSpess"
        Me.lblSpess.Size = New System.Drawing.Size(50, 20)
        Me.lblSpess.TabIndex = 11
        Me.lblSpess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(123, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "m"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Spessore"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(347, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(85, 13)
        Me.Label18.TabIndex = 133
        Me.Label18.Text = "Tipo di elemento"
        '
        'cboTipo
        '
        Me.cboTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipo.FormattingEnabled = True
        Me.cboTipo.Items.AddRange(New Object() {"Parete", "Solaio", "Controparete", "Rivestimento esterno", "Massetto galleggiante", "Controsoffitto"})
        Me.cboTipo.Location = New System.Drawing.Point(351, 36)
        Me.cboTipo.Name = "cboTipo"
        Me.cboTipo.Size = New System.Drawing.Size(128, 21)
        Me.cboTipo.TabIndex = 134
        '
        'grpAcu
        '
        Me.grpAcu.Controls.Add(Me.pnlLnw)
        Me.grpAcu.Controls.Add(Me.txtRw)
        Me.grpAcu.Controls.Add(Me.btnRw)
        Me.grpAcu.Controls.Add(Me.Label15)
        Me.grpAcu.Controls.Add(Me.Label16)
        Me.grpAcu.Location = New System.Drawing.Point(330, 632)
        Me.grpAcu.Name = "grpAcu"
        Me.grpAcu.Size = New System.Drawing.Size(456, 67)
        Me.grpAcu.TabIndex = 135
        Me.grpAcu.TabStop = False
        Me.grpAcu.Text = "Parametri acustici"
        Me.grpAcu.Visible = False
        '
        'pnlLnw
        '
        Me.pnlLnw.Controls.Add(Me.btnLnw)
        Me.pnlLnw.Controls.Add(Me.txtLnw)
        Me.pnlLnw.Controls.Add(Me.Label12)
        Me.pnlLnw.Controls.Add(Me.Label13)
        Me.pnlLnw.Location = New System.Drawing.Point(230, 18)
        Me.pnlLnw.Name = "pnlLnw"
        Me.pnlLnw.Size = New System.Drawing.Size(222, 43)
        Me.pnlLnw.TabIndex = 16
        '
        'btnLnw
        '
        Me.btnLnw.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLnw.Location = New System.Drawing.Point(139, 0)
        Me.btnLnw.Name = "btnLnw"
        Me.btnLnw.Size = New System.Drawing.Size(80, 40)
        Me.btnLnw.TabIndex = 18
        Me.btnLnw.Text = "Calcola Lnw,eq"
        Me.btnLnw.UseVisualStyleBackColor = True
        '
        'txtLnw
        '
        Me.txtLnw.Location = New System.Drawing.Point(59, 11)
        Me.txtLnw.Name = "txtLnw"
        Me.txtLnw.Size = New System.Drawing.Size(50, 20)
        Me.txtLnw.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(115, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "dB"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(11, 15)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(42, 13)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Lnw,eq"
        '
        'txtRw
        '
        Me.txtRw.Location = New System.Drawing.Point(47, 29)
        Me.txtRw.Name = "txtRw"
        Me.txtRw.Size = New System.Drawing.Size(50, 20)
        Me.txtRw.TabIndex = 14
        '
        'btnRw
        '
        Me.btnRw.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRw.Location = New System.Drawing.Point(129, 19)
        Me.btnRw.Name = "btnRw"
        Me.btnRw.Size = New System.Drawing.Size(80, 40)
        Me.btnRw.TabIndex = 17
        Me.btnRw.Text = "Calcola Rw"
        Me.btnRw.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(101, 33)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(20, 13)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "dB"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(18, 33)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(23, 13)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Rw"
        '
        'btnGiu
        '
        Me.btnGiu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnGiu.FlatAppearance.BorderSize = 0
        Me.btnGiu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.DarkGray
        Me.btnGiu.Image = CType(resources.GetObject("btnGiu.Image"), System.Drawing.Image)
        Me.btnGiu.Location = New System.Drawing.Point(225, 455)
        Me.btnGiu.Margin = New System.Windows.Forms.Padding(2)
        Me.btnGiu.Name = "btnGiu"
        Me.btnGiu.Size = New System.Drawing.Size(48, 30)
        Me.btnGiu.TabIndex = 141
        Me.btnGiu.UseVisualStyleBackColor = True
        '
        'btnSu
        '
        Me.btnSu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnSu.FlatAppearance.BorderSize = 0
        Me.btnSu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.DarkGray
        Me.btnSu.Image = CType(resources.GetObject("btnSu.Image"), System.Drawing.Image)
        Me.btnSu.Location = New System.Drawing.Point(225, 427)
        Me.btnSu.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSu.Name = "btnSu"
        Me.btnSu.Size = New System.Drawing.Size(48, 29)
        Me.btnSu.TabIndex = 140
        Me.btnSu.UseVisualStyleBackColor = True
        '
        'BtnSucc
        '
        Me.BtnSucc.BackgroundImage = CType(resources.GetObject("BtnSucc.BackgroundImage"), System.Drawing.Image)
        Me.BtnSucc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnSucc.Enabled = False
        Me.BtnSucc.Location = New System.Drawing.Point(319, 279)
        Me.BtnSucc.Name = "BtnSucc"
        Me.BtnSucc.Size = New System.Drawing.Size(21, 21)
        Me.BtnSucc.TabIndex = 139
        Me.ToolTip1.SetToolTip(Me.BtnSucc, "Successivi")
        Me.BtnSucc.UseVisualStyleBackColor = True
        '
        'BtnPrec
        '
        Me.BtnPrec.BackgroundImage = CType(resources.GetObject("BtnPrec.BackgroundImage"), System.Drawing.Image)
        Me.BtnPrec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnPrec.Enabled = False
        Me.BtnPrec.Location = New System.Drawing.Point(292, 279)
        Me.BtnPrec.Name = "BtnPrec"
        Me.BtnPrec.Size = New System.Drawing.Size(21, 21)
        Me.BtnPrec.TabIndex = 138
        Me.ToolTip1.SetToolTip(Me.BtnPrec, "Precedenti")
        Me.BtnPrec.UseVisualStyleBackColor = True
        '
        'LblNrElem
        '
        Me.LblNrElem.Location = New System.Drawing.Point(99, 283)
        Me.LblNrElem.Name = "LblNrElem"
        Me.LblNrElem.Size = New System.Drawing.Size(187, 13)
        Me.LblNrElem.TabIndex = 137
        Me.LblNrElem.Text = "0 elementi caricati"
        Me.LblNrElem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnDuplica)
        Me.GroupBox1.Controls.Add(Me.btnElimina)
        Me.GroupBox1.Controls.Add(Me.updNr)
        Me.GroupBox1.Controls.Add(Me.txtSpess)
        Me.GroupBox1.Controls.Add(Me.btnSostituisci)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.btnInserisci)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 319)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(327, 101)
        Me.GroupBox1.TabIndex = 124
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Modifica stratigrafia"
        '
        'btnDuplica
        '
        Me.btnDuplica.BackgroundImage = CType(resources.GetObject("btnDuplica.BackgroundImage"), System.Drawing.Image)
        Me.btnDuplica.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnDuplica.Location = New System.Drawing.Point(154, 56)
        Me.btnDuplica.Name = "btnDuplica"
        Me.btnDuplica.Size = New System.Drawing.Size(30, 32)
        Me.btnDuplica.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.btnDuplica, "Duplica strato")
        Me.btnDuplica.UseVisualStyleBackColor = True
        '
        'btnElimina
        '
        Me.btnElimina.BackgroundImage = CType(resources.GetObject("btnElimina.BackgroundImage"), System.Drawing.Image)
        Me.btnElimina.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnElimina.Location = New System.Drawing.Point(193, 56)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(30, 32)
        Me.btnElimina.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.btnElimina, "Elimina strato")
        Me.btnElimina.UseVisualStyleBackColor = True
        '
        'updNr
        '
        Me.updNr.Location = New System.Drawing.Point(183, 24)
        Me.updNr.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.updNr.Name = "updNr"
        Me.updNr.Size = New System.Drawing.Size(40, 20)
        Me.updNr.TabIndex = 2
        Me.updNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.updNr.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtSpess
        '
        Me.txtSpess.Location = New System.Drawing.Point(77, 24)
        Me.txtSpess.Name = "txtSpess"
        Me.txtSpess.Size = New System.Drawing.Size(50, 20)
        Me.txtSpess.TabIndex = 6
        '
        'btnSostituisci
        '
        Me.btnSostituisci.BackgroundImage = CType(resources.GetObject("btnSostituisci.BackgroundImage"), System.Drawing.Image)
        Me.btnSostituisci.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnSostituisci.Location = New System.Drawing.Point(116, 56)
        Me.btnSostituisci.Name = "btnSostituisci"
        Me.btnSostituisci.Size = New System.Drawing.Size(30, 32)
        Me.btnSostituisci.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.btnSostituisci, "Sostituisci strato")
        Me.btnSostituisci.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(133, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "m"
        '
        'btnInserisci
        '
        Me.btnInserisci.BackgroundImage = CType(resources.GetObject("btnInserisci.BackgroundImage"), System.Drawing.Image)
        Me.btnInserisci.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnInserisci.Location = New System.Drawing.Point(77, 56)
        Me.btnInserisci.Name = "btnInserisci"
        Me.btnInserisci.Size = New System.Drawing.Size(30, 32)
        Me.btnInserisci.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.btnInserisci, "Inserisci strato")
        Me.btnInserisci.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Spessore"
        '
        'GrdStrati
        '
        Me.GrdStrati.AllowUserToAddRows = False
        Me.GrdStrati.AllowUserToDeleteRows = False
        Me.GrdStrati.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdStrati.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdStrati.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GrdStrati.ColumnHeadersHeight = 60
        Me.GrdStrati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GrdStrati.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column6, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn4, Me.Column12, Me.Column11, Me.Column13, Me.Column14, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn5, Me.Column15})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdStrati.DefaultCellStyle = DataGridViewCellStyle8
        Me.GrdStrati.Location = New System.Drawing.Point(224, 426)
        Me.GrdStrati.Name = "GrdStrati"
        Me.GrdStrati.RowHeadersWidth = 50
        Me.GrdStrati.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.GrdStrati.Size = New System.Drawing.Size(770, 200)
        Me.GrdStrati.TabIndex = 123
        '
        'Column6
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle23
        Me.Column6.HeaderText = "Tipo"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column6.Width = 50
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn1.HeaderText = "Descrizione"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Spessore" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "s [m]"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Width = 75
        '
        'Column12
        '
        Me.Column12.HeaderText = "Densità" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ρ [kg/m³]"
        Me.Column12.Name = "Column12"
        Me.Column12.ReadOnly = True
        Me.Column12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column12.Width = 75
        '
        'Column11
        '
        Me.Column11.HeaderText = "Conduttività" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "λ [W/mK]"
        Me.Column11.Name = "Column11"
        Me.Column11.ReadOnly = True
        Me.Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column11.Visible = False
        Me.Column11.Width = 75
        '
        'Column13
        '
        Me.Column13.HeaderText = "Calore specifico" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "cₚ [J/kgK]"
        Me.Column13.Name = "Column13"
        Me.Column13.ReadOnly = True
        Me.Column13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column13.Visible = False
        Me.Column13.Width = 75
        '
        'Column14
        '
        Me.Column14.HeaderText = "Fattore resistenza vapore" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "μ [-]"
        Me.Column14.Name = "Column14"
        Me.Column14.ReadOnly = True
        Me.Column14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column14.Visible = False
        Me.Column14.Width = 75
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Massa superficiale" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "mₛ [kg/m²]"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 75
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Resistenza" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "R [m²K/W]"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Visible = False
        Me.DataGridViewTextBoxColumn3.Width = 75
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Spessore equivalente aria" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sd [m]"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Visible = False
        Me.DataGridViewTextBoxColumn5.Width = 75
        '
        'Column15
        '
        Me.Column15.HeaderText = "Diffusività" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "α [m²/Ms]"
        Me.Column15.Name = "Column15"
        Me.Column15.ReadOnly = True
        Me.Column15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column15.Visible = False
        Me.Column15.Width = 75
        '
        'GrdMat
        '
        Me.GrdMat.AllowUserToAddRows = False
        Me.GrdMat.AllowUserToDeleteRows = False
        Me.GrdMat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdMat.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdMat.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdMat.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.GrdMat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdMat.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column10, Me.Column1, Me.Column9, Me.Column2, Me.Column3, Me.Column7, Me.Column8, Me.Column4, Me.Column5, Me.Column16})
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdMat.DefaultCellStyle = DataGridViewCellStyle11
        Me.GrdMat.EnableHeadersVisualStyles = False
        Me.GrdMat.Location = New System.Drawing.Point(351, 85)
        Me.GrdMat.Name = "GrdMat"
        Me.GrdMat.ReadOnly = True
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdMat.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.GrdMat.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Window
        Me.GrdMat.RowsDefaultCellStyle = DataGridViewCellStyle19
        Me.GrdMat.Size = New System.Drawing.Size(643, 334)
        Me.GrdMat.TabIndex = 122
        '
        'Column10
        '
        Me.Column10.HeaderText = "Tipo"
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        Me.Column10.Visible = False
        Me.Column10.Width = 50
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle21
        Me.Column1.HeaderText = "Descrizione"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column9
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column9.DefaultCellStyle = DataGridViewCellStyle22
        Me.Column9.HeaderText = "Spessore" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "s [m]"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Width = 80
        '
        'Column2
        '
        Me.Column2.HeaderText = "Densità" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ρ [kg/m³]"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 80
        '
        'Column3
        '
        Me.Column3.HeaderText = "Conduttività" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "λ [W/mK]"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 80
        '
        'Column7
        '
        Me.Column7.HeaderText = "Massa superficiale" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "mₛ [kg/m²]"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Visible = False
        Me.Column7.Width = 80
        '
        'Column8
        '
        Me.Column8.HeaderText = "Resistenza" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "R [m²K/W]"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Visible = False
        Me.Column8.Width = 80
        '
        'Column4
        '
        Me.Column4.HeaderText = "Calore specifico" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "cₚ [kcal/kgK]"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Visible = False
        Me.Column4.Width = 80
        '
        'Column5
        '
        Me.Column5.HeaderText = "Fattore resistenza vapore" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "μ [-]"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Visible = False
        Me.Column5.Width = 80
        '
        'Column16
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column16.DefaultCellStyle = DataGridViewCellStyle28
        Me.Column16.HeaderText = "Rigidità dinamica" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "s' [MN/m³]"
        Me.Column16.Name = "Column16"
        Me.Column16.ReadOnly = True
        Me.Column16.Visible = False
        Me.Column16.Width = 80
        '
        'cboCat
        '
        Me.cboCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCat.FormattingEnabled = True
        Me.cboCat.Items.AddRange(New Object() {"CLS - Calcestruzzi", "GOM - Gomme", "IMP - Impermeabilizzanti", "INA - Intercapedini d'aria", "INT - Intonaci", "ISO - Isolanti", "LEG - Legni", "MET - Metalli", "MUR - Laterizi", "PAV - Pavimentazioni", "PCM - Materiali a cambiamento di fase", "PLA - Plastiche", "RES - Materiali resilienti", "ROC - Rocce", "SIG - Sigillanti", "SOL - Solai", "VAR - Materiali vari"})
        Me.cboCat.Location = New System.Drawing.Point(13, 85)
        Me.cboCat.Name = "cboCat"
        Me.cboCat.Size = New System.Drawing.Size(327, 21)
        Me.cboCat.TabIndex = 121
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 120
        Me.Label3.Text = "Tipo di materiale"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(525, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 13)
        Me.Label6.TabIndex = 127
        Me.Label6.Text = "Descrizione sintetica"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDescr
        '
        Me.txtDescr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescr.Location = New System.Drawing.Point(635, 14)
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.Size = New System.Drawing.Size(359, 20)
        Me.txtDescr.TabIndex = 131
        '
        'txtDescrDett
        '
        Me.txtDescrDett.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescrDett.Location = New System.Drawing.Point(635, 39)
        Me.txtDescrDett.Multiline = True
        Me.txtDescrDett.Name = "txtDescrDett"
        Me.txtDescrDett.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescrDett.Size = New System.Drawing.Size(359, 32)
        Me.txtDescrDett.TabIndex = 128
        '
        'grpDati
        '
        Me.grpDati.Controls.Add(Me.cboAziende)
        Me.grpDati.Controls.Add(Me.rbtDatoAz)
        Me.grpDati.Controls.Add(Me.rbtDato10351n)
        Me.grpDati.Controls.Add(Me.rbtDato11552)
        Me.grpDati.Controls.Add(Me.rbtDatoUte)
        Me.grpDati.Controls.Add(Me.rbtDatoBiblio)
        Me.grpDati.Controls.Add(Me.rbtDato6946)
        Me.grpDati.Controls.Add(Me.rbtDato10355)
        Me.grpDati.Controls.Add(Me.rbtDato10456)
        Me.grpDati.Controls.Add(Me.rbtDato10351)
        Me.grpDati.Location = New System.Drawing.Point(13, 113)
        Me.grpDati.Name = "grpDati"
        Me.grpDati.Size = New System.Drawing.Size(327, 161)
        Me.grpDati.TabIndex = 126
        Me.grpDati.TabStop = False
        Me.grpDati.Text = "Provenienza dei dati"
        '
        'cboAziende
        '
        Me.cboAziende.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAziende.FormattingEnabled = True
        Me.cboAziende.Location = New System.Drawing.Point(155, 127)
        Me.cboAziende.Name = "cboAziende"
        Me.cboAziende.Size = New System.Drawing.Size(166, 21)
        Me.cboAziende.TabIndex = 19
        Me.cboAziende.Tag = "0"
        Me.cboAziende.Visible = False
        '
        'rbtDatoAz
        '
        Me.rbtDatoAz.AutoSize = True
        Me.rbtDatoAz.Enabled = False
        Me.rbtDatoAz.Location = New System.Drawing.Point(11, 129)
        Me.rbtDatoAz.Name = "rbtDatoAz"
        Me.rbtDatoAz.Size = New System.Drawing.Size(132, 17)
        Me.rbtDatoAz.TabIndex = 18
        Me.rbtDatoAz.TabStop = True
        Me.rbtDatoAz.Tag = "azienda"
        Me.rbtDatoAz.Text = "Materiali aziende ZENVOZO"
        Me.rbtDatoAz.UseVisualStyleBackColor = True
        '
        'rbtDato10351n
        '
        Me.rbtDato10351n.AutoSize = True
        Me.rbtDato10351n.Enabled = False
        Me.rbtDato10351n.Location = New System.Drawing.Point(11, 29)
        Me.rbtDato10351n.Name = "rbtDato10351n"
        Me.rbtDato10351n.Size = New System.Drawing.Size(121, 17)
        Me.rbtDato10351n.TabIndex = 17
        Me.rbtDato10351n.TabStop = True
        Me.rbtDato10351n.Tag = "10351p2"
        Me.rbtDato10351n.Text = "UNI 10351 - prosp.2"
        Me.rbtDato10351n.UseVisualStyleBackColor = True
        '
        'rbtDato11552
        '
        Me.rbtDato11552.AutoSize = True
        Me.rbtDato11552.Enabled = False
        Me.rbtDato11552.Location = New System.Drawing.Point(11, 79)
        Me.rbtDato11552.Name = "rbtDato11552"
        Me.rbtDato11552.Size = New System.Drawing.Size(95, 17)
        Me.rbtDato11552.TabIndex = 16
        Me.rbtDato11552.TabStop = True
        Me.rbtDato11552.Tag = "11552"
        Me.rbtDato11552.Text = "UNI TR 11552"
        Me.rbtDato11552.UseVisualStyleBackColor = True
        '
        'rbtDatoUte
        '
        Me.rbtDatoUte.AutoSize = True
        Me.rbtDatoUte.Enabled = False
        Me.rbtDatoUte.Location = New System.Drawing.Point(11, 104)
        Me.rbtDatoUte.Name = "rbtDatoUte"
        Me.rbtDatoUte.Size = New System.Drawing.Size(97, 17)
        Me.rbtDatoUte.TabIndex = 15
        Me.rbtDatoUte.TabStop = True
        Me.rbtDatoUte.Tag = "ute"
        Me.rbtDatoUte.Text = "Materiali utente"
        Me.rbtDatoUte.UseVisualStyleBackColor = True
        '
        'rbtDatoBiblio
        '
        Me.rbtDatoBiblio.AutoSize = True
        Me.rbtDatoBiblio.Enabled = False
        Me.rbtDatoBiblio.Location = New System.Drawing.Point(154, 104)
        Me.rbtDatoBiblio.Name = "rbtDatoBiblio"
        Me.rbtDatoBiblio.Size = New System.Drawing.Size(87, 17)
        Me.rbtDatoBiblio.TabIndex = 14
        Me.rbtDatoBiblio.TabStop = True
        Me.rbtDatoBiblio.Tag = "letteratura"
        Me.rbtDatoBiblio.Text = "da letteratura"
        Me.rbtDatoBiblio.UseVisualStyleBackColor = True
        '
        'rbtDato6946
        '
        Me.rbtDato6946.AutoSize = True
        Me.rbtDato6946.Enabled = False
        Me.rbtDato6946.Location = New System.Drawing.Point(154, 79)
        Me.rbtDato6946.Name = "rbtDato6946"
        Me.rbtDato6946.Size = New System.Drawing.Size(110, 17)
        Me.rbtDato6946.TabIndex = 13
        Me.rbtDato6946.TabStop = True
        Me.rbtDato6946.Tag = "6946"
        Me.rbtDato6946.Text = "UNI EN ISO 6946"
        Me.rbtDato6946.UseVisualStyleBackColor = True
        '
        'rbtDato10355
        '
        Me.rbtDato10355.AutoSize = True
        Me.rbtDato10355.Enabled = False
        Me.rbtDato10355.Location = New System.Drawing.Point(11, 54)
        Me.rbtDato10355.Name = "rbtDato10355"
        Me.rbtDato10355.Size = New System.Drawing.Size(77, 17)
        Me.rbtDato10355.TabIndex = 12
        Me.rbtDato10355.TabStop = True
        Me.rbtDato10355.Tag = "10355"
        Me.rbtDato10355.Text = "UNI 10355"
        Me.rbtDato10355.UseVisualStyleBackColor = True
        '
        'rbtDato10456
        '
        Me.rbtDato10456.AutoSize = True
        Me.rbtDato10456.Enabled = False
        Me.rbtDato10456.Location = New System.Drawing.Point(154, 54)
        Me.rbtDato10456.Name = "rbtDato10456"
        Me.rbtDato10456.Size = New System.Drawing.Size(116, 17)
        Me.rbtDato10456.TabIndex = 11
        Me.rbtDato10456.TabStop = True
        Me.rbtDato10456.Tag = "10456"
        Me.rbtDato10456.Text = "UNI EN ISO 10456"
        Me.rbtDato10456.UseVisualStyleBackColor = True
        '
        'rbtDato10351
        '
        Me.rbtDato10351.AutoSize = True
        Me.rbtDato10351.Enabled = False
        Me.rbtDato10351.Location = New System.Drawing.Point(154, 29)
        Me.rbtDato10351.Name = "rbtDato10351"
        Me.rbtDato10351.Size = New System.Drawing.Size(134, 17)
        Me.rbtDato10351.TabIndex = 10
        Me.rbtDato10351.TabStop = True
        Me.rbtDato10351.Tag = "10351pA"
        Me.rbtDato10351.Text = "UNI 10351 - prosp. A.1"
        Me.rbtDato10351.UseVisualStyleBackColor = True
        '
        'picGraf
        '
        Me.picGraf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picGraf.Location = New System.Drawing.Point(13, 427)
        Me.picGraf.Name = "picGraf"
        Me.picGraf.Size = New System.Drawing.Size(200, 200)
        Me.picGraf.TabIndex = 125
        Me.picGraf.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(515, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(114, 13)
        Me.Label10.TabIndex = 132
        Me.Label10.Text = "Descrizione dettagliata" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlApriSalva
        '
        Me.pnlApriSalva.Controls.Add(Me.btnSalva)
        Me.pnlApriSalva.Controls.Add(Me.btnNuovo)
        Me.pnlApriSalva.Controls.Add(Me.btnApri)
        Me.pnlApriSalva.Location = New System.Drawing.Point(3, 1)
        Me.pnlApriSalva.Name = "pnlApriSalva"
        Me.pnlApriSalva.Size = New System.Drawing.Size(270, 60)
        Me.pnlApriSalva.TabIndex = 129
        '
        'btnSalva
        '
        Me.btnSalva.Location = New System.Drawing.Point(182, 12)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(80, 40)
        Me.btnSalva.TabIndex = 25
        Me.btnSalva.Text = "Salva"
        Me.btnSalva.UseVisualStyleBackColor = True
        '
        'btnNuovo
        '
        Me.btnNuovo.Location = New System.Drawing.Point(10, 12)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(80, 40)
        Me.btnNuovo.TabIndex = 26
        Me.btnNuovo.Text = "Nuovo"
        Me.btnNuovo.UseVisualStyleBackColor = True
        '
        'btnApri
        '
        Me.btnApri.Location = New System.Drawing.Point(96, 12)
        Me.btnApri.Name = "btnApri"
        Me.btnApri.Size = New System.Drawing.Size(80, 40)
        Me.btnApri.TabIndex = 24
        Me.btnApri.Text = "Apri"
        Me.btnApri.UseVisualStyleBackColor = True
        '
        'pnlOkAnn
        '
        Me.pnlOkAnn.Controls.Add(Me.btnSalvaArch)
        Me.pnlOkAnn.Controls.Add(Me.btnAnn)
        Me.pnlOkAnn.Controls.Add(Me.btnOK)
        Me.pnlOkAnn.Location = New System.Drawing.Point(3, 1)
        Me.pnlOkAnn.Name = "pnlOkAnn"
        Me.pnlOkAnn.Size = New System.Drawing.Size(270, 60)
        Me.pnlOkAnn.TabIndex = 130
        Me.pnlOkAnn.Visible = False
        '
        'btnSalvaArch
        '
        Me.btnSalvaArch.Location = New System.Drawing.Point(183, 12)
        Me.btnSalvaArch.Name = "btnSalvaArch"
        Me.btnSalvaArch.Size = New System.Drawing.Size(80, 40)
        Me.btnSalvaArch.TabIndex = 33
        Me.btnSalvaArch.Text = "Salva"
        Me.btnSalvaArch.UseVisualStyleBackColor = True
        Me.btnSalvaArch.Visible = False
        '
        'btnAnn
        '
        Me.btnAnn.Location = New System.Drawing.Point(96, 12)
        Me.btnAnn.Name = "btnAnn"
        Me.btnAnn.Size = New System.Drawing.Size(80, 40)
        Me.btnAnn.TabIndex = 32
        Me.btnAnn.Text = "Annulla"
        Me.btnAnn.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(10, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 40)
        Me.btnOK.TabIndex = 31
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'FrmParete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1006, 700)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmParete"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dettaglio elemento"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grpAcu.ResumeLayout(False)
        Me.grpAcu.PerformLayout()
        Me.pnlLnw.ResumeLayout(False)
        Me.pnlLnw.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.updNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdStrati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdMat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDati.ResumeLayout(False)
        Me.grpDati.PerformLayout()
        CType(Me.picGraf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlApriSalva.ResumeLayout(False)
        Me.pnlOkAnn.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents lblMassaSup As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lblSpess As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents cboTipo As ComboBox
    Friend WithEvents grpAcu As GroupBox
    Friend WithEvents pnlLnw As Panel
    Friend WithEvents btnLnw As Button
    Friend WithEvents txtLnw As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents txtRw As TextBox
    Friend WithEvents btnRw As Button
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents pnlOkAnn As Panel
    Friend WithEvents btnSalvaArch As Button
    Friend WithEvents btnAnn As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents btnGiu As Button
    Friend WithEvents btnSu As Button
    Friend WithEvents BtnSucc As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents BtnPrec As Button
    Friend WithEvents LblNrElem As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents btnDuplica As Button
    Friend WithEvents btnElimina As Button
    Friend WithEvents updNr As NumericUpDown
    Friend WithEvents txtSpess As TextBox
    Friend WithEvents btnSostituisci As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents btnInserisci As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents GrdStrati As DataGridView
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents Column12 As DataGridViewTextBoxColumn
    Friend WithEvents Column11 As DataGridViewTextBoxColumn
    Friend WithEvents Column13 As DataGridViewTextBoxColumn
    Friend WithEvents Column14 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents Column15 As DataGridViewTextBoxColumn
    Friend WithEvents pnlApriSalva As Panel
    Friend WithEvents btnNuovo As Button
    Friend WithEvents btnApri As Button
    Friend WithEvents btnSalva As Button
    Friend WithEvents GrdMat As DataGridView
    Friend WithEvents Column10 As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column9 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents Column8 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column16 As DataGridViewTextBoxColumn
    Friend WithEvents cboCat As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtDescr As TextBox
    Friend WithEvents txtDescrDett As TextBox
    Friend WithEvents grpDati As GroupBox
    Friend WithEvents cboAziende As ComboBox
    Friend WithEvents rbtDatoAz As RadioButton
    Friend WithEvents rbtDato10351n As RadioButton
    Friend WithEvents rbtDato11552 As RadioButton
    Friend WithEvents rbtDatoUte As RadioButton
    Friend WithEvents rbtDatoBiblio As RadioButton
    Friend WithEvents rbtDato6946 As RadioButton
    Friend WithEvents rbtDato10355 As RadioButton
    Friend WithEvents rbtDato10456 As RadioButton
    Friend WithEvents rbtDato10351 As RadioButton
    Friend WithEvents picGraf As PictureBox
    Friend WithEvents Label10 As Label
End Class
