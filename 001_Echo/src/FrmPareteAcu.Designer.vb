<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPareteAcu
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnApri = New System.Windows.Forms.Button()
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
        Me.Label11 = New System.Windows.Forms.Label()
        Me.pnlLnw = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnLnw = New System.Windows.Forms.Button()
        Me.txtLnw = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtRw = New System.Windows.Forms.TextBox()
        Me.btnRw = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.txtDescrDett = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.UcParete1 = New it.zenvozo.base.UcParete()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpAcu.SuspendLayout()
        Me.pnlLnw.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.btnApri)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.cboTipo)
        Me.Panel1.Controls.Add(Me.grpAcu)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtDescr)
        Me.Panel1.Controls.Add(Me.txtDescrDett)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.UcParete1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1256, 782)
        Me.Panel1.TabIndex = 0
        '
        'btnApri
        '
        Me.btnApri.Location = New System.Drawing.Point(107, 12)
        Me.btnApri.Name = "btnApri"
        Me.btnApri.Size = New System.Drawing.Size(80, 40)
        Me.btnApri.TabIndex = 24
        Me.btnApri.Text = "Apri"
        Me.btnApri.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblMassaSup)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.lblSpess)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(20, 715)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(338, 67)
        Me.GroupBox3.TabIndex = 136
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Risultati"
        '
        'lblMassaSup
        '
        Me.lblMassaSup.BackColor = System.Drawing.SystemColors.Control
        Me.lblMassaSup.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMassaSup.Location = New System.Drawing.Point(229, 28)
        Me.lblMassaSup.Name = "lblMassaSup"
        Me.lblMassaSup.Size = New System.Drawing.Size(50, 20)
        Me.lblMassaSup.TabIndex = 14
        Me.lblMassaSup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(285, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "kg/m²"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(163, 25)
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
        Me.lblSpess.Location = New System.Drawing.Point(75, 28)
        Me.lblSpess.Name = "lblSpess"
        Me.lblSpess.Size = New System.Drawing.Size(50, 20)
        Me.lblSpess.TabIndex = 11
        Me.lblSpess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(131, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "m"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Spessore"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(360, 15)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(85, 13)
        Me.Label18.TabIndex = 133
        Me.Label18.Text = "Tipo di elemento"
        '
        'cboTipo
        '
        Me.cboTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipo.FormattingEnabled = True
        Me.cboTipo.Items.AddRange(New Object() {"Parete", "Solaio", "Serramento", "Schiuma e sigillante", "Piccolo elemento", "Struttura composita", "Controparete", "Rivestimento esterno", "Massetto galleggiante", "Controsoffitto"})
        Me.cboTipo.Location = New System.Drawing.Point(363, 31)
        Me.cboTipo.Name = "cboTipo"
        Me.cboTipo.Size = New System.Drawing.Size(128, 21)
        Me.cboTipo.TabIndex = 134
        '
        'grpAcu
        '
        Me.grpAcu.Controls.Add(Me.Label11)
        Me.grpAcu.Controls.Add(Me.pnlLnw)
        Me.grpAcu.Controls.Add(Me.Label19)
        Me.grpAcu.Controls.Add(Me.txtRw)
        Me.grpAcu.Controls.Add(Me.btnRw)
        Me.grpAcu.Controls.Add(Me.Label15)
        Me.grpAcu.Location = New System.Drawing.Point(374, 715)
        Me.grpAcu.Name = "grpAcu"
        Me.grpAcu.Size = New System.Drawing.Size(456, 67)
        Me.grpAcu.TabIndex = 135
        Me.grpAcu.TabStop = False
        Me.grpAcu.Text = "Parametri acustici"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(28, 37)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(13, 12)
        Me.Label11.TabIndex = 110
        Me.Label11.Text = "w"
        '
        'pnlLnw
        '
        Me.pnlLnw.Controls.Add(Me.Label14)
        Me.pnlLnw.Controls.Add(Me.Label16)
        Me.pnlLnw.Controls.Add(Me.btnLnw)
        Me.pnlLnw.Controls.Add(Me.txtLnw)
        Me.pnlLnw.Controls.Add(Me.Label12)
        Me.pnlLnw.Location = New System.Drawing.Point(230, 18)
        Me.pnlLnw.Name = "pnlLnw"
        Me.pnlLnw.Size = New System.Drawing.Size(222, 43)
        Me.pnlLnw.TabIndex = 16
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(22, 19)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(31, 12)
        Me.Label14.TabIndex = 146
        Me.Label14.Text = "nw,eq"
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(10, 14)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(13, 13)
        Me.Label16.TabIndex = 145
        Me.Label16.Text = "L"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnLnw
        '
        Me.btnLnw.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLnw.Location = New System.Drawing.Point(141, 0)
        Me.btnLnw.Name = "btnLnw"
        Me.btnLnw.Size = New System.Drawing.Size(80, 40)
        Me.btnLnw.TabIndex = 18
        Me.btnLnw.Text = "Calcola Lnw,eq"
        Me.btnLnw.UseVisualStyleBackColor = True
        '
        'txtLnw
        '
        Me.txtLnw.Location = New System.Drawing.Point(59, 10)
        Me.txtLnw.Name = "txtLnw"
        Me.txtLnw.Size = New System.Drawing.Size(50, 20)
        Me.txtLnw.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(115, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "dB"
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(17, 32)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(15, 13)
        Me.Label19.TabIndex = 109
        Me.Label19.Text = "R"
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
        Me.btnRw.Text = "Calcola" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Rw"
        Me.btnRw.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(103, 33)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(20, 13)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "dB"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(525, 15)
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
        Me.txtDescr.Location = New System.Drawing.Point(635, 11)
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.Size = New System.Drawing.Size(606, 20)
        Me.txtDescr.TabIndex = 131
        '
        'txtDescrDett
        '
        Me.txtDescrDett.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescrDett.Location = New System.Drawing.Point(635, 36)
        Me.txtDescrDett.Multiline = True
        Me.txtDescrDett.Name = "txtDescrDett"
        Me.txtDescrDett.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescrDett.Size = New System.Drawing.Size(606, 32)
        Me.txtDescrDett.TabIndex = 128
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(515, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 13)
        Me.Label10.TabIndex = 132
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(21, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 40)
        Me.btnOK.TabIndex = 31
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'UcParete1
        '
        Me.UcParete1.Location = New System.Drawing.Point(16, 95)
        Me.UcParete1.Name = "UcParete1"
        Me.UcParete1.Size = New System.Drawing.Size(1225, 606)
        Me.UcParete1.TabIndex = 137
        '
        'FrmPareteAcu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1256, 782)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmPareteAcu"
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
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblMassaSup As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblSpess As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cboTipo As System.Windows.Forms.ComboBox
    Friend WithEvents grpAcu As System.Windows.Forms.GroupBox
    Friend WithEvents pnlLnw As System.Windows.Forms.Panel
    Friend WithEvents btnLnw As System.Windows.Forms.Button
    Friend WithEvents txtLnw As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtRw As System.Windows.Forms.TextBox
    Friend WithEvents btnRw As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnApri As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDescr As System.Windows.Forms.TextBox
    Friend WithEvents txtDescrDett As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents UcParete1 As it.zenvozo.base.UcParete
End Class
