<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRwMassa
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TxtMassa = New System.Windows.Forms.TextBox()
        Me.btnAnn = New System.Windows.Forms.Button()
        Me.grpRw = New System.Windows.Forms.GroupBox()
        Me.grpFormula = New System.Windows.Forms.GroupBox()
        Me.RbtForm12354 = New System.Windows.Forms.RadioButton()
        Me.rbtFormAltre = New System.Windows.Forms.RadioButton()
        Me.rbtFormUNI = New System.Windows.Forms.RadioButton()
        Me.grpAltre = New System.Windows.Forms.GroupBox()
        Me.rbtAltreGesso = New System.Windows.Forms.RadioButton()
        Me.rbtAltreDoppie = New System.Windows.Forms.RadioButton()
        Me.rbtAltreMono = New System.Windows.Forms.RadioButton()
        Me.grpDoppie = New System.Windows.Forms.GroupBox()
        Me.pnlSpess = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSpess = New System.Windows.Forms.TextBox()
        Me.rbtDoppie1 = New System.Windows.Forms.RadioButton()
        Me.rbtDoppie0 = New System.Windows.Forms.RadioButton()
        Me.rbtDoppie2 = New System.Windows.Forms.RadioButton()
        Me.grpGesso = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtE = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtD = New System.Windows.Forms.TextBox()
        Me.rbtGessoDopp = New System.Windows.Forms.RadioButton()
        Me.rbtGessoSing = New System.Windows.Forms.RadioButton()
        Me.grpUNI = New System.Windows.Forms.GroupBox()
        Me.grd11175 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rbtSolaiCLT = New System.Windows.Forms.RadioButton()
        Me.rbtSolai = New System.Windows.Forms.RadioButton()
        Me.rbtUNI380 = New System.Windows.Forms.RadioButton()
        Me.rbtUNI250 = New System.Windows.Forms.RadioButton()
        Me.rbtUNI80 = New System.Windows.Forms.RadioButton()
        Me.Grp12354 = New System.Windows.Forms.GroupBox()
        Me.grd12354 = New System.Windows.Forms.DataGridView()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grpMono = New System.Windows.Forms.GroupBox()
        Me.grdMono = New System.Windows.Forms.DataGridView()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRw = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblRw = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.grpRw.SuspendLayout()
        Me.grpFormula.SuspendLayout()
        Me.grpAltre.SuspendLayout()
        Me.grpDoppie.SuspendLayout()
        Me.pnlSpess.SuspendLayout()
        Me.grpGesso.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUNI.SuspendLayout()
        CType(Me.grd11175, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp12354.SuspendLayout()
        CType(Me.grd12354, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMono.SuspendLayout()
        CType(Me.grdMono, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.TxtMassa)
        Me.Panel1.Controls.Add(Me.btnAnn)
        Me.Panel1.Controls.Add(Me.grpRw)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.lblRw)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.btnOk)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1039, 642)
        Me.Panel1.TabIndex = 0
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(302, 31)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 12)
        Me.Label18.TabIndex = 110
        Me.Label18.Text = "w"
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(291, 26)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(15, 13)
        Me.Label19.TabIndex = 109
        Me.Label19.Text = "R"
        '
        'TxtMassa
        '
        Me.TxtMassa.Location = New System.Drawing.Point(134, 22)
        Me.TxtMassa.Name = "TxtMassa"
        Me.TxtMassa.Size = New System.Drawing.Size(50, 20)
        Me.TxtMassa.TabIndex = 21
        '
        'btnAnn
        '
        Me.btnAnn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnn.Location = New System.Drawing.Point(951, 12)
        Me.btnAnn.Name = "btnAnn"
        Me.btnAnn.Size = New System.Drawing.Size(80, 40)
        Me.btnAnn.TabIndex = 28
        Me.btnAnn.Text = "Annulla"
        Me.btnAnn.UseVisualStyleBackColor = True
        '
        'grpRw
        '
        Me.grpRw.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpRw.Controls.Add(Me.grpFormula)
        Me.grpRw.Controls.Add(Me.grpAltre)
        Me.grpRw.Controls.Add(Me.grpDoppie)
        Me.grpRw.Controls.Add(Me.grpGesso)
        Me.grpRw.Controls.Add(Me.grpUNI)
        Me.grpRw.Controls.Add(Me.Grp12354)
        Me.grpRw.Controls.Add(Me.grpMono)
        Me.grpRw.Location = New System.Drawing.Point(7, 69)
        Me.grpRw.Name = "grpRw"
        Me.grpRw.Size = New System.Drawing.Size(1024, 560)
        Me.grpRw.TabIndex = 27
        Me.grpRw.TabStop = False
        Me.grpRw.Text = "Calcolo da massa"
        '
        'grpFormula
        '
        Me.grpFormula.Controls.Add(Me.RbtForm12354)
        Me.grpFormula.Controls.Add(Me.rbtFormAltre)
        Me.grpFormula.Controls.Add(Me.rbtFormUNI)
        Me.grpFormula.Location = New System.Drawing.Point(17, 31)
        Me.grpFormula.Name = "grpFormula"
        Me.grpFormula.Size = New System.Drawing.Size(229, 100)
        Me.grpFormula.TabIndex = 11
        Me.grpFormula.TabStop = False
        Me.grpFormula.Tag = "0"
        Me.grpFormula.Text = "Fonte"
        '
        'RbtForm12354
        '
        Me.RbtForm12354.AutoSize = True
        Me.RbtForm12354.Location = New System.Drawing.Point(22, 22)
        Me.RbtForm12354.Name = "RbtForm12354"
        Me.RbtForm12354.Size = New System.Drawing.Size(152, 17)
        Me.RbtForm12354.TabIndex = 1
        Me.RbtForm12354.TabStop = True
        Me.RbtForm12354.Tag = "1"
        Me.RbtForm12354.Text = "UNI EN ISO 12354-1:2017"
        Me.RbtForm12354.UseVisualStyleBackColor = True
        '
        'rbtFormAltre
        '
        Me.rbtFormAltre.AutoSize = True
        Me.rbtFormAltre.Location = New System.Drawing.Point(22, 72)
        Me.rbtFormAltre.Name = "rbtFormAltre"
        Me.rbtFormAltre.Size = New System.Drawing.Size(69, 17)
        Me.rbtFormAltre.TabIndex = 3
        Me.rbtFormAltre.TabStop = True
        Me.rbtFormAltre.Tag = "3"
        Me.rbtFormAltre.Text = "Altre fonti"
        Me.rbtFormAltre.UseVisualStyleBackColor = True
        '
        'rbtFormUNI
        '
        Me.rbtFormUNI.AutoSize = True
        Me.rbtFormUNI.Location = New System.Drawing.Point(22, 47)
        Me.rbtFormUNI.Name = "rbtFormUNI"
        Me.rbtFormUNI.Size = New System.Drawing.Size(113, 17)
        Me.rbtFormUNI.TabIndex = 2
        Me.rbtFormUNI.TabStop = True
        Me.rbtFormUNI.Tag = "2"
        Me.rbtFormUNI.Text = "UNI 11175-1:2024" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.rbtFormUNI.UseVisualStyleBackColor = True
        '
        'grpAltre
        '
        Me.grpAltre.Controls.Add(Me.rbtAltreGesso)
        Me.grpAltre.Controls.Add(Me.rbtAltreDoppie)
        Me.grpAltre.Controls.Add(Me.rbtAltreMono)
        Me.grpAltre.Location = New System.Drawing.Point(17, 164)
        Me.grpAltre.Name = "grpAltre"
        Me.grpAltre.Size = New System.Drawing.Size(229, 137)
        Me.grpAltre.TabIndex = 13
        Me.grpAltre.TabStop = False
        Me.grpAltre.Tag = "3"
        Me.grpAltre.Text = "Altre fonti"
        Me.grpAltre.Visible = False
        '
        'rbtAltreGesso
        '
        Me.rbtAltreGesso.AutoSize = True
        Me.rbtAltreGesso.Location = New System.Drawing.Point(22, 93)
        Me.rbtAltreGesso.Name = "rbtAltreGesso"
        Me.rbtAltreGesso.Size = New System.Drawing.Size(93, 17)
        Me.rbtAltreGesso.TabIndex = 2
        Me.rbtAltreGesso.TabStop = True
        Me.rbtAltreGesso.Tag = "102"
        Me.rbtAltreGesso.Text = "Pareti a secco"
        Me.rbtAltreGesso.UseVisualStyleBackColor = True
        '
        'rbtAltreDoppie
        '
        Me.rbtAltreDoppie.AutoSize = True
        Me.rbtAltreDoppie.Location = New System.Drawing.Point(22, 63)
        Me.rbtAltreDoppie.Name = "rbtAltreDoppie"
        Me.rbtAltreDoppie.Size = New System.Drawing.Size(87, 17)
        Me.rbtAltreDoppie.TabIndex = 1
        Me.rbtAltreDoppie.TabStop = True
        Me.rbtAltreDoppie.Tag = "101"
        Me.rbtAltreDoppie.Text = "Pareti doppie"
        Me.rbtAltreDoppie.UseVisualStyleBackColor = True
        '
        'rbtAltreMono
        '
        Me.rbtAltreMono.AutoSize = True
        Me.rbtAltreMono.Location = New System.Drawing.Point(22, 33)
        Me.rbtAltreMono.Name = "rbtAltreMono"
        Me.rbtAltreMono.Size = New System.Drawing.Size(107, 17)
        Me.rbtAltreMono.TabIndex = 0
        Me.rbtAltreMono.TabStop = True
        Me.rbtAltreMono.Tag = "100"
        Me.rbtAltreMono.Text = "Pareti monostrato"
        Me.rbtAltreMono.UseVisualStyleBackColor = True
        '
        'grpDoppie
        '
        Me.grpDoppie.Controls.Add(Me.pnlSpess)
        Me.grpDoppie.Controls.Add(Me.rbtDoppie1)
        Me.grpDoppie.Controls.Add(Me.rbtDoppie0)
        Me.grpDoppie.Controls.Add(Me.rbtDoppie2)
        Me.grpDoppie.Location = New System.Drawing.Point(325, 31)
        Me.grpDoppie.Name = "grpDoppie"
        Me.grpDoppie.Size = New System.Drawing.Size(457, 171)
        Me.grpDoppie.TabIndex = 27
        Me.grpDoppie.TabStop = False
        Me.grpDoppie.Tag = "101"
        Me.grpDoppie.Text = "Pareti doppie"
        Me.grpDoppie.Visible = False
        '
        'pnlSpess
        '
        Me.pnlSpess.Controls.Add(Me.Label10)
        Me.pnlSpess.Controls.Add(Me.Label5)
        Me.pnlSpess.Controls.Add(Me.txtSpess)
        Me.pnlSpess.Location = New System.Drawing.Point(314, 112)
        Me.pnlSpess.Name = "pnlSpess"
        Me.pnlSpess.Size = New System.Drawing.Size(110, 36)
        Me.pnlSpess.TabIndex = 13
        Me.pnlSpess.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(13, 13)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "d"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(83, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(21, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "cm"
        '
        'txtSpess
        '
        Me.txtSpess.Location = New System.Drawing.Point(27, 9)
        Me.txtSpess.Name = "txtSpess"
        Me.txtSpess.Size = New System.Drawing.Size(50, 20)
        Me.txtSpess.TabIndex = 11
        '
        'rbtDoppie1
        '
        Me.rbtDoppie1.AutoSize = True
        Me.rbtDoppie1.Location = New System.Drawing.Point(22, 75)
        Me.rbtDoppie1.Name = "rbtDoppie1"
        Me.rbtDoppie1.Size = New System.Drawing.Size(395, 30)
        Me.rbtDoppie1.TabIndex = 9
        Me.rbtDoppie1.TabStop = True
        Me.rbtDoppie1.Tag = "23"
        Me.rbtDoppie1.Text = "Pareti in blocchi di argilla espansa, intercapedine senza materiale fibroso (Itali" &
    "a)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " con 115 < M' < 400 kg/m²"
        Me.rbtDoppie1.UseVisualStyleBackColor = True
        '
        'rbtDoppie0
        '
        Me.rbtDoppie0.AutoSize = True
        Me.rbtDoppie0.Location = New System.Drawing.Point(22, 32)
        Me.rbtDoppie0.Name = "rbtDoppie0"
        Me.rbtDoppie0.Size = New System.Drawing.Size(388, 30)
        Me.rbtDoppie0.TabIndex = 8
        Me.rbtDoppie0.TabStop = True
        Me.rbtDoppie0.Tag = "22"
        Me.rbtDoppie0.Text = "Pareti doppie in laterizio, intercapedine > 5 cm riempita, almeno parzialmente, " &
    Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "con materiale fibroso fonoassorbente (Italia)"
        Me.rbtDoppie0.UseVisualStyleBackColor = True
        '
        'rbtDoppie2
        '
        Me.rbtDoppie2.AutoSize = True
        Me.rbtDoppie2.Location = New System.Drawing.Point(22, 116)
        Me.rbtDoppie2.Name = "rbtDoppie2"
        Me.rbtDoppie2.Size = New System.Drawing.Size(242, 30)
        Me.rbtDoppie2.TabIndex = 0
        Me.rbtDoppie2.TabStop = True
        Me.rbtDoppie2.Tag = "24"
        Me.rbtDoppie2.Text = "Pareti doppie. Formula ricavata da bibliografia." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "d = spessore materiale fonoassorbente in " &
    "cm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.rbtDoppie2.UseVisualStyleBackColor = True
        '
        'grpGesso
        '
        Me.grpGesso.Controls.Add(Me.Label11)
        Me.grpGesso.Controls.Add(Me.PictureBox1)
        Me.grpGesso.Controls.Add(Me.Label9)
        Me.grpGesso.Controls.Add(Me.Label8)
        Me.grpGesso.Controls.Add(Me.Label4)
        Me.grpGesso.Controls.Add(Me.txtE)
        Me.grpGesso.Controls.Add(Me.Label2)
        Me.grpGesso.Controls.Add(Me.txtD)
        Me.grpGesso.Controls.Add(Me.rbtGessoDopp)
        Me.grpGesso.Controls.Add(Me.rbtGessoSing)
        Me.grpGesso.Location = New System.Drawing.Point(355, 31)
        Me.grpGesso.Name = "grpGesso"
        Me.grpGesso.Size = New System.Drawing.Size(355, 391)
        Me.grpGesso.TabIndex = 28
        Me.grpGesso.TabStop = False
        Me.grpGesso.Tag = "102"
        Me.grpGesso.Text = "Pareti a secco"
        Me.grpGesso.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(222, 26)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 65)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Campo di validità" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "m’ ≤ 70 kg/m²" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "d ≤ 25 cm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e ≤ 6 cm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.gesso
        Me.PictureBox1.InitialImage = My.Resources.Resources.gesso
        Me.PictureBox1.Location = New System.Drawing.Point(71, 153)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(212, 224)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(206, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(13, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "e"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(49, 112)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "d"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(281, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "cm"
        '
        'txtE
        '
        Me.txtE.Location = New System.Drawing.Point(225, 109)
        Me.txtE.Name = "txtE"
        Me.txtE.Size = New System.Drawing.Size(50, 20)
        Me.txtE.TabIndex = 15
        Me.txtE.Tag = "e"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(124, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "cm"
        '
        'txtD
        '
        Me.txtD.Location = New System.Drawing.Point(68, 109)
        Me.txtD.Name = "txtD"
        Me.txtD.Size = New System.Drawing.Size(50, 20)
        Me.txtD.TabIndex = 13
        Me.txtD.Tag = "d"
        '
        'rbtGessoDopp
        '
        Me.rbtGessoDopp.AutoSize = True
        Me.rbtGessoDopp.Location = New System.Drawing.Point(21, 60)
        Me.rbtGessoDopp.Name = "rbtGessoDopp"
        Me.rbtGessoDopp.Size = New System.Drawing.Size(100, 17)
        Me.rbtGessoDopp.TabIndex = 1
        Me.rbtGessoDopp.TabStop = True
        Me.rbtGessoDopp.Tag = "26"
        Me.rbtGessoDopp.Text = "Struttura doppia"
        Me.rbtGessoDopp.UseVisualStyleBackColor = True
        '
        'rbtGessoSing
        '
        Me.rbtGessoSing.AutoSize = True
        Me.rbtGessoSing.Location = New System.Drawing.Point(21, 32)
        Me.rbtGessoSing.Name = "rbtGessoSing"
        Me.rbtGessoSing.Size = New System.Drawing.Size(101, 17)
        Me.rbtGessoSing.TabIndex = 0
        Me.rbtGessoSing.TabStop = True
        Me.rbtGessoSing.Tag = "25"
        Me.rbtGessoSing.Text = "Struttura singola"
        Me.rbtGessoSing.UseVisualStyleBackColor = True
        '
        'grpUNI
        '
        Me.grpUNI.Controls.Add(Me.grd11175)
        Me.grpUNI.Controls.Add(Me.rbtSolaiCLT)
        Me.grpUNI.Controls.Add(Me.rbtSolai)
        Me.grpUNI.Controls.Add(Me.rbtUNI380)
        Me.grpUNI.Controls.Add(Me.rbtUNI250)
        Me.grpUNI.Controls.Add(Me.rbtUNI80)
        Me.grpUNI.Location = New System.Drawing.Point(17, 164)
        Me.grpUNI.Name = "grpUNI"
        Me.grpUNI.Size = New System.Drawing.Size(706, 378)
        Me.grpUNI.TabIndex = 12
        Me.grpUNI.TabStop = False
        Me.grpUNI.Tag = "2"
        Me.grpUNI.Text = "Formule da UNI 11175-1:2024"
        Me.grpUNI.Visible = False
        '
        'grd11175
        '
        Me.grd11175.AllowUserToAddRows = False
        Me.grd11175.AllowUserToDeleteRows = False
        Me.grd11175.AllowUserToResizeRows = False
        Me.grd11175.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd11175.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
        Me.grd11175.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd11175.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grd11175.ColumnHeadersHeight = 34
        Me.grd11175.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.grd11175.Location = New System.Drawing.Point(22, 27)
        Me.grd11175.MultiSelect = False
        Me.grd11175.Name = "grd11175"
        Me.grd11175.ReadOnly = True
        Me.grd11175.RowHeadersVisible = False
        Me.grd11175.RowHeadersWidth = 450
        Me.grd11175.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd11175.Size = New System.Drawing.Size(662, 345)
        Me.grd11175.TabIndex = 22
        Me.grd11175.Tag = "1"
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn2.HeaderText = "Tipo di elemento"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 450
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn3.HeaderText = "Campo di validità" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kg/m²]"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 150
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn4.HeaderText = "R_w" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[dB]"
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 8
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 54
        '
        'rbtSolaiCLT
        '
        Me.rbtSolaiCLT.AutoSize = True
        Me.rbtSolaiCLT.Location = New System.Drawing.Point(22, 188)
        Me.rbtSolaiCLT.Name = "rbtSolaiCLT"
        Me.rbtSolaiCLT.Size = New System.Drawing.Size(338, 17)
        Me.rbtSolaiCLT.TabIndex = 5
        Me.rbtSolaiCLT.TabStop = True
        Me.rbtSolaiCLT.Tag = "27"
        Me.rbtSolaiCLT.Text = "Solai in CLT (legno a lamelle incrociate) con 46,7 ≤ M' ≤ 130 kg/m²"
        Me.rbtSolaiCLT.UseVisualStyleBackColor = True
        Me.rbtSolaiCLT.Visible = False
        '
        'rbtSolai
        '
        Me.rbtSolai.AutoSize = True
        Me.rbtSolai.Location = New System.Drawing.Point(22, 154)
        Me.rbtSolai.Name = "rbtSolai"
        Me.rbtSolai.Size = New System.Drawing.Size(431, 17)
        Me.rbtSolai.TabIndex = 4
        Me.rbtSolai.TabStop = True
        Me.rbtSolai.Tag = "20"
        Me.rbtSolai.Text = "Solai in laterocemento con o senza intonaco all'intradosso e con 250 ≤ M' ≤ 500 k" &
    "g/m²"
        Me.rbtSolai.UseVisualStyleBackColor = True
        Me.rbtSolai.Visible = False
        '
        'rbtUNI380
        '
        Me.rbtUNI380.AutoSize = True
        Me.rbtUNI380.Location = New System.Drawing.Point(22, 120)
        Me.rbtUNI380.Name = "rbtUNI380"
        Me.rbtUNI380.Size = New System.Drawing.Size(409, 17)
        Me.rbtUNI380.TabIndex = 3
        Me.rbtUNI380.TabStop = True
        Me.rbtUNI380.Tag = "26"
        Me.rbtUNI380.Text = "Partizioni monostrato in laterizio con foratura inferiore al 65% e con M' > 380 k" &
    "g/m²"
        Me.rbtUNI380.UseVisualStyleBackColor = True
        Me.rbtUNI380.Visible = False
        '
        'rbtUNI250
        '
        Me.rbtUNI250.AutoSize = True
        Me.rbtUNI250.Location = New System.Drawing.Point(22, 73)
        Me.rbtUNI250.Name = "rbtUNI250"
        Me.rbtUNI250.Size = New System.Drawing.Size(664, 30)
        Me.rbtUNI250.TabIndex = 1
        Me.rbtUNI250.TabStop = True
        Me.rbtUNI250.Tag = "25"
        Me.rbtUNI250.Text = "Partizioni in laterizio, con foratura inferiore al 65%, singole o doppie con inter" &
    "capedine maggiore di 5 cm o con materiale fonoassorbente, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "con 250 < M' ≤ 380 kg/m²"
        Me.rbtUNI250.UseVisualStyleBackColor = True
        Me.rbtUNI250.Visible = False
        '
        'rbtUNI80
        '
        Me.rbtUNI80.AutoSize = True
        Me.rbtUNI80.Location = New System.Drawing.Point(22, 27)
        Me.rbtUNI80.Name = "rbtUNI80"
        Me.rbtUNI80.Size = New System.Drawing.Size(537, 30)
        Me.rbtUNI80.TabIndex = 0
        Me.rbtUNI80.TabStop = True
        Me.rbtUNI80.Tag = "24"
        Me.rbtUNI80.Text = "Partizioni in laterizio, con foratura inferiore al 65%, singole o doppie con inter" &
    "capedine vuota e minore di 5 cm," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "con 80 < M' ≤ 250 kg/m²"
        Me.rbtUNI80.UseVisualStyleBackColor = True
        Me.rbtUNI80.Visible = False
        '
        'Grp12354
        '
        Me.Grp12354.Controls.Add(Me.grd12354)
        Me.Grp12354.Location = New System.Drawing.Point(17, 164)
        Me.Grp12354.Name = "Grp12354"
        Me.Grp12354.Size = New System.Drawing.Size(706, 257)
        Me.Grp12354.TabIndex = 17
        Me.Grp12354.TabStop = False
        Me.Grp12354.Tag = "1"
        Me.Grp12354.Text = "UNI EN ISO 12354-1:2017"
        Me.Grp12354.Visible = False
        '
        'grd12354
        '
        Me.grd12354.AllowUserToAddRows = False
        Me.grd12354.AllowUserToDeleteRows = False
        Me.grd12354.AllowUserToResizeRows = False
        Me.grd12354.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd12354.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
        Me.grd12354.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd12354.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grd12354.ColumnHeadersHeight = 34
        Me.grd12354.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.Column1, Me.DataGridViewTextBoxColumn1})
        Me.grd12354.Location = New System.Drawing.Point(22, 27)
        Me.grd12354.MultiSelect = False
        Me.grd12354.Name = "grd12354"
        Me.grd12354.ReadOnly = True
        Me.grd12354.RowHeadersVisible = False
        Me.grd12354.RowHeadersWidth = 450
        Me.grd12354.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd12354.Size = New System.Drawing.Size(662, 203)
        Me.grd12354.TabIndex = 21
        Me.grd12354.Tag = "1"
        '
        'Column3
        '
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column3.HeaderText = "Tipo di elemento"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 450
        '
        'Column1
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column1.HeaderText = "Campo di validità" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kg/m²]"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 150
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn1.HeaderText = "R_w" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[dB]"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 8
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 54
        '
        'grpMono
        '
        Me.grpMono.Controls.Add(Me.grdMono)
        Me.grpMono.Location = New System.Drawing.Point(325, 31)
        Me.grpMono.Name = "grpMono"
        Me.grpMono.Size = New System.Drawing.Size(691, 270)
        Me.grpMono.TabIndex = 26
        Me.grpMono.TabStop = False
        Me.grpMono.Tag = "100"
        Me.grpMono.Text = "Pareti monostrato"
        Me.grpMono.Visible = False
        '
        'grdMono
        '
        Me.grdMono.AllowUserToAddRows = False
        Me.grdMono.AllowUserToDeleteRows = False
        Me.grdMono.AllowUserToResizeRows = False
        Me.grdMono.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMono.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
        Me.grdMono.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMono.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdMono.ColumnHeadersHeight = 34
        Me.grdMono.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column4, Me.Column2, Me.ColRw})
        Me.grdMono.Location = New System.Drawing.Point(17, 23)
        Me.grdMono.MultiSelect = False
        Me.grdMono.Name = "grdMono"
        Me.grdMono.ReadOnly = True
        Me.grdMono.RowHeadersVisible = False
        Me.grdMono.RowHeadersWidth = 400
        Me.grdMono.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMono.Size = New System.Drawing.Size(657, 228)
        Me.grdMono.TabIndex = 25
        Me.grdMono.Tag = "100"
        '
        'Column4
        '
        Me.Column4.HeaderText = "Tipo di elemento"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 400
        '
        'Column2
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle10
        Me.Column2.HeaderText = "Campo di validità" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kg/m²]"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 150
        '
        'ColRw
        '
        Me.ColRw.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColRw.DefaultCellStyle = DataGridViewCellStyle11
        Me.ColRw.HeaderText = "R_w" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[dB]"
        Me.ColRw.MinimumWidth = 8
        Me.ColRw.Name = "ColRw"
        Me.ColRw.ReadOnly = True
        Me.ColRw.Width = 54
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(376, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "dB"
        '
        'lblRw
        '
        Me.lblRw.BackColor = System.Drawing.SystemColors.Control
        Me.lblRw.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRw.Location = New System.Drawing.Point(321, 22)
        Me.lblRw.Name = "lblRw"
        Me.lblRw.Size = New System.Drawing.Size(50, 20)
        Me.lblRw.TabIndex = 23
        Me.lblRw.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(188, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "kg/m²"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Massa superficiale M'"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(865, 12)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 40)
        Me.btnOk.TabIndex = 29
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'FrmRwMassa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1039, 642)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "FrmRwMassa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calcola R_w"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grpRw.ResumeLayout(False)
        Me.grpFormula.ResumeLayout(False)
        Me.grpFormula.PerformLayout()
        Me.grpAltre.ResumeLayout(False)
        Me.grpAltre.PerformLayout()
        Me.grpDoppie.ResumeLayout(False)
        Me.grpDoppie.PerformLayout()
        Me.pnlSpess.ResumeLayout(False)
        Me.pnlSpess.PerformLayout()
        Me.grpGesso.ResumeLayout(False)
        Me.grpGesso.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUNI.ResumeLayout(False)
        Me.grpUNI.PerformLayout()
        CType(Me.grd11175, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp12354.ResumeLayout(False)
        CType(Me.grd12354, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMono.ResumeLayout(False)
        CType(Me.grdMono, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents TxtMassa As TextBox
    Friend WithEvents btnAnn As Button
    Friend WithEvents grpRw As GroupBox
    Friend WithEvents grpFormula As GroupBox
    Friend WithEvents RbtForm12354 As RadioButton
    Friend WithEvents rbtFormAltre As RadioButton
    Friend WithEvents rbtFormUNI As RadioButton
    Friend WithEvents grpDoppie As GroupBox
    Friend WithEvents pnlSpess As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents txtSpess As TextBox
    Friend WithEvents rbtDoppie1 As RadioButton
    Friend WithEvents rbtDoppie0 As RadioButton
    Friend WithEvents rbtDoppie2 As RadioButton
    Friend WithEvents grpAltre As GroupBox
    Friend WithEvents rbtAltreGesso As RadioButton
    Friend WithEvents rbtAltreDoppie As RadioButton
    Friend WithEvents rbtAltreMono As RadioButton
    Friend WithEvents Grp12354 As GroupBox
    Friend WithEvents grd12354 As DataGridView
    Friend WithEvents grpMono As GroupBox
    Friend WithEvents grdMono As DataGridView
    Friend WithEvents grpGesso As GroupBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtE As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtD As TextBox
    Friend WithEvents rbtGessoDopp As RadioButton
    Friend WithEvents rbtGessoSing As RadioButton
    Friend WithEvents grpUNI As GroupBox
    Friend WithEvents grd11175 As DataGridView
    Friend WithEvents rbtSolaiCLT As RadioButton
    Friend WithEvents rbtSolai As RadioButton
    Friend WithEvents rbtUNI380 As RadioButton
    Friend WithEvents rbtUNI250 As RadioButton
    Friend WithEvents rbtUNI80 As RadioButton
    Friend WithEvents Label7 As Label
    Friend WithEvents lblRw As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents btnOk As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents ColRw As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
End Class
