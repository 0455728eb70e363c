<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmApriElem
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
        Me.grdElem = New System.Windows.Forms.DataGridView()
        Me.colDescr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIndice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colChk = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnApri = New System.Windows.Forms.Button()
        Me.btnElim = New System.Windows.Forms.Button()
        Me.pnlNr = New System.Windows.Forms.Panel()
        Me.nrElem = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFiltro = New System.Windows.Forms.TextBox()
        Me.RbtPartizRwPar = New System.Windows.Forms.RadioButton()
        Me.RbtPartizLnw = New System.Windows.Forms.RadioButton()
        Me.PnlPartiz = New System.Windows.Forms.Panel()
        Me.RbtPartizRwSol = New System.Windows.Forms.RadioButton()
        Me.ChkSel = New System.Windows.Forms.CheckBox()
        CType(Me.grdElem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNr.SuspendLayout()
        CType(Me.nrElem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlPartiz.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdElem
        '
        Me.grdElem.AllowUserToAddRows = False
        Me.grdElem.AllowUserToDeleteRows = False
        Me.grdElem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdElem.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdElem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdElem.ColumnHeadersHeight = 25
        Me.grdElem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdElem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDescr, Me.colIndice, Me.colChk})
        Me.grdElem.Location = New System.Drawing.Point(12, 83)
        Me.grdElem.MultiSelect = False
        Me.grdElem.Name = "grdElem"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdElem.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdElem.Size = New System.Drawing.Size(545, 329)
        Me.grdElem.TabIndex = 10
        '
        'colDescr
        '
        Me.colDescr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colDescr.DefaultCellStyle = DataGridViewCellStyle2
        Me.colDescr.HeaderText = "Descrizione"
        Me.colDescr.Name = "colDescr"
        Me.colDescr.ReadOnly = True
        '
        'colIndice
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "F1"
        Me.colIndice.DefaultCellStyle = DataGridViewCellStyle3
        Me.colIndice.HeaderText = "Indice"
        Me.colIndice.Name = "colIndice"
        Me.colIndice.ReadOnly = True
        Me.colIndice.Width = 60
        '
        'colChk
        '
        Me.colChk.HeaderText = ""
        Me.colChk.Name = "colChk"
        Me.colChk.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colChk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colChk.Width = 50
        '
        'btnApri
        '
        Me.btnApri.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApri.Enabled = False
        Me.btnApri.Location = New System.Drawing.Point(391, 418)
        Me.btnApri.Name = "btnApri"
        Me.btnApri.Size = New System.Drawing.Size(80, 40)
        Me.btnApri.TabIndex = 5
        Me.btnApri.Text = "Apri"
        Me.btnApri.UseVisualStyleBackColor = True
        '
        'btnElim
        '
        Me.btnElim.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnElim.Enabled = False
        Me.btnElim.Location = New System.Drawing.Point(477, 418)
        Me.btnElim.Name = "btnElim"
        Me.btnElim.Size = New System.Drawing.Size(80, 40)
        Me.btnElim.TabIndex = 6
        Me.btnElim.Text = "Elimina"
        Me.btnElim.UseVisualStyleBackColor = True
        '
        'pnlNr
        '
        Me.pnlNr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlNr.Controls.Add(Me.nrElem)
        Me.pnlNr.Controls.Add(Me.Label1)
        Me.pnlNr.Location = New System.Drawing.Point(12, 418)
        Me.pnlNr.Name = "pnlNr"
        Me.pnlNr.Size = New System.Drawing.Size(278, 40)
        Me.pnlNr.TabIndex = 4
        '
        'nrElem
        '
        Me.nrElem.Location = New System.Drawing.Point(144, 12)
        Me.nrElem.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nrElem.Name = "nrElem"
        Me.nrElem.Size = New System.Drawing.Size(34, 20)
        Me.nrElem.TabIndex = 1
        Me.nrElem.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Numero elementi uguali"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(33, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Cerca"
        '
        'txtFiltro
        '
        Me.txtFiltro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFiltro.Location = New System.Drawing.Point(73, 53)
        Me.txtFiltro.Name = "txtFiltro"
        Me.txtFiltro.Size = New System.Drawing.Size(484, 20)
        Me.txtFiltro.TabIndex = 1
        '
        'RbtPartizRwPar
        '
        Me.RbtPartizRwPar.AutoSize = True
        Me.RbtPartizRwPar.Location = New System.Drawing.Point(23, 12)
        Me.RbtPartizRwPar.Name = "RbtPartizRwPar"
        Me.RbtPartizRwPar.Size = New System.Drawing.Size(152, 17)
        Me.RbtPartizRwPar.TabIndex = 7
        Me.RbtPartizRwPar.TabStop = True
        Me.RbtPartizRwPar.Tag = "2"
        Me.RbtPartizRwPar.Text = "Potere fonoisolante - Pareti"
        Me.RbtPartizRwPar.UseVisualStyleBackColor = True
        '
        'RbtPartizLnw
        '
        Me.RbtPartizLnw.AutoSize = True
        Me.RbtPartizLnw.Location = New System.Drawing.Point(391, 12)
        Me.RbtPartizLnw.Name = "RbtPartizLnw"
        Me.RbtPartizLnw.Size = New System.Drawing.Size(122, 17)
        Me.RbtPartizLnw.TabIndex = 9
        Me.RbtPartizLnw.TabStop = True
        Me.RbtPartizLnw.Tag = "3"
        Me.RbtPartizLnw.Text = "Rumore da calpestio"
        Me.RbtPartizLnw.UseVisualStyleBackColor = True
        '
        'PnlPartiz
        '
        Me.PnlPartiz.Controls.Add(Me.RbtPartizRwSol)
        Me.PnlPartiz.Controls.Add(Me.RbtPartizLnw)
        Me.PnlPartiz.Controls.Add(Me.RbtPartizRwPar)
        Me.PnlPartiz.Location = New System.Drawing.Point(20, 10)
        Me.PnlPartiz.Name = "PnlPartiz"
        Me.PnlPartiz.Size = New System.Drawing.Size(537, 37)
        Me.PnlPartiz.TabIndex = 0
        '
        'RbtPartizRwSol
        '
        Me.RbtPartizRwSol.AutoSize = True
        Me.RbtPartizRwSol.Location = New System.Drawing.Point(209, 12)
        Me.RbtPartizRwSol.Name = "RbtPartizRwSol"
        Me.RbtPartizRwSol.Size = New System.Drawing.Size(148, 17)
        Me.RbtPartizRwSol.TabIndex = 8
        Me.RbtPartizRwSol.TabStop = True
        Me.RbtPartizRwSol.Tag = "0"
        Me.RbtPartizRwSol.Text = "Potere fonoisolante - Solai"
        Me.RbtPartizRwSol.UseVisualStyleBackColor = True
        '
        'ChkSel
        '
        Me.ChkSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkSel.AutoSize = True
        Me.ChkSel.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSel.Location = New System.Drawing.Point(524, 89)
        Me.ChkSel.Name = "ChkSel"
        Me.ChkSel.Size = New System.Drawing.Size(15, 14)
        Me.ChkSel.TabIndex = 2
        Me.ChkSel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSel.UseVisualStyleBackColor = True
        '
        'FrmApriElem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(569, 470)
        Me.Controls.Add(Me.ChkSel)
        Me.Controls.Add(Me.PnlPartiz)
        Me.Controls.Add(Me.txtFiltro)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.pnlNr)
        Me.Controls.Add(Me.btnElim)
        Me.Controls.Add(Me.btnApri)
        Me.Controls.Add(Me.grdElem)
        Me.Icon = My.Resources.Resources.echo
        Me.Name = "FrmApriElem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Apri"
        CType(Me.grdElem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNr.ResumeLayout(False)
        Me.pnlNr.PerformLayout()
        CType(Me.nrElem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlPartiz.ResumeLayout(False)
        Me.PnlPartiz.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdElem As System.Windows.Forms.DataGridView
    Friend WithEvents btnApri As System.Windows.Forms.Button
    Friend WithEvents btnElim As System.Windows.Forms.Button
    Friend WithEvents pnlNr As System.Windows.Forms.Panel
    Friend WithEvents nrElem As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFiltro As System.Windows.Forms.TextBox
    Friend WithEvents RbtPartizRwPar As System.Windows.Forms.RadioButton
    Friend WithEvents RbtPartizLnw As System.Windows.Forms.RadioButton
    Friend WithEvents PnlPartiz As System.Windows.Forms.Panel
    Friend WithEvents RbtPartizRwSol As System.Windows.Forms.RadioButton
    Friend WithEvents ChkSel As System.Windows.Forms.CheckBox
    Friend WithEvents colDescr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIndice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colChk As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
