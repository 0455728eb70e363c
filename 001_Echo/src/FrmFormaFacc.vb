' Lets the user pick a facade shape, a height option and an absorption option, storing each as an
' index in a ClsFacciata and showing its DeltaLfs value after every change. Each time the form is
' activated, the controls are set back from the stored indices. OK and cancel only set the dialog
' result and close the form.
Option Explicit On

Imports System.Windows.Forms

Public Class FrmFormaFacc

    ''' <summary>
    ''' Created once with the form, so the choices persist when the dialog is shown again.
    ''' </summary>
    Public facc As ClsFacciata = New ClsFacciata

    Public Sub New()
        InitializeComponent()
        Prog.ColForm(Me)

        lvwFacc.LargeImageList = FrmImageList.imlFacc
    End Sub

    Private Sub BtnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        Dim msgInfo As String

        msgInfo = "La forma si individua su una sezione verticale della facciata in cui le eventuali barriere (parapetti di balcone, etc.) sono indicati solo se a sezione piena." & vbNewLine
        msgInfo += "L'assorbimento si riferisce all'indice di valutazione dell'assorbimento sonoro come definito dalla ISO/DIS 11654." & vbNewLine
        msgInfo += "La direzione dell'onda sonora incidente si caratterizza mediante l'altezza definita dalla intersezione tra la linea di veduta dalla sorgente ed il piano della facciata."

        MessageBox.Show(msgInfo, "Forma di facciata", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub


    Private Sub LvwFacc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwFacc.SelectedIndexChanged
        If lvwFacc.SelectedIndices.Count > 0 Then
            ' Only the first selected item counts. Events with no selection, such as the one
            ' raised by Clear in the Activated handler, leave facc unchanged.
            facc.IndForma = lvwFacc.SelectedIndices(0)
            lblDeltaL.Text = facc.DeltaLfs.ToString
        End If
    End Sub

    Private Sub RbtH_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtH0.CheckedChanged, rbtH1.CheckedChanged, rbtH2.CheckedChanged
        Dim rbt As RadioButton = sender
        ' The button being unchecked fires too, so this check makes each choice update facc once.
        If rbt.Checked Then
            facc.IndH = rbt.Tag
            lblDeltaL.Text = facc.DeltaLfs.ToString
        End If
    End Sub

    Private Sub RbtAlpha_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtAlpha0.CheckedChanged, rbtAlpha1.CheckedChanged, rbtAlpha2.CheckedChanged
        Dim rbt As RadioButton = sender
        If rbt.Checked Then
            facc.IndAlpha = rbt.Tag
            lblDeltaL.Text = facc.DeltaLfs.ToString
        End If
    End Sub

    Private Sub FrmFormaFacc_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Clearing before adding leaves the stored shape as the only selection.
        lvwFacc.SelectedIndices.Clear()
        lvwFacc.SelectedIndices.Add(facc.IndForma)

        ' Buttons are matched by TabIndex here but store their Tag when checked, so both must give
        ' the same index. First raises an exception if none matches.
        grpH.Controls.OfType(Of RadioButton) _
            .Where(Function(x) x.TabIndex = facc.IndH) _
            .First.Checked = True

        grpAlpha.Controls.OfType(Of RadioButton) _
            .Where(Function(x) x.TabIndex = facc.IndAlpha) _
            .First.Checked = True

    End Sub

    Private Sub BtnAnn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnn.Click
        ' Changes were already written to facc as they happened, so cancelling does not undo them.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
