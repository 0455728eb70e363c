' Manages the project's list of acoustic walls, Prog.ParProg, which the UcAbaco grid displays. The
' buttons and grid events add, duplicate, delete, edit, reorder and save walls, and import them
' from .pan files. Editing works on a clone in FrmPareteAcu, and the list entry is replaced only
' when the dialog returns OK. Reordering swaps two list entries with ParProg_CollectionChanged
' detached and then reattaches it. Import chooses SQLite or OleDb from the file's first line and
' hands FrmImporta an open command plus a callback that appends each imported item to ParProg.
Imports System.IO
Imports System.Data
Imports System.Data.Odbc
Imports OleDb
Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports it.zenvozo.base
Imports it.zenvozo.base.ZenvozoIO
Imports it.zenvozo.base.ZenvozoStruct
Imports it.zenvozo.base.ZenvozoGraf
Imports it.zenvozo.base.modCom

Public Class FrmAbaco
    Inherits Form

    '********************************* Procedure del form *******************************
    Public Sub New()
        InitializeComponent()

        Inizializza(Me)

        btnProgPan.BackColor = colPan

        'nascondi le colonne
        UcAbaco.GrdElem.Columns("colSeleziona").Visible = False
    End Sub
    Private Sub FrmParProg_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Clearing the current cell means no row starts out selected, so Sposta does nothing until
        ' the user picks a row.
        UcAbaco.GrdElem.CurrentCell = Nothing

        ' The informational popup appears only while the BShow setting is true.
        If it.zenvozo.base.My.Settings.BShow Then
            Using f As New FrmPopup
                f.sTesto = $"Ora puoi caricare le strutture di progetto nell'abaco strutture.{vbNewLine}Ogni modifica a una struttura dell'abaco si propaga in tutti i calcoli che utilizzano quella struttura."
                f.ShowDialog()
            End Using
        End If

    End Sub

    '********************************* Pulsanti *******************************
    Private Sub BtnAgg_Click(sender As Object, e As EventArgs) Handles btnAgg.Click
        ' The new wall is appended to the end of ParProg, so the next line selects the grid's last
        ' row and expects the grid to already show the new item there.
        Prog.ParProg.Add(New ClsPareteAcu)
        'seleziona la nuova riga
        UcAbaco.GrdElem.CurrentCell = UcAbaco.GrdElem.Rows(UcAbaco.GrdElem.Rows.Count - 1).Cells(0)
    End Sub
    Private Sub BtnArch_Click(sender As Object, e As EventArgs) Handles btnArch.Click
        'apri archivio strutture
        FrmArchElem.btnApriMany.Visible = True
        FrmArchElem.btnApri1.Visible = False
        ' Des is a recursive lambda that returns the TextBoxes and Buttons of a container and of
        ' all its nested children. For example, a panel holding a GroupBox with two TextBoxes
        ' yields those two TextBoxes but not the GroupBox. It is declared as a Func variable so it
        ' can call itself by name.
        Dim Des As Func(Of Control, IEnumerable(Of Control)) =
            Function(contenitore As Control)
                Dim controlli As IEnumerable(Of Control) = contenitore.Controls.Cast(Of Control)
                Return controlli.Where(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is Button).
                    Concat(controlli.SelectMany(Function(c) Des(c)))
            End Function
        'blocca dettaglio struttura
        Des(FrmArchElem.PnlDettElem).ToList.ForEach(Sub(x) x.Enabled = False)

        ' Showing btnApriMany and hiding btnApri1 beforehand puts the archive dialog in its
        ' multi-open mode for this call.
        FrmArchElem.ShowDialog()
    End Sub
    Private Sub BtnSalva_Click(sender As Object, e As EventArgs) Handles btnSalva.Click
        'salva i progetti
        SalvaParProgArch()
    End Sub

    '********************************* Eventi UcAbaco *******************************
    Private Sub UcAbaco_Modifica(item As ClsPareteAcu) Handles UcAbaco.Modifica
        'indice item
        Dim index As Integer = Prog.ParProg.IndexOf(item)
        With FrmPareteAcu
            .btnApri.Visible = True
            'apri dettaglio parete acustica
            .Parete = item.Clone
            If .ShowDialog = DialogResult.OK Then
                'aggiorna la lista e la riga
                Prog.ParProg(index) = .Parete
            End If
        End With
    End Sub
    Private Sub UcAbaco_Duplica(item As ClsPareteAcu) Handles UcAbaco.Duplica
        ' The copy is a clone appended at the end, so later edits to it do not touch the original.
        Prog.ParProg.Add(item.Clone)
    End Sub
    Private Sub UcAbaco_Elimina(item As ClsPareteAcu) Handles UcAbaco.Elimina
        Prog.ParProg.Remove(item)
    End Sub
    Private Sub UcAbaco_Salva(item As ClsPareteAcu) Handles UcAbaco.Salva
        Dim r As Salva = Nothing
        item.Salva(connUte, r)
        ' The confirmation appears only when r is greater than zero after item.Salva has run.
        If r > 0 Then
            MessageBox.Show("Salvataggio completato")
        End If
    End Sub


    Private Sub BtnSu_Click(sender As Object, e As EventArgs) Handles BtnSu.Click
        Sposta(-1)
    End Sub
    Private Sub BtnGiu_Click(sender As Object, e As EventArgs) Handles BtnGiu.Click
        Sposta(1)
    End Sub

    Private Sub Sposta(delta As Integer)

        ' The swap needs a non-empty list and a selected cell.
        If Prog.ParProg.Any AndAlso UcAbaco.GrdElem.CurrentCell IsNot Nothing Then
            Dim r As Integer = UcAbaco.GrdElem.CurrentCell.RowIndex
            Dim r1 As Integer = r + delta
            ' This bounds check stops moves past either end. From row 0 with delta -1, r1 is -1
            ' and nothing happens; from the last row with delta +1 nothing happens either.
            If r1 >= 0 AndAlso r1 <= Prog.ParProg.Count - 1 Then
                Dim item As ClsPareteAcu = UcAbaco.GrdElem.Rows(r).DataBoundItem
                Dim item1 As ClsPareteAcu = UcAbaco.GrdElem.Rows(r1).DataBoundItem

                ' The rows are mapped back to list positions through their bound items, not
                ' through the row numbers.
                Dim index As Integer = Prog.ParProg.IndexOf(item)
                Dim index1 As Integer = Prog.ParProg.IndexOf(item1)

                'scambia gli item in ParProg per fare in modo che al successivo refresh della grglista vada nel posto giusto
                'evitando che venga lanciato eccessive volte l'evento che lancia il refresh da parte di ParProg
                RemoveHandler Prog.ParProg.CollectionChanged, AddressOf Prog.ParProg_CollectionChanged
                ' Between the two assignments, item1 sits in both positions. The Finally block
                ' reattaches the handler even if an assignment throws.
                Try
                    Prog.ParProg(index) = item1
                    Prog.ParProg(index1) = item
                Finally
                    AddHandler Prog.ParProg.CollectionChanged, AddressOf Prog.ParProg_CollectionChanged
                End Try

                'seleziona l'item nella nuova posizione
                UcAbaco.GrdElem.CurrentCell = UcAbaco.GrdElem.Rows(r1).Cells(0)

            End If
        End If
    End Sub

    Private Sub BtnProgPan_Click(sender As Object, e As EventArgs) Handles btnProgPan.Click
        'apre il dialogo per la selezione del file
        Dim a As New OpenFileDialog

        a.Filter = "File PAN (*.pan)|*.pan"
        a.FilterIndex = 1
        a.RestoreDirectory = False
        ' Any result other than Cancel goes on to read the chosen file.
        If a.ShowDialog <> DialogResult.Cancel Then
            'controlla il tipo di file
            Dim swFile As StreamReader
            ' Only the first line is read, to pick the driver, because SQLite database files begin
            ' with the text "SQLite". An empty file gives Nothing and falls to the OleDb branch.
            swFile = New StreamReader(a.FileName)
            Dim sRiga As String = swFile.ReadLine()
            swFile.Close()
            If sRiga IsNot Nothing AndAlso sRiga.StartsWith("SQLite") Then
                'è un file SQLite

                '************ apri connessione al database pan
                Dim connPan As New SQLiteConnection With {.ConnectionString = StringaConn(TipoConn.SQLite, a.FileName, "")}
                connPan.Open()
                'importa i progetti
                Using f As New FrmImporta
                    ' FrmImporta receives an empty ClsPareteAcu as its item, a command with empty
                    ' text bound to the open connection, and a callback that appends each imported
                    ' item to ParProg.
                    f.item = New ClsPareteAcu
                    f.cmd = New SQLiteCommand("", connPan)
                    f.CallAddItem = Sub(item As ClsInvolucro) Prog.ParProg.Add(item)
                    f.ShowDialog()
                End Using
                'chiude le connessioni al database pan
                connPan.Close()

            Else

                '************ apri connessione al database pan
                Dim connPan As New OleDbConnection With {.ConnectionString = StringaConn(TipoConn.OleDb, a.FileName, "")}
                ' The OleDb branch handles every file whose first line does not start with
                ' "SQLite".
                connPan.Open()
                'importa i progetti
                Using f As New FrmImporta
                    f.item = New ClsPareteAcu
                    f.cmd = New OleDbCommand("", connPan)
                    f.CallAddItem = Sub(item As ClsInvolucro) Prog.ParProg.Add(item)
                    f.ShowDialog()
                End Using
                'chiude le connessioni al database pan
                connPan.Close()

            End If
        End If
    End Sub

End Class
