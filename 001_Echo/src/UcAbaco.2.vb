' A user control that lists the ClsPareteAcu items of Prog.ParProg in a grid, optionally filtered
' by a category prefix, and turns clicks on action columns into events for the host. Load fixes
' the column bindings, puts a BindingList behind a BindingSource and calls Filter, which rebuilds
' that list; Filter runs again whenever ParProg raises CollectionChanged. Header clicks re-sort
' the same list by reflection. After each binding, rows are numbered by their position in ParProg
' and styled by category suffix, and cell parsing accepts comma or dot decimals.
Imports it.zenvozo.base
Imports System.ComponentModel
Imports System.Math
Imports Echo.modEcho
Imports System.Globalization

Public Class UcAbaco

    ''' <summary>
    ''' Filter and the sort refill this one list in place, so the grid stays bound to the same
    ''' object; it is Nothing until Load runs, and until then Filter does nothing.
    ''' </summary>
    Dim blElem As BindingList(Of ClsPareteAcu) 'Bindinglist da passare come DataSource in Binding con Bindingsource

    Dim bsElem As New BindingSource

    ''' <summary>
    ''' Keyed by DataPropertyName, True meaning the last sort was ascending: the first click on a
    ''' column sorts ascending, and each later click flips it.
    ''' </summary>
    Private _sortDirections As New Dictionary(Of String, Boolean)
    ''' <summary>
    ''' Kept between calls so that refreshes from CollectionChanged reuse the last category; a
    ''' leading "!" inverts the match, and an empty value means no filter.
    ''' </summary>
    Private filtroCat As String = ""

#Region "Proprietà"

#End Region

#Region "Eventi"
    Public Event Modifica(item As ClsPareteAcu)
    Public Event Duplica(item As ClsPareteAcu)
    Public Event Elimina(item As ClsPareteAcu)
    Public Event Salva(item As ClsPareteAcu)
    Public Event Seleziona(item As ClsPareteAcu)

#End Region

