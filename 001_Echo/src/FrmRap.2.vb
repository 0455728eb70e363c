' Edits one category of calculations, chosen by TipoRap, as rows of GrdRap, and keeps three views
' in step: the list Prog.calcoli(TipoRap), the grid, and the matching branch of
' FrmMainEcho.TrvProg. Each grid row's header value is read back as a 1-based position into that
' list, so adds, deletes, duplicates and moves must keep list order, grid rows and tree nodes
' aligned. On activation ImpostaGrd sets column visibility and editability from the project mode,
' then Carica rebuilds the rows. For facade calculations (TipoRap 1), a second grid manages
' corner-room calculations in Prog.calcoli(10), whose IFacc arrays hold facade positions that
' deletes and moves renumber.
Imports System.Windows.Forms
Imports it.zenvozo.base


Public Class FrmRap

    ''' <summary>
    ''' While True, GrdRap_CellEndEdit ignores edits, so filling the grid cannot write back into the
    ''' calculations; Load and the end of Carica clear it.
    ''' </summary>
    Dim bLoading As Boolean = True
    
    ' 0 = divisorio, 1 = facciata, 2 = pannello, 3 = calpestio, 4 impianto continuo, 5 impianto discontinuo, 9 = assorbimento
        
    Public TipoRap As Byte

    Public Sub New()
        InitializeComponent()
        Inizializza(Me)
        lblWarn.ForeColor = Color.Red
        ' Activated runs ImpostaGrd again, so the layout follows the current project settings each
        ' time the form comes forward.
        ImpostaGrd()
    End Sub

    Private Sub GrdRap_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdRap.CellEndEdit

        If Not bLoading Then
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

                ' The header value, not e.RowIndex, gives the position in the list; it is read as
                ' 1-based, so header 3 selects item 2.
                Dim riga As Integer = CInt(GrdRap.Rows(e.RowIndex).HeaderCell.Value) - 1

                ' Dichiaro il calcolo in esame
                Dim calcolo As ClsCalcolo = Prog.calcoli(TipoRap)(riga)

                ' Variabile in cui inserisco il valore
                Dim Valore As Object
                Dim NewName As String

                ' Estraggo la descrizione
                If e.ColumnIndex = 0 Then
                    ' The calculation being renamed is excluded, so keeping its own name does not
                    ' count as a clash; any other match is made unique.
                    NewName = ZenvozoStringhe.GetUniqueName(Prog.calcoli(TipoRap).Except({calcolo}), GrdRap.Rows(e.RowIndex).Cells(0).Value.ToString)
                    GrdRap.Rows(e.RowIndex).Cells(0).Value = NewName
                    calcolo.Descr = NewName

                    ' Cambio nome al nodo del treeview
                    FrmMainEcho.TrvProg.Nodes("ndCalc").Nodes(SelNodo(TipoRap)).Nodes(riga).Text = NewName
                    ' A rename changes no numeric value, so the method returns without reloading
                    ' the grid.
                    Exit Sub                    
                Else
                    Valore = GrdRap.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                End If

                ' For plant types, column 2 is stored without a reload. Non-numeric text stores 0,
                ' and CInt rounds halves to even, so 2.5 becomes 2 and 3.5 becomes 4.
                If e.ColumnIndex = 2 AndAlso ((TipoRap = 4) Or (TipoRap = 5)) Then calcolo.Mui = If(IsNumeric(Valore), CInt(Valore), 0)
                    
                ' Se sono impianti discontinui e nella colonna 2 vi sono i valori del rumore normalizzato, allora carico
                If (TipoRap = 4) Or (TipoRap = 5) Then
                    If e.ColumnIndex = 3 Then
                        Dim Val As Double = If(IsNumeric(Valore), CDbl(Valore), 0)
                        ' Reloading only on a real change avoids rebuilding every row when the
                        ' cell is left unchanged.
                        If calcolo.Indice <> Val Then
                            calcolo.Indice = Val
                            ' Carica rebuilds all rows from the list, so any values that
                            ' ScriviRiga derives from the new index are redrawn; exiting
                            ' afterwards skips the rest of this handler.
                            Carica()
                            Exit Sub
                        End If
                    End If
                Else
                    ' For every non-plant type, column 2 is read as an integer, with non-numeric
                    ' text stored as 0.
                    Dim Val As Int32 = If(IsNumeric(Valore), CInt(Valore), 0)
                    If e.ColumnIndex = 2 AndAlso calcolo.Mui <> Val Then
                        calcolo.Mui = Val
                        Carica()
                    End If
                End If

            End If
        End If

    End Sub


    Private Sub FrmRap_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' The corner group is hidden first, so it stays visible only when ImpostaGrd shows it
        ' again for facades in certification mode.
        grpFaccAng.Visible = False
        ' The archive button is hidden only for plant types (4 and 5) outside sample mode.
        BtnArch.Visible = (Prog.TipoCalc = 2) Or Not ((TipoRap = 4) Or (TipoRap = 5))
        ImpostaGrd()
        Carica()
    End Sub

    Private Sub ImpostaGrd()

        With GrdRap

            ' Column 7 is the save button; it is shown by default and hidden below only for plant
            ' types in certification mode.
            .Columns(7).Visible = True
            ' Se in modalità campione lo attivo a sola lettura e lo visualizzo
            If Prog.TipoCalc = 2 Then

                ' In sample mode, columns 1 to 3 are all read-only, so only the description column
                ' can still be edited through CellEndEdit.
                .Columns(1).Visible = True
                .Columns(1).ReadOnly = True

                .Columns(2).Visible = True
                .Columns(2).ReadOnly = True

                .Columns(3).ReadOnly = True

            Else

                ' Modalità certificazione:
                .Columns(1).Visible = False

                ' Se sono valutazioni oggettive, allora compare la colonna in cui inserire
                ' altezza. Altrimenti non compare
                If Prog.Bclass = 1 Then
                    ' Column 2 holds the value that CellEndEdit stores in Mui.
                    .Columns(2).Visible = True
                    .Columns(2).ReadOnly = False
                Else
                    .Columns(2).Visible = False
                End If

                ' Colonna indice valutazione
                ' se impianti continui, discontinui si può inserire manualmente
                If (TipoRap = 4) Or (TipoRap = 5) Then
                    .Columns(3).ReadOnly = False
                    .Columns(7).Visible = False
                ElseIf TipoRap = 1 Then
                    .Columns(3).ReadOnly = True
                    grpFaccAng.Visible = True
                Else
                    .Columns(3).ReadOnly = True
                End If

            End If

            ' Coloro le colonne editabili di giallo e quelle non di bianco
            For i As Int32 = 0 To 3
                ' Only columns 0 to 3 are recoloured; the button columns keep their own style.
                .Columns(i).DefaultCellStyle.BackColor = If(.Columns(i).ReadOnly, Color.White, Color.LightYellow)
            Next

            ' Imposto intestazione indice di valutazione
            .Columns(3).HeaderText = Prog.Rap(TipoRap)

        End With

    End Sub

    Private Sub Carica()

        ' Carica is also called from the edit, delete, archive and activation paths, so the full
        ' grid rebuild happens after each of them.
        Cursor.Current = Cursors.WaitCursor

        With GrdRap.Rows

            ' Svuoto la griglia
            Try
                ' If clearing throws, the method gives up and leaves the old rows, but still
                ' clears bLoading so later edits are accepted.
                .Clear()
            Catch
                bLoading = False
                Exit Sub
            End Try

            ' Se esistono dei calcoli, allora carico i valori
            If Prog.calcoli(TipoRap).Any Then
                ' All rows are created in one call and then filled by position; the index passed
                ' is the item's place in the list, which the row header must reflect.
                .Add(Prog.calcoli(TipoRap).Count)
                For Each c As ClsCalcolo In Prog.calcoli(TipoRap)
                    c.ScriviRiga(GrdRap, Prog.calcoli(TipoRap).IndexOf(c))
                Next


                ' Imposto cursore su cella A1
                GrdRap.CurrentCell = Nothing
            End If
            ' The corner grid depends on facade positions, so it is rebuilt together with the
            ' facade list.
            If (TipoRap = 1) Then CaricaFaccAng()
        End With

        bLoading = False
        Cursor.Current = Cursors.Default

    End Sub


    Private Sub FrmRap_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Activated follows Load and runs Carica, which clears the flag again.
        bLoading = False
    End Sub

    Private Sub GrdRap_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdRap.CellEnter
        ' Se la cella è nella colonna altezza e il livello di rumore è modificabile, allora visualizzo
        If Not (e.ColumnIndex < 0 Or e.RowIndex < 0) Then
            ' The warning label is only ever made visible in this form.
            If (Prog.TipoCalc = 2) AndAlso (e.ColumnIndex = 3) And (Not GrdRap.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly) Then
                lblWarn.Visible = True
            End If
        End If
    End Sub

    Private Sub BtnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNuovo.Click

        Dim Calc As New ClsCalcolo
        Dim nomebase As String
        Dim T As Byte

        ' A TipoRap with no matching case keeps the plain ClsCalcolo created above.
        Select Case TipoRap
            Case 1
                Calc = New ClsFacciata With {.Descr = "Nuovo isolamento di facciata"}
            Case 0, 2
                Calc = New ClsDivisorio(TipoRap, Nothing) With {.Descr = "Nuovo potere fonoisolante dei divisori"}
            Case 3
                ' Chiedo il tipo di solaio
                If FrmTipoCalp.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                ' The floor type chosen in the dialog is packed into the tens digit, with the
                ' category in the units digit; floor type 2 with TipoRap 3 gives 23.
                T = FrmTipoCalp.Tipo * 10 + TipoRap
                Calc = New ClsCalpestio(T, Nothing) With {.Descr = "Nuovo livello di rumore da calpestio"}
            Case 4
                Calc = New ClsImpianto With {.Descr = "Nuovo impianto continuo", .Tipo = TipoRap}

            Case 5
                Calc = New ClsImpianto With {.Descr = "Nuovo impianto discontinuo", .Tipo = TipoRap}
            Case 9
                Calc = New ClsAssorb With {.Descr = "Nuovo fonoassorbimento"}

                ' Aggiungere qui eventuali altri tipi di misure da eseguire
        End Select

        ' Only ClsRap subtypes receive the project's destination and flag settings.
        If TypeOf Calc Is ClsRap Then
            DirectCast(Calc, ClsRap).DestUso = Prog.DestUso
            DirectCast(Calc, ClsRap).bDPCM = Prog.bDPCM
            DirectCast(Calc, ClsRap).bCAM = Prog.bCAM
            DirectCast(Calc, ClsRap).bUte = Prog.bUte

        End If

        ' Verifica se la procedura è in modalità campione, nel qual caso il valore di tipo calcolo è 2
        If Prog.TipoCalc = 2 Then
            nomebase = Calc.Descr
            ' In sample mode, the type-specific object is replaced by a ClsCampione that keeps
            ' only its description, so the flags copied above are not carried over.
            Calc = New ClsCampione(Prog.Bfiducia) With {.Descr = nomebase, .Tipo = TipoRap, .bTipoAmb = 1}
            If Prog.DestUso = 2 Then
                ' A DestUso value of 2 switches the room type to 2 only for categories 0, 2 and 3;
                ' every other case keeps 1.
                If TipoRap = 0 OrElse TipoRap = 2 OrElse TipoRap = 3 Then DirectCast(Calc, ClsCampione).bTipoAmb = 2
            End If
        End If

        ' Aggiungo il calcolo
        Aggiungi(Calc)

    End Sub

    ''' <summary>
    ''' Appends a calculation at the end of the list, the grid and the tree, in that order, so all
    ''' three share the same last index.
    ''' </summary>
    Sub Aggiungi(calc As ClsCalcolo)

        ' Cambio il nome se necessario
        calc.Descr = ZenvozoStringhe.GetUniqueName(Prog.calcoli(TipoRap), calc.Descr)

        ' Aggiungo alla lista dei calcoli del progetto
        Prog.calcoli(TipoRap).Add(calc)

        ' Aggiungo riga al datagridview
        Try
            ' Grid errors are swallowed, so the list and the tree are still updated even if the
            ' row cannot be drawn.
            GrdRap.Rows.Add()
            calc.ScriviRiga(GrdRap, Prog.calcoli(TipoRap).Count - 1)
        Catch
        End Try

        ' Aggiungo nodo al TreeView
        FrmMainEcho.TrvProg.Nodes("ndCalc").Nodes(SelNodo(TipoRap)).Nodes.Add(New TreeNode)

        ' Ordino e popolo i nodi della TreeView
        FrmMainEcho.ScriviNodo(SelNodo(TipoRap), Prog.calcoli(TipoRap).Count - 1)

    End Sub

    ' ************************************************************************************************
    ' Procedura per gestire click all'interno delle celle
    ' ************************************************************************************************
    Private Sub GrdRap_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdRap.CellClick

        ' Se l'utente clicca su una colonna di pulsanti, eseguo il comando corrispondente
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 4 Then

            ' Columns 4 and above are the button columns; the row header gives the list position.
            Dim i As Int32 = CInt(GrdRap.Rows(e.RowIndex).HeaderCell.Value) - 1

            Select Case e.ColumnIndex

                Case 4   ' Modifica
                    ' Tree node positions match list positions, so selecting node i moves the main
                    ' window to this calculation.
                    FrmMainEcho.TrvProg.SelectedNode = FrmMainEcho.TrvProg.Nodes("ndCalc").Nodes(SelNodo(TipoRap)).Nodes(i)

                Case 5   ' Duplica record
                    Duplica(i)
                Case 6   ' Elimina il record
                    Elimina(i)
                Case 7   ' Salva
                    Salva(i)
            End Select

        End If

    End Sub

    ' Duplica record
    ' --------------
    Public Sub Duplica(ID As Int32)
        ' The clone goes through Aggiungi, so it is appended at the end with a unique name rather
        ' than placed next to the original.
        Aggiungi(Prog.calcoli(TipoRap)(ID).Clone)
    End Sub

    ' Elimina record
    ' --------------
    Public Sub Elimina(ID As Integer)

        Dim calc As ClsCalcolo = Prog.calcoli(TipoRap)(ID)

        If MessageBox.Show(String.Format("Eliminare il calcolo '{0}'?", calc.Descr), "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        ' Se si sta eliminando una facciata, allora verifico se in qualche ambiente d'angolo vi sono facciate legate a questa
        If TipoRap = 1 Then
            ' Corner calculations store facade positions in IFacc, so deleting a facade can leave
            ' them pointing at a removed item.
            If Prog.calcoli(10).Any(Function(ang) DirectCast(ang, ClsFaccAngolo).IFacc.Contains(ID)) Then
                ' Answering No cancels the whole delete; answering Yes removes every corner
                ' calculation that references this facade.
                If MessageBox.Show(String.Format("Calcolo '{0}' utilizzato nei calcoli di ambienti d'angolo, eliminare ovunque?", calc.Descr), "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                Prog.calcoli(10).RemoveAll(Function(a) DirectCast(a, ClsFaccAngolo).IFacc.Contains(ID))
            End If
            For Each ang As ClsFaccAngolo In Prog.calcoli(10)
                For i As Int32 = 0 To ang.IFacc.Length - 1
                    ' The surviving positions above the deleted one shift down by one to match the
                    ' list after RemoveAt; with facade 2 deleted, IFacc {1, 4} becomes {1, 3}.
                    If ang.IFacc(i) > ID Then ang.IFacc(i) -= 1
                Next
            Next

        End If
        
        ' Rimuovo elemento nella lista del progetto
        Prog.calcoli(TipoRap).RemoveAt(ID)
        ' The grid is rebuilt rather than edited row by row, because every later row's header
        ' position changes.
        Carica()

        ' Rimuovo elemento nel TreeView
        FrmMainEcho.TrvProg.Nodes("ndCalc").Nodes(SelNodo(TipoRap)).Nodes.RemoveAt(ID)
        ' Clearing the selection first makes selecting the category node a real change, even if
        ' that node was already selected.
        FrmMainEcho.TrvProg.SelectedNode = Nothing
        FrmMainEcho.TrvProg.SelectedNode = FrmMainEcho.TrvProg.Nodes("ndCalc").Nodes(SelNodo(TipoRap))

    End Sub

    ' Salva record
    ' ------------
    Public Sub Salva(ID As Integer)
        Dim rv As ZenvozoIO.Salva
        ' The result is passed to Salva for it to fill in; only a positive value shows the
        ' confirmation, and any other value shows nothing.
        Prog.calcoli(TipoRap)(ID).Salva(ZenvozoIO.connUte, rv)
        If rv > 0 Then MessageBox.Show("Salvataggio completato")
    End Sub

    Private Sub BtnArch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnArch.Click

        ' The count taken before the dialog is compared afterwards, so the grid is reloaded only
        ' if items were added; other changes made in the dialog do not trigger a reload.
        Dim itms As Int32 = Prog.calcoli(TipoRap).Count

        FrmApriElem.tipoRap = TipoRap
        FrmApriElem.ShowDialog()
        If itms < Prog.calcoli(TipoRap).Count Then Carica()

    End Sub

    Private Sub BtnAggAng_Click(sender As Object, e As EventArgs) Handles BtnAggAng.Click
        ' The new corner calculation takes the project's destination and flags before the dialog
        ' edits it; the dialog's ang is read back after OK.
        FrmFaccAngolo.ang = New ClsFaccAngolo With {.DestUso = Prog.DestUso, .bDPCM = Prog.bDPCM, .bCAM = Prog.bCAM, .bUte = Prog.bUte}
        If FrmFaccAngolo.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim ang As ClsFaccAngolo = FrmFaccAngolo.ang
        ang.Descr = ZenvozoStringhe.GetUniqueName(Prog.calcoli(10), ang.Descr)
        Prog.calcoli(10).Add(ang)
        ' Corner calculations get a grid row but no tree node.
        GrdFaccAng.Rows.Add()
        Prog.calcoli(10).Last.ScriviRiga(GrdFaccAng, Prog.calcoli(10).Count - 1)
    End Sub

    Private Sub GrdFaccAng_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdFaccAng.CellClick

        If e.RowIndex >= 0 Then
            Dim riga As Int32 = CInt(GrdFaccAng.Rows(e.RowIndex).HeaderCell.Value) - 1
            Select Case e.ColumnIndex
                Case 3 ' Modifica
                    With FrmFaccAngolo
                        .ang = DirectCast(Prog.calcoli(10)(riga), ClsFaccAngolo)
                        If .ShowDialog = Windows.Forms.DialogResult.OK Then
                            ' The dialog's ang is stored back, since the dialog may have replaced
                            ' the instance; the name check then excludes that same item.
                            Prog.calcoli(10)(riga) = .ang
                            Prog.calcoli(10)(riga).Descr = ZenvozoStringhe.GetUniqueName(Prog.calcoli(10).Except({Prog.calcoli(10)(riga)}), .ang.Descr)
                            Prog.calcoli(10)(riga).ScriviRiga(GrdFaccAng, riga)
                        End If
                    End With
                Case 4  ' Duplica
                    ' The clone gets a unique name and is appended, so its row index is the new
                    ' last position.
                    Dim n As ClsCalcolo = Prog.calcoli(10)(riga).Clone
                    n.Descr = ZenvozoStringhe.GetUniqueName(Prog.calcoli(10), n.Descr)

                    Prog.calcoli(10).Add(n)
                    GrdFaccAng.Rows.Add()
                    Prog.calcoli(10).Last.ScriviRiga(GrdFaccAng, Prog.calcoli(10).Count - 1)

                Case 5  ' Elimina
                    If MessageBox.Show(String.Format("Eliminare il calcolo '{0}'?", Prog.calcoli(10)(riga).Descr), "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                    Prog.calcoli(10).RemoveAt(riga)
                    ' The whole grid is reloaded, because removing an item shifts the positions of
                    ' every later row.
                    CaricaFaccAng()
            End Select
        End If
    End Sub

    Private Sub CaricaFaccAng()

        ' Svuoto la griglia
        GrdFaccAng.Rows.Clear()

        ' Se esistono dei calcoli, allora carico i valori
        If Prog.calcoli(10).Any Then
            GrdFaccAng.Rows.Add(Prog.calcoli(10).Count)
            For Each c As ClsCalcolo In Prog.calcoli(10)
                c.ScriviRiga(GrdFaccAng, Prog.calcoli(10).IndexOf(c))
            Next

            ' Imposto cursore su cella A1
            GrdFaccAng.CurrentCell = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Moves the current calculation one position up.
    ''' </summary>
    Private Sub BtnSu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSu.Click
        Sposta(-1)
    End Sub

    ''' <summary>
    ''' Moves the current calculation one position down.
    ''' </summary>
    Private Sub BtnGiu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGiu.Click
        Sposta(1)
    End Sub

    ''' <summary>
    ''' Swaps the current calculation with its neighbour in the list, the grid and the tree, and
    ''' keeps the corner references pointing at the same facades.
    ''' </summary>
    Private Sub Sposta(ByVal delta As Integer)

        ' Spostamento su o giù
        If Not Prog.calcoli(TipoRap).Any Then Exit Sub
        If GrdRap.CurrentCell Is Nothing Then Exit Sub

        Dim xt As Int32 = CInt(GrdRap.Rows(GrdRap.CurrentCell.RowIndex).HeaderCell.Value) - 1
        Dim nt As Integer = xt + delta
        Dim rap1, rap2 As ClsCalcolo
        Dim id1, id2 As Int32

        ' A move past either end of the list is ignored.
        If nt < 0 OrElse nt > Prog.calcoli(TipoRap).Count - 1 Then Exit Sub
        rap1 = Prog.calcoli(TipoRap)(xt)
        rap2 = Prog.calcoli(TipoRap)(nt)
        ' IndexOf finds the first equal element, so these normally match xt and nt.
        id1 = Prog.calcoli(TipoRap).IndexOf(rap1)
        id2 = Prog.calcoli(TipoRap).IndexOf(rap2)
        Prog.calcoli(TipoRap)(id1) = rap2
        Prog.calcoli(TipoRap)(id2) = rap1
        rap1.ScriviRiga(GrdRap, nt)
        rap2.ScriviRiga(GrdRap, xt)

        FrmMainEcho.ScriviNodo(SelNodo(TipoRap), nt)
        FrmMainEcho.ScriviNodo(SelNodo(TipoRap), xt)
        ' The current cell follows the moved item, so repeated clicks keep moving the same
        ' calculation.
        GrdRap.CurrentCell = GrdRap.Rows(nt).Cells(0)
        If TipoRap = 1 Then
            For Each a As ClsFaccAngolo In Prog.calcoli(10)
                ' Positions xt and nt are swapped inside each corner's IFacc; moving facade 2 down
                ' gives xt 2 and nt 3, so {2, 5, 3} becomes {3, 5, 2}.
                a.IFacc = a.IFacc.Select(Function(x) If(x = xt, nt, If(x = nt, xt, x))).ToArray()
            Next
        End If
    End Sub


End Class
