<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAbaco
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAbaco))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnProgPan = New System.Windows.Forms.Button()
        Me.btnSalva = New System.Windows.Forms.Button()
        Me.BtnGiu = New System.Windows.Forms.Button()
        Me.BtnSu = New System.Windows.Forms.Button()
        Me.btnArch = New System.Windows.Forms.Button()
        Me.btnAgg = New System.Windows.Forms.Button()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UcAbaco = New Echo.UcAbaco()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.btnProgPan)
        Me.Panel1.Controls.Add(Me.btnSalva)
        Me.Panel1.Controls.Add(Me.BtnGiu)
        Me.Panel1.Controls.Add(Me.BtnSu)
        Me.Panel1.Controls.Add(Me.btnArch)
        Me.Panel1.Controls.Add(Me.btnAgg)
        Me.Panel1.Controls.Add(Me.PictureBox7)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.UcAbaco)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1074, 590)
        Me.Panel1.TabIndex = 1
        '
        'btnProgPan
        '
        Me.btnProgPan.Location = New System.Drawing.Point(206, 85)
        Me.btnProgPan.Name = "btnProgPan"
        Me.btnProgPan.Size = New System.Drawing.Size(80, 40)
        Me.btnProgPan.TabIndex = 122
        Me.btnProgPan.Text = "Aggiungi" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "da PAN"
        Me.btnProgPan.UseVisualStyleBackColor = True
        '
        'btnSalva
        '
        Me.btnSalva.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSalva.Location = New System.Drawing.Point(982, 85)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(80, 40)
        Me.btnSalva.TabIndex = 120
        Me.btnSalva.Text = "Salva" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tutte"
        Me.btnSalva.UseVisualStyleBackColor = True
        '
        'BtnGiu
        '
        Me.BtnGiu.BackgroundImage = CType(resources.GetObject("BtnGiu.BackgroundImage"), System.Drawing.Image)
        Me.BtnGiu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnGiu.FlatAppearance.BorderSize = 0
        Me.BtnGiu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.DarkGray
        Me.BtnGiu.Location = New System.Drawing.Point(21, 167)
        Me.BtnGiu.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnGiu.Name = "BtnGiu"
        Me.BtnGiu.Size = New System.Drawing.Size(48, 30)
        Me.BtnGiu.TabIndex = 118
        Me.BtnGiu.UseVisualStyleBackColor = True
        '
        'BtnSu
        '
        Me.BtnSu.BackgroundImage = CType(resources.GetObject("BtnSu.BackgroundImage"), System.Drawing.Image)
        Me.BtnSu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnSu.FlatAppearance.BorderSize = 0
        Me.BtnSu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.DarkGray
        Me.BtnSu.Location = New System.Drawing.Point(21, 139)
        Me.BtnSu.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnSu.Name = "BtnSu"
        Me.BtnSu.Size = New System.Drawing.Size(48, 29)
        Me.BtnSu.TabIndex = 119
        Me.BtnSu.UseVisualStyleBackColor = True
        '
        'btnArch
        '
        Me.btnArch.Location = New System.Drawing.Point(113, 85)
        Me.btnArch.Name = "btnArch"
        Me.btnArch.Size = New System.Drawing.Size(80, 40)
        Me.btnArch.TabIndex = 116
        Me.btnArch.Text = "Aggiungi" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "da archivio"
        Me.btnArch.UseVisualStyleBackColor = True
        '
        'btnAgg
        '
        Me.btnAgg.BackColor = System.Drawing.Color.Transparent
        Me.btnAgg.Location = New System.Drawing.Point(20, 85)
        Me.btnAgg.Margin = New System.Windows.Forms.Padding(10)
        Me.btnAgg.Name = "btnAgg"
        Me.btnAgg.Size = New System.Drawing.Size(80, 40)
        Me.btnAgg.TabIndex = 115
        Me.btnAgg.Text = "Aggiungi nuovo"
        Me.btnAgg.UseVisualStyleBackColor = False
        '
        'PictureBox7
        '
        Me.PictureBox7.BackgroundImage = CType(resources.GetObject("PictureBox7.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox7.InitialImage = Nothing
        Me.PictureBox7.Location = New System.Drawing.Point(20, 21)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(50, 51)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox7.TabIndex = 106
        Me.PictureBox7.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(90, 47)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(173, 25)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "Abaco strutture"
        '
        'UcAbaco
        '
        Me.UcAbaco.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcAbaco.Location = New System.Drawing.Point(20, 138)
        Me.UcAbaco.Name = "UcAbaco"
        Me.UcAbaco.Size = New System.Drawing.Size(1042, 440)
        Me.UcAbaco.TabIndex = 121
        '
        'FrmAbaco
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1074, 590)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmAbaco"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Abaco strutture"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents BtnGiu As Button
    Friend WithEvents BtnSu As Button
    Friend WithEvents btnArch As Button
    Friend WithEvents btnAgg As Button
    Friend WithEvents btnSalva As Button
    Friend WithEvents UcAbaco As UcAbaco
    Friend WithEvents btnProgPan As Button
End Class
