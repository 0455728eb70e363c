<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmElem
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Panel1 = New Panel()
        UcAbaco = New UcAbaco()
        Panel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' Panel1
        ' 
        Panel1.Controls.Add(UcAbaco)
        Panel1.Dock = DockStyle.Fill
        Panel1.Location = New Point(0, 0)
        Panel1.Margin = New Padding(2)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(1047, 508)
        Panel1.TabIndex = 4
        ' 
        ' UcAbaco
        ' 
        UcAbaco.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        UcAbaco.Location = New Point(12, 12)
        UcAbaco.Name = "UcAbaco"
        UcAbaco.Size = New Size(1023, 484)
        UcAbaco.TabIndex = 54
        ' 
        ' FrmElem
        ' 
        AutoScaleDimensions = New SizeF(96.0F, 96.0F)
        AutoScaleMode = AutoScaleMode.Dpi
        ClientSize = New Size(1047, 508)
        Controls.Add(Panel1)
        Icon = My.Resources.Resources.echo
        Name = "FrmElem"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Seleziona elemento"
        Panel1.ResumeLayout(False)
        ResumeLayout(False)
    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents UcAbaco As UcAbaco
End Class
