<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmApriAssDelta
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GrdDelta = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn66 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn73 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn74 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn75 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn76 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn77 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column17 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.GrpSup = New System.Windows.Forms.GroupBox()
        Me.ChkSup5 = New System.Windows.Forms.CheckBox()
        Me.ChkSup4 = New System.Windows.Forms.CheckBox()
        Me.ChkSup3 = New System.Windows.Forms.CheckBox()
        Me.ChkSup2 = New System.Windows.Forms.CheckBox()
        Me.ChkSup1 = New System.Windows.Forms.CheckBox()
        Me.chkSup0 = New System.Windows.Forms.CheckBox()
        Me.BtnSel = New System.Windows.Forms.Button()
        Me.BtnAnnulla = New System.Windows.Forms.Button()
        CType(Me.GrdDelta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpSup.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrdDelta
        '
        Me.GrdDelta.AllowUserToAddRows = False
        Me.GrdDelta.AllowUserToDeleteRows = False
        Me.GrdDelta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdDelta.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdDelta.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdDelta.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.GrdDelta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdDelta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.DataGridViewTextBoxColumn66, Me.DataGridViewTextBoxColumn73, Me.DataGridViewTextBoxColumn74, Me.DataGridViewTextBoxColumn75, Me.DataGridViewTextBoxColumn76, Me.DataGridViewTextBoxColumn77, Me.Column17})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdDelta.DefaultCellStyle = DataGridViewCellStyle2
        Me.GrdDelta.Location = New System.Drawing.Point(12, 12)
        Me.GrdDelta.Name = "GrdDelta"
        Me.GrdDelta.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdDelta.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.GrdDelta.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.GrdDelta.Size = New System.Drawing.Size(803, 371)
        Me.GrdDelta.TabIndex = 5
        '
        'Column1
        '
        Me.Column1.HeaderText = "Descrizione"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 200
        '
        'DataGridViewTextBoxColumn66
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn66.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn66.HeaderText = "125Hz"
        Me.DataGridViewTextBoxColumn66.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn66.Name = "DataGridViewTextBoxColumn66"
        Me.DataGridViewTextBoxColumn66.ReadOnly = True
        Me.DataGridViewTextBoxColumn66.Width = 60
        '
        'DataGridViewTextBoxColumn73
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn73.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn73.HeaderText = "250Hz"
        Me.DataGridViewTextBoxColumn73.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn73.Name = "DataGridViewTextBoxColumn73"
        Me.DataGridViewTextBoxColumn73.ReadOnly = True
        Me.DataGridViewTextBoxColumn73.Width = 60
        '
        'DataGridViewTextBoxColumn74
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn74.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn74.HeaderText = "500Hz"
        Me.DataGridViewTextBoxColumn74.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn74.Name = "DataGridViewTextBoxColumn74"
        Me.DataGridViewTextBoxColumn74.ReadOnly = True
        Me.DataGridViewTextBoxColumn74.Width = 60
        '
        'DataGridViewTextBoxColumn75
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn75.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn75.HeaderText = "1kHz"
        Me.DataGridViewTextBoxColumn75.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn75.Name = "DataGridViewTextBoxColumn75"
        Me.DataGridViewTextBoxColumn75.ReadOnly = True
        Me.DataGridViewTextBoxColumn75.Width = 60
        '
        'DataGridViewTextBoxColumn76
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn76.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn76.HeaderText = "2kHz"
        Me.DataGridViewTextBoxColumn76.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn76.Name = "DataGridViewTextBoxColumn76"
        Me.DataGridViewTextBoxColumn76.ReadOnly = True
        Me.DataGridViewTextBoxColumn76.Width = 60
        '
        'DataGridViewTextBoxColumn77
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn77.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn77.HeaderText = "4kHz"
        Me.DataGridViewTextBoxColumn77.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn77.Name = "DataGridViewTextBoxColumn77"
        Me.DataGridViewTextBoxColumn77.ReadOnly = True
        Me.DataGridViewTextBoxColumn77.Width = 60
        '
        'Column17
        '
        Me.Column17.HeaderText = ""
        Me.Column17.Name = "Column17"
        Me.Column17.ReadOnly = True
        Me.Column17.Width = 80
        '
        'GrpSup
        '
        Me.GrpSup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpSup.Controls.Add(Me.ChkSup5)
        Me.GrpSup.Controls.Add(Me.ChkSup4)
        Me.GrpSup.Controls.Add(Me.ChkSup3)
        Me.GrpSup.Controls.Add(Me.ChkSup2)
        Me.GrpSup.Controls.Add(Me.ChkSup1)
        Me.GrpSup.Controls.Add(Me.chkSup0)
        Me.GrpSup.Location = New System.Drawing.Point(821, 12)
        Me.GrpSup.Name = "GrpSup"
        Me.GrpSup.Size = New System.Drawing.Size(112, 182)
        Me.GrpSup.TabIndex = 6
        Me.GrpSup.TabStop = False
        Me.GrpSup.Text = "Seleziona superfici"
        '
        'ChkSup5
        '
        Me.ChkSup5.AutoSize = True
        Me.ChkSup5.Location = New System.Drawing.Point(31, 147)
        Me.ChkSup5.Name = "ChkSup5"
        Me.ChkSup5.Size = New System.Drawing.Size(51, 17)
        Me.ChkSup5.TabIndex = 5
        Me.ChkSup5.Tag = "5"
        Me.ChkSup5.Text = "z = H"
        Me.ChkSup5.UseVisualStyleBackColor = True
        '
        'ChkSup4
        '
        Me.ChkSup4.AutoSize = True
        Me.ChkSup4.Location = New System.Drawing.Point(31, 124)
        Me.ChkSup4.Name = "ChkSup4"
        Me.ChkSup4.Size = New System.Drawing.Size(49, 17)
        Me.ChkSup4.TabIndex = 4
        Me.ChkSup4.Tag = "4"
        Me.ChkSup4.Text = "z = 0"
        Me.ChkSup4.UseVisualStyleBackColor = True
        '
        'ChkSup3
        '
        Me.ChkSup3.AutoSize = True
        Me.ChkSup3.Location = New System.Drawing.Point(31, 101)
        Me.ChkSup3.Name = "ChkSup3"
        Me.ChkSup3.Size = New System.Drawing.Size(50, 17)
        Me.ChkSup3.TabIndex = 3
        Me.ChkSup3.Tag = "3"
        Me.ChkSup3.Text = "y = B"
        Me.ChkSup3.UseVisualStyleBackColor = True
        '
        'ChkSup2
        '
        Me.ChkSup2.AutoSize = True
        Me.ChkSup2.Location = New System.Drawing.Point(31, 78)
        Me.ChkSup2.Name = "ChkSup2"
        Me.ChkSup2.Size = New System.Drawing.Size(49, 17)
        Me.ChkSup2.TabIndex = 2
        Me.ChkSup2.Tag = "2"
        Me.ChkSup2.Text = "y = 0"
        Me.ChkSup2.UseVisualStyleBackColor = True
        '
        'ChkSup1
        '
        Me.ChkSup1.AutoSize = True
        Me.ChkSup1.Location = New System.Drawing.Point(31, 55)
        Me.ChkSup1.Name = "ChkSup1"
        Me.ChkSup1.Size = New System.Drawing.Size(49, 17)
        Me.ChkSup1.TabIndex = 1
        Me.ChkSup1.Tag = "1"
        Me.ChkSup1.Text = "x = L"
        Me.ChkSup1.UseVisualStyleBackColor = True
        '
        'chkSup0
        '
        Me.chkSup0.AutoSize = True
        Me.chkSup0.Location = New System.Drawing.Point(31, 32)
        Me.chkSup0.Name = "chkSup0"
        Me.chkSup0.Size = New System.Drawing.Size(49, 17)
        Me.chkSup0.TabIndex = 0
        Me.chkSup0.Tag = "0"
        Me.chkSup0.Text = "x = 0"
        Me.chkSup0.UseVisualStyleBackColor = True
        '
        'BtnSel
        '
        Me.BtnSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnSel.Location = New System.Drawing.Point(821, 200)
        Me.BtnSel.Name = "BtnSel"
        Me.BtnSel.Size = New System.Drawing.Size(80, 40)
        Me.BtnSel.TabIndex = 7
        Me.BtnSel.Text = "Seleziona"
        Me.BtnSel.UseVisualStyleBackColor = True
        '
        'BtnAnnulla
        '
        Me.BtnAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnAnnulla.Location = New System.Drawing.Point(821, 246)
        Me.BtnAnnulla.Name = "BtnAnnulla"
        Me.BtnAnnulla.Size = New System.Drawing.Size(80, 40)
        Me.BtnAnnulla.TabIndex = 8
        Me.BtnAnnulla.Text = "Annulla"
        Me.BtnAnnulla.UseVisualStyleBackColor = True
        '
        'FrmApriAssDelta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(945, 395)
        Me.ControlBox = False
        Me.Controls.Add(Me.BtnAnnulla)
        Me.Controls.Add(Me.BtnSel)
        Me.Controls.Add(Me.GrpSup)
        Me.Controls.Add(Me.GrdDelta)
        Me.Name = "FrmApriAssDelta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Coefficienti di dispersione delle superfici"
        CType(Me.GrdDelta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpSup.ResumeLayout(False)
        Me.GrpSup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GrdDelta As System.Windows.Forms.DataGridView
    Friend WithEvents GrpSup As System.Windows.Forms.GroupBox
    Friend WithEvents ChkSup5 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSup4 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSup3 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSup2 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSup1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSup0 As System.Windows.Forms.CheckBox
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn66 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn73 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn74 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn75 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn76 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn77 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column17 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents BtnSel As System.Windows.Forms.Button
    Friend WithEvents BtnAnnulla As System.Windows.Forms.Button
End Class
