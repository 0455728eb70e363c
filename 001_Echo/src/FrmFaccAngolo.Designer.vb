<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFaccAngolo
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFaccAngolo))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PnlIFacc = New System.Windows.Forms.Panel
        Me.pnlD2 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Lvw2 = New System.Windows.Forms.ListView
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label15 = New System.Windows.Forms.Label
        Me.TxtD2 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.pnlD1 = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Lvw1 = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label14 = New System.Windows.Forms.Label
        Me.TxtD1 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.pnlD0 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Lvw0 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtD0 = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.BtnCalcola = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.TxtRis = New System.Windows.Forms.TextBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.pnlUte = New System.Windows.Forms.Panel
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtD2mnTwUte = New System.Windows.Forms.TextBox
        Me.pnlCAM = New System.Windows.Forms.Panel
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.lblD2mnTwCAM = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.pnlDPCM = New System.Windows.Forms.Panel
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.lblD2mnTwDPCM = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.chkUte = New System.Windows.Forms.CheckBox
        Me.chkCAM = New System.Windows.Forms.CheckBox
        Me.chkDPCM = New System.Windows.Forms.CheckBox
        Me.cboDestUso = New System.Windows.Forms.ComboBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.LstAmbiente = New System.Windows.Forms.ListBox
        Me.LvwSorgente = New System.Windows.Forms.ListView
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.TxtDescr = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.BtnAnnulla = New System.Windows.Forms.Button
        Me.BtnOk = New System.Windows.Forms.Button
        Me.LstPiano = New System.Windows.Forms.ListBox
        Me.ImgSorgenti = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1.SuspendLayout()
        Me.PnlIFacc.SuspendLayout()
        Me.pnlD2.SuspendLayout()
        Me.pnlD1.SuspendLayout()
        Me.pnlD0.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.pnlUte.SuspendLayout()
        Me.pnlCAM.SuspendLayout()
        Me.pnlDPCM.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PnlIFacc)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBox7)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.LstAmbiente)
        Me.Panel1.Controls.Add(Me.LvwSorgente)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.TxtDescr)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.BtnAnnulla)
        Me.Panel1.Controls.Add(Me.BtnOk)
        Me.Panel1.Controls.Add(Me.LstPiano)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(959, 728)
        Me.Panel1.TabIndex = 0
        '
        'PnlIFacc
        '
        Me.PnlIFacc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PnlIFacc.AutoScroll = True
        Me.PnlIFacc.Controls.Add(Me.pnlD2)
        Me.PnlIFacc.Controls.Add(Me.pnlD1)
        Me.PnlIFacc.Controls.Add(Me.pnlD0)
        Me.PnlIFacc.Location = New System.Drawing.Point(0, 224)
        Me.PnlIFacc.Name = "PnlIFacc"
        Me.PnlIFacc.Size = New System.Drawing.Size(290, 496)
        Me.PnlIFacc.TabIndex = 105
        '
        'pnlD2
        '
        Me.pnlD2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlD2.Controls.Add(Me.Label12)
        Me.pnlD2.Controls.Add(Me.Label17)
        Me.pnlD2.Controls.Add(Me.Lvw2)
        Me.pnlD2.Controls.Add(Me.Label15)
        Me.pnlD2.Controls.Add(Me.TxtD2)
        Me.pnlD2.Controls.Add(Me.Label7)
        Me.pnlD2.Location = New System.Drawing.Point(3, 357)
        Me.pnlD2.Name = "pnlD2"
        Me.pnlD2.Size = New System.Drawing.Size(268, 158)
        Me.pnlD2.TabIndex = 104
        Me.pnlD2.Tag = "12"
        Me.pnlD2.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(130, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(42, 12)
        Me.Label12.TabIndex = 103
        Me.Label12.Tag = ""
        Me.Label12.Text = "2m,nT,w"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(120, 11)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(15, 13)
        Me.Label17.TabIndex = 102
        Me.Label17.Tag = ""
        Me.Label17.Text = "D"
        '
        'Lvw2
        '
        Me.Lvw2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6})
        Me.Lvw2.FullRowSelect = True
        Me.Lvw2.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.Lvw2.HideSelection = False
        Me.Lvw2.Location = New System.Drawing.Point(7, 34)
        Me.Lvw2.Margin = New System.Windows.Forms.Padding(2)
        Me.Lvw2.MultiSelect = False
        Me.Lvw2.Name = "Lvw2"
        Me.Lvw2.Size = New System.Drawing.Size(244, 121)
        Me.Lvw2.TabIndex = 2
        Me.Lvw2.Tag = ""
        Me.Lvw2.UseCompatibleStateImageBehavior = False
        Me.Lvw2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Width = 180
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Width = 50
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(231, 11)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(20, 13)
        Me.Label15.TabIndex = 97
        Me.Label15.Tag = ""
        Me.Label15.Text = "dB"
        '
        'TxtD2
        '
        Me.TxtD2.Location = New System.Drawing.Point(177, 7)
        Me.TxtD2.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtD2.Name = "TxtD2"
        Me.TxtD2.ReadOnly = True
        Me.TxtD2.Size = New System.Drawing.Size(50, 20)
        Me.TxtD2.TabIndex = 2
        Me.TxtD2.Tag = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 11)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 13)
        Me.Label7.TabIndex = 89
        Me.Label7.Tag = ""
        Me.Label7.Text = "Tetto"
        '
        'pnlD1
        '
        Me.pnlD1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlD1.Controls.Add(Me.Label10)
        Me.pnlD1.Controls.Add(Me.Label11)
        Me.pnlD1.Controls.Add(Me.Lvw1)
        Me.pnlD1.Controls.Add(Me.Label14)
        Me.pnlD1.Controls.Add(Me.TxtD1)
        Me.pnlD1.Controls.Add(Me.Label5)
        Me.pnlD1.Location = New System.Drawing.Point(3, 187)
        Me.pnlD1.Name = "pnlD1"
        Me.pnlD1.Size = New System.Drawing.Size(268, 158)
        Me.pnlD1.TabIndex = 103
        Me.pnlD1.Tag = "02"
        Me.pnlD1.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(130, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(42, 12)
        Me.Label10.TabIndex = 101
        Me.Label10.Tag = ""
        Me.Label10.Text = "2m,nT,w"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(120, 11)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(15, 13)
        Me.Label11.TabIndex = 100
        Me.Label11.Tag = ""
        Me.Label11.Text = "D"
        '
        'Lvw1
        '
        Me.Lvw1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.Lvw1.FullRowSelect = True
        Me.Lvw1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.Lvw1.HideSelection = False
        Me.Lvw1.Location = New System.Drawing.Point(7, 34)
        Me.Lvw1.Margin = New System.Windows.Forms.Padding(2)
        Me.Lvw1.MultiSelect = False
        Me.Lvw1.Name = "Lvw1"
        Me.Lvw1.Size = New System.Drawing.Size(244, 121)
        Me.Lvw1.TabIndex = 1
        Me.Lvw1.Tag = ""
        Me.Lvw1.UseCompatibleStateImageBehavior = False
        Me.Lvw1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Width = 180
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Width = 50
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(233, 11)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(20, 13)
        Me.Label14.TabIndex = 96
        Me.Label14.Tag = ""
        Me.Label14.Text = "dB"
        '
        'TxtD1
        '
        Me.TxtD1.Location = New System.Drawing.Point(179, 7)
        Me.TxtD1.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtD1.Name = "TxtD1"
        Me.TxtD1.ReadOnly = True
        Me.TxtD1.Size = New System.Drawing.Size(50, 20)
        Me.TxtD1.TabIndex = 1
        Me.TxtD1.Tag = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 11)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 88
        Me.Label5.Tag = ""
        Me.Label5.Text = "Facciata 2"
        '
        'pnlD0
        '
        Me.pnlD0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlD0.Controls.Add(Me.Label9)
        Me.pnlD0.Controls.Add(Me.Label30)
        Me.pnlD0.Controls.Add(Me.Lvw0)
        Me.pnlD0.Controls.Add(Me.Label13)
        Me.pnlD0.Controls.Add(Me.Label4)
        Me.pnlD0.Controls.Add(Me.TxtD0)
        Me.pnlD0.Location = New System.Drawing.Point(3, 17)
        Me.pnlD0.Name = "pnlD0"
        Me.pnlD0.Size = New System.Drawing.Size(268, 158)
        Me.pnlD0.TabIndex = 102
        Me.pnlD0.Tag = "012"
        Me.pnlD0.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(130, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 12)
        Me.Label9.TabIndex = 99
        Me.Label9.Tag = ""
        Me.Label9.Text = "2m,nT,w"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(120, 11)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(15, 13)
        Me.Label30.TabIndex = 98
        Me.Label30.Tag = ""
        Me.Label30.Text = "D"
        '
        'Lvw0
        '
        Me.Lvw0.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.Lvw0.FullRowSelect = True
        Me.Lvw0.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.Lvw0.HideSelection = False
        Me.Lvw0.Location = New System.Drawing.Point(7, 34)
        Me.Lvw0.Margin = New System.Windows.Forms.Padding(2)
        Me.Lvw0.MultiSelect = False
        Me.Lvw0.Name = "Lvw0"
        Me.Lvw0.Size = New System.Drawing.Size(244, 121)
        Me.Lvw0.TabIndex = 0
        Me.Lvw0.Tag = ""
        Me.Lvw0.UseCompatibleStateImageBehavior = False
        Me.Lvw0.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 180
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Width = 50
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(231, 11)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 95
        Me.Label13.Tag = ""
        Me.Label13.Text = "dB"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 11)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 13)
        Me.Label4.TabIndex = 79
        Me.Label4.Tag = ""
        Me.Label4.Text = "Facciata 1"
        '
        'TxtD0
        '
        Me.TxtD0.Location = New System.Drawing.Point(177, 7)
        Me.TxtD0.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtD0.Name = "TxtD0"
        Me.TxtD0.ReadOnly = True
        Me.TxtD0.Size = New System.Drawing.Size(50, 20)
        Me.TxtD0.TabIndex = 0
        Me.TxtD0.Tag = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.BtnCalcola)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.TxtRis)
        Me.GroupBox1.Location = New System.Drawing.Point(557, 67)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(390, 79)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Indice di valutazione"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(211, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 12)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "2m,nT,w"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(201, 32)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(15, 13)
        Me.Label18.TabIndex = 84
        Me.Label18.Text = "D"
        '
        'BtnCalcola
        '
        Me.BtnCalcola.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCalcola.Location = New System.Drawing.Point(21, 22)
        Me.BtnCalcola.Name = "BtnCalcola"
        Me.BtnCalcola.Size = New System.Drawing.Size(80, 40)
        Me.BtnCalcola.TabIndex = 103
        Me.BtnCalcola.Text = "Calcola"
        Me.BtnCalcola.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(315, 32)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(20, 13)
        Me.Label16.TabIndex = 98
        Me.Label16.Text = "dB"
        '
        'TxtRis
        '
        Me.TxtRis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRis.Location = New System.Drawing.Point(261, 28)
        Me.TxtRis.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtRis.Name = "TxtRis"
        Me.TxtRis.ReadOnly = True
        Me.TxtRis.Size = New System.Drawing.Size(50, 20)
        Me.TxtRis.TabIndex = 95
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.pnlUte)
        Me.GroupBox7.Controls.Add(Me.pnlCAM)
        Me.GroupBox7.Controls.Add(Me.pnlDPCM)
        Me.GroupBox7.Controls.Add(Me.chkUte)
        Me.GroupBox7.Controls.Add(Me.chkCAM)
        Me.GroupBox7.Controls.Add(Me.chkDPCM)
        Me.GroupBox7.Controls.Add(Me.cboDestUso)
        Me.GroupBox7.Controls.Add(Me.Label50)
        Me.GroupBox7.Location = New System.Drawing.Point(556, 166)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(391, 233)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Valori di riferimento"
        '
        'pnlUte
        '
        Me.pnlUte.Controls.Add(Me.Label49)
        Me.pnlUte.Controls.Add(Me.Label38)
        Me.pnlUte.Controls.Add(Me.Label40)
        Me.pnlUte.Controls.Add(Me.Label44)
        Me.pnlUte.Controls.Add(Me.txtD2mnTwUte)
        Me.pnlUte.Location = New System.Drawing.Point(186, 182)
        Me.pnlUte.Name = "pnlUte"
        Me.pnlUte.Size = New System.Drawing.Size(157, 48)
        Me.pnlUte.TabIndex = 83
        Me.pnlUte.Visible = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(56, 18)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(13, 13)
        Me.Label49.TabIndex = 79
        Me.Label49.Text = "≥"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(14, 22)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(42, 12)
        Me.Label38.TabIndex = 74
        Me.Label38.Text = "2m,nT,w"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(3, 18)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(15, 13)
        Me.Label40.TabIndex = 73
        Me.Label40.Text = "D"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(131, 17)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(20, 13)
        Me.Label44.TabIndex = 71
        Me.Label44.Text = "dB"
        '
        'txtD2mnTwUte
        '
        Me.txtD2mnTwUte.Location = New System.Drawing.Point(75, 14)
        Me.txtD2mnTwUte.Name = "txtD2mnTwUte"
        Me.txtD2mnTwUte.Size = New System.Drawing.Size(50, 20)
        Me.txtD2mnTwUte.TabIndex = 84
        '
        'pnlCAM
        '
        Me.pnlCAM.Controls.Add(Me.Label46)
        Me.pnlCAM.Controls.Add(Me.Label20)
        Me.pnlCAM.Controls.Add(Me.Label21)
        Me.pnlCAM.Controls.Add(Me.lblD2mnTwCAM)
        Me.pnlCAM.Controls.Add(Me.Label23)
        Me.pnlCAM.Location = New System.Drawing.Point(186, 129)
        Me.pnlCAM.Name = "pnlCAM"
        Me.pnlCAM.Size = New System.Drawing.Size(157, 48)
        Me.pnlCAM.TabIndex = 82
        Me.pnlCAM.Visible = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(56, 18)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(13, 13)
        Me.Label46.TabIndex = 76
        Me.Label46.Text = "≥"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(14, 22)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(42, 12)
        Me.Label20.TabIndex = 62
        Me.Label20.Text = "2m,nT,w"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(3, 18)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(15, 13)
        Me.Label21.TabIndex = 61
        Me.Label21.Text = "D"
        '
        'lblD2mnTwCAM
        '
        Me.lblD2mnTwCAM.BackColor = System.Drawing.SystemColors.Control
        Me.lblD2mnTwCAM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblD2mnTwCAM.Location = New System.Drawing.Point(75, 14)
        Me.lblD2mnTwCAM.Name = "lblD2mnTwCAM"
        Me.lblD2mnTwCAM.Size = New System.Drawing.Size(50, 20)
        Me.lblD2mnTwCAM.TabIndex = 58
        Me.lblD2mnTwCAM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(131, 18)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(20, 13)
        Me.Label23.TabIndex = 59
        Me.Label23.Text = "dB"
        '
        'pnlDPCM
        '
        Me.pnlDPCM.Controls.Add(Me.Label45)
        Me.pnlDPCM.Controls.Add(Me.Label24)
        Me.pnlDPCM.Controls.Add(Me.Label27)
        Me.pnlDPCM.Controls.Add(Me.lblD2mnTwDPCM)
        Me.pnlDPCM.Controls.Add(Me.Label34)
        Me.pnlDPCM.Location = New System.Drawing.Point(186, 75)
        Me.pnlDPCM.Name = "pnlDPCM"
        Me.pnlDPCM.Size = New System.Drawing.Size(157, 48)
        Me.pnlDPCM.TabIndex = 81
        Me.pnlDPCM.Visible = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(56, 17)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(13, 13)
        Me.Label45.TabIndex = 75
        Me.Label45.Text = "≥"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(14, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(42, 12)
        Me.Label24.TabIndex = 57
        Me.Label24.Text = "2m,nT,w"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(3, 17)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(15, 13)
        Me.Label27.TabIndex = 56
        Me.Label27.Text = "D"
        '
        'lblD2mnTwDPCM
        '
        Me.lblD2mnTwDPCM.BackColor = System.Drawing.SystemColors.Control
        Me.lblD2mnTwDPCM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblD2mnTwDPCM.Location = New System.Drawing.Point(75, 13)
        Me.lblD2mnTwDPCM.Name = "lblD2mnTwDPCM"
        Me.lblD2mnTwDPCM.Size = New System.Drawing.Size(50, 20)
        Me.lblD2mnTwDPCM.TabIndex = 15
        Me.lblD2mnTwDPCM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(131, 17)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(20, 13)
        Me.Label34.TabIndex = 16
        Me.Label34.Text = "dB"
        '
        'chkUte
        '
        Me.chkUte.AutoSize = True
        Me.chkUte.Location = New System.Drawing.Point(36, 198)
        Me.chkUte.Name = "chkUte"
        Me.chkUte.Size = New System.Drawing.Size(89, 17)
        Me.chkUte.TabIndex = 72
        Me.chkUte.Text = "Valore utente"
        Me.chkUte.UseVisualStyleBackColor = True
        '
        'chkCAM
        '
        Me.chkCAM.AutoSize = True
        Me.chkCAM.Location = New System.Drawing.Point(36, 146)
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
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(21, 22)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(96, 13)
        Me.Label50.TabIndex = 48
        Me.Label50.Text = "Destinazione d'uso"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 13)
        Me.Label8.TabIndex = 101
        Me.Label8.Text = "Piano"
        '
        'LstAmbiente
        '
        Me.LstAmbiente.Enabled = False
        Me.LstAmbiente.FormattingEnabled = True
        Me.LstAmbiente.Items.AddRange(New Object() {"Ambiente d'angolo con due pareti", "Ambiente con una parete e il tetto", "Ambiente d'angolo con due pareti e il tetto"})
        Me.LstAmbiente.Location = New System.Drawing.Point(10, 181)
        Me.LstAmbiente.Margin = New System.Windows.Forms.Padding(2)
        Me.LstAmbiente.Name = "LstAmbiente"
        Me.LstAmbiente.Size = New System.Drawing.Size(244, 43)
        Me.LstAmbiente.TabIndex = 2
        '
        'LvwSorgente
        '
        Me.LvwSorgente.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.LvwSorgente.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LvwSorgente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LvwSorgente.HideSelection = False
        Me.LvwSorgente.Location = New System.Drawing.Point(305, 37)
        Me.LvwSorgente.Margin = New System.Windows.Forms.Padding(2)
        Me.LvwSorgente.MultiSelect = False
        Me.LvwSorgente.Name = "LvwSorgente"
        Me.LvwSorgente.Size = New System.Drawing.Size(221, 679)
        Me.LvwSorgente.TabIndex = 4
        Me.LvwSorgente.UseCompatibleStateImageBehavior = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 166)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 13)
        Me.Label3.TabIndex = 96
        Me.Label3.Text = "Tipo di ambiente"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(302, 21)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 13)
        Me.Label6.TabIndex = 98
        Me.Label6.Text = "Posizione sorgente"
        '
        'TxtDescr
        '
        Me.TxtDescr.Location = New System.Drawing.Point(10, 37)
        Me.TxtDescr.Name = "TxtDescr"
        Me.TxtDescr.Size = New System.Drawing.Size(244, 20)
        Me.TxtDescr.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 93
        Me.Label1.Text = "Descrizione"
        '
        'BtnAnnulla
        '
        Me.BtnAnnulla.Location = New System.Drawing.Point(867, 12)
        Me.BtnAnnulla.Name = "BtnAnnulla"
        Me.BtnAnnulla.Size = New System.Drawing.Size(80, 40)
        Me.BtnAnnulla.TabIndex = 9
        Me.BtnAnnulla.Text = "Annulla"
        Me.BtnAnnulla.UseVisualStyleBackColor = True
        '
        'BtnOk
        '
        Me.BtnOk.Location = New System.Drawing.Point(781, 12)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(80, 40)
        Me.BtnOk.TabIndex = 8
        Me.BtnOk.Text = "OK"
        Me.BtnOk.UseVisualStyleBackColor = True
        '
        'LstPiano
        '
        Me.LstPiano.FormattingEnabled = True
        Me.LstPiano.Items.AddRange(New Object() {"Terra", "Primo", "Secondo", "Terzo"})
        Me.LstPiano.Location = New System.Drawing.Point(10, 90)
        Me.LstPiano.Margin = New System.Windows.Forms.Padding(2)
        Me.LstPiano.Name = "LstPiano"
        Me.LstPiano.Size = New System.Drawing.Size(244, 56)
        Me.LstPiano.TabIndex = 1
        '
        'ImgSorgenti
        '
        Me.ImgSorgenti.ImageStream = CType(resources.GetObject("ImgSorgenti.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgSorgenti.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgSorgenti.Images.SetKeyName(0, "00_angolo.png")
        Me.ImgSorgenti.Images.SetKeyName(1, "01_angolo.png")
        Me.ImgSorgenti.Images.SetKeyName(2, "02_angolo.png")
        Me.ImgSorgenti.Images.SetKeyName(3, "03_angolo.png")
        Me.ImgSorgenti.Images.SetKeyName(4, "04_angolo.png")
        Me.ImgSorgenti.Images.SetKeyName(5, "05_angolo.png")
        Me.ImgSorgenti.Images.SetKeyName(6, "06_angolo.png")
        Me.ImgSorgenti.Images.SetKeyName(7, "07_angolo.png")
        Me.ImgSorgenti.Images.SetKeyName(8, "08_angolo.png")
        Me.ImgSorgenti.Images.SetKeyName(9, "09_angolo.png")
        Me.ImgSorgenti.Images.SetKeyName(10, "10_angolo.png")
        '
        'FrmFaccAngolo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(959, 728)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmFaccAngolo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dettaglio facciata di ambienti d'angolo"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PnlIFacc.ResumeLayout(False)
        Me.pnlD2.ResumeLayout(False)
        Me.pnlD2.PerformLayout()
        Me.pnlD1.ResumeLayout(False)
        Me.pnlD1.PerformLayout()
        Me.pnlD0.ResumeLayout(False)
        Me.pnlD0.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.pnlUte.ResumeLayout(False)
        Me.pnlUte.PerformLayout()
        Me.pnlCAM.ResumeLayout(False)
        Me.pnlCAM.PerformLayout()
        Me.pnlDPCM.ResumeLayout(False)
        Me.pnlDPCM.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LstAmbiente As System.Windows.Forms.ListBox
    Friend WithEvents LstPiano As System.Windows.Forms.ListBox
    Friend WithEvents LvwSorgente As System.Windows.Forms.ListView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtDescr As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnOk As System.Windows.Forms.Button
    Friend WithEvents BtnAnnulla As System.Windows.Forms.Button
    Friend WithEvents ImgSorgenti As System.Windows.Forms.ImageList
    Friend WithEvents TxtD2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtD1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtD0 As System.Windows.Forms.TextBox
    Friend WithEvents TxtRis As System.Windows.Forms.TextBox
    Friend WithEvents BtnCalcola As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Lvw0 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Lvw2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Lvw1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlUte As System.Windows.Forms.Panel
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtD2mnTwUte As System.Windows.Forms.TextBox
    Friend WithEvents pnlCAM As System.Windows.Forms.Panel
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblD2mnTwCAM As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents pnlDPCM As System.Windows.Forms.Panel
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblD2mnTwDPCM As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents chkUte As System.Windows.Forms.CheckBox
    Friend WithEvents chkCAM As System.Windows.Forms.CheckBox
    Friend WithEvents chkDPCM As System.Windows.Forms.CheckBox
    Friend WithEvents cboDestUso As System.Windows.Forms.ComboBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PnlIFacc As System.Windows.Forms.Panel
    Friend WithEvents pnlD2 As System.Windows.Forms.Panel
    Friend WithEvents pnlD1 As System.Windows.Forms.Panel
    Friend WithEvents pnlD0 As System.Windows.Forms.Panel
End Class
