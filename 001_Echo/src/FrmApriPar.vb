' Lists stored constructions from the pareti table so the user can preview them, delete checked
' ones or load one into FrmParete.parete. Picking an entry in cboTipo sets catPar, and typing in
' txtFiltro sets sFiltro; both then rebuild the list through CaricaPar. Clicking a row loads it
' into a fresh ClsPareteAcu to fill grdMat and draw picGraf. Checkbox column 3 of grdPar, set row
' by row or all at once through ChkSel, decides which rows Open and Delete act on, and Open needs
' exactly one checked row.
Imports it.zenvozo.base
Imports System.Data.SQLite

Partial Public Class FrmApriPar
    Inherits Form


    ''' <summary>
    ''' Category code chosen in cboTipo; empty means no category condition, and it is passed on to
    ''' Apri when a construction is opened.
    ''' </summary>
    Dim catPar As String
    ''' <summary>
    ''' Description filter text; empty adds no LIKE condition.
    ''' </summary>
    Dim sFiltro As String = ""

    ''' <summary>
    ''' Rebuilds grdPar from a query assembled piece by piece, then clears the preview because no
    ''' row is selected afterwards.
    ''' </summary>
    Private Sub CaricaPar()
        Dim comma As String
        If catPar = "" Then
            comma = "SELECT * FROM pareti WHERE 1=1"
        Else
            ' Of the codes set in CboOrient, "TPU" and "APU" contain P and take this branch, while
            ' "TSU", "AMU" and "ASU" take the other.
            If catPar Like "*P*" Then
                ' For example, "TPU" matches rows with cat "TPU", cat 'Parete', or no cat and
                ' orient above 0.
                comma = "SELECT * FROM pareti WHERE (cat=@cat OR cat='Parete' OR ((cat IS NULL OR cat='') AND orient>0))"
            Else
                comma = "SELECT * FROM pareti WHERE (cat=@cat OR cat='Solaio' OR ((cat IS NULL OR cat='') AND orient<1))"
            End If
        End If
        If Not String.IsNullOrEmpty(sFiltro) Then
            comma &= " AND descr LIKE @filtro"
        End If
        comma &= " ORDER BY IDpar"
        Using cmd As New SQLiteCommand(comma, ZenvozoIO.connUte)
        ' Parameters are added under the same conditions that added their placeholders, keeping
        ' the SQL and the parameters in step.
        If catPar <> "" Then
            cmd.Parameters.AddWithValue("@cat", catPar)
        End If
        If Not String.IsNullOrEmpty(sFiltro) Then
            cmd.Parameters.AddWithValue("@filtro", "%" & sFiltro & "%")
        End If
        Dim r As SQLiteDataReader
        Try
            ' On failure the message is shown and the grid keeps its previous rows.
            r = cmd.ExecuteReader
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        Dim i As Integer = 0
        Try
        With grdPar
            ' After a reload no row is checked, so both buttons start disabled.
            grdPar.Rows.Clear()
            btnApri.Enabled = False
            btnElim.Enabled = False
            Do While r.Read
                .Rows.Add()
                ' The row header holds IDpar, which the click, delete and open handlers read back
                ' with CInt.
                .Rows(i).HeaderCell.Value = r.Item("IDpar").ToString
                .Rows(i).Cells(0).Value = r.Item("descr").ToString
                .Rows(i).Cells(1).Value = CType(r.Item("spess"), Double)
                .Rows(i).Cells(2).Value = CType(r.Item("massaSup"), Double)
                i = i + 1
            Loop
            'Metto al minimo la visualizzazione delle celle
            .CurrentCell = Nothing
        End With
        Finally
            ' Finally closes the reader even if filling the grid throws.
            r.Close()
        End Try
        End Using
        grdMat.Rows.Clear()
        picGraf.Image = Nothing

    End Sub

    ''' <summary>
    ''' Maps cboTipo indexes 0 to 4 onto the category codes, and clears everything when nothing is
    ''' selected.
    ''' </summary>
    Private Sub CboOrient_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTipo.SelectedIndexChanged
        If cboTipo.SelectedIndex < 0 Then
            grdPar.Rows.Clear()
            grdMat.Rows.Clear()
            picGraf.Image = Nothing
            btnApri.Enabled = False
            btnElim.Enabled = False
        Else
            ChkSel.Visible = True
            Select Case cboTipo.SelectedIndex
                Case 0
                    catPar = "TPU"
                Case 1
                    catPar = "TSU"
                Case 2
                    catPar = "APU"
                Case 3
                    catPar = "AMU"
                Case 4
                    catPar = "ASU"
            End Select
            ' DoEvents lets the wait cursor paint before the query runs.
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()
            CaricaPar()
            Cursor.Current = Cursors.Default
            Application.DoEvents()
        End If
    End Sub
    Private Sub GrdPar_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPar.CellClick
        If e.RowIndex >= 0 Then
            Dim IDPar As Integer = CInt(grdPar.Rows(e.RowIndex).HeaderCell.Value)
            Dim t As New ClsPareteAcu
            ' Apri fills t.materiali for this ID, and grdMat shows one row per layer, numbered
            ' from 1.
            t.Apri(ZenvozoIO.connUte, "pareti", "paretiMat", 0, IDPar, "")
            With grdMat
                .Rows.Clear()
                For i As Integer = 0 To t.materiali.Count - 1
                    .Rows.Add()
                    .Rows(i).HeaderCell.Value = (i + 1).ToString
                    .Rows(i).Cells(0).Value = t.materiali(i).cat
                    .Rows(i).Cells(1).Value = t.materiali(i).Descr
                    .Rows(i).Cells(2).Value = t.materiali(i).Spess
                    .Rows(i).Cells(3).Value = t.materiali(i).MassaSup
                Next
                'Metto al minimo la visualizzazione delle celle
                .CurrentCell = Nothing
            End With
            t.Grafico(picGraf, 10, 20, 10, 20, 1, "", 0, 0, 100)
        End If
    End Sub

    Private Sub BtnElim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElim.Click
        If MsgBox("Eliminare gli elementi selezionati?", MsgBoxStyle.YesNo, "Elimina") = MsgBoxResult.No Then
            Exit Sub
        End If
        ' Deletes every row whose column 3 checkbox is true, by IDpar, then reloads so the grid
        ' matches the table.
        For Each r As DataGridViewRow In grdPar.Rows.OfType(Of DataGridViewRow).Where(Function(x) CBool(x.Cells(3).Value))
            Dim IDPar As Integer = CInt(r.HeaderCell.Value)
            Dim t As New ClsPareteAcu
            t.Elimina(ZenvozoIO.connUte, "pareti", "IDpar", IDPar)
        Next
        CaricaPar()
    End Sub

    Private Sub BtnApri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApri.Click
        ' First is taken from the checked rows, and btnApri is enabled only when exactly one is
        ' checked.
        Dim IDPar As Integer = CInt(grdPar.Rows.OfType(Of DataGridViewRow).Where(Function(x) CBool(x.Cells(3).Value)).First.HeaderCell.Value)
        ' Loads the choice into the shared FrmParete.parete together with catPar.
        FrmParete.parete.Apri(ZenvozoIO.connUte, "pareti", "paretiMat", 0, IDPar, catPar)
        Me.Close()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        ZenvozoForm.ColForm(Me, My.Resources.echo, ApplCol)

    End Sub


    Private Sub ChkSel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSel.CheckedChanged
        Dim r As DataGridViewRow

        For Each r In grdPar.Rows
            r.Cells(3).Value = ChkSel.Checked
        Next r
        ' Checking ChkSel enables Open only when the grid holds exactly one row.
        btnApri.Enabled = (ChkSel.Checked AndAlso grdPar.Rows.OfType(Of DataGridViewRow).Count = 1)
        btnElim.Enabled = (ChkSel.Checked AndAlso grdPar.Rows.OfType(Of DataGridViewRow).Any)
    End Sub

    Private Sub GrdPar_CellFormatting(ByVal sender As Object, ByVal e As EventArgs) Handles grdPar.CellFormatting
        ZenvozoGraf.DisegnaChkSelInGrd(ChkSel, CType(sender, DataGridView), ZenvozoGraf.colEcho, 0)
    End Sub

    ''' <summary>
    ''' Commits a checkbox edit at once so the counts below see the new value instead of waiting for
    ''' the cell to leave edit mode.
    ''' </summary>
    Private Sub GrdPar_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPar.CurrentCellDirtyStateChanged
        If grdPar.CurrentCell.RowIndex >= 0 AndAlso grdPar.CurrentCell.ColumnIndex >= 3 Then
            If grdPar.IsCurrentCellDirty Then
                If grdPar.CurrentCell.ColumnIndex = 3 Then
                    grdPar.CommitEdit(DataGridViewDataErrorContexts.Commit)
                    btnApri.Enabled = grdPar.Rows.Cast(Of DataGridViewRow).Count(Function(x) Convert.ToBoolean(x.Cells(3).Value)) = 1
                    btnElim.Enabled = grdPar.Rows.Cast(Of DataGridViewRow).Any(Function(x) Convert.ToBoolean(x.Cells(3).Value))
                End If
            End If
        End If
    End Sub

    Private Sub FrmApriPar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form opens with no category, and ChkSel stays hidden until one is chosen.
        cboTipo.SelectedIndex = -1
        ChkSel.Visible = False
    End Sub

    ''' <summary>
    ''' Each change of text reloads the list.
    ''' </summary>
    Private Sub TxtFiltro_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFiltro.TextChanged
        sFiltro = txtFiltro.Text
        CaricaPar()
    End Sub
End Class
