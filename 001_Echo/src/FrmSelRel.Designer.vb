<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSelRel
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
        Me.btnRel = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.chkDatiProg = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ChkSelAll = New System.Windows.Forms.CheckBox()
        Me.chkRisultati = New System.Windows.Forms.CheckBox()
        Me.chkCalcoli = New System.Windows.Forms.CheckBox()
        Me.chkStratigrafie = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRel
        '
        Me.btnRel.Location = New System.Drawing.Point(262, 14)
        Me.btnRel.Name = "btnRel"
        Me.btnRel.Size = New System.Drawing.Size(80, 40)
        Me.btnRel.TabIndex = 10
        Me.btnRel.Text = "Visualizza"
        Me.btnRel.UseVisualStyleBackColor = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Location = New System.Drawing.Point(348, 13)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(80, 40)
        Me.btnAnnulla.TabIndex = 11
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'chkDatiProg
        '
        Me.chkDatiProg.AutoSize = True
        Me.chkDatiProg.Location = New System.Drawing.Point(39, 95)
        Me.chkDatiProg.Name = "chkDatiProg"
        Me.chkDatiProg.Size = New System.Drawing.Size(98, 17)
        Me.chkDatiProg.TabIndex = 0
        Me.chkDatiProg.Tag = "DatiProg"
        Me.chkDatiProg.Text = "Dati di progetto"
        Me.chkDatiProg.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ChkSelAll)
        Me.Panel1.Controls.Add(Me.chkRisultati)
        Me.Panel1.Controls.Add(Me.chkCalcoli)
        Me.Panel1.Controls.Add(Me.chkStratigrafie)
        Me.Panel1.Controls.Add(Me.btnAnnulla)
        Me.Panel1.Controls.Add(Me.btnRel)
        Me.Panel1.Controls.Add(Me.chkDatiProg)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(459, 276)
        Me.Panel1.TabIndex = 12
        '
        'ChkSelAll
        '
        Me.ChkSelAll.AutoSize = True
        Me.ChkSelAll.Location = New System.Drawing.Point(39, 26)
        Me.ChkSelAll.Name = "ChkSelAll"
        Me.ChkSelAll.Size = New System.Drawing.Size(47, 17)
        Me.ChkSelAll.TabIndex = 16
        Me.ChkSelAll.Text = "Tutti"
        Me.ChkSelAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSelAll.UseVisualStyleBackColor = True
        '
        'chkRisultati
        '
        Me.chkRisultati.AutoSize = True
        Me.chkRisultati.Location = New System.Drawing.Point(39, 171)
        Me.chkRisultati.Name = "chkRisultati"
        Me.chkRisultati.Size = New System.Drawing.Size(101, 17)
        Me.chkRisultati.TabIndex = 2
        Me.chkRisultati.Tag = "Risultati"
        Me.chkRisultati.Text = "Risultati sintetici"
        Me.chkRisultati.UseVisualStyleBackColor = True
        '
        'chkCalcoli
        '
        Me.chkCalcoli.AutoSize = True
        Me.chkCalcoli.Location = New System.Drawing.Point(39, 209)
        Me.chkCalcoli.Name = "chkCalcoli"
        Me.chkCalcoli.Size = New System.Drawing.Size(57, 17)
        Me.chkCalcoli.TabIndex = 3
        Me.chkCalcoli.Tag = "Calcoli"
        Me.chkCalcoli.Text = "Calcoli"
        Me.chkCalcoli.UseVisualStyleBackColor = True
        '
        'chkStratigrafie
        '
        Me.chkStratigrafie.AutoSize = True
        Me.chkStratigrafie.Location = New System.Drawing.Point(39, 133)
        Me.chkStratigrafie.Name = "chkStratigrafie"
        Me.chkStratigrafie.Size = New System.Drawing.Size(98, 17)
        Me.chkStratigrafie.TabIndex = 1
        Me.chkStratigrafie.Tag = "Strutture"
        Me.chkStratigrafie.Text = "Abaco strutture"
        Me.chkStratigrafie.UseVisualStyleBackColor = True
        '
        'FrmSelRel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(459, 276)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmSelRel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inserisci in relazione"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnRel As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents chkDatiProg As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkCalcoli As System.Windows.Forms.CheckBox
    Friend WithEvents chkStratigrafie As System.Windows.Forms.CheckBox
    Friend WithEvents chkRisultati As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSelAll As CheckBox
End Class
