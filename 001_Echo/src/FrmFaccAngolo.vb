' Dialog that edits a copy of a ClsFaccAngolo: the user picks floor, room type, source position,
' intended use and up to three facade components, then the form computes and shows the object's
' Indice. Load copies every stored value into the controls, and setting those selections fires the
' change handlers that build the source images and comparison panels. CalcolaD2mnTw checks the
' inputs in order and writes each one back to ang as it passes. Confr and the three check-box
' handlers compare Indice with the thresholds in ang.Item for the current DestUso.
Imports System.ComponentModel
Imports it.zenvozo.Base
Public Class FrmFaccAngolo
    Public ang As ClsFaccAngolo
    ''' <summary>
    ''' Rows follow the LstPiano index and columns the LstAmbiente index; each value is the first
    ''' ImgSorgenti image for that pair, e.g. floor 0 with room type 2 starts at image 6.
    ''' </summary>
    Private ReadOnly indexSorgenti(,) As Integer = {{0, 5, 6}, {0, 5, 6}, {4, 5, 10}, {4, 5, 10}}

    Public Sub New()
        InitializeComponent()
        Prog.ColForm(Me)
        modEcho.BindMathLogic(Me)
        TxtD0.BackColor = Color.FromArgb(255, 221, 128)
        TxtD1.BackColor = Color.FromArgb(102, 163, 224)
        TxtD2.BackColor = Color.FromArgb(102, 209, 143)
        cboDestUso.Items.Clear()
        ' Uses 1 to 7 are listed, except that 4 and 5 are left out when Prog.Bclass is 1; each
        ' item keeps its use code, so list positions and codes can differ.
        Dim d0 As Byte = 1
        Do
            If Prog.Bclass = 1 AndAlso (d0 = 4 OrElse d0 = 5) Then
            Else
                cboDestUso.Items.Add(New ClsCboItem(SDestUsoDescr(d0), d0))
            End If
            d0 += 1
        Loop While d0 <= 7
        ' The handler is attached here rather than with Handles, and it exits while ang is
        ' Nothing, so filling the list above cannot write to ang.
        AddHandler cboDestUso.SelectedIndexChanged, AddressOf CboDestUso_SelectedIndexChanged
    End Sub

    Private Sub FrmFaccAngolo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Every later edit goes to the object that Clone returns, which replaces the field.
        ang = ang.Clone
        TxtDescr.Text = ang.Descr

        For Each zr As ListView In {Lvw0, Lvw1, Lvw2}
            zr.Items.Clear()
            For Each f As ClsFacciata In Prog.Calcoli(1)
                zr.Items.Add(f.Descr).SubItems.Add(f.Indice.ToString("0.0"))
            Next
            zr.SelectedIndices.Clear()
            ' The ListView's TabIndex is the slot in ang.IFacc, so Lvw0, Lvw1 and Lvw2 must keep
            ' TabIndex values 0, 1 and 2; a negative slot means nothing is selected.
            If ang.IFacc(zr.TabIndex) >= 0 Then
                zr.Items.Item(ang.IFacc(zr.TabIndex)).Selected = True
            End If
        Next

        ' Setting the floor fires LstPiano_SelectedIndexChanged, which clears the room type, so
        ' the room type must be set after it.
        LstPiano.SelectedIndex = ang.piano
        ' ambiente holds the room type times 10 plus the source position, e.g. 23 gives type 2
        ' here and position 3 in LstAmbiente_SelectedIndexChanged.
        LstAmbiente.SelectedIndex = CInt(Math.Floor(ang.ambiente / 10))
        ' FindIndex returns -1 when the stored use is not in the list, which leaves no use
        ' selected.
        cboDestUso.SelectedIndex = cboDestUso.Items.Cast(Of ClsCboItem).ToList.FindIndex(Function(item) item.indice = ang.DestUso)

        Try
            TxtRis.Text = ang.Indice.ToString("0.0")
        Catch
            TxtRis.Text = ""
        End Try

        Confr()
    End Sub

    Private Sub LstPiano_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstPiano.SelectedIndexChanged
        LstAmbiente.Enabled = LstPiano.SelectedIndex >= 0
        LstAmbiente.SelectedIndex = -1
    End Sub

    Private Sub LstAmbiente_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstAmbiente.SelectedIndexChanged
        Dim i As Integer
        LvwSorgente.Items.Clear()

        For Each cnt As Control In PnlIFacc.Controls
            ' A control shows when its Tag text contains the room-type digit, e.g. a Tag of "02"
            ' shows for types 0 and 2.
            cnt.Visible = If(LstAmbiente.SelectedIndex >= 0, cnt.Tag.ToString.Contains(LstAmbiente.SelectedIndex.ToString), False)
        Next

        If LstAmbiente.SelectedIndex >= 0 Then
            Dim imglistN As New ImageList With {.ImageSize = New Size(150, 150)}

            ' Floors 0 and 1 with any room type but 1 get four images in a row from the table
            ' start; all other pairs get only the start image.
            If Not (LstAmbiente.SelectedIndex = 1) And LstPiano.SelectedIndex < 2 Then
                For i = 0 To 3
                    imglistN.Images.Add(ImgSorgenti.Images(indexSorgenti(LstPiano.SelectedIndex, LstAmbiente.SelectedIndex) + i))
                Next i
            Else
                imglistN.Images.Add(ImgSorgenti.Images(indexSorgenti(LstPiano.SelectedIndex, LstAmbiente.SelectedIndex)))
            End If

            Dim oldList As ImageList = LvwSorgente.LargeImageList
            LvwSorgente.LargeImageList = imglistN
            ' The replaced list is disposed unless it is the shared ImgSorgenti, which the form
            ' still needs as the image source.
            If oldList IsNot Nothing AndAlso oldList IsNot ImgSorgenti Then oldList.Dispose()
            LvwSorgente.LargeImageList.ImageSize = New Size(150, 150)

            For i = 0 To imglistN.Images.Count - 1
                LvwSorgente.Items.Add("", i)
            Next

            For Each it As ListViewItem In LvwSorgente.Items
                ' Comparison binds tighter than And, so an item is selected only when its index
                ' equals the stored position and ambiente is not negative.
                it.Selected = it.Index = (ang.ambiente Mod 10) And ang.ambiente >= 0
            Next
        End If
    End Sub

    Private Sub PnlD_VisibleChanged(sender As Object, e As EventArgs) Handles pnlD0.VisibleChanged, pnlD1.VisibleChanged, pnlD2.VisibleChanged
        Dim pnl As Panel = DirectCast(sender, Panel)
        ' Hiding a panel, or leaving its list with no selection, clears both the text box and the
        ' list, so a hidden component shows no old value.
        If pnl.Visible = False OrElse pnl.Controls.OfType(Of ListView).First.SelectedIndices.Count = 0 Then
            pnl.Controls.OfType(Of TextBox).First.Text = ""
            pnl.Controls.OfType(Of ListView).First.SelectedIndices.Clear()
        End If
    End Sub

    Private Sub LvwFacciata_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Lvw2.SelectedIndexChanged, Lvw1.SelectedIndexChanged, Lvw0.SelectedIndexChanged
        Dim lvw As ListView = DirectCast(sender, ListView)
        If lvw.SelectedIndices.Count > 0 Then
            ' The text box is matched to the list by the same TabIndex within the same parent
            ' panel, and it gets the facade's Indice text.
            For Each txt As TextBox In lvw.Parent.Controls.OfType(Of TextBox).Where(Function(lstTxt) lstTxt.TabIndex = lvw.TabIndex And lvw.SelectedIndices.Count > 0)
                txt.Text = lvw.Items(lvw.SelectedIndices(0)).SubItems(1).Text
            Next
        End If
    End Sub

    Private Sub CalcolaD2mnTw()
        ' Each check writes its value to ang before the next one runs, so an early exit leaves the
        ' earlier fields already changed.
        If TxtDescr.Text.Equals("") Then
            MessageBox.Show("Inserire la descrizione", "!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtDescr.Focus()
            Exit Sub
        Else
            ang.Descr = TxtDescr.Text
        End If

        If LstPiano.SelectedIndex = -1 Then
            MessageBox.Show("Selezionare il piano", "!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LstPiano.Focus()
            Exit Sub
        Else
            ang.piano = LstPiano.SelectedIndex
        End If

        If LstAmbiente.SelectedIndex = -1 Then
            MessageBox.Show("Selezionare il tipo di ambiente", "!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LstAmbiente.Focus()
            Exit Sub
        End If

        If LvwSorgente.SelectedIndices.Count = 0 Then
            MessageBox.Show("Selezionare la posizione della sorgente", "!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            ang.ambiente = (LstAmbiente.SelectedIndex * 10) + LvwSorgente.SelectedIndices(0)
        End If

        ' Only visible lists are checked and stored; the IFacc slots of hidden lists keep their
        ' earlier values.
        For Each zr As ListView In {Lvw0, Lvw1, Lvw2}.Where(Function(l) l.Visible)
            If zr.SelectedIndices.Count = 0 OrElse zr.SelectedIndices(0) = -1 Then
                MessageBox.Show("Selezionare tutti gli elementi che compongono la facciata", "!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                zr.Focus()
                Exit Sub
            End If
            ang.IFacc(zr.TabIndex) = zr.SelectedIndices(0)
        Next

        TxtRis.Text = ang.Indice.ToString("0.0")
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        ' The result box is cleared first, so any check that exits inside CalcolaD2mnTw leaves it
        ' empty.
        TxtRis.Text = ""
        Call CalcolaD2mnTw()

        ' An empty result box or an index of 0 is taken as not computed, and the dialog stays open.
        If TxtRis.Text = "" OrElse ang.Indice = 0 Then
            Exit Sub
        End If

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAnnulla.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub BtnCalcola_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCalcola.Click
        CalcolaD2mnTw()
        ' Confr runs after the calculation so the comparison panels are redrawn with the new
        ' Indice.
        Confr()
    End Sub

    Private Sub CboDestUso_SelectedIndexChanged(sender As Object, e As EventArgs)
        If cboDestUso.SelectedIndex < 0 OrElse ang Is Nothing Then Exit Sub
        ang.DestUso = CType(cboDestUso.SelectedItem, ClsCboItem).indice
        Confr()
    End Sub

    Private Sub Confr()
        ' The handler is detached while the box is unchecked so the flag in ang is not reset;
        ' unchecking first makes the next line a real change, so the handler runs and redraws the
        ' panel whenever the flag is set.
        RemoveHandler chkDPCM.CheckedChanged, AddressOf ChkDPCM_CheckedChanged
        chkDPCM.Checked = False
        pnlDPCM.Visible = False
        AddHandler chkDPCM.CheckedChanged, AddressOf ChkDPCM_CheckedChanged
        chkDPCM.Checked = ang.bDPCM
        RemoveHandler chkCAM.CheckedChanged, AddressOf ChkCAM_CheckedChanged
        chkCAM.Checked = False
        pnlCAM.Visible = False
        AddHandler chkCAM.CheckedChanged, AddressOf ChkCAM_CheckedChanged
        chkCAM.Checked = ang.bCAM
        RemoveHandler chkUte.CheckedChanged, AddressOf ChkUte_CheckedChanged
        chkUte.Checked = False
        pnlUte.Visible = False
        AddHandler chkUte.CheckedChanged, AddressOf ChkUte_CheckedChanged
        chkUte.Checked = ang.bUte
    End Sub

    Private Sub ChkDPCM_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDPCM.CheckedChanged
        If chkDPCM.Checked Then
            ang.bDPCM = True
            pnlDPCM.Visible = True
            ' Column 0 of ang.Item is the threshold for the current use; the result is green when
            ' Indice reaches it and salmon when it does not.
            Dim zr As Double = ang.Item(ang.DestUso, 0)
            lblD2mnTwDPCM.Text = zr.ToString
            lblD2mnTwDPCM.BackColor = If(ang.Indice >= zr, Color.LightGreen, Color.Salmon)
        Else
            pnlDPCM.Visible = False
            ang.bDPCM = False
        End If
    End Sub

    Private Sub ChkCAM_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCAM.CheckedChanged
        If chkCAM.Checked Then
            ang.bCAM = True
            pnlCAM.Visible = True
            Dim zr As Double = ang.Item(ang.DestUso, 1)
            lblD2mnTwCAM.Text = zr.ToString
            lblD2mnTwCAM.BackColor = If(ang.Indice >= zr, Color.LightGreen, Color.Salmon)
        Else
            ang.bCAM = False
            pnlCAM.Visible = False
        End If
    End Sub

    Private Sub ChkUte_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUte.CheckedChanged
        If chkUte.Checked Then
            ang.bUte = True
            pnlUte.Visible = True
            Dim zr As Double = ang.Item(ang.DestUso, 2)
            txtD2mnTwUte.Text = zr.ToString
            ' A threshold of 0 is shown in gray and is not compared.
            txtD2mnTwUte.BackColor = If(zr = 0, Color.LightGray, If(ang.Indice >= zr, Color.LightGreen, Color.Salmon))
        Else
            ang.bUte = False
            pnlUte.Visible = False
        End If
    End Sub

    Private Sub TxtD2mnTwUte_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD2mnTwUte.Validated
        ' The typed value is stored as column 2 for the current use, so that threshold is kept per
        ' use.
        Dim zr As Double = ZenvozoUtil.Val(txtD2mnTwUte.Text)
        ang.Item(ang.DestUso, 2) = zr
        txtD2mnTwUte.BackColor = If(zr = 0, Color.LightGray, If(ang.Indice >= zr, Color.LightGreen, Color.Salmon))
    End Sub
End Class