#Region "Metodi riferiti al Form"

    Private Sub UcAbaco_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        If LicenseManager.UsageMode = LicenseUsageMode.Designtime Then Exit Sub

        ' Without program data the list is never created, so the grid stays empty.
        If Prog Is Nothing OrElse Prog.ParProg Is Nothing Then Exit Sub

        ZenvozoForm.ColControlli(Controls, Prog.ApplCol)

        ' Columns are bound by position: the first six show data, and the action columns from
        ' index 6 on are handled in CellClick.
        GrdElem.AutoGenerateColumns = False
        GrdElem.Columns(0).DataPropertyName = "Descr"
        GrdElem.Columns(1).DataPropertyName = "CatDescr"
        GrdElem.Columns(2).DataPropertyName = "MassaSup"
        GrdElem.Columns(3).DataPropertyName = "IndiceRw"
        GrdElem.Columns(4).DataPropertyName = "IndiceLw"
        GrdElem.Columns(5).DataPropertyName = "RigDin"

        blElem = New BindingList(Of ClsPareteAcu)
        bsElem.DataSource = blElem
        GrdElem.DataSource = bsElem

        AddHandler Prog.ParProg.CollectionChanged, Sub() Filter()

        Filter()

    End Sub

    Public Sub Filter(Optional cat As String = Nothing)
        ' Nothing keeps the previous filter, while "" clears it, because it passes this check and
        ' then skips both Where clauses.
        If Not cat Is Nothing Then filtroCat = cat

        If blElem Is Nothing Then Exit Sub

        Dim q As IEnumerable(Of ClsPareteAcu) = Prog.ParProg.AsEnumerable

        If Not String.IsNullOrEmpty(filtroCat) Then
            If filtroCat.StartsWith("!") Then
                ' With "!AB", items with no cat or a cat not starting with "AB" are kept; without
                ' "!", items lacking cat are always dropped.
                q = q.Where(Function(p) p.cat Is Nothing OrElse Not p.cat.StartsWith(filtroCat.Substring(1)))
            Else
                q = q.Where(Function(p) p.cat IsNot Nothing AndAlso p.cat.StartsWith(filtroCat))
            End If
        End If

        ' Notifications are suspended while clearing and refilling so the grid is not refreshed
        ' per item; ResetBindings then sends a single reset.
        blElem.RaiseListChangedEvents = False
        blElem.Clear()

        For Each el In q
            blElem.Add(el)
        Next

        blElem.RaiseListChangedEvents = True
        blElem.ResetBindings()

    End Sub

    Private Sub GrdElem_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdElem.CellClick

        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 6 Then

            Dim i As ClsPareteAcu = CType(GrdElem.Rows(e.RowIndex).DataBoundItem, ClsPareteAcu)
            Dim index = Prog.ParProg.IndexOf(i)

            ' The control only raises the event with the bound item; subscribers do the actual
            ' work.
            Select Case GrdElem.Columns(e.ColumnIndex).Name
                Case "colModifica"
                    RaiseEvent Modifica(i)
                Case "colDuplica"
                    RaiseEvent Duplica(i)
                Case "colElimina"
                    RaiseEvent Elimina(i)
                Case "colSalva"
                    RaiseEvent Salva(i)
                Case "colSeleziona"
                    RaiseEvent Seleziona(i)
            End Select
        End If
    End Sub

    Private Sub GrdElem_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GrdElem.ColumnHeaderMouseClick

        Dim column As DataGridViewColumn = GrdElem.Columns(e.ColumnIndex)
        Dim propertyName As String = column.DataPropertyName

        If Not String.IsNullOrEmpty(propertyName) Then
            Dim direction As Boolean = True
            If _sortDirections.ContainsKey(propertyName) Then
                direction = Not _sortDirections(propertyName)
                _sortDirections(propertyName) = direction
            Else
                _sortDirections(propertyName) = True
                direction = True
            End If

            ' Values are read by property name and compared with the default comparer, so numeric
            ' columns sort numerically and text columns sort by string.
            Dim sortedList = If(direction,
                            blElem.OrderBy(Function(x) x.GetType().GetProperty(propertyName).GetValue(x, Nothing)),
                            blElem.OrderByDescending(Function(x) x.GetType().GetProperty(propertyName).GetValue(x, Nothing)))

            blElem.RaiseListChangedEvents = False
            blElem.Clear()
            sortedList.ToList().ForEach(Sub(x) blElem.Add(x))
            blElem.RaiseListChangedEvents = True
            blElem.ResetBindings()

            column.HeaderCell.SortGlyphDirection = If(direction, SortOrder.Ascending, SortOrder.Descending)
            ' Only the clicked column keeps a sort glyph.
            For Each col As DataGridViewColumn In GrdElem.Columns
                If col IsNot column Then
                    col.HeaderCell.SortGlyphDirection = SortOrder.None
                End If
            Next
        End If
    End Sub

    Private Sub GrdElem_DataBindingComplete(sender As Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles GrdElem.DataBindingComplete
        For i = 0 To GrdElem.Rows.Count - 1
            Dim r = GrdElem.Rows(i)
            Dim elem As ClsPareteAcu = CType(r.DataBoundItem, ClsPareteAcu)
            Dim indice = Prog.ParProg.IndexOf(elem)
            ' The number is the item's 1-based position in ParProg, not its grid row, so it
            ' follows the item through sorting and filtering; an item not found there shows "0".
            r.HeaderCell.Value = (indice + 1).ToString
            Dim cat As String = elem.cat
            If cat Is Nothing Then cat = ""
            ' A "U" suffix makes the row editable on a yellow background, while "A" or "Z" makes
            ' it read-only on white; any other suffix leaves the row unchanged.
            If cat.EndsWith("U") Then
                r.ReadOnly = False
                r.DefaultCellStyle.BackColor = Color.LightYellow
            ElseIf cat.EndsWith("A") OrElse cat.EndsWith("Z") Then
                r.ReadOnly = True
                r.DefaultCellStyle.BackColor = Color.White
            End If
        Next
    End Sub

    'Gestione valori numerici che possono avere "," o ".". La text box della grid non permette l'override del KeyPress senza eseguire l'override della grid (overriding deprecato)
    Private Sub GrdElem_CellParsing(sender As Object, e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles GrdElem.CellParsing
        If e.RowIndex < 0 Then Exit Sub

        If e.DesiredType.Name = "Double" Then
            Dim value As Double
            ' Commas become dots before an invariant parse, so "12,5" and "12.5" both give 12.5;
            ' on failure the grid's own parsing runs instead.
            If Double.TryParse(e.Value.ToString.Replace(",", "."), NumberStyles.Any, CultureInfo.InvariantCulture, value) Then
                e.ParsingApplied = True
                e.Value = value
            Else
                e.ParsingApplied = False
            End If
        End If
    End Sub

    'Gestione dell'inserimento valori errati
    Private Sub GrdElem_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles GrdElem.DataError
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        MessageBox.Show("Inserire un valore numerico")

        ' Cancel suppresses the grid's exception, the cell is reset to 0, and any pending edit is
        ' discarded.
        e.Cancel = True
        GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 0

        If GrdElem.IsCurrentCellDirty Then
            GrdElem.CancelEdit()
        End If
    End Sub

#End Region

End Class
