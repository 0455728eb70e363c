' Extends a material archive control with a dynamic stiffness field for category "RES" materials.
' On load it puts the RES entry into the control's category list in sorted place, and when bRes is
' set it preselects that entry and follows the material group's visibility. The stiffness text box
' writes the current material's RigDin on every edit, either typed or filled from a calculation
' dialog, and the control's SetRigDin event is cancelled while a RES material has zero stiffness.
Imports it.zenvozo.base

Public Class FrmArchMat
    ''' <summary>
    ''' Read only in Load, so it must be set before the form loads to preselect RES and hook the
    ''' visibility handler.
    ''' </summary>
    Public bRes As Boolean

    Private Sub Visualizza() Handles UcArchMat1.Visualizza
        BtnMulti.Visible = UcArchMat1.grpMat.Visible AndAlso UcArchMat1.materiale.cat = "RES"
        txtRigDin.Text = UcArchMat1.materiale.RigDin.ToString
    End Sub
    Private Sub SetRigDin(ByRef cancel As Boolean) Handles UcArchMat1.SetRigDin
        ' Zero counts as not entered, and other categories skip the check.
        If UcArchMat1.materiale.cat = "RES" AndAlso UcArchMat1.materiale.RigDin = 0 Then
            MessageBox.Show("Inserire la rigidità dinamica", "!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtRigDin.Focus()
            cancel = True
        End If
    End Sub
    Public Sub New()
        InitializeComponent()
        Prog.ColForm(Me)

        BindMathLogic(Me)

        UcArchMat1.grdMat.Columns("colCp").Visible = False
        UcArchMat1.grdMat.Columns("colMu").Visible = False

    End Sub

    Private Sub FrmArchMat_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim strRes = "RES - Materiale resiliente"
        Dim idx As Integer = UcArchMat1.cboCat.Items.Count
        For i = 1 To UcArchMat1.cboCat.Items.Count - 1
            ' Starts at 1 so item 0 keeps its place. The entry goes before the first item that
            ' sorts after it. If none does, idx stays at the item count and it goes last.
            If String.Compare(UcArchMat1.cboCat.Items(i).ToString, strRes, StringComparison.OrdinalIgnoreCase) > 0 Then
                idx = i
                Exit For
            End If
        Next
        ' The default instance keeps the list of an earlier opening, which already holds the entry.
        If UcArchMat1.cboCat.Items.Contains(strRes) Then idx = UcArchMat1.cboCat.Items.IndexOf(strRes) Else UcArchMat1.cboCat.Items.Insert(idx, strRes)
        If bRes Then
            AddHandler UcArchMat1.grpMat.VisibleChanged, AddressOf GrpMat_VisibleChanged
            UcArchMat1.cboCat.SelectedIndex = idx
            UcArchMat1.btnApri.Visible = True
            UcArchMat1.grpMat.Visible = False
        End If
    End Sub

    Private Sub TxtRigDin_TextChanged(sender As Object, e As EventArgs) Handles txtRigDin.TextChanged
        ' Also runs when Visualizza or the dialog fills the box, so RigDin follows every change of
        ' the text.
        UcArchMat1.materiale.RigDin = ZenvozoUtil.Val(txtRigDin.Text)
    End Sub

    Private Sub BtnMulti_Click(sender As Object, e As EventArgs) Handles BtnMulti.Click
        If FrmRigDin.ShowDialog = DialogResult.OK Then
            ' Goes through the text box so that TextChanged stores the value in the material.
            txtRigDin.Text = FrmRigDin.S1tot.ToString("0.0")
        End If
    End Sub

    Private Sub GrpMat_VisibleChanged(sender As Object, e As EventArgs)
        ' Showing the group brings back only the panel, and the button's visibility is left to
        ' Visualizza.
        If Not UcArchMat1.grpMat.Visible Then
            pnlRigDin.Visible = False
            BtnMulti.Visible = False
        Else
            pnlRigDin.Visible = True
        End If
    End Sub
End Class
