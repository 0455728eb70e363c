Partial Class FrmAssorb
    Inherits MyForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponentPart5()
        Dim DataGridViewCellStyle96 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle97 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle98 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle99 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle100 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle101 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle102 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle103 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle104 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtAreaMis.Size = New System.Drawing.Size(50, 20)
        Me.txtAreaMis.TabIndex = 6
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(38, 10)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(29, 13)
        Me.Label72.TabIndex = 5
        Me.Label72.Text = "Area"
        Me.PnlNrMis.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PnlNrMis.Controls.Add(Me.TxtNrMis)
        Me.PnlNrMis.Controls.Add(Me.Label73)
        Me.PnlNrMis.Location = New System.Drawing.Point(15, 230)
        Me.PnlNrMis.Name = "PnlNrMis"
        Me.PnlNrMis.Size = New System.Drawing.Size(160, 35)
        Me.PnlNrMis.TabIndex = 0
        Me.TxtNrMis.Location = New System.Drawing.Point(73, 6)
        Me.TxtNrMis.Name = "TxtNrMis"
        Me.TxtNrMis.Size = New System.Drawing.Size(50, 20)
        Me.TxtNrMis.TabIndex = 6
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(9, 3)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(55, 26)
        Me.Label73.TabIndex = 5
        Me.Label73.Text = "Numero di" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "elementi"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Panel4.Controls.Add(Me.GrdTmis)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(653, 55)
        Me.Panel4.TabIndex = 25
        Me.GrdTmis.AllowUserToAddRows = False
        Me.GrdTmis.AllowUserToDeleteRows = False
        Me.GrdTmis.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdTmis.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdTmis.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle96.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle96.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle96.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle96.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle96.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle96.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle96.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdTmis.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle96
        Me.GrdTmis.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdTmis.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn100, Me.DataGridViewTextBoxColumn101, Me.DataGridViewTextBoxColumn102, Me.DataGridViewTextBoxColumn103, Me.DataGridViewTextBoxColumn104, Me.DataGridViewTextBoxColumn105})
        DataGridViewCellStyle97.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle97.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle97.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle97.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle97.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle97.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle97.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdTmis.DefaultCellStyle = DataGridViewCellStyle97
        Me.GrdTmis.Location = New System.Drawing.Point(12, 3)
        Me.GrdTmis.Name = "GrdTmis"
        DataGridViewCellStyle98.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle98.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle98.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle98.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle98.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle98.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle98.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdTmis.RowHeadersDefaultCellStyle = DataGridViewCellStyle98
        Me.GrdTmis.RowHeadersWidth = 220
        Me.GrdTmis.Size = New System.Drawing.Size(623, 51)
        Me.GrdTmis.TabIndex = 2
        Me.GrdTmis.TabStop = False
        DataGridViewCellStyle99.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn100.DefaultCellStyle = DataGridViewCellStyle99
        Me.DataGridViewTextBoxColumn100.HeaderText = "125Hz"
        Me.DataGridViewTextBoxColumn100.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn100.Name = "DataGridViewTextBoxColumn100"
        Me.DataGridViewTextBoxColumn100.Width = 60
        DataGridViewCellStyle100.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn101.DefaultCellStyle = DataGridViewCellStyle100
        Me.DataGridViewTextBoxColumn101.HeaderText = "250Hz"
        Me.DataGridViewTextBoxColumn101.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn101.Name = "DataGridViewTextBoxColumn101"
        Me.DataGridViewTextBoxColumn101.Width = 60
        DataGridViewCellStyle101.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn102.DefaultCellStyle = DataGridViewCellStyle101
        Me.DataGridViewTextBoxColumn102.HeaderText = "500Hz"
        Me.DataGridViewTextBoxColumn102.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn102.Name = "DataGridViewTextBoxColumn102"
        Me.DataGridViewTextBoxColumn102.Width = 60
        DataGridViewCellStyle102.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn103.DefaultCellStyle = DataGridViewCellStyle102
        Me.DataGridViewTextBoxColumn103.HeaderText = "1kHz"
        Me.DataGridViewTextBoxColumn103.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn103.Name = "DataGridViewTextBoxColumn103"
        Me.DataGridViewTextBoxColumn103.Width = 60
        DataGridViewCellStyle103.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn104.DefaultCellStyle = DataGridViewCellStyle103
        Me.DataGridViewTextBoxColumn104.HeaderText = "2kHz"
        Me.DataGridViewTextBoxColumn104.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn104.Name = "DataGridViewTextBoxColumn104"
        Me.DataGridViewTextBoxColumn104.Width = 60
        DataGridViewCellStyle104.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn105.DefaultCellStyle = DataGridViewCellStyle104
        Me.DataGridViewTextBoxColumn105.HeaderText = "4kHz"
        Me.DataGridViewTextBoxColumn105.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn105.Name = "DataGridViewTextBoxColumn105"
        Me.DataGridViewTextBoxColumn105.Width = 60
        Me.txtDescr.Location = New System.Drawing.Point(88, 4)
        Me.txtDescr.Multiline = True
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescr.Size = New System.Drawing.Size(463, 33)
        Me.txtDescr.TabIndex = 30
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Descrizione"
        Me.chrAlphaMis.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chrAlphaMis.Location = New System.Drawing.Point(659, 13)
        Me.chrAlphaMis.Name = "chrAlphaMis"
        Me.chrAlphaMis.Size = New System.Drawing.Size(643, 252)
        Me.chrAlphaMis.TabIndex = 15
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1327, 687)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = My.Resources.Resources.echo
        Me.Name = "FrmAssorb"
        Me.Text = "Comfort acustico ambienti (T - C50 - STI)"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabAssorb.ResumeLayout(False)
        Me.TabAmb.ResumeLayout(False)
        Me.TabAmb.PerformLayout()
        Me.GrpUr.ResumeLayout(False)
        Me.GrpUr.PerformLayout()
        Me.GrpTemp.ResumeLayout(False)
        Me.GrpTemp.PerformLayout()
        CType(Me.GrdAria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdVol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabRif.ResumeLayout(False)
        Me.TabRif.PerformLayout()
        Me.grpDestUsoScuola.ResumeLayout(False)
        Me.grpDestUsoScuola.PerformLayout()
        Me.PnlA6.ResumeLayout(False)
        Me.PnlA6.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GrpAmb.ResumeLayout(False)
        Me.GrpAmb.PerformLayout()
        Me.GrpAmbRbt.ResumeLayout(False)
        Me.GrpAmbRbt.PerformLayout()
        Me.pnlVerTott.ResumeLayout(False)
        Me.pnlVerTott.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.grpScuola.ResumeLayout(False)
        Me.grpScuola.PerformLayout()
        Me.pnlVerTlim.ResumeLayout(False)
        Me.pnlVerTlim.PerformLayout()
        Me.pnlScuola.ResumeLayout(False)
        Me.pnlScuola.PerformLayout()
        Me.TabRiv.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabTriv.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        CType(Me.chrTriv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.GrdTott, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdT60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdStrutt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.chrAlpha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdElem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlArea.ResumeLayout(False)
        Me.pnlArea.PerformLayout()
        Me.pnlNr.ResumeLayout(False)
        Me.pnlNr.PerformLayout()
        Me.TabSTI.ResumeLayout(False)
        Me.TabSTI.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.GrdQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.PnlR.ResumeLayout(False)
        Me.PnlR.PerformLayout()
        CType(Me.GrdLn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdRc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.GrdC50, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.GrdMti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdLs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabIrreg.ResumeLayout(False)
        Me.TlpIrreg.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        CType(Me.PicIrr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox15.ResumeLayout(False)
        CType(Me.GrdSuperf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.TabT.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        CType(Me.chrT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        CType(Me.GrdTxyzd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        CType(Me.chrConfr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        CType(Me.GrdTottIrr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdConfrTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox17.ResumeLayout(False)
        CType(Me.GrdDelta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabMis.ResumeLayout(False)
        Me.TlpMis.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        CType(Me.GrdStruttMis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabTmis.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        CType(Me.chrTmis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        CType(Me.GrdTottMis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdTcalc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox19.ResumeLayout(False)
        CType(Me.grdElemMis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlAreaMis.ResumeLayout(False)
        Me.PnlAreaMis.PerformLayout()
        Me.PnlNrMis.ResumeLayout(False)
        Me.PnlNrMis.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.GrdTmis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chrAlphaMis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
