<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmClassificazione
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmClassificazione))
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblClasse = New System.Windows.Forms.Label()
        Me.grdClasse = New System.Windows.Forms.DataGridView()
        Me.lblAvv = New System.Windows.Forms.Label()
        Me.lblUI = New System.Windows.Forms.Label()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.grdClasse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(55, 201)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 42)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "CLASSE GLOBALE"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblClasse
        '
        Me.lblClasse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblClasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClasse.Location = New System.Drawing.Point(130, 208)
        Me.lblClasse.Name = "lblClasse"
        Me.lblClasse.Size = New System.Drawing.Size(80, 30)
        Me.lblClasse.TabIndex = 32
        Me.lblClasse.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdClasse
        '
        Me.grdClasse.AllowUserToAddRows = False
        Me.grdClasse.AllowUserToDeleteRows = False
        Me.grdClasse.AllowUserToResizeColumns = False
        Me.grdClasse.AllowUserToResizeRows = False
        Me.grdClasse.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdClasse.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdClasse.ColumnHeadersHeight = 25
        Me.grdClasse.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdClasse.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column4, Me.Column3, Me.Column5, Me.Column6, Me.Column7, Me.Column9, Me.Column10})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdClasse.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdClasse.Location = New System.Drawing.Point(30, 43)
        Me.grdClasse.Name = "grdClasse"
        Me.grdClasse.ReadOnly = True
        Me.grdClasse.RowHeadersWidth = 100
        Me.grdClasse.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdClasse.Size = New System.Drawing.Size(590, 88)
        Me.grdClasse.TabIndex = 27
        '
        'lblAvv
        '
        Me.lblAvv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAvv.Location = New System.Drawing.Point(254, 177)
        Me.lblAvv.Name = "lblAvv"
        Me.lblAvv.Size = New System.Drawing.Size(285, 120)
        Me.lblAvv.TabIndex = 62
        Me.lblAvv.Text = resources.GetString("lblAvv.Text")
        Me.lblAvv.Visible = False
        '
        'lblUI
        '
        Me.lblUI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUI.Location = New System.Drawing.Point(480, 23)
        Me.lblUI.Name = "lblUI"
        Me.lblUI.Size = New System.Drawing.Size(140, 20)
        Me.lblUI.TabIndex = 40
        Me.lblUI.Text = "Ambienti della stessa U.I."
        Me.lblUI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Column4
        '
        Me.Column4.HeaderText = "D2m,nT,w"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Width = 70
        '
        'Column3
        '
        Me.Column3.HeaderText = "R'w"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.Width = 70
        '
        'Column5
        '
        Me.Column5.HeaderText = "L'n,w"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column5.Width = 70
        '
        'Column6
        '
        Me.Column6.HeaderText = "Lic"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column6.Width = 70
        '
        'Column7
        '
        Me.Column7.HeaderText = "Lid"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column7.Width = 70
        '
        'Column9
        '
        Me.Column9.HeaderText = "DnT,w"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column9.Width = 70
        '
        'Column10
        '
        Me.Column10.HeaderText = "L'n,w"
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        Me.Column10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column10.Width = 70
        '
        'FrmClassificazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1080, 332)
        Me.ControlBox = False
        Me.Controls.Add(Me.grdClasse)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblClasse)
        Me.Controls.Add(Me.lblAvv)
        Me.Controls.Add(Me.lblUI)
        Me.Icon = My.Resources.Resources.echo
        Me.Name = "FrmClassificazione"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Classificazione acustica"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grdClasse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblClasse As System.Windows.Forms.Label
    Friend WithEvents grdClasse As System.Windows.Forms.DataGridView
    Friend WithEvents lblAvv As System.Windows.Forms.Label
    Friend WithEvents lblUI As System.Windows.Forms.Label
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
