<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmArchMat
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
        Me.BtnMulti = New System.Windows.Forms.Button()
        Me.UcArchMat1 = New it.zenvozo.base.UcArchMat()
        Me.pnlRigDin = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtRigDin = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.pnlRigDin.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnMulti
        '
        Me.BtnMulti.Location = New System.Drawing.Point(602, 603)
        Me.BtnMulti.Name = "BtnMulti"
        Me.BtnMulti.Size = New System.Drawing.Size(102, 40)
        Me.BtnMulti.TabIndex = 132
        Me.BtnMulti.Text = "Materiale resiliente multistrato"
        Me.BtnMulti.UseVisualStyleBackColor = True
        Me.BtnMulti.Visible = False
        '
        'UcArchMat1
        '
        Me.UcArchMat1.Location = New System.Drawing.Point(2, 3)
        Me.UcArchMat1.Name = "UcArchMat1"
        Me.UcArchMat1.Size = New System.Drawing.Size(802, 660)
        Me.UcArchMat1.TabIndex = 133
        '
        'pnlRigDin
        '
        Me.pnlRigDin.Controls.Add(Me.Label10)
        Me.pnlRigDin.Controls.Add(Me.txtRigDin)
        Me.pnlRigDin.Controls.Add(Me.Label11)
        Me.pnlRigDin.Location = New System.Drawing.Point(357, 623)
        Me.pnlRigDin.Name = "pnlRigDin"
        Me.pnlRigDin.Size = New System.Drawing.Size(198, 26)
        Me.pnlRigDin.TabIndex = 137
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(153, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 13)
        Me.Label10.TabIndex = 139
        Me.Label10.Text = "MN/m³"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRigDin
        '
        Me.txtRigDin.Location = New System.Drawing.Point(97, 3)
        Me.txtRigDin.Name = "txtRigDin"
        Me.txtRigDin.Size = New System.Drawing.Size(50, 20)
        Me.txtRigDin.TabIndex = 137
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 13)
        Me.Label11.TabIndex = 138
        Me.Label11.Text = "Rigidità dinamica"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FrmArchMat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(811, 675)
        Me.Controls.Add(Me.BtnMulti)
        Me.Controls.Add(Me.pnlRigDin)
        Me.Controls.Add(Me.UcArchMat1)
        Me.Icon = Global.Echo.My.Resources.Resources.echo
        Me.Name = "FrmArchMat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Materiali utente"
        Me.pnlRigDin.ResumeLayout(False)
        Me.pnlRigDin.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnMulti As System.Windows.Forms.Button
    Friend WithEvents UcArchMat1 As it.zenvozo.base.UcArchMat
    Public WithEvents btnApri As System.Windows.Forms.Button
    Friend WithEvents pnlRigDin As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtRigDin As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
