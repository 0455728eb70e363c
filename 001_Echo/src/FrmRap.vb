' Lists one kind of calculation, chosen by TipoRap as an index into Prog.calcoli, in the grid
' GrdRap, and keeps that list, the grid rows and the child nodes under "ndCalc" in
' FrmMainEcho.TrvProg at the same positions. Every grid handler turns the row header value, a
' 1-based position, back into a list index. Adding, duplicating, deleting and moving all change
' the list first and then rewrite the matching rows and tree nodes. When TipoRap is 1, a second
' grid shows the corner entries in Prog.calcoli(10), whose IFacc arrays hold indices into the
' facade list, so deleting or moving a facade must renumber them. Each time the form is activated
' it sets up the columns again and reloads the grid.
Imports it.zenvozo.base
Imports it.zenvozo.base.ZenvozoIO

Public Class FrmRap
    ''' <summary>
    ''' Stays True from construction until Load or the end of Carica, so that cell edits raised
    ''' while the grid is first filled are not handled as user changes.
    ''' </summary>
    Dim bLoading As Boolean = True
    'serve per distinguore cosa mostrare della griglia..indica RI, RIC..etc
    'è il tipo minore dei calcoli di modEcho
    Public TipoRap As Byte
    Sub New()
        InitializeComponent()
        Call Inizializza(Me)
        lblWarn.ForeColor = Color.Red
        '
        Call ImpostaGrd()
    End Sub
    '
    Private Sub GrdRap_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdRap.CellEndEdit
        ' Edits raised before the form has loaded are ignored.
        If bLoading Then Exit Sub
        '
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' The header value is the 1-based position in Prog.calcoli(TipoRap), so header 3 means
            ' list index 2.
            Dim iRap As Integer = GrdRap.Rows.Item(e.RowIndex).HeaderCell.Value
            Dim iRigaRap As Integer = iRap - 1
            Dim calc As ClsCalcolo = Prog.calcoli(TipoRap)(iRigaRap)
            If e.ColumnIndex = 0 Then
                ' Column 0 is the description: the typed name is made unique against the other
                ' calculations of this type, leaving this one out so retyping its own name is
                ' kept, then written to the cell, the object and the tree node at the same index.
                Dim newName As String = GetUniqueName(Prog.calcoli(TipoRap).Except({calc}), GrdRap.Rows.Item(e.RowIndex).Cells.Item(0).Value.ToString)
                GrdRap.Rows.Item(e.RowIndex).Cells.Item(0).Value = newName
                calc.Descr = newName
                FrmMainEcho.TrvProg.Nodes.Item("ndCalc").Nodes.Item(SelNodo(TipoRap)).Nodes.Item(iRigaRap).Text = newName
                Exit Sub
            End If
            '
            Dim v As Object = GrdRap.Rows.Item(e.RowIndex).Cells.Item(e.ColumnIndex).Value
            ' Captured before column 2 is written, so that a real change can trigger a reload
            ' below.
            Dim oldMui As Integer = calc.Mui
            If e.ColumnIndex = 2 Then
                ' Non-numeric input is stored as 0.
                calc.Mui = If(IsNumeric(v), CInt(v), 0)
            End If
            ' For types 4 and 5, column 3 is the editable value and a reload happens only when it
            ' really changes. For the other types, only a change in column 2 reloads.
            If TipoRap = 4 OrElse _
                TipoRap = 5 Then
                If e.ColumnIndex = 3 Then
                    Dim val As Double = If(IsNumeric(v), CDbl(v), 0)
                    If calc.Indice <> val Then
                        calc.Indice = val
                        Call Carica()
                    End If
                End If
            Else
                Dim newMui As Integer = If(IsNumeric(v), CInt(v), 0)
                ' Typing the same number again causes no reload: 3 to 3 does nothing, while 3 to 5
                ' reloads.
                If e.ColumnIndex = 2 AndAlso newMui <> oldMui Then
                    Call Carica()
                End If
            End If
        End If
    End Sub
    '
    Private Sub FrmRap_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The corner-facade group is hidden and its layout row set to height 0 first, and
        ' ImpostaGrd shows it again only for TipoRap 1 in non-measure mode.
        grpFaccAng.Visible = False
        TlpRap.RowStyles(1).SizeType = SizeType.Absolute
        TlpRap.RowStyles(1).Height = 0
        '
        BtnArch.Visible = Prog.TipoCalc = 2 OrElse (TipoRap <> 4 AndAlso TipoRap <> 5)
        '
        Call ImpostaGrd()
        ' Reloads on every activation so that the grid matches the current contents of the list.
        Call Carica()
    End Sub
    '
    Private Sub ImpostaGrd()
        ' TipoCalc 2 shows columns 1 to 3 read-only. Otherwise column 1 is hidden, and column 2 is
        ' shown and editable only when Bclass is 1.
        With GrdRap
            ' Column 7 (save) is made visible again on each call because types 4 and 5 hide it
            ' below.
            .Columns.Item(7).Visible = True
            If Prog.TipoCalc = 2 Then 'misura
                .Columns.Item(1).Visible = True ' nr misure
                .Columns.Item(1).ReadOnly = True
                .Columns.Item(2).Visible = True ' nr UI misure
                .Columns.Item(2).ReadOnly = True
                .Columns.Item(3).ReadOnly = True 'd2mnTw
            Else 'progetto
                .Columns.Item(1).Visible = False 'Prove non disp in progetto
                'mostra Nmat per laterizi, blocchi..etc, se in classe B
                .Columns.Item(2).Visible = (Prog.Bclass = 1)
                If Prog.Bclass = 1 Then .Columns.Item(2).ReadOnly = False
                If (TipoRap = 4 OrElse TipoRap = 5) Then
                    .Columns.Item(3).ReadOnly = False 'indice impianto
                    .Columns.Item(7).Visible = False
                ElseIf TipoRap = 1 Then
                    .Columns.Item(3).ReadOnly = True
                    grpFaccAng.Visible = True
                    TlpRap.RowStyles(1).SizeType = SizeType.Percent
                    TlpRap.RowStyles(1).Height = 40
                Else
                    .Columns.Item(3).ReadOnly = True 'd2mnTw
                End If
            End If
            '
            For i As Integer = 0 To 3
                ' Runs after the ReadOnly settings: editable columns among 0 to 3 turn light
                ' yellow and read-only ones white.
                .Columns(i).DefaultCellStyle.BackColor = _
                    If(.Columns(i).ReadOnly, Color.White, Color.LightYellow)
            Next
            ' The header of column 3 comes from Prog.Rap at the same TipoRap index.
            Dim s As String = Prog.Rap(TipoRap)
            .Columns.Item(3).HeaderText = s
        End With
        '
    End Sub
    '
    Private Sub Carica()
        Cursor.Current = Cursors.WaitCursor
        With GrdRap.Rows
            ' If clearing throws, the reload stops, leaving the rows as they were, and edit
            ' handling is turned on.
            Try
                .Clear()
            Catch
                bLoading = False
                Exit Sub
            End Try
            '
            If Prog.calcoli(TipoRap).Any Then
                ' Adds one row per calculation in a single call, then each calculation writes
                ' itself into the row at its list position. The current cell is cleared
                ' afterwards, so no row looks selected.
                .Add(Prog.calcoli(TipoRap).Count)
                For Each calc As ClsCalcolo In Prog.calcoli(TipoRap)
                    calc.ScriviRiga(GrdRap, Prog.calcoli(TipoRap).IndexOf(calc))
                Next
                '
                GrdRap.CurrentCell = Nothing
            End If
            ' Only the facade type owns the corner grid.
            If TipoRap = 1 Then
                Call CaricaFaccAng()
            End If
        End With
        bLoading = False
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub FrmRap_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' From here on, cell edits are handled.
        bLoading = False
    End Sub
    '
    Private Sub GrdRap_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdRap.CellEnter
        If Not (e.ColumnIndex < 0 Or e.RowIndex < 0) Then
            ' In measure mode the warning is shown when the user enters a column 3 cell that is
            ' editable.
            If Prog.TipoCalc = 2 AndAlso _
            e.ColumnIndex = 3 And Not GrdRap.Rows.Item(e.RowIndex).Cells.Item(e.ColumnIndex).ReadOnly Then
                Me.lblWarn.Visible = True
            End If
        End If
    End Sub
    '
    Private Sub BtnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNuovo.Click
        ' Any TipoRap not listed below keeps this plain ClsCalcolo.
        Dim calc As New ClsCalcolo
        Select Case TipoRap
            Case 1 : calc = New ClsFacciata With {.Descr = "Nuovo isolamento di facciata"}
            Case 0, 2 '0 sono RI
                ' Types 0 and 2 both build a ClsDivisorio, which receives TipoRap.
                calc = New ClsDivisorio(TipoRap) With {.Descr = "Nuovo potere fonoisolante dei divisori"}
            Case 3
                If FrmTipoCalp.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                ' Packs the dialog's choice into the tens digit and TipoRap into the units: Tipo 2
                ' gives 23.
                Dim tip As Byte = FrmTipoCalp.Tipo * 10 + TipoRap
                calc = New ClsCalpestio(tip) With {.Descr = "Nuovo livello di rumore da calpestio"}
            Case 4 : calc = New ClsImpianto With {.Descr = "Nuovo impianto continuo", .Tipo = TipoRap}
            Case 5 : calc = New ClsImpianto With {.Descr = "Nuovo impianto discontinuo", .Tipo = TipoRap}
            Case 9 : calc = New ClsAssorb With {.Descr = "Nuovo fonoassorbimento"}
        End Select
        '
        If TypeOf calc Is ClsRap Then
            ' ClsRap-derived calculations take the project settings DestUso, bDPCM, bCAM and bUte.
            Dim c As ClsRap = CType(calc, ClsRap)
            c.DestUso = Prog.DestUso
            c.bDPCM = Prog.bDPCM
            c.bCAM = Prog.bCAM
            c.bUte = Prog.bUte
        End If
        '
        If Prog.TipoCalc = 2 Then
            ' In measure mode the object built above is replaced by a ClsCampione that keeps only
            ' the description. Its bTipoAmb is 2 when DestUso is 2 and TipoRap is 0, 2 or 3, and 1
            ' otherwise.
            Dim sDescr As String = calc.Descr
            calc = New ClsCampione(Prog.Bfiducia) With {.Descr = sDescr, .Tipo = TipoRap}
            CType(calc, ClsCampione).bTipoAmb = 1
            If Prog.DestUso = 2 Then
                If TipoRap = 0 OrElse TipoRap = 2 OrElse TipoRap = 3 Then CType(calc, ClsCampione).bTipoAmb = 2
            End If
        End If
        Aggiungi(calc)
    End Sub

    Public Sub Aggiungi(ByVal calc As ClsCalcolo)
        ' The name is made unique before the add, then the item is appended to the list, the grid
        ' and the tree in that order, so the new tree node's index matches the list index. A grid
        ' error is swallowed so that the tree is still updated.
        calc.Descr = GetUniqueName(Prog.calcoli(TipoRap), calc.Descr)
        Prog.calcoli(TipoRap).Add(calc)
        Try
            GrdRap.Rows.Add()
            calc.ScriviRiga(GrdRap, Prog.calcoli(TipoRap).Count - 1)
        Catch
        End Try
        ' An empty node is appended first, and ScriviNodo then fills the node at the last index.
        FrmMainEcho.TrvProg.Nodes.Item("ndCalc").Nodes.Item(SelNodo(TipoRap)).Nodes.Add(New TreeNode)
        FrmMainEcho.ScriviNodo(SelNodo(TipoRap), Prog.calcoli(TipoRap).Count - 1)
    End Sub
    '
    Private Sub GrdRap_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdRap.CellClick
        ' Columns 4 to 7 act as buttons: select the tree node, duplicate, delete, save.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 4 Then
            Dim iRap As Integer = GrdRap.Rows.Item(e.RowIndex).HeaderCell.Value
            Dim i As Integer = iRap - 1
            Select Case e.ColumnIndex
                Case 4
                    FrmMainEcho.TrvProg.SelectedNode = _
                        FrmMainEcho.TrvProg.Nodes.Item("ndCalc").Nodes.Item(SelNodo(TipoRap)).Nodes.Item(i)
                Case 5 : Call Duplica(i)
                Case 6 : Call Elimina(i)
                Case 7 : Call Salva(i)
            End Select
        End If
    End Sub
    ''' <summary> Duplica un Rap ad indice 'ID' calcoli(ID) e lo aggiunge </summary>
    Public Sub Duplica(ByVal ID As Integer)
        ' The clone is added at the end through Aggiungi, so it gets a unique name, a row and a
        ' node.
        Aggiungi(Prog.calcoli(TipoRap)(ID).Clone)
    End Sub
    '
    Public Sub Elimina(ByVal ID As Integer)
        Dim calc As ClsCalcolo = Prog.calcoli(TipoRap)(ID)
        Dim r As DialogResult = MessageBox.Show( _
            String.Format("Eliminare il calcolo '{0}'?", calc.Descr), _
            "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If r = DialogResult.No Then Exit Sub
        '
        If TipoRap = 1 Then
            ' Corner entries refer to facades by list index. Any that use ID are, after
            ' confirmation, all removed. Then every index above ID drops by one to follow
            ' RemoveAt: IFacc {1,4} with ID 2 becomes {1,3}.
            If Prog.calcoli(10).Any(Function(ang) CType(ang, ClsFaccAngolo).IFacc.Contains(ID)) Then
                r = MessageBox.Show( _
                    String.Format("Calcolo '{0}' utilizzato nei calcoli di ambienti d'angolo, eliminare ovunque?", calc.Descr), _
                    "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If r = DialogResult.No Then Exit Sub
                Prog.calcoli(10).RemoveAll(Function(a) CType(a, ClsFaccAngolo).IFacc.Contains(ID))
            End If
            'aggiorna indice facciate
            For Each ang As ClsFaccAngolo In Prog.calcoli(10)
                For i As Integer = 0 To ang.IFacc.Length - 1
                    If (ang.IFacc(i) > ID) Then ang.IFacc(i) -= 1
                Next
            Next
        End If
        '
        Prog.calcoli(TipoRap).RemoveAt(ID)
        ' The grid is rebuilt, and the tree node at the same index is removed.
        Carica()
        '
        FrmMainEcho.TrvProg.Nodes.Item("ndCalc").Nodes.Item(SelNodo(TipoRap)).Nodes.RemoveAt(ID)
        ' Clearing the selection first makes the next assignment a real change, even when the
        ' parent node was already selected.
        FrmMainEcho.TrvProg.SelectedNode = Nothing
        FrmMainEcho.TrvProg.SelectedNode = FrmMainEcho.TrvProg.Nodes.Item("ndCalc").Nodes.Item(SelNodo(TipoRap))
    End Sub
    '
    Public Sub Salva(ByVal ID As Integer)
        Dim esito As Salva
        ' Success is shown only when the result written by the calculation's own Salva is greater
        ' than 0.
        Prog.calcoli(TipoRap)(ID).Salva(connUte, esito)
        If esito > 0 Then MessageBox.Show("Salvataggio completato")
    End Sub
    '
    Private Sub BtnArch_Click(sender As System.Object, e As System.EventArgs) Handles BtnArch.Click
        ' The count is taken before the dialog, and the grid is reloaded only if the dialog added
        ' calculations.
        Dim n As Integer = Prog.calcoli(TipoRap).Count
        FrmApriElem.tipoRap = TipoRap
        FrmApriElem.ShowDialog()
        If n < Prog.calcoli(TipoRap).Count Then Carica()
    End Sub
    ' 
    ' Gestione delle facciate angolari
    '
    ' aggiunge facciata angolo vuota
    Private Sub BtnAggAng_Click(sender As System.Object, e As System.EventArgs) Handles BtnAggAng.Click
        ' The dialog's default instance receives a new entry with the project settings. Any result
        ' other than Cancel adds it.
        FrmFaccAngolo.ang = New ClsFaccAngolo With {.DestUso = Prog.DestUso, _
                                                    .bDPCM = Prog.bDPCM, _
                                                    .bCAM = Prog.bCAM, _
                                                    .bUte = Prog.bUte _
                                                   }
        If FrmFaccAngolo.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        '
        Dim a As ClsFaccAngolo = FrmFaccAngolo.ang
        ' The name is made unique, then the entry is appended to Prog.calcoli(10) and given its
        ' own new row.
        a.Descr = GetUniqueName(Prog.calcoli(10), a.Descr)
        Prog.calcoli(10).Add(a)
        GrdFaccAng.Rows.Add()
        Prog.calcoli(10).Last.ScriviRiga(GrdFaccAng, Prog.calcoli(10).Count - 1)
    End Sub
    ' modifica duplica e elimina facciata angolo
    Private Sub GrdFaccAng_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdFaccAng.CellClick
        If e.RowIndex < 0 Then Exit Sub
        ' Uses the same 1-based header convention as GrdRap.
        Dim iRap As Integer = GrdFaccAng.Rows.Item(e.RowIndex).HeaderCell.Value
        Dim i As Integer = iRap - 1
        Select Case e.ColumnIndex
            Case 3 'modifica
                With FrmFaccAngolo
                    ' After OK the edited object is stored back, its name is made unique against
                    ' the others, and only its row is rewritten.
                    .ang = Prog.calcoli(10)(i)
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Prog.calcoli(10)(i) = .ang
                        Prog.calcoli(10)(i).Descr = GetUniqueName(Prog.calcoli(10).Except({Prog.calcoli(10)(i)}), .ang.Descr)
                        Prog.calcoli(10)(i).ScriviRiga(GrdFaccAng, i)
                    End If
                End With
                '
            Case 4 ' duplica
                ' The clone gets a unique name and is appended at the end.
                Dim a As ClsCalcolo = Prog.calcoli(10)(i).Clone
                a.Descr = GetUniqueName(Prog.calcoli(10), a.Descr)
                Prog.calcoli(10).Add(a)
                GrdFaccAng.Rows.Add()
                Prog.calcoli(10).Last.ScriviRiga(GrdFaccAng, Prog.calcoli(10).Count - 1)
                '
            Case 5 ' elimina
                Dim r As DialogResult = MessageBox.Show( _
               String.Format("Eliminare il calcolo '{0}'?", Prog.calcoli(10)(i).Descr), _
               "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If r = DialogResult.No Then Exit Sub
                ' Nothing in this form refers to corner entries by index, so removing one and
                ' reloading is enough.
                Prog.calcoli(10).RemoveAt(i)
                Call CaricaFaccAng()
        End Select
    End Sub
    ' ricarica griglia delle facciate angolo
    Private Sub CaricaFaccAng()
        GrdFaccAng.Rows.Clear()
        If Not Prog.calcoli(10).Any Then Exit Sub
        ' Row count matches the list, and each entry writes into the row at its index.
        GrdFaccAng.Rows.Add(Prog.calcoli(10).Count)
        '
        For Each calc As ClsCalcolo In Prog.calcoli(10)
            calc.ScriviRiga(GrdFaccAng, Prog.calcoli(10).IndexOf(calc))
        Next
        '    
        GrdFaccAng.CurrentCell = Nothing
    End Sub
    '
    Private Sub BtnSu_Click(sender As System.Object, e As System.EventArgs) Handles btnSu.Click
        Sposta(-1)
    End Sub
    '
    Private Sub BtnGiu_Click(sender As System.Object, e As System.EventArgs) Handles btnGiu.Click
        Sposta(1)
    End Sub
    ''' <summary>
    ''' Sposta su/giù il calcolo selezionato tra quelli delo stesso tipo (delta=-1/1)
    ''' </summary>   
    ''' <param name="delta">Spostamento su (-1) o giù (+1)</param>     
    Private Sub Sposta(ByVal delta As Integer)
        ' Needs items and a current cell. A move past either end does nothing: the top row with
        ' delta -1 gives i2 = -1.
        If Not Prog.calcoli(TipoRap).Any Then Exit Sub
        If GrdRap.CurrentCell Is Nothing Then Exit Sub
        Dim i1 As Integer = GrdRap.Rows.Item(GrdRap.CurrentCell.RowIndex).HeaderCell.Value - 1
        Dim i2 As Integer = i1 + delta
        If i2 < 0 OrElse i2 > Prog.calcoli(TipoRap).Count - 1 Then Exit Sub
        Dim r1 As ClsCalcolo = Prog.calcoli(TipoRap)(i1)
        Dim r2 As ClsCalcolo = Prog.calcoli(TipoRap)(i2)
        Dim ii1 As Integer = Prog.calcoli(TipoRap).IndexOf(r1)
        Dim ii2 As Integer = Prog.calcoli(TipoRap).IndexOf(r2)
        'scambia
        Prog.calcoli(TipoRap)(ii1) = r2
        Prog.calcoli(TipoRap)(ii2) = r1
        'riscrive righe
        r1.ScriviRiga(GrdRap, i2)
        r2.ScriviRiga(GrdRap, i1)
        'scrive nodi
        FrmMainEcho.ScriviNodo(SelNodo(TipoRap), i2)
        FrmMainEcho.ScriviNodo(SelNodo(TipoRap), i1)
        'Fissa !!
        GrdRap.CurrentCell = GrdRap.Rows(i2).Cells(0)
        '
        'aggiorna indice facciate
        If TipoRap = 1 Then
            For Each ang As ClsFaccAngolo In Prog.calcoli(10)
                ' Corner references to the two swapped facades are swapped too: swapping 1 and 2
                ' turns IFacc {2,5} into {1,5}.
                ang.IFacc = ang.IFacc.Select(Function(x) If(x = i1, i2, If(x = i2, i1, x))).ToArray
            Next
        End If
    End Sub    
End Class
