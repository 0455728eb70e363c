<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDeltaRw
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDeltaRw))
        Me.GrpStrAdd = New System.Windows.Forms.GroupBox()
        Me.lblTipoDato = New System.Windows.Forms.Label()
        Me.txtDescrStrAdd = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.picBoxDRw = New System.Windows.Forms.PictureBox()
        Me.TxtMsAdd = New System.Windows.Forms.TextBox()
        Me.RbtDeltaRwLab = New System.Windows.Forms.RadioButton()
        Me.RbtDeltaRwCalc = New System.Windows.Forms.RadioButton()
        Me.GrpElem = New System.Windows.Forms.GroupBox()
        Me.btnAddRigDin = New System.Windows.Forms.Button()
        Me.pnlRigDin = New System.Windows.Forms.Panel()
        Me.txtRigDin = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.RbtTipoDeltaRw2 = New System.Windows.Forms.RadioButton()
        Me.RbtTipoDeltaRw1 = New System.Windows.Forms.RadioButton()
        Me.lblF0 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pnlSpessCav = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtSpessCav = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GrpCalc = New System.Windows.Forms.GroupBox()
        Me.RbtTipoDeltaRwInt = New System.Windows.Forms.RadioButton()
        Me.RbtTipoDeltaRwEst = New System.Windows.Forms.RadioButton()
        Me.PnlEst = New System.Windows.Forms.Panel()
        Me.GrpIso = New System.Windows.Forms.GroupBox()
        Me.RbtTipoIsoPS = New System.Windows.Forms.RadioButton()
        Me.RbtTipoIsoLM = New System.Windows.Forms.RadioButton()
        Me.PnlCapp = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TxtS0 = New System.Windows.Forms.TextBox()
        Me.ChkAncor = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GrpAcuFreq = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.LblX = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.LblA = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TxtDeltaRwLab = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnArch = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtRw = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMs = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDeltaRw = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.PnlLab = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.PnlRef = New System.Windows.Forms.Panel()
        Me.LblDeltaRwRef = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ChkCorr = New System.Windows.Forms.CheckBox()
        Me.PnlAX = New System.Windows.Forms.Panel()
        Me.BtnAnnulla = New System.Windows.Forms.Button()
        Me.GrpStrAdd.SuspendLayout()
        CType(Me.picBoxDRw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpElem.SuspendLayout()
        Me.pnlRigDin.SuspendLayout()
        Me.pnlSpessCav.SuspendLayout()
        Me.GrpCalc.SuspendLayout()
        Me.PnlEst.SuspendLayout()
        Me.GrpIso.SuspendLayout()
        Me.PnlCapp.SuspendLayout()
        Me.GrpAcuFreq.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.PnlLab.SuspendLayout()
        Me.PnlRef.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.PnlAX.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpStrAdd
        '
        Me.GrpStrAdd.Controls.Add(Me.lblTipoDato)
        Me.GrpStrAdd.Controls.Add(Me.txtDescrStrAdd)
        Me.GrpStrAdd.Controls.Add(Me.Label10)
        Me.GrpStrAdd.Controls.Add(Me.picBoxDRw)
        Me.GrpStrAdd.Controls.Add(Me.TxtMsAdd)
        Me.GrpStrAdd.Controls.Add(Me.RbtDeltaRwLab)
        Me.GrpStrAdd.Controls.Add(Me.RbtDeltaRwCalc)
        Me.GrpStrAdd.Controls.Add(Me.GrpElem)
        Me.GrpStrAdd.Controls.Add(Me.Label5)
        Me.GrpStrAdd.Controls.Add(Me.Label6)
        Me.GrpStrAdd.Controls.Add(Me.GrpCalc)
        Me.GrpStrAdd.Controls.Add(Me.GrpAcuFreq)
        Me.GrpStrAdd.Location = New System.Drawing.Point(14, 99)
        Me.GrpStrAdd.Name = "GrpStrAdd"
        Me.GrpStrAdd.Size = New System.Drawing.Size(801, 290)
        Me.GrpStrAdd.TabIndex = 0
        Me.GrpStrAdd.TabStop = False
        Me.GrpStrAdd.Text = "Strato addizionale"
        '
        'lblTipoDato
        '
        Me.lblTipoDato.BackColor = System.Drawing.SystemColors.Control
        Me.lblTipoDato.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTipoDato.Location = New System.Drawing.Point(544, 57)
        Me.lblTipoDato.Name = "lblTipoDato"
        Me.lblTipoDato.Size = New System.Drawing.Size(64, 20)
        Me.lblTipoDato.TabIndex = 105
        Me.lblTipoDato.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTipoDato.Visible = False
        '
        'txtDescrStrAdd
        '
        Me.txtDescrStrAdd.Location = New System.Drawing.Point(141, 23)
        Me.txtDescrStrAdd.Name = "txtDescrStrAdd"
        Me.txtDescrStrAdd.Size = New System.Drawing.Size(415, 20)
        Me.txtDescrStrAdd.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(74, 27)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 13)
        Me.Label10.TabIndex = 104
        Me.Label10.Text = "Descrizione"
        '
        'picBoxDRw
        '
        Me.picBoxDRw.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picBoxDRw.Location = New System.Drawing.Point(600, 69)
        Me.picBoxDRw.Name = "picBoxDRw"
        Me.picBoxDRw.Size = New System.Drawing.Size(195, 197)
        Me.picBoxDRw.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picBoxDRw.TabIndex = 102
        Me.picBoxDRw.TabStop = False
        '
        'TxtMsAdd
        '
        Me.TxtMsAdd.Location = New System.Drawing.Point(141, 57)
        Me.TxtMsAdd.Name = "TxtMsAdd"
        Me.TxtMsAdd.Size = New System.Drawing.Size(50, 20)
        Me.TxtMsAdd.TabIndex = 1
        '
        'RbtDeltaRwLab
        '
        Me.RbtDeltaRwLab.AutoSize = True
        Me.RbtDeltaRwLab.Location = New System.Drawing.Point(427, 59)
        Me.RbtDeltaRwLab.Name = "RbtDeltaRwLab"
        Me.RbtDeltaRwLab.Size = New System.Drawing.Size(115, 17)
        Me.RbtDeltaRwLab.TabIndex = 1
        Me.RbtDeltaRwLab.Tag = "1"
        Me.RbtDeltaRwLab.Text = "ΔRw da laboratorio"
        Me.RbtDeltaRwLab.UseVisualStyleBackColor = True
        '
        'RbtDeltaRwCalc
        '
        Me.RbtDeltaRwCalc.AutoSize = True
        Me.RbtDeltaRwCalc.Checked = True
        Me.RbtDeltaRwCalc.Location = New System.Drawing.Point(292, 59)
        Me.RbtDeltaRwCalc.Name = "RbtDeltaRwCalc"
        Me.RbtDeltaRwCalc.Size = New System.Drawing.Size(94, 17)
        Me.RbtDeltaRwCalc.TabIndex = 0
        Me.RbtDeltaRwCalc.TabStop = True
        Me.RbtDeltaRwCalc.Tag = "0"
        Me.RbtDeltaRwCalc.Text = "ΔRw calcolato"
        Me.RbtDeltaRwCalc.UseVisualStyleBackColor = True
        '
        'GrpElem
        '
        Me.GrpElem.Controls.Add(Me.btnAddRigDin)
        Me.GrpElem.Controls.Add(Me.pnlRigDin)
        Me.GrpElem.Controls.Add(Me.RbtTipoDeltaRw2)
        Me.GrpElem.Controls.Add(Me.RbtTipoDeltaRw1)
        Me.GrpElem.Controls.Add(Me.lblF0)
        Me.GrpElem.Controls.Add(Me.Label20)
        Me.GrpElem.Controls.Add(Me.Label12)
        Me.GrpElem.Controls.Add(Me.pnlSpessCav)
        Me.GrpElem.Location = New System.Drawing.Point(6, 84)
        Me.GrpElem.Name = "GrpElem"
        Me.GrpElem.Size = New System.Drawing.Size(253, 182)
        Me.GrpElem.TabIndex = 69
        Me.GrpElem.TabStop = False
        '
        'btnAddRigDin
        '
        Me.btnAddRigDin.BackgroundImage = CType(resources.GetObject("btnAddRigDin.BackgroundImage"), System.Drawing.Image)
        Me.btnAddRigDin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnAddRigDin.Location = New System.Drawing.Point(147, 11)
        Me.btnAddRigDin.Name = "btnAddRigDin"
        Me.btnAddRigDin.Size = New System.Drawing.Size(30, 32)
        Me.btnAddRigDin.TabIndex = 69
        Me.btnAddRigDin.UseVisualStyleBackColor = True
        Me.btnAddRigDin.Visible = False
        '
        'pnlRigDin
        '
        Me.pnlRigDin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlRigDin.Controls.Add(Me.txtRigDin)
        Me.pnlRigDin.Controls.Add(Me.Label13)
        Me.pnlRigDin.Controls.Add(Me.Label14)
        Me.pnlRigDin.Location = New System.Drawing.Point(7, 73)
        Me.pnlRigDin.Name = "pnlRigDin"
        Me.pnlRigDin.Size = New System.Drawing.Size(240, 60)
        Me.pnlRigDin.TabIndex = 10
        Me.pnlRigDin.Visible = False
        '
        'txtRigDin
        '
        Me.txtRigDin.Location = New System.Drawing.Point(128, 20)
        Me.txtRigDin.Name = "txtRigDin"
        Me.txtRigDin.Size = New System.Drawing.Size(50, 20)
        Me.txtRigDin.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(182, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(40, 13)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "MN/m³"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(11, 17)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(110, 26)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Rigidità dinamica (s') del materiale resiliente"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RbtTipoDeltaRw2
        '
        Me.RbtTipoDeltaRw2.AutoSize = True
        Me.RbtTipoDeltaRw2.Location = New System.Drawing.Point(15, 42)
        Me.RbtTipoDeltaRw2.Name = "RbtTipoDeltaRw2"
        Me.RbtTipoDeltaRw2.Size = New System.Drawing.Size(188, 17)
        Me.RbtTipoDeltaRw2.TabIndex = 2
        Me.RbtTipoDeltaRw2.Tag = "2"
        Me.RbtTipoDeltaRw2.Text = "Elemento con struttura di sostegno"
        Me.RbtTipoDeltaRw2.UseVisualStyleBackColor = True
        '
        'RbtTipoDeltaRw1
        '
        Me.RbtTipoDeltaRw1.AutoSize = True
        Me.RbtTipoDeltaRw1.Location = New System.Drawing.Point(15, 19)
        Me.RbtTipoDeltaRw1.Name = "RbtTipoDeltaRw1"
        Me.RbtTipoDeltaRw1.Size = New System.Drawing.Size(126, 17)
        Me.RbtTipoDeltaRw1.TabIndex = 1
        Me.RbtTipoDeltaRw1.Tag = "1"
        Me.RbtTipoDeltaRw1.Text = "Elemento in adesione"
        Me.RbtTipoDeltaRw1.UseVisualStyleBackColor = True
        '
        'lblF0
        '
        Me.lblF0.BackColor = System.Drawing.SystemColors.Control
        Me.lblF0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblF0.Location = New System.Drawing.Point(134, 145)
        Me.lblF0.Name = "lblF0"
        Me.lblF0.Size = New System.Drawing.Size(51, 20)
        Me.lblF0.TabIndex = 3
        Me.lblF0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(60, 142)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(68, 26)
        Me.Label20.TabIndex = 68
        Me.Label20.Text = "Frequenza di" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "risonanza"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(191, 149)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 66
        Me.Label12.Text = "Hz"
        '
        'pnlSpessCav
        '
        Me.pnlSpessCav.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlSpessCav.Controls.Add(Me.Label15)
        Me.pnlSpessCav.Controls.Add(Me.Label16)
        Me.pnlSpessCav.Controls.Add(Me.txtSpessCav)
        Me.pnlSpessCav.Location = New System.Drawing.Point(7, 73)
        Me.pnlSpessCav.Name = "pnlSpessCav"
        Me.pnlSpessCav.Size = New System.Drawing.Size(222, 60)
        Me.pnlSpessCav.TabIndex = 11
        Me.pnlSpessCav.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(184, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(21, 13)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "cm"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(46, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(76, 26)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Spessore (d) della cavità" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSpessCav
        '
        Me.txtSpessCav.Location = New System.Drawing.Point(128, 20)
        Me.txtSpessCav.Name = "txtSpessCav"
        Me.txtSpessCav.Size = New System.Drawing.Size(50, 20)
        Me.txtSpessCav.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(197, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "kg/m²"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 61)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(119, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Massa superficiale (m'2)"
        '
        'GrpCalc
        '
        Me.GrpCalc.Controls.Add(Me.RbtTipoDeltaRwInt)
        Me.GrpCalc.Controls.Add(Me.RbtTipoDeltaRwEst)
        Me.GrpCalc.Controls.Add(Me.PnlEst)
        Me.GrpCalc.Location = New System.Drawing.Point(269, 84)
        Me.GrpCalc.Name = "GrpCalc"
        Me.GrpCalc.Size = New System.Drawing.Size(287, 182)
        Me.GrpCalc.TabIndex = 100
        Me.GrpCalc.TabStop = False
        '
        'RbtTipoDeltaRwInt
        '
        Me.RbtTipoDeltaRwInt.AutoSize = True
        Me.RbtTipoDeltaRwInt.Enabled = False
        Me.RbtTipoDeltaRwInt.Location = New System.Drawing.Point(23, 16)
        Me.RbtTipoDeltaRwInt.Name = "RbtTipoDeltaRwInt"
        Me.RbtTipoDeltaRwInt.Size = New System.Drawing.Size(104, 17)
        Me.RbtTipoDeltaRwInt.TabIndex = 71
        Me.RbtTipoDeltaRwInt.TabStop = True
        Me.RbtTipoDeltaRwInt.Tag = "0"
        Me.RbtTipoDeltaRwInt.Text = "Elemento interno"
        Me.RbtTipoDeltaRwInt.UseVisualStyleBackColor = True
        '
        'RbtTipoDeltaRwEst
        '
        Me.RbtTipoDeltaRwEst.AutoSize = True
        Me.RbtTipoDeltaRwEst.Enabled = False
        Me.RbtTipoDeltaRwEst.Location = New System.Drawing.Point(158, 16)
        Me.RbtTipoDeltaRwEst.Name = "RbtTipoDeltaRwEst"
        Me.RbtTipoDeltaRwEst.Size = New System.Drawing.Size(107, 17)
        Me.RbtTipoDeltaRwEst.TabIndex = 72
        Me.RbtTipoDeltaRwEst.TabStop = True
        Me.RbtTipoDeltaRwEst.Tag = "10"
        Me.RbtTipoDeltaRwEst.Text = "Elemento esterno"
        Me.RbtTipoDeltaRwEst.UseVisualStyleBackColor = True
        '
        'PnlEst
        '
        Me.PnlEst.Controls.Add(Me.GrpIso)
        Me.PnlEst.Controls.Add(Me.PnlCapp)
        Me.PnlEst.Location = New System.Drawing.Point(7, 35)
        Me.PnlEst.Name = "PnlEst"
        Me.PnlEst.Size = New System.Drawing.Size(274, 144)
        Me.PnlEst.TabIndex = 99
        Me.PnlEst.Visible = False
        '
        'GrpIso
        '
        Me.GrpIso.Controls.Add(Me.RbtTipoIsoPS)
        Me.GrpIso.Controls.Add(Me.RbtTipoIsoLM)
        Me.GrpIso.Location = New System.Drawing.Point(3, 7)
        Me.GrpIso.Name = "GrpIso"
        Me.GrpIso.Size = New System.Drawing.Size(259, 45)
        Me.GrpIso.TabIndex = 74
        Me.GrpIso.TabStop = False
        Me.GrpIso.Text = "Tipo di isolante"
        '
        'RbtTipoIsoPS
        '
        Me.RbtTipoIsoPS.AutoSize = True
        Me.RbtTipoIsoPS.Location = New System.Drawing.Point(148, 19)
        Me.RbtTipoIsoPS.Name = "RbtTipoIsoPS"
        Me.RbtTipoIsoPS.Size = New System.Drawing.Size(110, 17)
        Me.RbtTipoIsoPS.TabIndex = 1
        Me.RbtTipoIsoPS.TabStop = True
        Me.RbtTipoIsoPS.Tag = "2"
        Me.RbtTipoIsoPS.Text = "Materiale cellulare"
        Me.RbtTipoIsoPS.UseVisualStyleBackColor = True
        '
        'RbtTipoIsoLM
        '
        Me.RbtTipoIsoLM.AutoSize = True
        Me.RbtTipoIsoLM.Location = New System.Drawing.Point(13, 19)
        Me.RbtTipoIsoLM.Name = "RbtTipoIsoLM"
        Me.RbtTipoIsoLM.Size = New System.Drawing.Size(91, 17)
        Me.RbtTipoIsoLM.TabIndex = 0
        Me.RbtTipoIsoLM.TabStop = True
        Me.RbtTipoIsoLM.Tag = "1"
        Me.RbtTipoIsoLM.Text = "Lana minerale"
        Me.RbtTipoIsoLM.UseVisualStyleBackColor = True
        '
        'PnlCapp
        '
        Me.PnlCapp.Controls.Add(Me.Label21)
        Me.PnlCapp.Controls.Add(Me.TxtS0)
        Me.PnlCapp.Controls.Add(Me.ChkAncor)
        Me.PnlCapp.Controls.Add(Me.Label11)
        Me.PnlCapp.Location = New System.Drawing.Point(3, 57)
        Me.PnlCapp.Name = "PnlCapp"
        Me.PnlCapp.Size = New System.Drawing.Size(259, 81)
        Me.PnlCapp.TabIndex = 73
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(204, 54)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(15, 13)
        Me.Label21.TabIndex = 72
        Me.Label21.Text = "%"
        '
        'TxtS0
        '
        Me.TxtS0.Location = New System.Drawing.Point(148, 50)
        Me.TxtS0.Name = "TxtS0"
        Me.TxtS0.Size = New System.Drawing.Size(50, 20)
        Me.TxtS0.TabIndex = 71
        '
        'ChkAncor
        '
        Me.ChkAncor.AutoSize = True
        Me.ChkAncor.Location = New System.Drawing.Point(13, 15)
        Me.ChkAncor.Name = "ChkAncor"
        Me.ChkAncor.Size = New System.Drawing.Size(131, 17)
        Me.ChkAncor.TabIndex = 69
        Me.ChkAncor.Text = "Presenza di ancoraggi"
        Me.ChkAncor.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 41)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 39)
        Me.Label11.TabIndex = 70
        Me.Label11.Text = "Percentuale di area sulla quale il cappotto è incollato alla struttura portante"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpAcuFreq
        '
        Me.GrpAcuFreq.Controls.Add(Me.Label17)
        Me.GrpAcuFreq.Location = New System.Drawing.Point(6, 84)
        Me.GrpAcuFreq.Name = "GrpAcuFreq"
        Me.GrpAcuFreq.Size = New System.Drawing.Size(253, 182)
        Me.GrpAcuFreq.TabIndex = 70
        Me.GrpAcuFreq.TabStop = False
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(18, 19)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(226, 145)
        Me.Label17.TabIndex = 102
        Me.Label17.Text = resources.GetString("Label17.Text")
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblX
        '
        Me.LblX.BackColor = System.Drawing.SystemColors.Control
        Me.LblX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblX.Location = New System.Drawing.Point(124, 7)
        Me.LblX.Name = "LblX"
        Me.LblX.Size = New System.Drawing.Size(50, 20)
        Me.LblX.TabIndex = 100
        Me.LblX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(104, 11)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(14, 13)
        Me.Label25.TabIndex = 101
        Me.Label25.Text = "X"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblA
        '
        Me.LblA.BackColor = System.Drawing.SystemColors.Control
        Me.LblA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblA.Location = New System.Drawing.Point(39, 7)
        Me.LblA.Name = "LblA"
        Me.LblA.Size = New System.Drawing.Size(50, 20)
        Me.LblA.TabIndex = 97
        Me.LblA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(20, 11)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(13, 13)
        Me.Label22.TabIndex = 98
        Me.Label22.Text = "a"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtDeltaRwLab
        '
        Me.TxtDeltaRwLab.Location = New System.Drawing.Point(69, 7)
        Me.TxtDeltaRwLab.Name = "TxtDeltaRwLab"
        Me.TxtDeltaRwLab.Size = New System.Drawing.Size(50, 20)
        Me.TxtDeltaRwLab.TabIndex = 95
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(125, 11)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(20, 13)
        Me.Label33.TabIndex = 60
        Me.Label33.Text = "dB"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnArch)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtRw)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtMs)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 14)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(556, 70)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Struttura di base"
        '
        'btnArch
        '
        Me.btnArch.Location = New System.Drawing.Point(457, 16)
        Me.btnArch.Name = "btnArch"
        Me.btnArch.Size = New System.Drawing.Size(80, 40)
        Me.btnArch.TabIndex = 2
        Me.btnArch.Text = "Carica " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "da abaco"
        Me.btnArch.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(367, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "dB"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRw
        '
        Me.txtRw.Location = New System.Drawing.Point(311, 26)
        Me.txtRw.Name = "txtRw"
        Me.txtRw.Size = New System.Drawing.Size(50, 20)
        Me.txtRw.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(258, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Rw base"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(197, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "kg/m²"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMs
        '
        Me.txtMs.Location = New System.Drawing.Point(141, 26)
        Me.txtMs.Name = "txtMs"
        Me.txtMs.Size = New System.Drawing.Size(50, 20)
        Me.txtMs.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Massa superficiale (m'1)"
        '
        'lblDeltaRw
        '
        Me.lblDeltaRw.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDeltaRw.Location = New System.Drawing.Point(427, 17)
        Me.lblDeltaRw.Name = "lblDeltaRw"
        Me.lblDeltaRw.Size = New System.Drawing.Size(50, 20)
        Me.lblDeltaRw.TabIndex = 9
        Me.lblDeltaRw.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(483, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "dB"
        '
        'BtnOk
        '
        Me.BtnOk.Location = New System.Drawing.Point(649, 30)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(80, 40)
        Me.BtnOk.TabIndex = 11
        Me.BtnOk.Text = "OK"
        Me.BtnOk.UseVisualStyleBackColor = True
        '
        'PnlLab
        '
        Me.PnlLab.Controls.Add(Me.Label7)
        Me.PnlLab.Controls.Add(Me.TxtDeltaRwLab)
        Me.PnlLab.Controls.Add(Me.Label33)
        Me.PnlLab.Controls.Add(Me.Label37)
        Me.PnlLab.Location = New System.Drawing.Point(5, 10)
        Me.PnlLab.Name = "PnlLab"
        Me.PnlLab.Size = New System.Drawing.Size(153, 34)
        Me.PnlLab.TabIndex = 99
        Me.PnlLab.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(14, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(22, 13)
        Me.Label7.TabIndex = 96
        Me.Label7.Text = "ΔR"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(33, 16)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(32, 13)
        Me.Label37.TabIndex = 59
        Me.Label37.Text = "w;lab"
        '
        'PnlRef
        '
        Me.PnlRef.Controls.Add(Me.LblDeltaRwRef)
        Me.PnlRef.Controls.Add(Me.Label27)
        Me.PnlRef.Controls.Add(Me.Label29)
        Me.PnlRef.Controls.Add(Me.Label32)
        Me.PnlRef.Location = New System.Drawing.Point(5, 10)
        Me.PnlRef.Name = "PnlRef"
        Me.PnlRef.Size = New System.Drawing.Size(153, 34)
        Me.PnlRef.TabIndex = 100
        Me.PnlRef.Visible = False
        '
        'LblDeltaRwRef
        '
        Me.LblDeltaRwRef.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblDeltaRwRef.Location = New System.Drawing.Point(70, 7)
        Me.LblDeltaRwRef.Name = "LblDeltaRwRef"
        Me.LblDeltaRwRef.Size = New System.Drawing.Size(50, 20)
        Me.LblDeltaRwRef.TabIndex = 102
        Me.LblDeltaRwRef.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(14, 11)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(22, 13)
        Me.Label27.TabIndex = 93
        Me.Label27.Text = "ΔR"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(125, 11)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(20, 13)
        Me.Label29.TabIndex = 60
        Me.Label29.Text = "dB"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(33, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(30, 13)
        Me.Label32.TabIndex = 59
        Me.Label32.Text = "w;ref"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.ChkCorr)
        Me.GroupBox4.Controls.Add(Me.PnlAX)
        Me.GroupBox4.Controls.Add(Me.lblDeltaRw)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.PnlLab)
        Me.GroupBox4.Controls.Add(Me.PnlRef)
        Me.GroupBox4.Location = New System.Drawing.Point(14, 394)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(556, 72)
        Me.GroupBox4.TabIndex = 102
        Me.GroupBox4.TabStop = False
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(408, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 12)
        Me.Label18.TabIndex = 108
        Me.Label18.Text = "w"
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(391, 21)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(22, 13)
        Me.Label19.TabIndex = 107
        Me.Label19.Text = "ΔR"
        '
        'ChkCorr
        '
        Me.ChkCorr.AutoSize = True
        Me.ChkCorr.Location = New System.Drawing.Point(369, 50)
        Me.ChkCorr.Name = "ChkCorr"
        Me.ChkCorr.Size = New System.Drawing.Size(172, 17)
        Me.ChkCorr.TabIndex = 103
        Me.ChkCorr.Text = "Applicare la correzione di -2 dB"
        Me.ChkCorr.UseVisualStyleBackColor = True
        '
        'PnlAX
        '
        Me.PnlAX.Controls.Add(Me.LblX)
        Me.PnlAX.Controls.Add(Me.LblA)
        Me.PnlAX.Controls.Add(Me.Label25)
        Me.PnlAX.Controls.Add(Me.Label22)
        Me.PnlAX.Location = New System.Drawing.Point(164, 10)
        Me.PnlAX.Name = "PnlAX"
        Me.PnlAX.Size = New System.Drawing.Size(186, 34)
        Me.PnlAX.TabIndex = 102
        Me.PnlAX.Visible = False
        '
        'BtnAnnulla
        '
        Me.BtnAnnulla.Location = New System.Drawing.Point(735, 30)
        Me.BtnAnnulla.Name = "BtnAnnulla"
        Me.BtnAnnulla.Size = New System.Drawing.Size(80, 40)
        Me.BtnAnnulla.TabIndex = 103
        Me.BtnAnnulla.Text = "Annulla"
        Me.BtnAnnulla.UseVisualStyleBackColor = True
        '
        'FrmDeltaRw
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(825, 475)
        Me.ControlBox = False
        Me.Controls.Add(Me.BtnAnnulla)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.GrpStrAdd)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = My.Resources.Resources.echo
        Me.Name = "FrmDeltaRw"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ΔRw"
        Me.GrpStrAdd.ResumeLayout(False)
        Me.GrpStrAdd.PerformLayout()
        CType(Me.picBoxDRw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpElem.ResumeLayout(False)
        Me.GrpElem.PerformLayout()
        Me.pnlRigDin.ResumeLayout(False)
        Me.pnlRigDin.PerformLayout()
        Me.pnlSpessCav.ResumeLayout(False)
        Me.pnlSpessCav.PerformLayout()
        Me.GrpCalc.ResumeLayout(False)
        Me.GrpCalc.PerformLayout()
        Me.PnlEst.ResumeLayout(False)
        Me.GrpIso.ResumeLayout(False)
        Me.GrpIso.PerformLayout()
        Me.PnlCapp.ResumeLayout(False)
        Me.PnlCapp.PerformLayout()
        Me.GrpAcuFreq.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.PnlLab.ResumeLayout(False)
        Me.PnlLab.PerformLayout()
        Me.PnlRef.ResumeLayout(False)
        Me.PnlRef.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.PnlAX.ResumeLayout(False)
        Me.PnlAX.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GrpStrAdd As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnArch As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtRw As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMs As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnlRigDin As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents pnlSpessCav As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblDeltaRw As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents BtnOk As System.Windows.Forms.Button
    Friend WithEvents txtRigDin As System.Windows.Forms.TextBox
    Friend WithEvents txtSpessCav As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TxtS0 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ChkAncor As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblF0 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents GrpElem As System.Windows.Forms.GroupBox
    Friend WithEvents RbtTipoDeltaRw1 As System.Windows.Forms.RadioButton
    Friend WithEvents RbtTipoDeltaRw2 As System.Windows.Forms.RadioButton
    Friend WithEvents RbtTipoDeltaRwEst As System.Windows.Forms.RadioButton
    Friend WithEvents RbtTipoDeltaRwInt As System.Windows.Forms.RadioButton
    Friend WithEvents PnlCapp As System.Windows.Forms.Panel
    Friend WithEvents TxtDeltaRwLab As System.Windows.Forms.TextBox
    Friend WithEvents RbtDeltaRwCalc As System.Windows.Forms.RadioButton
    Friend WithEvents RbtDeltaRwLab As System.Windows.Forms.RadioButton
    Friend WithEvents LblX As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents LblA As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GrpCalc As System.Windows.Forms.GroupBox
    Friend WithEvents TxtMsAdd As System.Windows.Forms.TextBox
    Friend WithEvents GrpIso As System.Windows.Forms.GroupBox
    Friend WithEvents RbtTipoIsoPS As System.Windows.Forms.RadioButton
    Friend WithEvents RbtTipoIsoLM As System.Windows.Forms.RadioButton
    Friend WithEvents PnlEst As System.Windows.Forms.Panel
    Friend WithEvents PnlLab As System.Windows.Forms.Panel
    Friend WithEvents PnlRef As System.Windows.Forms.Panel
    Friend WithEvents LblDeltaRwRef As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents PnlAX As System.Windows.Forms.Panel
    Friend WithEvents ChkCorr As System.Windows.Forms.CheckBox
    Friend WithEvents BtnAnnulla As System.Windows.Forms.Button
    Friend WithEvents picBoxDRw As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtDescrStrAdd As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblTipoDato As System.Windows.Forms.Label
    Friend WithEvents GrpAcuFreq As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnAddRigDin As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
End Class
