<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDeltaLw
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDeltaLw))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grpMassetto = New System.Windows.Forms.GroupBox()
        Me.pnlRigDin = New System.Windows.Forms.Panel()
        Me.txtRigDin = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtMassaSup = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GrpTipoMass = New System.Windows.Forms.GroupBox()
        Me.rbtTipoMassSecco = New System.Windows.Forms.RadioButton()
        Me.rbtTipoMassCls = New System.Windows.Forms.RadioButton()
        Me.btnAnn = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.lblDeltaL = New System.Windows.Forms.Label()
        Me.GrpMatRes = New System.Windows.Forms.GroupBox()
        Me.grdRig = New System.Windows.Forms.DataGridView()
        Me.CboAziende = New System.Windows.Forms.ComboBox()
        Me.rbtResAz = New System.Windows.Forms.RadioButton()
        Me.rbtResUte = New System.Windows.Forms.RadioButton()
        Me.rbtResPred = New System.Windows.Forms.RadioButton()
        Me.picBoxDLw = New System.Windows.Forms.PictureBox()
        Me.immLstDLw = New System.Windows.Forms.ImageList(Me.components)
        Me.GrpAcuFreq = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grpMassetto.SuspendLayout()
        Me.pnlRigDin.SuspendLayout()
        Me.GrpTipoMass.SuspendLayout()
        Me.GrpMatRes.SuspendLayout()
        CType(Me.grdRig, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBoxDLw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpAcuFreq.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpMassetto
        '
        Me.grpMassetto.Controls.Add(Me.pnlRigDin)
        Me.grpMassetto.Controls.Add(Me.TxtMassaSup)
        Me.grpMassetto.Controls.Add(Me.Label13)
        Me.grpMassetto.Controls.Add(Me.Label12)
        Me.grpMassetto.Controls.Add(Me.GrpTipoMass)
        Me.grpMassetto.Location = New System.Drawing.Point(12, 12)
        Me.grpMassetto.Name = "grpMassetto"
        Me.grpMassetto.Size = New System.Drawing.Size(210, 220)
        Me.grpMassetto.TabIndex = 27
        Me.grpMassetto.TabStop = False
        Me.grpMassetto.Text = "Massetto"
        '
        'pnlRigDin
        '
        Me.pnlRigDin.Controls.Add(Me.txtRigDin)
        Me.pnlRigDin.Controls.Add(Me.Label2)
        Me.pnlRigDin.Controls.Add(Me.Label3)
        Me.pnlRigDin.Location = New System.Drawing.Point(20, 153)
        Me.pnlRigDin.Name = "pnlRigDin"
        Me.pnlRigDin.Size = New System.Drawing.Size(184, 56)
        Me.pnlRigDin.TabIndex = 35
        '
        'txtRigDin
        '
        Me.txtRigDin.Location = New System.Drawing.Point(73, 18)
        Me.txtRigDin.Name = "txtRigDin"
        Me.txtRigDin.Size = New System.Drawing.Size(50, 20)
        Me.txtRigDin.TabIndex = 30
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 45)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Rigidità dinamica (s')"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(127, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "MN/m³"
        '
        'TxtMassaSup
        '
        Me.TxtMassaSup.Location = New System.Drawing.Point(93, 117)
        Me.TxtMassaSup.Name = "TxtMassaSup"
        Me.TxtMassaSup.Size = New System.Drawing.Size(50, 20)
        Me.TxtMassaSup.TabIndex = 31
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(147, 121)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 13)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "kg/m²"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(26, 105)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 45)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Massa superficiale (m'2)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpTipoMass
        '
        Me.GrpTipoMass.Controls.Add(Me.rbtTipoMassSecco)
        Me.GrpTipoMass.Controls.Add(Me.rbtTipoMassCls)
        Me.GrpTipoMass.Location = New System.Drawing.Point(18, 19)
        Me.GrpTipoMass.Name = "GrpTipoMass"
        Me.GrpTipoMass.Size = New System.Drawing.Size(150, 78)
        Me.GrpTipoMass.TabIndex = 25
        Me.GrpTipoMass.TabStop = False
        '
        'rbtTipoMassSecco
        '
        Me.rbtTipoMassSecco.AutoSize = True
        Me.rbtTipoMassSecco.Location = New System.Drawing.Point(22, 46)
        Me.rbtTipoMassSecco.Name = "rbtTipoMassSecco"
        Me.rbtTipoMassSecco.Size = New System.Drawing.Size(63, 17)
        Me.rbtTipoMassSecco.TabIndex = 1
        Me.rbtTipoMassSecco.TabStop = True
        Me.rbtTipoMassSecco.Tag = "2"
        Me.rbtTipoMassSecco.Text = "a secco"
        Me.rbtTipoMassSecco.UseVisualStyleBackColor = True
        '
        'rbtTipoMassCls
        '
        Me.rbtTipoMassCls.AutoSize = True
        Me.rbtTipoMassCls.Location = New System.Drawing.Point(22, 19)
        Me.rbtTipoMassCls.Name = "rbtTipoMassCls"
        Me.rbtTipoMassCls.Size = New System.Drawing.Size(95, 17)
        Me.rbtTipoMassCls.TabIndex = 0
        Me.rbtTipoMassCls.TabStop = True
        Me.rbtTipoMassCls.Tag = "1"
        Me.rbtTipoMassCls.Text = "in calcestruzzo"
        Me.rbtTipoMassCls.UseVisualStyleBackColor = True
        '
        'btnAnn
        '
        Me.btnAnn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAnn.Location = New System.Drawing.Point(847, 26)
        Me.btnAnn.Name = "btnAnn"
        Me.btnAnn.Size = New System.Drawing.Size(80, 40)
        Me.btnAnn.TabIndex = 40
        Me.btnAnn.Text = "Annulla"
        Me.btnAnn.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(140, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(20, 13)
        Me.Label16.TabIndex = 34
        Me.Label16.Text = "dB"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(761, 26)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 40)
        Me.btnOk.TabIndex = 41
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'lblDeltaL
        '
        Me.lblDeltaL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDeltaL.BackColor = System.Drawing.SystemColors.Control
        Me.lblDeltaL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDeltaL.Location = New System.Drawing.Point(84, 16)
        Me.lblDeltaL.Name = "lblDeltaL"
        Me.lblDeltaL.Size = New System.Drawing.Size(50, 20)
        Me.lblDeltaL.TabIndex = 33
        Me.lblDeltaL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GrpMatRes
        '
        Me.GrpMatRes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpMatRes.Controls.Add(Me.grdRig)
        Me.GrpMatRes.Controls.Add(Me.CboAziende)
        Me.GrpMatRes.Controls.Add(Me.rbtResAz)
        Me.GrpMatRes.Controls.Add(Me.rbtResUte)
        Me.GrpMatRes.Controls.Add(Me.rbtResPred)
        Me.GrpMatRes.Location = New System.Drawing.Point(234, 12)
        Me.GrpMatRes.Name = "GrpMatRes"
        Me.GrpMatRes.Size = New System.Drawing.Size(471, 442)
        Me.GrpMatRes.TabIndex = 39
        Me.GrpMatRes.TabStop = False
        Me.GrpMatRes.Text = "Materiale resiliente"
        '
        'grdRig
        '
        Me.grdRig.AllowUserToAddRows = False
        Me.grdRig.AllowUserToDeleteRows = False
        Me.grdRig.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRig.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdRig.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdRig.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRig.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.grdRig.Location = New System.Drawing.Point(6, 60)
        Me.grdRig.MultiSelect = False
        Me.grdRig.Name = "grdRig"
        Me.grdRig.ReadOnly = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdRig.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdRig.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.grdRig.Size = New System.Drawing.Size(455, 376)
        Me.grdRig.TabIndex = 33
        Me.grdRig.Tag = "2"
        '
        'CboAziende
        '
        Me.CboAziende.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboAziende.FormattingEnabled = True
        Me.CboAziende.Location = New System.Drawing.Point(321, 25)
        Me.CboAziende.Margin = New System.Windows.Forms.Padding(2)
        Me.CboAziende.Name = "CboAziende"
        Me.CboAziende.Size = New System.Drawing.Size(138, 21)
        Me.CboAziende.TabIndex = 105
        Me.CboAziende.Visible = False
        '
        'rbtResAz
        '
        Me.rbtResAz.AutoSize = True
        Me.rbtResAz.Location = New System.Drawing.Point(225, 26)
        Me.rbtResAz.Name = "rbtResAz"
        Me.rbtResAz.Size = New System.Drawing.Size(91, 17)
        Me.rbtResAz.TabIndex = 104
        Me.rbtResAz.Tag = "3"
        Me.rbtResAz.Text = "Aziende ZENVOZO"
        Me.rbtResAz.UseVisualStyleBackColor = True
        '
        'rbtResUte
        '
        Me.rbtResUte.AutoSize = True
        Me.rbtResUte.Location = New System.Drawing.Point(132, 26)
        Me.rbtResUte.Name = "rbtResUte"
        Me.rbtResUte.Size = New System.Drawing.Size(57, 17)
        Me.rbtResUte.TabIndex = 36
        Me.rbtResUte.Tag = "2"
        Me.rbtResUte.Text = "Utente"
        Me.rbtResUte.UseVisualStyleBackColor = True
        '
        'rbtResPred
        '
        Me.rbtResPred.AutoSize = True
        Me.rbtResPred.Checked = True
        Me.rbtResPred.Location = New System.Drawing.Point(21, 26)
        Me.rbtResPred.Name = "rbtResPred"
        Me.rbtResPred.Size = New System.Drawing.Size(75, 17)
        Me.rbtResPred.TabIndex = 35
        Me.rbtResPred.TabStop = True
        Me.rbtResPred.Tag = "1"
        Me.rbtResPred.Text = "Predefinito"
        Me.rbtResPred.UseVisualStyleBackColor = True
        '
        'picBoxDLw
        '
        Me.picBoxDLw.Location = New System.Drawing.Point(717, 72)
        Me.picBoxDLw.Name = "picBoxDLw"
        Me.picBoxDLw.Size = New System.Drawing.Size(210, 210)
        Me.picBoxDLw.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picBoxDLw.TabIndex = 103
        Me.picBoxDLw.TabStop = False
        '
        'immLstDLw
        '
        Me.immLstDLw.ImageStream = CType(resources.GetObject("immLstDLw.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.immLstDLw.TransparentColor = System.Drawing.Color.Transparent
        Me.immLstDLw.Images.SetKeyName(0, "massetti galleggianti in calcestruzzo.png")
        Me.immLstDLw.Images.SetKeyName(1, "massetti galleggianti a secco.png")
        '
        'GrpAcuFreq
        '
        Me.GrpAcuFreq.Controls.Add(Me.Label17)
        Me.GrpAcuFreq.Location = New System.Drawing.Point(234, 12)
        Me.GrpAcuFreq.Name = "GrpAcuFreq"
        Me.GrpAcuFreq.Size = New System.Drawing.Size(469, 386)
        Me.GrpAcuFreq.TabIndex = 71
        Me.GrpAcuFreq.TabStop = False
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(10, 193)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(448, 145)
        Me.Label17.TabIndex = 102
        Me.Label17.Text = "Cliccando «OK» il dato di laboratorio (ΔLw) verrà applicato al solaio di base sen" & _
    "za modifiche." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Verificare le indicazioni " & _
    "di UNI 11175-2 per l’utilizzo corretto del dato di laboratorio."
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.lblDeltaL)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Location = New System.Drawing.Point(717, 293)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(210, 51)
        Me.Panel1.TabIndex = 104
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(65, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 12)
        Me.Label5.TabIndex = 106
        Me.Label5.Text = "w"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(48, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 13)
        Me.Label6.TabIndex = 105
        Me.Label6.Text = "ΔL"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn1.HeaderText = "Descrizione"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn2.HeaderText = "s'" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[MN/m³]"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Rigidità dinamica"
        Me.DataGridViewTextBoxColumn2.Width = 60
        '
        'FrmDeltaLw
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(939, 466)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GrpMatRes)
        Me.Controls.Add(Me.btnAnn)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.picBoxDLw)
        Me.Controls.Add(Me.GrpAcuFreq)
        Me.Controls.Add(Me.grpMassetto)
        Me.Name = "FrmDeltaLw"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ΔLw"
        Me.grpMassetto.ResumeLayout(False)
        Me.grpMassetto.PerformLayout()
        Me.pnlRigDin.ResumeLayout(False)
        Me.pnlRigDin.PerformLayout()
        Me.GrpTipoMass.ResumeLayout(False)
        Me.GrpTipoMass.PerformLayout()
        Me.GrpMatRes.ResumeLayout(False)
        Me.GrpMatRes.PerformLayout()
        CType(Me.grdRig, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBoxDLw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpAcuFreq.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpMassetto As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GrpTipoMass As System.Windows.Forms.GroupBox
    Friend WithEvents rbtTipoMassSecco As System.Windows.Forms.RadioButton
    Friend WithEvents rbtTipoMassCls As System.Windows.Forms.RadioButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblDeltaL As System.Windows.Forms.Label
    Friend WithEvents GrpMatRes As System.Windows.Forms.GroupBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnAnn As System.Windows.Forms.Button
    Friend WithEvents rbtResUte As System.Windows.Forms.RadioButton
    Friend WithEvents rbtResPred As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRigDin As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtMassaSup As System.Windows.Forms.TextBox
    Friend WithEvents picBoxDLw As System.Windows.Forms.PictureBox
    Friend WithEvents grdRig As System.Windows.Forms.DataGridView
    Friend WithEvents CboAziende As System.Windows.Forms.ComboBox
    Friend WithEvents rbtResAz As System.Windows.Forms.RadioButton
    Friend WithEvents immLstDLw As System.Windows.Forms.ImageList
    Friend WithEvents pnlRigDin As System.Windows.Forms.Panel
    Friend WithEvents GrpAcuFreq As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
