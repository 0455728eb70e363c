<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProg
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
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmProg))
        Me.TxtCommitt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtIndir = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtTel = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtEmail = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtEsecut = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtComm = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TxtDescr = New System.Windows.Forms.TextBox()
        Me.CboDestUso = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pnlMis = New System.Windows.Forms.Panel()
        Me.CboBfiducia = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GrpDpcm = New System.Windows.Forms.GroupBox()
        Me.GrdLim = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlMis.SuspendLayout()
        Me.GrpDpcm.SuspendLayout()
        CType(Me.GrdLim, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TxtCommitt
        '
        Me.TxtCommitt.Location = New System.Drawing.Point(173, 259)
        Me.TxtCommitt.Name = "TxtCommitt"
        Me.TxtCommitt.Size = New System.Drawing.Size(500, 20)
        Me.TxtCommitt.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(101, 262)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 70
        Me.Label2.Text = "Committente"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtIndir
        '
        Me.TxtIndir.Location = New System.Drawing.Point(173, 303)
        Me.TxtIndir.Name = "TxtIndir"
        Me.TxtIndir.Size = New System.Drawing.Size(500, 20)
        Me.TxtIndir.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(121, 306)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 72
        Me.Label3.Text = "Indirizzo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtTel
        '
        Me.TxtTel.Location = New System.Drawing.Point(173, 345)
        Me.TxtTel.Name = "TxtTel"
        Me.TxtTel.Size = New System.Drawing.Size(200, 20)
        Me.TxtTel.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(117, 348)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 74
        Me.Label4.Text = "Telefono"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtEmail
        '
        Me.TxtEmail.Location = New System.Drawing.Point(473, 345)
        Me.TxtEmail.Name = "TxtEmail"
        Me.TxtEmail.Size = New System.Drawing.Size(200, 20)
        Me.TxtEmail.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(432, 348)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 76
        Me.Label5.Text = "E-mail"
        '
        'TxtEsecut
        '
        Me.TxtEsecut.Location = New System.Drawing.Point(173, 387)
        Me.TxtEsecut.Name = "TxtEsecut"
        Me.TxtEsecut.Size = New System.Drawing.Size(500, 20)
        Me.TxtEsecut.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(66, 390)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 13)
        Me.Label6.TabIndex = 78
        Me.Label6.Text = "Calcolo eseguito da"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtComm
        '
        Me.TxtComm.Location = New System.Drawing.Point(173, 429)
        Me.TxtComm.Multiline = True
        Me.TxtComm.Name = "TxtComm"
        Me.TxtComm.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtComm.Size = New System.Drawing.Size(500, 50)
        Me.TxtComm.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(109, 432)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 13)
        Me.Label7.TabIndex = 80
        Me.Label7.Text = "Commento"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(65, 103)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(102, 26)
        Me.Label8.TabIndex = 86
        Me.Label8.Text = "Descrizione" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dell'unità immobiliare"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtDescr
        '
        Me.TxtDescr.Location = New System.Drawing.Point(173, 107)
        Me.TxtDescr.Multiline = True
        Me.TxtDescr.Name = "TxtDescr"
        Me.TxtDescr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDescr.Size = New System.Drawing.Size(500, 50)
        Me.TxtDescr.TabIndex = 0
        '
        'CboDestUso
        '
        Me.CboDestUso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboDestUso.FormattingEnabled = True
        Me.CboDestUso.Items.AddRange(New Object() {"Edifici adibiti a residenza", "Edifici adibiti ad alberghi o pensioni", "Edifici adibiti ad uffici, attività commerciali, ricreative o di culto", "Edifici adibiti ad ospedali, cliniche o case di cura", "Edifici adibiti ad attività scolastiche a tutti i livelli"})
        Me.CboDestUso.Location = New System.Drawing.Point(173, 172)
        Me.CboDestUso.Name = "CboDestUso"
        Me.CboDestUso.Size = New System.Drawing.Size(500, 21)
        Me.CboDestUso.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(70, 175)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 13)
        Me.Label10.TabIndex = 83
        Me.Label10.Text = "Destinazione d'uso"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlMis
        '
        Me.pnlMis.Controls.Add(Me.CboBfiducia)
        Me.pnlMis.Controls.Add(Me.Label11)
        Me.pnlMis.Location = New System.Drawing.Point(15, 206)
        Me.pnlMis.Name = "pnlMis"
        Me.pnlMis.Size = New System.Drawing.Size(669, 37)
        Me.pnlMis.TabIndex = 82
        Me.pnlMis.Visible = False
        '
        'CboBfiducia
        '
        Me.CboBfiducia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboBfiducia.FormattingEnabled = True
        Me.CboBfiducia.Items.AddRange(New Object() {"Misurazione di tutti gli elementi", "Campionamento con livello di fiducia 50%", "Campionamento con livello di fiducia 55%", "Campionamento con livello di fiducia 60%", "Campionamento con livello di fiducia 65%", "Campionamento con livello di fiducia 70%", "Campionamento con livello di fiducia 75%", "Campionamento con livello di fiducia 80%", "Campionamento con livello di fiducia 85%", "Campionamento con livello di fiducia 90%", "Campionamento con livello di fiducia 95%", "Campionamento con livello di fiducia 99%"})
        Me.CboBfiducia.Location = New System.Drawing.Point(158, 8)
        Me.CboBfiducia.Name = "CboBfiducia"
        Me.CboBfiducia.Size = New System.Drawing.Size(500, 21)
        Me.CboBfiducia.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(36, 11)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(116, 13)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "Modalità di misurazione"
        '
        'GrpDpcm
        '
        Me.GrpDpcm.Controls.Add(Me.GrdLim)
        Me.GrpDpcm.Location = New System.Drawing.Point(705, 107)
        Me.GrpDpcm.Name = "GrpDpcm"
        Me.GrpDpcm.Size = New System.Drawing.Size(224, 216)
        Me.GrpDpcm.TabIndex = 87
        Me.GrpDpcm.TabStop = False
        Me.GrpDpcm.Text = "Valori limite secondo DPCM 5/12/97"
        '
        'GrdLim
        '
        Me.GrdLim.AllowUserToAddRows = False
        Me.GrdLim.AllowUserToDeleteRows = False
        Me.GrdLim.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdLim.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.GrdLim.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GrdLim.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdLim.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn25})
        Me.GrdLim.Location = New System.Drawing.Point(19, 31)
        Me.GrdLim.Name = "GrdLim"
        Me.GrdLim.ReadOnly = True
        Me.GrdLim.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.GrdLim.Size = New System.Drawing.Size(191, 167)
        Me.GrdLim.TabIndex = 56
        '
        'DataGridViewTextBoxColumn25
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn25.HeaderText = "Valore limite [dB]"
        Me.DataGridViewTextBoxColumn25.MinimumWidth = 8
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn25.Width = 65
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.GrpDpcm)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.TxtDescr)
        Me.Panel1.Controls.Add(Me.CboDestUso)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.TxtComm)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.TxtEsecut)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.TxtEmail)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.TxtTel)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TxtIndir)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.TxtCommitt)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.pnlMis)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(970, 594)
        Me.Panel1.TabIndex = 88
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(20, 21)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 51)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 108
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(90, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(187, 25)
        Me.Label1.TabIndex = 107
        Me.Label1.Text = "Dati del progetto"
        '
        'FrmProg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(970, 594)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Icon = Global.Echo.My.Resources.Resources.echo
        Me.Name = "FrmProg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dati del progetto"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlMis.ResumeLayout(False)
        Me.pnlMis.PerformLayout()
        Me.GrpDpcm.ResumeLayout(False)
        CType(Me.GrdLim, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TxtCommitt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtIndir As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtTel As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtEsecut As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtComm As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtDescr As System.Windows.Forms.TextBox
    Friend WithEvents CboDestUso As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pnlMis As System.Windows.Forms.Panel
    Friend WithEvents CboBfiducia As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GrpDpcm As System.Windows.Forms.GroupBox
    Friend WithEvents GrdLim As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
