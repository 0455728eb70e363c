' Lets the user pick a saved set of six coefficients from the AssDelta table in the user database
' and copy it onto chosen surfaces of a ClsAssorb object. On activation, CaricaDelta fills the
' grid, and the ClsAssorb object is fetched from Prog.calcoli(9) using the public ID, which must
' be set before the form is shown. Clicking a row records its ID in IDdelta, and a click in the
' last column deletes that row instead. BtnSel then writes the row's values into the Delta matrix
' for each ticked surface and closes the form.
Imports it.zenvozo.base

Public Class FrmApriAssDelta
    Public ID As Integer
    Dim assorb As ClsAssorb
    ''' <summary>
    ''' Archive ID of the chosen row. Zero means no row is chosen, which BtnSel rejects.
    ''' </summary>
    Dim IDdelta As Integer
    ''' <summary>
    ''' One flag per surface (0 to 5), indexed by the checkbox Tag: 1 means the surface receives the
    ''' values.
    ''' </summary>
    Dim bSup(5) As Byte
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        Prog.ColForm(Me)
        '
        ' Aggiungere le eventuali istruzioni di inizializzazione nella parte successiva a InitializeComponent().
        '
    End Sub
    Private Sub CaricaDelta()
        Dim sq As New SQLite.SQLiteCommand(ZenvozoIO.connUte)
        sq.CommandText = "SELECT * FROM AssDelta ORDER BY ID"
        Dim R As SQLite.SQLiteDataReader

        Try
            R = sq.ExecuteReader
        Catch ex As Exception
            ' A missing table is an archive with no saved coefficients: the list stays empty.
            If Not ex.Message Like "*no such table*" Then MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        GrdDelta.Rows.Clear()
        Try
        While R.Read()
            GrdDelta.Rows.Add()
            With GrdDelta.Rows(GrdDelta.Rows.Count - 1)
                .HeaderCell.Value = R("ID").ToString
                .Cells(0).Value = R("descr").ToString
                ' Values are read by position: the six consecutive columns starting at Hz125 fill
                ' grid cells 1 to 6. For example, if Hz125 is ordinal 2, reader columns 2 to 7 go
                ' to cells 1 to 6.
                Dim i As Integer = R.GetOrdinal("Hz125")
                For c As Integer = i To i + 5
                    .Cells(1 + c - i).Value = CDbl(R(c))
                Next
                ' Column 7 works as a delete button, handled in GrdDelta_CellClick.
                .Cells(7).Value = "Elimina"
            End With
        End While
        Finally
            R.Close()
            sq.Dispose()
        End Try
        GrdDelta.ClearSelection()
        If GrdDelta.Rows.Count = 0 Then BtnSel.Enabled = False
        ' A single row is chosen automatically, so BtnSel works without a click.
        If GrdDelta.Rows.Count = 1 Then IDdelta = CInt(GrdDelta.Rows(0).HeaderCell.Value)
    End Sub
    Private Sub GrdDelta_Resize(sender As Object, e As EventArgs) Handles GrdDelta.Resize
        With GrdDelta
            ' The description column takes whatever width columns 1 to 7, the row headers and a 20
            ' px margin leave, but never less than 100.
            Dim w As Integer = .Width - .RowHeadersWidth - 20
            For i As Integer = 1 To 7
                w -= .Columns(i).Width
            Next
            If w < 100 Then w = 100
            .Columns(0).Width = w
        End With
    End Sub

    Private Sub GrdDelta_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdDelta.CellClick

        ' Header-row clicks arrive with RowIndex -1.
        If e.RowIndex < 0 Then Exit Sub

        IDdelta = CInt(GrdDelta.Rows(e.RowIndex).HeaderCell.Value)

        If e.ColumnIndex = 7 Then
            If MessageBox.Show(String.Format("Eliminare i coefficienti {0}?", IDdelta), "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

            Dim sq As New SQLite.SQLiteCommand(String.Format("DELETE FROM AssDelta WHERE ID={0}", IDdelta), ZenvozoIO.connUte)
            Try
                sq.ExecuteNonQuery()
                ' Reset because the deleted row was the chosen one.
                IDdelta = 0
                CaricaDelta()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            Exit Sub
        End If
    End Sub

    Private Sub BtnSel_Click(sender As Object, e As EventArgs) Handles BtnSel.Click
        If IDdelta = 0 Then
            MessageBox.Show("Selezionare i coefficienti")
            GrdDelta.Focus()
            Exit Sub
        End If

        Dim n As Integer = 0
        ' Every control in GrpSup is cast to CheckBox, and its Tag must be 0 to 5.
        For Each ctrl As CheckBox In GrpSup.Controls
            If ctrl.Checked Then
                bSup(ctrl.Tag) = 1
                n += 1
            Else
                bSup(ctrl.Tag) = 0
            End If
        Next

        If n = 0 Then
            MessageBox.Show("Selezionare almeno un superficie")
            GrpSup.Focus()
            Exit Sub
        End If

        ' An archive row holds one surface's values: they go to every chosen surface.
        Dim riga As DataGridViewRow = GrdDelta.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.HeaderCell.Value) = IDdelta)
        For i As Integer = 0 To 5
            If bSup(i) = 1 Then
                ' Surfaces that are not ticked keep their existing Delta values.
                For j As Integer = 0 To 5 : assorb.Delta(i, j) = CDbl(riga.Cells(j + 1).Value) : Next
            End If
        Next

        Me.Close()
    End Sub

    Private Sub FrmApriAssDelta_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' This runs on every activation, so the grid is reloaded each time the form regains focus.
        CaricaDelta()
        assorb = DirectCast(Prog.calcoli(9)(ID), ClsAssorb)
    End Sub

    Private Sub BtnAnnulla_Click(sender As Object, e As EventArgs) Handles BtnAnnulla.Click
        Me.Close()
    End Sub
End Class
