<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLnwMassa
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLnwMassa))
        Me.lblLnw = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GrpSolaio = New System.Windows.Forms.GroupBox()
        Me.PnlSLC = New System.Windows.Forms.Panel()
        Me.TxtHTot = New System.Windows.Forms.TextBox()
        Me.Txth = New System.Windows.Forms.TextBox()
        Me.BtnInfoH = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RbtSenzaPoli = New System.Windows.Forms.RadioButton()
        Me.RbtSolaiCLT = New System.Windows.Forms.RadioButton()
        Me.RbtSenza = New System.Windows.Forms.RadioButton()
        Me.RbtFormBrosio = New System.Windows.Forms.RadioButton()
        Me.RbtFormBiblio = New System.Windows.Forms.RadioButton()
        Me.RbtUNI12354 = New System.Windows.Forms.RadioButton()
        Me.btnAnn = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.TxtMassa = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GrpSolaio.SuspendLayout()
        Me.PnlSLC.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblLnw
        '
        Me.lblLnw.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLnw.BackColor = System.Drawing.SystemColors.Control
        Me.lblLnw.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLnw.Location = New System.Drawing.Point(386, 24)
        Me.lblLnw.Name = "lblLnw"
        Me.lblLnw.Size = New System.Drawing.Size(50, 20)
        Me.lblLnw.TabIndex = 10
        Me.lblLnw.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(190, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "kg/m²"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Massa superficiale m'"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(442, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "dB"
        '
        'GrpSolaio
        '
        Me.GrpSolaio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GrpSolaio.Controls.Add(Me.PnlSLC)
        Me.GrpSolaio.Controls.Add(Me.RbtSenzaPoli)
        Me.GrpSolaio.Controls.Add(Me.RbtSolaiCLT)
        Me.GrpSolaio.Controls.Add(Me.RbtSenza)
        Me.GrpSolaio.Controls.Add(Me.RbtFormBrosio)
        Me.GrpSolaio.Controls.Add(Me.RbtFormBiblio)
        Me.GrpSolaio.Controls.Add(Me.RbtUNI12354)
        Me.GrpSolaio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrpSolaio.Location = New System.Drawing.Point(20, 83)
        Me.GrpSolaio.Name = "GrpSolaio"
        Me.GrpSolaio.Size = New System.Drawing.Size(815, 354)
        Me.GrpSolaio.TabIndex = 15
        Me.GrpSolaio.TabStop = False
        Me.GrpSolaio.Text = "Tipo di solaio"
        '
        'PnlSLC
        '
        Me.PnlSLC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlSLC.Controls.Add(Me.TxtHTot)
        Me.PnlSLC.Controls.Add(Me.Txth)
        Me.PnlSLC.Controls.Add(Me.BtnInfoH)
        Me.PnlSLC.Controls.Add(Me.Label9)
        Me.PnlSLC.Controls.Add(Me.Label10)
        Me.PnlSLC.Controls.Add(Me.Label4)
        Me.PnlSLC.Controls.Add(Me.Label5)
        Me.PnlSLC.Location = New System.Drawing.Point(663, 123)
        Me.PnlSLC.Margin = New System.Windows.Forms.Padding(2)
        Me.PnlSLC.Name = "PnlSLC"
        Me.PnlSLC.Size = New System.Drawing.Size(136, 103)
        Me.PnlSLC.TabIndex = 20
        Me.PnlSLC.Visible = False
        '
        'TxtHTot
        '
        Me.TxtHTot.Location = New System.Drawing.Point(28, 74)
        Me.TxtHTot.Name = "TxtHTot"
        Me.TxtHTot.Size = New System.Drawing.Size(50, 20)
        Me.TxtHTot.TabIndex = 30
        '
        'Txth
        '
        Me.Txth.Location = New System.Drawing.Point(28, 37)
        Me.Txth.Name = "Txth"
        Me.Txth.Size = New System.Drawing.Size(50, 20)
        Me.Txth.TabIndex = 29
        '
        'BtnInfoH
        '
        Me.BtnInfoH.BackColor = System.Drawing.Color.White
        Me.BtnInfoH.BackgroundImage = Global.Echo.My.Resources.Resources.info
        Me.BtnInfoH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnInfoH.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnInfoH.Location = New System.Drawing.Point(104, 0)
        Me.BtnInfoH.Name = "BtnInfoH"
        Me.BtnInfoH.Size = New System.Drawing.Size(32, 32)
        Me.BtnInfoH.TabIndex = 28
        Me.BtnInfoH.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 76)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(15, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "H"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(83, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(15, 13)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "m"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 13)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "h"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(82, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 13)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "m"
        '
        'RbtSenzaPoli
        '
        Me.RbtSenzaPoli.AutoSize = True
        Me.RbtSenzaPoli.Location = New System.Drawing.Point(23, 240)
        Me.RbtSenzaPoli.Name = "RbtSenzaPoli"
        Me.RbtSenzaPoli.Size = New System.Drawing.Size(534, 30)
        Me.RbtSenzaPoli.TabIndex = 5
        Me.RbtSenzaPoli.TabStop = True
        Me.RbtSenzaPoli.Tag = "5"
        Me.RbtSenzaPoli.Text = "Solaio con blocchi alleggerimento in polistirene, non rivestito con massetto alleg" & _
    "erito (270 ≤ m' ≤ 360 kg/m²)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - UNI 11175-1:2024"
        Me.RbtSenzaPoli.UseVisualStyleBackColor = True
        '
        'RbtSolaiCLT
        '
        Me.RbtSolaiCLT.AutoSize = True
        Me.RbtSolaiCLT.Location = New System.Drawing.Point(23, 293)
        Me.RbtSolaiCLT.Name = "RbtSolaiCLT"
        Me.RbtSolaiCLT.Size = New System.Drawing.Size(410, 17)
        Me.RbtSolaiCLT.TabIndex = 6
        Me.RbtSolaiCLT.TabStop = True
        Me.RbtSolaiCLT.Tag = "6"
        Me.RbtSolaiCLT.Text = "Solaio CLT ""legno a lamelle incrociate"" (70 < m' ≤ 130 kg/m²) - UNI 11175-1:2021" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.RbtSolaiCLT.UseVisualStyleBackColor = True
        '
        'RbtSenza
        '
        Me.RbtSenza.AutoSize = True
        Me.RbtSenza.Location = New System.Drawing.Point(23, 187)
        Me.RbtSenza.Name = "RbtSenza"
        Me.RbtSenza.Size = New System.Drawing.Size(522, 17)
        Me.RbtSenza.TabIndex = 4
        Me.RbtSenza.TabStop = True
        Me.RbtSenza.Tag = "4"
        Me.RbtSenza.Text = "Solaio in laterocemento, non rivestito con massetto alleggerito (270 ≤ m' ≤ 360 k" & _
    "g/m²) - UNI 11175-1:2024" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.RbtSenza.UseVisualStyleBackColor = True
        '
        'RbtFormBrosio
        '
        Me.RbtFormBrosio.AutoSize = True
        Me.RbtFormBrosio.Location = New System.Drawing.Point(23, 133)
        Me.RbtFormBrosio.Name = "RbtFormBrosio"
        Me.RbtFormBrosio.Size = New System.Drawing.Size(224, 17)
        Me.RbtFormBrosio.TabIndex = 3
        Me.RbtFormBrosio.TabStop = True
        Me.RbtFormBrosio.Tag = "3"
        Me.RbtFormBrosio.Text = "Solaio in laterocemento (Formula di Brosio)"
        Me.RbtFormBrosio.UseVisualStyleBackColor = True
        '
        'RbtFormBiblio
        '
        Me.RbtFormBiblio.AutoSize = True
        Me.RbtFormBiblio.Location = New System.Drawing.Point(23, 80)
        Me.RbtFormBiblio.Name = "RbtFormBiblio"
        Me.RbtFormBiblio.Size = New System.Drawing.Size(501, 17)
        Me.RbtFormBiblio.TabIndex = 2
        Me.RbtFormBiblio.TabStop = True
        Me.RbtFormBiblio.Tag = "2"
        Me.RbtFormBiblio.Text = "Solaio in laterocemento, rivestito con massetto alleggerito (270 ≤ m' ≤ 360 kg/m²" & _
    ") - UNI 11175-1:2024" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.RbtFormBiblio.UseVisualStyleBackColor = True
        '
        'RbtUNI12354
        '
        Me.RbtUNI12354.AutoSize = True
        Me.RbtUNI12354.Location = New System.Drawing.Point(23, 27)
        Me.RbtUNI12354.Name = "RbtUNI12354"
        Me.RbtUNI12354.Size = New System.Drawing.Size(558, 30)
        Me.RbtUNI12354.TabIndex = 1
        Me.RbtUNI12354.TabStop = True
        Me.RbtUNI12354.Tag = "1"
        Me.RbtUNI12354.Text = "Solaio omogeneo in: calcestruzzo pieno, calcestruzzo aerato autoclavato, travetti " & _
    "alveoli, lastroni in calcestruzzo, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "travetti in calcestruzzo (100 ≤ m' ≤" & _
    " 600 kg/m²) - UNI EN ISO 12354-2:2017"
        Me.RbtUNI12354.UseVisualStyleBackColor = True
        '
        'btnAnn
        '
        Me.btnAnn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnn.Location = New System.Drawing.Point(755, 14)
        Me.btnAnn.Name = "btnAnn"
        Me.btnAnn.Size = New System.Drawing.Size(80, 40)
        Me.btnAnn.TabIndex = 16
        Me.btnAnn.Text = "Annulla"
        Me.btnAnn.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(669, 14)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 40)
        Me.btnOk.TabIndex = 17
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'TxtMassa
        '
        Me.TxtMassa.Location = New System.Drawing.Point(136, 24)
        Me.TxtMassa.Name = "TxtMassa"
        Me.TxtMassa.Size = New System.Drawing.Size(50, 20)
        Me.TxtMassa.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(338, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 12)
        Me.Label2.TabIndex = 108
        Me.Label2.Text = "n,eq,0,w"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(325, 28)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 13)
        Me.Label8.TabIndex = 107
        Me.Label8.Text = "L"
        '
        'FrmLnwMassa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(843, 447)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TxtMassa)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnAnn)
        Me.Controls.Add(Me.GrpSolaio)
        Me.Controls.Add(Me.lblLnw)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label7)
        Me.Icon = Global.Echo.My.Resources.Resources.echo
        Me.Name = "FrmLnwMassa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ln,eq,0,w"
        Me.GrpSolaio.ResumeLayout(False)
        Me.GrpSolaio.PerformLayout()
        Me.PnlSLC.ResumeLayout(False)
        Me.PnlSLC.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLnw As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GrpSolaio As System.Windows.Forms.GroupBox
    Friend WithEvents RbtFormBiblio As System.Windows.Forms.RadioButton
    Friend WithEvents RbtUNI12354 As System.Windows.Forms.RadioButton
    Friend WithEvents btnAnn As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents RbtFormBrosio As System.Windows.Forms.RadioButton
    Friend WithEvents RbtSolaiCLT As System.Windows.Forms.RadioButton
    Friend WithEvents RbtSenza As System.Windows.Forms.RadioButton
    Friend WithEvents TxtMassa As System.Windows.Forms.TextBox
    Friend WithEvents RbtSenzaPoli As System.Windows.Forms.RadioButton
    Friend WithEvents PnlSLC As System.Windows.Forms.Panel
    Friend WithEvents TxtHTot As System.Windows.Forms.TextBox
    Friend WithEvents Txth As System.Windows.Forms.TextBox
    Friend WithEvents BtnInfoH As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
