' A grid control that lists the items of Prog.Abaco through a BindingList and a BindingSource, and
' rebuilds that list whenever the collection raises CollectionChanged. Clicks on the action
' columns are passed on as events carrying the clicked item, so the host does the editing,
' duplicating, deleting or saving. Clicking a column header sorts the bound list by reflection on
' that column's property. Rows are coloured and locked by the suffix of their category. Numeric
' cell input is accepted with either a comma or a dot as the decimal separator.
Imports it.zenvozo.base
Imports System.Data.SQLite
Imports System.ComponentModel
Imports System.Globalization

Public Class UcAbaco

#Region "Eventi"
    ''' <summary>
    ''' These events only report the clicked item. The control itself never changes Prog.Abaco; any
    ''' change comes from the handler and then returns here through CollectionChanged.
    ''' </summary>
    Public Event Modifica(item As ClsPareteAcu)
    Public Event Duplica(item As ClsPareteAcu)
    Public Event Elimina(item As ClsPareteAcu)
    Public Event Salva(item As ClsPareteAcu)
#End Region

    'Grafica
    Dim blElem As BindingList(Of ClsPareteAcu)
    Dim bsElem As New BindingSource
    ''' <summary>
    ''' Holds the last sort direction for each DataPropertyName; True means ascending.
    ''' </summary>
    Dim _sortDirections As New Dictionary(Of String, Boolean)
    Dim filtroCat As String = ""
    Private Sub UcAbaco_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' In the designer the setup is skipped, so Load never reaches Prog.
        If LicenseManager.UsageMode = LicenseUsageMode.Designtime Then Exit Sub
        If Prog Is Nothing OrElse Prog.Abaco Is Nothing Then Exit Sub

        'Impostazioni controlli
        ColControlli(Controls)

        ' Columns 0 to 6 are bound by position, and CellClick treats index 7 onward as action
        ' columns. Reordering the columns in the designer means updating these indices.
        GrdElem.AutoGenerateColumns = False
        GrdElem.Columns(0).DataPropertyName = "Descr"
        GrdElem.Columns(1).DataPropertyName = "CatDescr"
        GrdElem.Columns(2).DataPropertyName = "MassaSup"
        GrdElem.Columns(3).DataPropertyName = "IndiceRw"
        GrdElem.Columns(4).DataPropertyName = "IndiceLw"
        GrdElem.Columns(5).DataPropertyName = "RigDin"
        GrdElem.Columns(6).DataPropertyName = "SpessD"

        blElem = New BindingList(Of ClsPareteAcu)
        bsElem.DataSource = blElem

        GrdElem.DataSource = bsElem

        Dim FillGrid = Sub()

                           ' Notifications are switched off during the refill so the grid gets a
                           ' single reset instead of one event per item.
                           blElem.RaiseListChangedEvents = False
                           blElem.Clear()

                           For Each pc As ClsPareteAcu In Prog.Abaco
                               blElem.Add(pc)
                           Next

                           blElem.RaiseListChangedEvents = True
                           blElem.ResetBindings()

                       End Sub

        ' Every change to the collection rebuilds the whole list in collection order, which drops
        ' any order set by a header click.
        AddHandler Prog.Abaco.CollectionChanged, Sub() FillGrid()

        FillGrid()

    End Sub

    Private Sub GrdElem_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdElem.CellClick

        ' A RowIndex of -1 is the header row, so header clicks are ignored here.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 7 Then

            Dim currElem As ClsPareteAcu = GrdElem.Rows(e.RowIndex).DataBoundItem

            Dim i As Integer = Prog.Abaco.IndexOf(currElem)
            Select Case GrdElem.Columns(e.ColumnIndex).Name
                Case "colModifica"
                    RaiseEvent Modifica(currElem)
                Case "colDuplica"
                    RaiseEvent Duplica(currElem)
                Case "colElimina"
                    RaiseEvent Elimina(currElem)
                Case "colSalva"
                    RaiseEvent Salva(currElem)
            End Select

        End If

    End Sub

    Private Sub GrdElem_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) _
        Handles GrdElem.ColumnHeaderMouseClick

        ' Ottieni la colonna su cui è stato fatto clic
        Dim column As DataGridViewColumn = GrdElem.Columns(e.ColumnIndex)

        ' Ottieni il nome della proprietà associata alla colonna
        Dim propertyName As String = column.DataPropertyName
        If String.IsNullOrEmpty(propertyName) Then
            Exit Sub
        End If

        ' Inverti la direzione dell'ordinamento per questa proprietà
        Dim ascending As Boolean = True
        ' The first click on a column sorts ascending. Each later click flips the stored value,
        ' for example True to False (descending) and then back to True.
        If _sortDirections.ContainsKey(propertyName) Then
            ascending = Not _sortDirections(propertyName)
            _sortDirections(propertyName) = ascending
        Else
            _sortDirections(propertyName) = True
            ascending = True
        End If

        ' Ordina gli elementi
        Dim sortedList = If(ascending,
                            blElem.OrderBy(Function(x) x.GetType().GetProperty(propertyName).GetValue(x, Nothing)),
                            blElem.OrderByDescending(Function(x) x.GetType().GetProperty(propertyName).GetValue(x, Nothing))).ToList()


        ' The list is refilled with notifications off, the same way FillGrid does it, so the grid
        ' redraws once.
        blElem.RaiseListChangedEvents = False
        blElem.Clear()
        sortedList.ForEach(Sub(x) blElem.Add(x))
        blElem.RaiseListChangedEvents = True
        blElem.ResetBindings()

        ' Imposta la direzione dell'icona di ordinamento
        column.HeaderCell.SortGlyphDirection = If(ascending, SortOrder.Ascending, SortOrder.Descending)

        ' Rimuove l'ordinamento dalle altre colonne
        For Each col As DataGridViewColumn In GrdElem.Columns
            If col IsNot column Then
                col.HeaderCell.SortGlyphDirection = SortOrder.None
            End If
        Next

    End Sub

    Private Sub GrdElem_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) _
        Handles GrdElem.DataBindingComplete

        ' Modify colors based on item properties
        For rn As Integer = 0 To GrdElem.Rows.Count - 1

            Dim row As DataGridViewRow = GrdElem.Rows(rn)
            Dim item As ClsPareteAcu = row.DataBoundItem

            ' The row header shows the item's 1-based position in Prog.Abaco, not its grid row.
            ' After sorting, the item at index 3 still shows "4" wherever it lands.
            Dim i As Integer = Prog.Abaco.IndexOf(item)
            row.HeaderCell.Value = (i + 1).ToString

            ' A null category is treated as empty. A category ending in "U" is editable on yellow;
            ' one ending in "A" or "Z" is read-only on white. Any other suffix leaves the row's
            ' previous state unchanged.
            Dim cat As String = If(item.cat, "")
            If cat.EndsWith("U") Then
                row.ReadOnly = False
                row.DefaultCellStyle.BackColor = Color.LightYellow
            ElseIf cat.EndsWith("A") OrElse cat.EndsWith("Z") Then
                row.ReadOnly = True 'se sono predefiniti non permetto la modifica, duplico e poi modifichi
                row.DefaultCellStyle.BackColor = Color.White
            End If

        Next

        ' Clears the current cell so no row shows as selected after binding.
        GrdElem.CurrentCell = Nothing

    End Sub

    Private Sub GrdElem_CellParsing(sender As Object, e As DataGridViewCellParsingEventArgs) _
        Handles GrdElem.CellParsing

        If e.RowIndex >= 0 AndAlso e.DesiredType.Name = "Double" Then

            Dim val As Double

            ' The input is first read with the comma turned into a dot under the invariant
            ' culture, so "2,5" gives 2.5. If that fails, the text is read as typed under the
            ' current culture.
            If Double.TryParse(e.Value.ToString.Replace(",", "."), NumberStyles.Any,
                      CultureInfo.InvariantCulture, val) OrElse Double.TryParse(e.Value.ToString,
                      NumberStyles.Any, CultureInfo.CurrentCulture, val) Then
                e.ParsingApplied = True
                e.Value = val
            Else
                ' When ParsingApplied is False, the grid's own parsing runs, and a failure there
                ' ends in DataError below.
                e.ParsingApplied = False
            End If

        End If

    End Sub

    Private Sub GrdElem_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) _
        Handles GrdElem.DataError

        ' When a value can't be stored, the user is warned, the edit is cancelled, and the cell is
        ' set to 0.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            MessageBox.Show("Inserisci un valore numerico")
            e.Cancel = True
            GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 0
            If GrdElem.IsCurrentCellDirty Then
                GrdElem.CancelEdit()
            End If
        End If

    End Sub

End Class
