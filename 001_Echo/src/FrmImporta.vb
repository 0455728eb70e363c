' Copies materials, elements, sound-absorbing materials or joints from an Access .mdb file into
' the same tables on the SQLite connection connUte. BtnDB_Click opens the file through connImpMdb
' and lists only the source tables that have rows, each as a ComboAction. Picking one runs its
' first action, which fills grdImp with one row per importable item, keeping the source ID in the
' row header and gathering the distinct upper-case azienda values. BtnImporta_Click then runs its
' second action, which inserts the checked rows with IDs shifted past the current maximum,
' offering first to replace data already present for the same azienda values.
Option Explicit On

Imports System.Data.SQLite
Imports System.Data.OleDb
Imports System.IO
Imports it.zenvozo.base


Partial Public Class FrmImporta
    Inherits Form

    ''' <summary>
    ''' Cancel request, set by BtnAnnulla_Click and read after each row by the import loops.
    ''' DoEvents in those loops lets the click be processed while they run on the UI thread. It is
    ''' reset to False at the end of BtnImporta_Click.
    ''' </summary>
    Dim Bannulla As Boolean = False
    ''' <summary>
    ''' Path of the chosen source file; an empty path from a cancelled dialog stops BtnDB_Click
    ''' early.
    ''' </summary>
    Dim fName As String

    ''' <summary>
    ''' Connection to the source .mdb, shared by every Carica and Importa method. BtnDB_Click closes
    ''' and reopens it whenever a new file is chosen.
    ''' </summary>
    Dim connImpMdb As New OleDbConnection
    ''' <summary>
    ''' Distinct upper-case azienda values collected by the last Carica method. The Importa methods
    ''' use it to find existing rows to replace, so it must come from the same table that is being
    ''' imported.
    ''' </summary>
    Dim lstAzienda As New List(Of String)

    ''' <summary>
    ''' The key is the source table name probed in BtnDB_Click. Each value pairs the combo text with
    ''' two actions: index 0 loads the grid and index 1 imports the checked rows.
    ''' </summary>
    Dim dCboActions As New Dictionary(Of String, ComboAction) From {
        {"materiali", New ComboAction("Materiali", New Action() {AddressOf CaricaMat, AddressOf ImportaMat})},
        {"pareti", New ComboAction("Elementi", New Action() {AddressOf CaricaPar, AddressOf ImportaPar})},
        {"alpha", New ComboAction("Materiali assorbenti", New Action() {AddressOf CaricaMatAss, AddressOf ImportaMatAss})},
        {"giunti", New ComboAction("Giunti", New Action() {AddressOf CaricaGiunti, AddressOf ImportaGiunti})}
    }

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        ColForm(Me, My.Resources.echo, ApplCol)

    End Sub

    ''' <summary>
    ''' Starts in a locked state; the combo and buttons are enabled only after a file has been
    ''' opened and read.
    ''' </summary>
    Private Sub FrmImporta_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        grdImp.Rows.Clear()

        cboImporta.Items.Clear()
        cboImporta.Enabled = False
        btnImporta.Enabled = False
        BtnAnnulla.Enabled = False
        prgImporta.Value = 0
        chkSel.Checked = False

    End Sub

    ''' <summary>
    ''' Opens the chosen file and adds to cboImporta each ComboAction whose source table exists and
    ''' holds at least one row. The combo is enabled only if the connection opens.
    ''' </summary>
    Private Sub BtnDB_Click(sender As Object, e As EventArgs) Handles btnDB.Click

        Dim ofd As New OpenFileDialog With {.Filter = "File azienda ZENVOZO (*.mbd)|*.mdb"}
        ofd.ShowDialog()

        fName = ofd.FileName

        If String.IsNullOrEmpty(fName) Then Return

        ' Closing first lets the ConnectionString be replaced, which is not allowed while the
        ' connection is open.
        If connImpMdb.State = ConnectionState.Open Then connImpMdb.Close()

        btnImporta.Enabled = False
        grdImp.Rows.Clear()
        cboImporta.Items.Clear()

        Try

            connImpMdb.ConnectionString = ZenvozoIO.StringaConn(ZenvozoIO.TipoConn.MDB, fName, ZenvozoIO.psswd)
            connImpMdb.Open()

            Dim dsTab As New DataSet

            ' Each key is probed on its own. A missing table makes Fill throw, and the empty inner
            ' Catch skips it, so other tables are still offered.
            For Each sTabName As String In dCboActions.Keys

                Dim da As New OleDbDataAdapter(String.Format("SELECT * FROM {0}", sTabName), connImpMdb)

                Try
                    da.Fill(dsTab, sTabName)

                    ' Empty tables are left out of the combo, so a ComboAction can be chosen only
                    ' when its table had data at this point.
                    If dsTab.Tables(sTabName).Rows.OfType(Of DataRow).Any Then cboImporta.Items.Add(dCboActions.Item(sTabName))

                Catch
                End Try

            Next

            cboImporta.Enabled = True
            cboImporta.SelectedIndex = -1

            ' With a single choice it is selected at once, which raises SelectedIndexChanged and
            ' fills the grid without another click.
            If cboImporta.Items.Count = 1 Then cboImporta.SelectedIndex = 0

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Importa", MessageBoxButtons.OK, MessageBoxIcon.Error)
            cboImporta.Enabled = False

        End Try

    End Sub

    ''' <summary>
    ''' Loads the grid with the chosen action at index 0, then checks every row and enables import
    ''' only if rows were loaded.
    ''' </summary>
    Private Sub CboImporta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboImporta.SelectedIndexChanged

        If Not cboImporta.SelectedIndex < 0 Then

            ' CaricaGiunti and CaricaMatAss hide the category column, so it is shown again before
            ' each load.
            grdImp.Columns(1).Visible = True
            Application.UseWaitCursor = True
            Application.DoEvents()
            ' Clearing before the load and setting True after it always raises
            ' ChkSel_CheckedChanged, even if the box was already ticked, so every newly loaded row
            ' gets checked.
            chkSel.Checked = False

            CType(cboImporta.SelectedItem, ComboAction).Action(0).Invoke()

            chkSel.Checked = True
            Application.UseWaitCursor = False
            Application.DoEvents()
            ' Leaving no current cell avoids starting with a checkbox cell in edit mode, which
            ' CurrentCellDirtyStateChanged would handle.
            grdImp.CurrentCell = Nothing
            btnImporta.Enabled = grdImp.Rows.OfType(Of DataGridViewRow).Any

        End If

    End Sub

    ''' <summary>
    ''' Locks the form, runs the chosen action at index 1, then restores the controls and resets the
    ''' progress bar and the cancel flag for the next run.
    ''' </summary>
    Private Sub BtnImporta_Click(sender As Object, e As EventArgs) Handles btnImporta.Click

        BtnAnnulla.Enabled = True
        btnImporta.Enabled = False
        cboImporta.Enabled = False
        grdImp.Enabled = False
        chkSel.Enabled = False

        Application.UseWaitCursor = True
        Application.DoEvents()

        ' The Finally unlocks the combo, grid and checkbox even when the import throws.
        Try
            CType(cboImporta.SelectedItem, ComboAction).Action(1).Invoke()
        Finally
            cboImporta.Enabled = True
            grdImp.Enabled = True
            chkSel.Enabled = True
        End Try

        Application.UseWaitCursor = False
        Application.DoEvents()

        prgImporta.Value = 0
        btnImporta.Enabled = False
        BtnAnnulla.Enabled = False
        Bannulla = False

    End Sub

    ''' <summary>
    ''' Fills the grid from the source pareti table ordered by ID. ImportaPar reads the same query
    ''' and pairs grid row i with table row i, so the two queries must stay identical.
    ''' </summary>
    Private Sub CaricaPar()

        Dim sq As String

        Dim rdr As IDataReader

        sq = "SELECT * FROM pareti ORDER BY ID"

        Dim iRow As Integer

        Try
            Dim cmd As New OleDbCommand(sq, connImpMdb)

            rdr = cmd.ExecuteReader()
        Catch ex As Exception

            MessageBox.Show("Nessun elemento importabile")
            grdImp.Rows.Clear()
            Return

        End Try

        ' Rows are appended one at a time, and iRow follows the index of the row just added.
        iRow = 0

        Try
        With grdImp.Rows

            .Clear()
            lstAzienda.Clear()

            Do While rdr.Read()

                .Add()

                With .Item(iRow)

                    ' The header keeps the source ID; the import methods read it back from here to
                    ' build the new ID.
                    .HeaderCell.Value = rdr("ID").ToString

                    Try

                        ' The category code decides the label in column 1: TPU or TPA gives
                        ' Parete, TSU or TSA gives Solaio, and so on. Unknown codes fall back to
                        ' orient, and any read error ends in Parete.
                        Select Case rdr("cat").ToString
                            Case "TPU", "TPA"
                                .Cells(1).Value = "Parete"

                            Case "TSU", "TSA"
                                .Cells(1).Value = "Solaio"

                            Case "APU", "APA"
                                'contro parete
                                .Cells(1).Value = "Controparete"

                            Case "AMU", "AMA"
                                'sottofondi pavimento (area)
                                .Cells(1).Value = "Massetto galleggiante"

                            Case "ASU"
                                'sottofondi solaio (lineare)
                                .Cells(1).Value = "Controsoffitto"

                            Case "SU"
                                'serramento
                                .Cells(1).Value = "Serramento"

                            Case "PU"
                                .Cells(1).Value = "Piccolo elemento"

                            ' With no known code, a positive orient means a vertical element and
                            ' gives Parete; zero or less gives Solaio.
                            Case Else
                                'categoria non impostata
                                If CInt(rdr("orient")) > 0 Then

                                    .Cells(1).Value = "Parete"

                                Else 'pareti orizzontali

                                    .Cells(1).Value = "Solaio"

                                End If

                        End Select

                    Catch

                        .Cells(1).Value = "Parete"

                    End Try

                    ' Older source tables may lack descr; titolo is used in that case.
                    Try
                        .Cells(2).Value = rdr("descr")
                    Catch
                        .Cells(2).Value = rdr("titolo")
                    End Try

                End With

                iRow += 1

                ' Adds each azienda only once, compared in upper case, so "abc" and "ABC" count as
                ' one value.
                If Not lstAzienda.Contains(rdr("azienda").ToString.ToUpper) Then lstAzienda.Add(rdr("azienda").ToString.ToUpper)

            Loop

        End With
        Finally
            rdr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Lists source materials whose nr is below 1. ImportaMat later copies every row that shares
    ''' the checked ID, in nr order.
    ''' </summary>
    Private Sub CaricaMat()

        Dim sq As String

        Dim rdr As IDataReader

        sq = "SELECT * FROM materiali WHERE nr<1 ORDER BY ID"

        Dim iRow As Integer

        Try
            Dim cmd As New OleDbCommand(sq, connImpMdb)

            ' The restrictions array is catalog, schema, table and column. No matching row means
            ' the source table has no nr column, so one is added and set to 0. This writes to the
            ' source file, so that the WHERE nr<1 filter can run.
            If connImpMdb.GetOleDbSchemaTable(
                OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, "materiali", "nr"}).Rows.Count = 0 Then
                'add field

                cmd.CommandText = "ALTER TABLE materiali ADD " & "nr" & " INTEGER DEFAULT 0"
                cmd.ExecuteNonQuery()

                cmd.CommandText = "UPDATE materiali SET nr=0"
                cmd.ExecuteNonQuery()

                cmd.CommandText = sq

            End If

            rdr = cmd.ExecuteReader()
        Catch ex As Exception

            MessageBox.Show("Nessun elemento importabile")
            grdImp.Rows.Clear()
            Return

        End Try

        iRow = 0

        Try
        With grdImp.Rows

            .Clear()
            lstAzienda.Clear()

            Do While rdr.Read()

                .Add()

                With .Item(iRow)

                    .HeaderCell.Value = rdr("ID").ToString

                    ' The raw category code is shown unchanged, unlike the labels used by
                    ' CaricaPar.
                    .Cells(1).Value = rdr("cat").ToString

                    ' descr is used when present; otherwise the nome column.
                    Try
                        .Cells(2).Value = rdr("descr")
                    Catch
                        .Cells(2).Value = rdr("nome")
                    End Try

                End With

                iRow += 1

                If Not lstAzienda.Contains(rdr("azienda").ToString.ToUpper) Then lstAzienda.Add(rdr("azienda").ToString.ToUpper)

            Loop

        End With
        Finally
            rdr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Lists only joints whose trasm is 1. ImportaGiunti repeats this exact query and matches rows
    ''' by position, so both must stay in step.
    ''' </summary>
    Private Sub CaricaGiunti()

        Dim sq As String

        Dim rdr As IDataReader

        sq = "SELECT * FROM giunti WHERE trasm=1 ORDER BY ID"

        Try
            Dim cmd As New OleDbCommand(sq, connImpMdb)

            rdr = cmd.ExecuteReader()

        Catch ex As Exception

            MessageBox.Show("Nessun elemento importabile")
            grdImp.Rows.Clear()
            Return

        End Try

        ' Joints have no category, so column 1 is hidden; CboImporta_SelectedIndexChanged shows it
        ' again for the next load.
        grdImp.Columns(1).Visible = False
        Dim iRow As Integer = 0

        Try
        With grdImp.Rows

            .Clear()
            lstAzienda.Clear()

            Do While rdr.Read()

                .Add()

                With .Item(iRow)

                    .HeaderCell.Value = rdr("ID").ToString
                    .Cells(2).Value = rdr("testo")

                End With

                iRow += 1

                If Not lstAzienda.Contains(rdr("azienda").ToString.ToUpper) Then lstAzienda.Add(rdr("azienda").ToString.ToUpper)

            Loop

        End With
        Finally
            rdr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Lists the source alpha table with no ORDER BY. ImportaMatAss reads the same query and pairs
    ''' rows by position, so it relies on both reads returning the same order.
    ''' </summary>
    Private Sub CaricaMatAss()

        Dim sq As String

        Dim rdr As IDataReader

        sq = "SELECT * FROM alpha"

        Try
            Dim cmd As New OleDbCommand(sq, connImpMdb)

            rdr = cmd.ExecuteReader()

        Catch ex As Exception

            MessageBox.Show("Nessun elemento importabile")
            grdImp.Rows.Clear()
            Return

        End Try

        grdImp.Columns(1).Visible = False
        Dim iRow As Integer = 0

        Try
        With grdImp.Rows

            .Clear()
            lstAzienda.Clear()

            Do While rdr.Read()

                .Add()

                ' Some source alpha tables key rows by nr rather than ID; the header takes
                ' whichever exists.
                Try
                    .Item(iRow).HeaderCell.Value = rdr("ID").ToString
                Catch
                    .Item(iRow).HeaderCell.Value = rdr("nr").ToString
                End Try

                .Item(iRow).Cells(2).Value = rdr("descr")

                iRow += 1

                If Not lstAzienda.Contains(rdr("azienda").ToString.ToUpper) Then lstAzienda.Add(rdr("azienda").ToString.ToUpper)

            Loop

        End With
        Finally
            rdr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the joints of the first listed azienda with the checked source joints, then offers
    ''' to copy their image files into a folder under Documents.
    ''' </summary>
    Private Sub ImportaGiunti()

        Dim cmd As New SQLiteCommand("", connUte)

        'ripulisce la tabella giunti da dati pre-esistenti
        Dim dsUte As New DataSet
        ' Only the first collected azienda is used here, unlike the other imports, which match the
        ' whole list.
        Dim mAzienda As String = Apo2(lstAzienda.FirstOrDefault)
        Dim daUte As New SQLiteDataAdapter("SELECT * FROM giunti ORDER BY ID", connUte)

        Try

            daUte.Fill(dsUte, "giuntiUte")

            ' The check runs in memory on the loaded copy, so the delete is issued only when
            ' matching rows exist and the user agrees. Cancel leaves the method with nothing
            ' changed.
            If dsUte.Tables("giuntiUte").Select(String.Format("azienda='{0}'", mAzienda)).Any Then

                If MessageBox.Show(String.Format("Il database contiene già giunti '{0}', sostituire?", mAzienda), "Importa", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Return

                cmd.CommandText = String.Format("DELETE FROM giunti WHERE azienda='{0}'", mAzienda)
                cmd.ExecuteNonQuery()

            End If

        Catch ex As Exception

            ' A missing target table makes the Fill throw. The message is matched with a wildcard
            ' pattern and the table is created, then the import continues.
            If ex.Message Like "*no such table*" Then

                CreaTabGiunti(connUte)

            End If

        End Try

        Dim iMax As Integer

        ' The new ID is the source ID plus the current maximum. For example, with MAX(ID) = 40 the
        ' source ID 3 becomes 43. An empty table gives NULL, whose conversion to Integer throws,
        ' so iMax becomes 0 and IDs are kept as they are.
        cmd.CommandText = "SELECT MAX(ID) FROM giunti"
        Try
            iMax = cmd.ExecuteScalar
        Catch
            iMax = 0
        End Try

        prgImporta.Maximum = grdImp.Rows.Count
        prgImporta.Value = 0

        Dim sqEc As String = "SELECT * FROM giunti WHERE trasm=1 ORDER BY ID"

        Dim daEc As New OleDbDataAdapter(sqEc, connImpMdb)

        ' Row iRiga of this table is taken as the source of grid row iRiga, which holds because
        ' CaricaGiunti ran the same query.
        daEc.Fill(dsUte, "giunti")

        Dim iEc As Integer

        For iRiga As Integer = 0 To grdImp.Rows.Count - 1

            prgImporta.Value += 1

            ' Only rows with the column-0 checkbox ticked are inserted; unticked rows still
            ' advance the progress bar.
            If grdImp.Rows(iRiga).Cells(0).Value Then

                iEc = grdImp.Rows(iRiga).HeaderCell.Value

                cmd.CommandText = "INSERT INTO giunti (azienda, ID, trasm, Kij, testo) " _
            & "VALUES (@azienda, @ID, @trasm, @Kij, @testo)"

                With cmd.Parameters

                    .AddWithValue("@ID", iEc + iMax)
                    .AddWithValue("@azienda", dsUte.Tables("giunti").Rows(iRiga)("azienda").ToString.ToUpper)
                    .AddWithValue("@trasm", CInt(dsUte.Tables("giunti").Rows(iRiga)("trasm")))
                    .AddWithValue("@Kij", CDbl(dsUte.Tables("giunti").Rows(iRiga)("Kij")))
                    .AddWithValue("@testo", dsUte.Tables("giunti").Rows(iRiga)("testo").ToString)

                End With

                cmd.ExecuteNonQuery()

            End If

            ' Lets the Annulla click run between rows; the loop then stops after the current row,
            ' and rows already inserted stay.
            My.Application.DoEvents()

            If Bannulla = True Then

                Exit For

            End If

        Next

        ' Fixed target folder for joint images under the user's Documents folder.
        Dim cartImg As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO\GIUNTI\"

        If MessageBox.Show(String.Format("Selezionare la cartella delle immagini dei giunti {0}", mAzienda), "Importa", MessageBoxButtons.OKCancel) = DialogResult.OK Then

            Dim fbd As New FolderBrowserDialog

            fbd.ShowDialog()
            CopiaImmagini(fbd.SelectedPath, cartImg, mAzienda)

        End If

        MessageBox.Show("Importazione effettuata")

    End Sub

    ''' <summary>
    ''' Same flow as ImportaGiunti for the alpha table, but it matches every collected azienda and
    ''' keys rows by nr rather than ID.
    ''' </summary>
    Private Sub ImportaMatAss()

        Dim cmd As New SQLiteCommand("", connUte)

        'ripulisce la tabella alpha da dati pre-esistenti
        Dim dsUte As New DataSet
        Dim daUte As New SQLiteDataAdapter("SELECT * FROM alpha ORDER BY nr", connUte)

        Try

            daUte.Fill(dsUte, "alphaUte")

            ' Builds a quoted, comma-separated IN list from all collected azienda values. For
            ' example, two values A and B give azienda IN ('A', 'B').
            If dsUte.Tables("alphaUte").Select(String.Format("azienda IN ('{0}')", String.Join("', '", lstAzienda.Select(Function(x) Apo2(x))))).Any Then

                If MessageBox.Show(String.Format("Il database contiene già elementi fonoassorbenti '{0}', sostituire?", String.Join("', '", lstAzienda)), "Importa", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Return

                'elimina elementi dal database utente
                cmd.CommandText = String.Format("DELETE FROM alpha WHERE UPPER(azienda) IN ('{0}')", String.Join("', '", lstAzienda.Select(Function(x) Apo2(x))))
                cmd.ExecuteNonQuery()

            End If

        Catch ex As Exception

            ' The error text decides the repair: if it mentions alpha the table is created,
            ' otherwise if it mentions azienda the missing column is added. The order matters when
            ' a message mentions both.
            If ex.Message Like "*alpha*" Then

                CreaTabAlpha(connUte)

            ElseIf ex.Message Like "*azienda*" Then

                cmd.CommandText = "ALTER TABLE alpha ADD azienda VARCHAR(255)"
                cmd.ExecuteNonQuery()

            End If

        End Try

        Dim iMax As Integer

        ' New nr values are the source key plus MAX(nr), with 0 when the table is empty, as in
        ' ImportaGiunti.
        cmd.CommandText = "SELECT MAX(nr) FROM alpha"
        Try
            iMax = cmd.ExecuteScalar
        Catch
            iMax = 0
        End Try

        prgImporta.Maximum = grdImp.Rows.Count
        prgImporta.Value = 0

        Dim sqEc As String = "SELECT * FROM alpha"

        Dim daEc As New OleDbDataAdapter(sqEc, connImpMdb)
        daEc.Fill(dsUte, "alpha")
        Dim iEc As Integer

        For iRiga As Integer = 0 To grdImp.Rows.Count - 1

            prgImporta.Value += 1

            If grdImp.Rows(iRiga).Cells(0).Value Then

                iEc = grdImp.Rows(iRiga).HeaderCell.Value

                cmd.CommandText = "INSERT INTO alpha (nr, tipo, cat, descr, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4, azienda) " _
            & "VALUES (@nr, @tipo, @cat, @descr, @Hz125, @Hz250, @Hz500, @kHz1, @kHz2, @kHz4, @azienda)"

                With cmd.Parameters

                    .AddWithValue("@nr", iEc + iMax)
                    ' tipo and cat may be missing or not convertible in older sources; they
                    ' default to 0 and an empty string.
                    Try
                        .AddWithValue("@tipo", CByte(dsUte.Tables("alpha").Rows(iRiga)("tipo")))
                    Catch
                        .AddWithValue("@tipo", 0)
                    End Try

                    Try
                        .AddWithValue("@cat", dsUte.Tables("alpha").Rows(iRiga)("cat").ToString)
                    Catch
                        .AddWithValue("@cat", "")
                    End Try

                    .AddWithValue("@descr", dsUte.Tables("alpha").Rows(iRiga)("descr").ToString)

                    .AddWithValue("@Hz125", CDbl(dsUte.Tables("alpha").Rows(iRiga)("Hz125")))
                    .AddWithValue("@Hz250", CDbl(dsUte.Tables("alpha").Rows(iRiga)("Hz250")))
                    .AddWithValue("@Hz500", CDbl(dsUte.Tables("alpha").Rows(iRiga)("Hz500")))
                    ' Source tables name the upper three bands either Hz1000, Hz2000 and Hz4000 or
                    ' kHz1, kHz2 and kHz4. The second names are tried when the first set cannot be
                    ' read.
                    Try
                        .AddWithValue("@kHz1", CDbl(dsUte.Tables("alpha").Rows(iRiga)("Hz1000")))
                        .AddWithValue("@kHz2", CDbl(dsUte.Tables("alpha").Rows(iRiga)("Hz2000")))
                        .AddWithValue("@kHz4", CDbl(dsUte.Tables("alpha").Rows(iRiga)("Hz4000")))
                    Catch
                        .AddWithValue("@kHz1", CDbl(dsUte.Tables("alpha").Rows(iRiga)("kHz1")))
                        .AddWithValue("@kHz2", CDbl(dsUte.Tables("alpha").Rows(iRiga)("kHz2")))
                        .AddWithValue("@kHz4", CDbl(dsUte.Tables("alpha").Rows(iRiga)("kHz4")))
                    End Try
                    .AddWithValue("@azienda", dsUte.Tables("alpha").Rows(iRiga)("azienda").ToString.ToUpper)

                End With

                cmd.ExecuteNonQuery()

            End If

            My.Application.DoEvents()

            If Bannulla = True Then

                Exit For

            End If

        Next

        MessageBox.Show("Importazione effettuata")

    End Sub

    ''' <summary>
    ''' Imports checked materials. Every source row sharing a checked ID is copied with the shifted
    ''' ID, and the target table is brought up to the expected columns when an insert fails.
    ''' </summary>
    Private Sub ImportaMat()

        Dim cmd As New SQLiteCommand("", connUte)
        Dim dsUte As New DataSet
        Dim daUte As New SQLiteDataAdapter("SELECT * FROM materiali ORDER BY ID", connUte)

        daUte.Fill(dsUte, "materialiUte")

        ' No Try wraps this part, so a missing target table or column here ends the import with
        ' the exception.
        If dsUte.Tables("materialiUte").Select(String.Format("azienda IN ('{0}')", String.Join("', '", lstAzienda.Select(Function(x) Apo2(x))))).Any Then

            If MessageBox.Show(String.Format("Il database contiene già materiali '{0}', sostituire?", String.Join("', '", lstAzienda)), "Importa", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Return

            'elimina elementi dal database utente
            cmd.CommandText = String.Format("DELETE FROM materiali WHERE UPPER(azienda) IN ('{0}')", String.Join("', '", lstAzienda.Select(Function(x) Apo2(x))))
            cmd.ExecuteNonQuery()

        End If

        Dim iMax As Integer

        ' The shifted ID is shared by every nr row of one material. For example, with MAX(ID) =
        ' 40, source ID 5 with nr 0 and 1 gives two rows with ID 45.
        cmd.CommandText = "SELECT MAX(ID) FROM materiali"

        Try
            iMax = cmd.ExecuteScalar

        Catch
            iMax = 0

        End Try

        prgImporta.Maximum = grdImp.Rows.Count
        prgImporta.Value = 0

        ' Rows are matched by ID below, not by position, because the grid lists only rows with nr
        ' below 1 while this reads all of them.
        Dim sqEc As String = "SELECT * FROM materiali ORDER BY ID,nr"

        Dim daEc As New OleDbDataAdapter(sqEc, connImpMdb)

        daEc.Fill(dsUte, "materiali")

        Dim iEc As Integer

        For iRiga As Integer = 0 To grdImp.Rows.Count - 1

            prgImporta.Value += 1

            If grdImp.Rows(iRiga).Cells(0).Value Then

                iEc = grdImp.Rows(iRiga).HeaderCell.Value

                ' Several source rows can match one ID, and each is inserted as its own row.
                For Each curRow As DataRow In dsUte.Tables("materiali").AsEnumerable.Where(Function(x) CInt(x("ID")) = iEc)

                    cmd.CommandText = "INSERT INTO materiali (ID, nr, azienda, cat, descr, spess, rho, lambda, c, mu, rigDin, epsEst, epsInt) " _
                    & "VALUES (@ID, @nr, @azienda, @cat, @descr, @spess, @rho, @lambda, @c, @mu, @rigDin, @epsEst, @epsInt)"

                    With cmd.Parameters

                        .AddWithValue("@ID", iEc + iMax)

                        Try
                            .AddWithValue("@nr", CInt(curRow("nr")))
                        Catch
                            .AddWithValue("@nr", 0)
                        End Try

                        .AddWithValue("@azienda", curRow("azienda").ToString.ToUpper)
                        .AddWithValue("@cat", curRow("cat"))
                        .AddWithValue("@descr", curRow("descr"))
                        .AddWithValue("@spess", curRow("spess"))
                        .AddWithValue("@rho", curRow("rho"))
                        .AddWithValue("@lambda", curRow("lambda"))
                        .AddWithValue("@c", curRow("c"))

                        Try
                            .AddWithValue("@mu", curRow("mu"))
                        Catch
                            .AddWithValue("@mu", 0)
                        End Try

                        ' The dynamic stiffness is read from rigDin, or else from a column named
                        ' s', or else set to 0.
                        Try
                            .AddWithValue("@rigDin", curRow("rigDin"))
                        Catch
                            Try
                                .AddWithValue("@rigDin", curRow("s'"))
                            Catch
                                .AddWithValue("@rigDin", 0)
                            End Try
                        End Try

                        ' Emissivities come from the source only for category INA and only when
                        ' the column exists; every other row gets 0.9 on both sides.
                        If curRow("cat").Equals("INA") AndAlso curRow.Table.Columns.Contains("epsEst") Then

                            .AddWithValue("@epsEst", curRow("epsEst"))
                            .AddWithValue("@epsInt", curRow("epsInt"))

                        Else

                            .AddWithValue("@epsEst", 0.9)
                            .AddWithValue("@epsInt", 0.9)

                        End If

                    End With

                    ' The first failed insert is treated as an older target schema. Missing
                    ' columns are added or renamed, then the insert is retried once, and a second
                    ' failure propagates.
                    Try

                        'aggiorno tabella materiali da aggiornare
                        cmd.ExecuteNonQuery()

                    Catch

                        Dim cmd2 As New SQLiteCommand("", connUte)

                        ' These checks use the target columns as loaded at the start of the
                        ' method, not the live table.
                        If Not dsUte.Tables("materialiUte").Columns.Contains("nr") Then

                            cmd2.CommandText = "ALTER TABLE materiali ADD nr INTEGER DEFAULT 0"
                            cmd2.ExecuteNonQuery()

                        End If

                        If Not dsUte.Tables("materialiUte").Columns.Contains("epsEst") Then

                            ' A table with epsE and epsI has them renamed, which keeps their
                            ' values. Otherwise new columns default to 0.9, the same default used
                            ' above.
                            If dsUte.Tables("materialiUte").Columns.Contains("epsE") And dsUte.Tables("materialiUte").Columns.Contains("epsI") Then

                                cmd2.CommandText = "ALTER TABLE materiali RENAME COLUMN epsE TO epsEst"
                                cmd2.ExecuteNonQuery()

                                cmd2.CommandText = "ALTER TABLE materiali RENAME COLUMN epsI TO epsInt"
                                cmd2.ExecuteNonQuery()

                            Else

                                cmd2.CommandText = "ALTER TABLE materiali ADD epsEst DOUBLE DEFAULT 0.9"
                                cmd2.ExecuteNonQuery()

                                cmd2.CommandText = "ALTER TABLE materiali ADD epsInt DOUBLE DEFAULT 0.9"
                                cmd2.ExecuteNonQuery()

                            End If

                        End If

                        cmd.ExecuteNonQuery()

                    End Try

                Next

            End If

            My.Application.DoEvents()

            If Bannulla = True Then

                Exit For

            End If

        Next

        MessageBox.Show("Importazione effettuata")

    End Sub

    ''' <summary>
    ''' Imports checked elements into pareti, their layers into paretiMat and their acoustic values
    ''' into paretiAcu, then computes and stores U for each element that has layers.
    ''' </summary>
    Private Sub ImportaPar()

        'ripulisce la tabella pareti da dati pre-esistenti
        Dim dsUte As New DataSet
        Dim daUte As New SQLiteDataAdapter("SELECT * FROM pareti ORDER BY IDpar", connUte)

        daUte.Fill(dsUte, "paretiUte")

        Dim cmd As New SQLiteCommand("", connUte)
        Dim iMax As Integer
        ' Quoted IN list of all collected azienda values, shared by the check and the deletes
        ' below.
        Dim mAzienda As String = String.Join("', '", lstAzienda.Select(Function(x) Apo2(x)))

        Try

            If dsUte.Tables("paretiUte").Select(String.Format("azienda IN ('{0}')", mAzienda)).Any Then

                If MessageBox.Show(String.Format("Il database contiene già elementi '{0}', sostituire?", String.Join("', '", lstAzienda)), "Importa", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Return

                'elimina elementi dal database utente
                For Each Tabella As String In New String() {"paretiMat", "paretiAcu", "pareti"}

                    ' Child tables are cleared before pareti because each DELETE finds its IDpar
                    ' values through pareti. Deleting pareti first would leave the subquery empty
                    ' and the matching layer and acoustic rows in place.
                    cmd.CommandText = String.Format("DELETE FROM {0} WHERE IDpar IN (SELECT IDpar FROM pareti WHERE UPPER(azienda) IN ('{1}'))", Tabella, mAzienda)
                    cmd.ExecuteNonQuery()

                Next

            End If

        Catch ex As Exception

            ' An older target pareti table without azienda makes the in-memory Select throw, so
            ' the column is added.
            If ex.Message Like "*azienda*" Then

                cmd.CommandText = "ALTER TABLE pareti ADD azienda VARCHAR(255)"
                cmd.ExecuteNonQuery()

            End If

        End Try

        ' New IDpar = source ID + MAX(IDpar), or the source ID when the table is empty, as in the
        ' other imports.
        cmd.CommandText = "SELECT MAX(IDpar) FROM pareti"

        Try
            iMax = cmd.ExecuteScalar

        Catch ex As Exception
            iMax = 0

        End Try

        prgImporta.Maximum = grdImp.Rows.Count
        prgImporta.Value = 0

        Dim iEc As Integer
        Dim s1, s2 As String
        Dim myView As New DataView

        s1 = "SELECT * FROM pareti ORDER BY ID"
        s2 = "SELECT * FROM paretiMat ORDER BY ID"

        ' If either Fill fails, myView keeps no Table, and the spess and massaSup fallbacks below
        ' then give 0.0.
        Try
            Dim da1 As New OleDbDataAdapter(s1, connImpMdb)
            Dim da2 As New OleDbDataAdapter(s2, connImpMdb)
            da1.Fill(dsUte, "pareti")
            da2.Fill(dsUte, "paretiMat")
            myView = dsUte.Tables("paretiMat").DefaultView
        Catch
        End Try

        Dim i As Integer
        Dim j As Integer

        For i = 0 To grdImp.Rows.Count - 1

            prgImporta.Value += 1

            If grdImp.Rows(i).Cells(0).Value Then

                iEc = grdImp.Rows(i).HeaderCell.Value

                ' Grid row i and table row i refer to the same element because CaricaPar and s1
                ' both read pareti ordered by ID.
                Dim cat As String = dsUte.Tables("pareti").Rows(i)("cat").ToString

                cmd.CommandText = "INSERT INTO pareti (IDpar, azienda, cat, descr, orient, spess, massaSup) " _
                    & "VALUES (@IDpar, @azienda, @cat, @descr, @orient, @spess, @massaSup)"

                With cmd.Parameters

                    .AddWithValue("@IDpar", iEc + iMax)
                    .AddWithValue("@azienda", dsUte.Tables("pareti").Rows(i)("azienda").ToString.ToUpper)
                    .AddWithValue("@cat", cat)
                    .AddWithValue("@descr", dsUte.Tables("pareti").Rows(i)("descr").ToString)

                    ' orient comes from the second character of cat: TPU gives P and so 1, TSU
                    ' gives S and so 0. A code shorter than two characters gives 0.
                    Select Case If(cat.Length > 1, cat(1), " "c)
                        Case "P"
                            .AddWithValue("@orient", 1)
                        Case Else
                            .AddWithValue("@orient", 0)
                    End Select

                    Try
                        .AddWithValue("@spess", dsUte.Tables("pareti").Rows(i)("spess"))
                    Catch

                        ' With no spess column the thickness is the sum of the layer thicknesses
                        ' for this ID. For example, layers 0.10 and 0.05 give 0.15.
                        Dim iSpess = If(myView.Table Is Nothing, 0.0, myView.Table.Select(String.Format("ID={0}", iEc)).Sum(Function(x) x.Field(Of Double)("spess")))
                        .AddWithValue("@spess", iSpess)
                    End Try

                    Try
                        .AddWithValue("@massaSup", dsUte.Tables("pareti").Rows(i)("massaSup"))
                    Catch

                        ' Surface mass falls back to the sum of thickness times density per layer.
                        ' For example, 0.10 × 1800 plus 0.05 × 600 gives 210.
                        Dim iMassaSup = If(myView.Table Is Nothing, 0.0, myView.Table.Select(String.Format("ID={0}", iEc)).Sum(Function(x) x.Field(Of Double)("spess") * x.Field(Of Double)("rho")))
                        .AddWithValue("@massaSup", iMassaSup)

                    End Try

                End With

                cmd.ExecuteNonQuery()

                'almaceno i valori dello stratigrafico per il calcolo
                Dim qV As Integer 'quanti valori

                Try

                    ' Layers are taken in ascending source nr and renumbered from 1, so gaps in nr
                    ' are closed. A view with no table fails here, and the empty Catch skips the
                    ' layers and the U calculation.
                    myView.RowFilter = String.Format("ID={0}", iEc)
                    myView.Sort = "nr ASC"
                    qV = myView.Count
                    j = 0

                    Do While j < qV

                        cmd.CommandText = "INSERT INTO paretiMat (IDpar, nr, cat, descr, spess, lambda, rho, c, mu, epsInt, epsEst) " _
                        & "VALUES (@IDpar, @nr, @cat, @descr, @spess, @lambda, @rho, @c, @mu, @epsInt, @epsEst)"

                        With cmd.Parameters

                            .AddWithValue("@IDpar", iEc + iMax)
                            .AddWithValue("@nr", j + 1)

                            .AddWithValue("@cat", myView.Item(j).Item("cat").ToString)
                            Try
                                .AddWithValue("@descr", myView.Item(j).Item("descr").ToString)
                            Catch
                                .AddWithValue("@descr", myView.Item(j).Item("nome").ToString)
                            End Try
                            .AddWithValue("@spess", myView.Item(j).Item("spess"))
                            Try
                                .AddWithValue("@lambda", myView.Item(j).Item("lambda"))
                            Catch
                                .AddWithValue("@lambda", 0)
                            End Try

                            Try
                                .AddWithValue("@rho", myView.Item(j).Item("rho"))
                            Catch
                                ' With no rho column, density is derived as massaSup divided by
                                ' spess. For example, 30 over 0.05 gives 600.
                                .AddWithValue("@rho", myView.Item(j).Item("massaSup") / myView.Item(j).Item("spess"))
                            End Try

                            Try
                                .AddWithValue("@c", myView.Item(j).Item("c"))
                            Catch
                                .AddWithValue("@c", 0)
                            End Try

                            Try
                                .AddWithValue("@mu", myView.Item(j).Item("mu"))
                            Catch
                                .AddWithValue("@mu", 0)
                            End Try

                            .AddWithValue("@epsInt", 0.9)
                            .AddWithValue("@epsEst", 0.9)

                        End With

                        cmd.ExecuteNonQuery()

                        j += 1

                    Loop
                    ' U is computed only for elements that got at least one layer, by reopening
                    ' the inserted element through its new IDpar and writing the result back to
                    ' pareti.
                    If qV > 0 Then

                        'fare il calcolo della trasmittanza
                        Dim P As New ClsPareteTermica

                        P.Apri(connUte, "pareti", "paretiMat", 0, iEc + iMax, cat)
                        P.CalcU()

                        Dim cmdU As New SQLiteCommand("UPDATE pareti SET U=@U WHERE IDpar=@IDpar", connUte)
                        cmdU.Parameters.AddWithValue("@U", P.U)
                        cmdU.Parameters.AddWithValue("@IDpar", iMax + iEc)

                        cmdU.ExecuteNonQuery()

                    End If

                Catch
                End Try

                'acustica
                cmd.CommandText = "INSERT INTO paretiAcu (IDpar, Rw, Lnw, DeltaLw) " _
                    & "VALUES (@IDpar, @Rw, @Lnw, @DeltaLw)"

                With cmd.Parameters

                    ' Clearing drops the layer and element parameters left from the previous
                    ' inserts before the acoustic ones are added.
                    .Clear()
                    .AddWithValue("@IDpar", iEc + iMax)
                    .AddWithValue("@Rw", dsUte.Tables("pareti").Rows(i)("Rw"))

                    Try
                        ' For category AMA the source Lnw is stored as DeltaLw and Lnw is set to
                        ' 0; every other category keeps it as Lnw. A missing Lnw sets both to 0.
                        If cat.Equals("AMA") Then

                            .AddWithValue("@DeltaLw", dsUte.Tables("pareti").Rows(i)("Lnw"))
                            .AddWithValue("@Lnw", 0.0)

                        Else

                            .AddWithValue("@DeltaLw", 0.0)
                            .AddWithValue("@Lnw", dsUte.Tables("pareti").Rows(i)("Lnw"))

                        End If

                    Catch
                        .AddWithValue("@Lnw", 0.0)
                        .AddWithValue("@DeltaLw", 0.0)
                    End Try

                End With

                Try
                    cmd.ExecuteNonQuery()

                Catch ex As Exception

                    ' A missing paretiAcu table is created, then the insert is retried. Any other
                    ' error is retried without change and will propagate.
                    If ex.Message Like "*paretiAcu*" Then

                        Dim cmd2 As New ClsPareteAcu
                        cmd2.CreaTab(connUte, "pareti")

                    End If

                    cmd.ExecuteNonQuery()

                End Try

            End If

            ' The cancel check comes after the row's acoustic insert, so the last element handled
            ' is always complete.
            My.Application.DoEvents()

            If Bannulla = True Then

                Exit For

            End If

        Next

        MessageBox.Show("Importazione effettuata")

    End Sub

    ''' <summary>
    ''' Only sets the flag; the running import notices it at its next DoEvents check.
    ''' </summary>
    Private Sub BtnAnnulla_Click(sender As Object, e As EventArgs) Handles BtnAnnulla.Click

        Bannulla = True
        BtnAnnulla.Enabled = False

    End Sub

    Private Sub BtnInfo_Click(sender As Object, e As EventArgs) Handles BtnInfo.Click

        FrmInfoImportDB.ShowDialog()

    End Sub

    ''' <summary>
    ''' Applies the master checkbox to every row and enables import only when ticked and the grid
    ''' has rows.
    ''' </summary>
    Private Sub ChkSel_CheckedChanged(sender As Object, e As EventArgs) Handles chkSel.CheckedChanged

        For Each row As DataGridViewRow In grdImp.Rows

            row.Cells(0).Value = chkSel.Checked

        Next

        btnImporta.Enabled = (chkSel.Checked AndAlso grdImp.Rows.OfType(Of DataGridViewRow).Any)

    End Sub

    Private Sub GrdImp_CellFormatting(sender As Object, e As EventArgs) Handles grdImp.CellFormatting

        Dim grd As DataGridView = CType(sender, DataGridView)

        ZenvozoGraf.DisegnaChkSelInGrd(chkSel, grd, ZenvozoGraf.colEcho, 0)

    End Sub

    ''' <summary>
    ''' Commits a checkbox edit at once, so Cells(0).Value already holds the new state when import
    ''' availability is recomputed below.
    ''' </summary>
    Private Sub GrdImp_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles grdImp.CurrentCellDirtyStateChanged

        ' Ignores any cell outside the checkbox column; only column-0 edits are committed and
        ' counted.
        If grdImp.CurrentCell.RowIndex < 0 OrElse grdImp.CurrentCell.ColumnIndex > 0 Then Return

        If grdImp.IsCurrentCellDirty AndAlso grdImp.CurrentCell.ColumnIndex = 0 Then
            grdImp.CommitEdit(DataGridViewDataErrorContexts.Commit)
            ' Import stays enabled while at least one row is ticked.
            btnImporta.Enabled = grdImp.Rows.Cast(Of DataGridViewRow).Any(Function(x) Convert.ToBoolean(x.Cells(0).Value))
        End If

    End Sub

End Class
