' Reads component data from an Access database through the OleDb connection connImpMdb, shows it
' in grdImp with a tick column, and copies the ticked rows into the user's SQLite archive on
' ZenvozoIO.connUte. The constructor registers, for each source table, a caption and two actions:
' a loader that fills grdImp and lstAzienda, and an importer that reads back grdImp.DataSource and
' lstAzienda. A loader must therefore run before its matching importer. Each importer makes sure
' its target table exists and offers to delete earlier rows of the same companies (azienda,
' compared upper case). It then offsets the imported keys by the current maximum and inserts
' inside one transaction.
Imports OleDb
Imports System.Data.SQLite
Imports it.zenvozo.base

Public Class FrmImportaDBacu
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Prog.ColForm(Me)
        ' Keyed by source table name; each value pairs the caption with an array whose element 0
        ' loads that table into the grid and element 1 imports the ticked rows.
        dCboActions = New Dictionary(Of String, (String, Action()))
        dCboActions.Add("materiali", ("Materiali", {AddressOf CaricaMat, AddressOf ImportaMat}))
        dCboActions.Add("pareti", ("Elementi", {AddressOf CaricaPar, AddressOf ImportaPar}))
        dCboActions.Add("alpha", ("Materiali fonoassorbenti", {AddressOf CaricaMatAss, AddressOf ImportaMatAss}))
        dCboActions.Add("giunti", ("Giunti", {AddressOf CaricaGiunti, AddressOf ImportaGiunti}))
        dCboActions.Add("colori", ("Rivestimenti esterni", {AddressOf CaricaCol, AddressOf ImportaCol}))
    End Sub

    Private Sub CaricaPar()
        Try
            ' Ordering by ID keeps grid rows in the same order as the source keys that ImportaPar
            ' later offsets.
            Dim sqlSel As String = "SELECT * FROM pareti ORDER BY ID"

            Dim dt As New DataTable
            Using daSel As New OleDb.OleDbCommand(sqlSel, connImpMdb)
                dt.Load(daSel.ExecuteReader)
            End Using

            ' Adatta l’eventuale diversità di schema
            If dt.Columns.Contains("titolo") AndAlso Not dt.Columns.Contains("descr") Then
                ' Renaming rather than copying means the grid binding and ImportaPar can always
                ' read the text from "descr", whichever of the two schemas the source uses.
                dt.Columns("titolo").ColumnName = "descr"
            End If

            ' The loop below also sets the flag on every loaded row, so all rows start ticked
            ' whatever the column default does to rows that already exist.
            dt.Columns.Add(New DataColumn("chk", GetType(Boolean)) With {.DefaultValue = True})
            dt.Columns.Add("cat_descr", GetType(String))
            lstAzienda = New List(Of String)
            For Each r As DataRow In dt.Rows
                r("chk") = True
                Dim catKey = r("cat").ToString
                If CatMap.ContainsKey(catKey) Then
                    ' The lookup key is the category with its last character replaced by "U", so a
                    ' category "XYZ" is described by the "XYZU" entry, with " utente" stripped
                    ' from the text.
                    r("cat_descr") = CatMapDescr($"{Strings.Left(catKey, Len(catKey) - 1)}U").Replace(" utente", "")
                Else
                    ' Categories not in CatMap are labelled only by orientation: orient 1 gives
                    ' "Parete", 0 or negative gives "Solaio"; a null orient throws and ends in the
                    ' error message below.
                    r("cat_descr") = If(Convert.ToInt32(r("orient")) > 0, "Parete", "Solaio")
                End If
                ' Companies are gathered one per row here and made distinct, ignoring case, once
                ' the grid is bound; the importers use this list to find rows to overwrite.
                lstAzienda.Add(r("azienda").ToString)
            Next

            Try
                ' WM_SETREDRAW off plus disabled auto-sizing stops the grid repainting and
                ' measuring each row while the table is bound; the Finally block turns both back
                ' on even if binding fails.
                ZenvozoForm.SendMessage(grdImp.Handle, WM_SETREDRAW, False, 0)
                grdImp.SuspendLayout()
                grdImp.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
                grdImp.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

                ' With generation off only the designer columns appear, each bound by name to a
                ' column of dt; "chk" and "cat_descr" exist only because they were added above.
                grdImp.AutoGenerateColumns = False
                grdImp.Columns("colChk").DataPropertyName = "chk"
                grdImp.Columns("colCat").DataPropertyName = "cat_descr"
                grdImp.Columns("colDescr").DataPropertyName = "descr"
                grdImp.DataSource = dt
                lstAzienda = lstAzienda.Distinct(StringComparer.OrdinalIgnoreCase).ToList
            Finally
                grdImp.ResumeLayout()
                ZenvozoForm.SendMessage(grdImp.Handle, WM_SETREDRAW, True, 0)
                grdImp.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
                grdImp.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
                grdImp.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
                grdImp.Refresh()
                ' Clearing the current cell leaves no row selected after loading.
                grdImp.CurrentCell = Nothing
            End Try
        Catch ex As Exception
            MessageBox.Show("Errore nel caricamento: " & ex.Message)
            ' On failure the grid is emptied so no rows from an earlier load stay on show.
            grdImp.DataSource = Nothing
        End Try
    End Sub
    Private Sub CaricaGiunti()
        Try
            ' Only joints with trasm=1 are listed, so only those can be ticked and imported.
            Dim sqlSel As String = "SELECT * FROM giunti WHERE trasm=1 ORDER BY ID"

            Dim dt As New DataTable
            Using daSel As New OleDb.OleDbCommand(sqlSel, connImpMdb)
                dt.Load(daSel.ExecuteReader)
            End Using

            dt.Columns.Add(New DataColumn("chk", GetType(Boolean)) With {.DefaultValue = True})
            Try
                ZenvozoForm.SendMessage(grdImp.Handle, WM_SETREDRAW, False, 0)
                grdImp.SuspendLayout()
                grdImp.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
                grdImp.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

                grdImp.AutoGenerateColumns = False
                grdImp.Columns("colChk").DataPropertyName = "chk"
                ' Joints have no category, so the category column is hidden and the description
                ' column shows the "testo" field.
                grdImp.Columns("colCat").Visible = False
                grdImp.Columns("colDescr").DataPropertyName = "testo"
                grdImp.DataSource = dt
                lstAzienda = dt.AsEnumerable.Select(Function(r) r("azienda").ToString).Distinct(StringComparer.OrdinalIgnoreCase).ToList
            Finally
                grdImp.ResumeLayout()
                ZenvozoForm.SendMessage(grdImp.Handle, WM_SETREDRAW, True, 0)
                grdImp.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
                grdImp.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
                grdImp.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
                grdImp.Refresh()
                grdImp.CurrentCell = Nothing
            End Try
        Catch ex As Exception
            MessageBox.Show("Errore nel caricamento: " & ex.Message)
            grdImp.DataSource = Nothing
        End Try
    End Sub
    Private Sub CaricaMatAss()
        Try
            Dim firstField As String = ""
            ' SchemaOnly returns column metadata without reading rows; the first column's name is
            ' used because it differs between source schemas.
            Using cmd As New OleDb.OleDbCommand("SELECT TOP 1 * FROM alpha", connImpMdb)
                Using rd = cmd.ExecuteReader(CommandBehavior.SchemaOnly)
                    ' A table with no columns makes Rows(0) throw, which the outer Catch reports.
                    firstField = rd.GetSchemaTable.Rows(0)("ColumnName").ToString
                End Using
            End Using

            Dim sqlSel As String = $"SELECT * FROM alpha ORDER BY {firstField}"

            Dim dt As New DataTable
            Using daSel As New OleDb.OleDbCommand(sqlSel, connImpMdb)
                dt.Load(daSel.ExecuteReader)
            End Using
            If dt.Columns(firstField).ColumnName <> "ID" Then
                ' After this rename the key is always "ID", so ImportaMatAss finds "ID" first;
                ' e.g. a first column called "nr" becomes "ID".
                dt.Columns(firstField).ColumnName = "ID"
            End If
            dt.Columns.Add(New DataColumn("chk", GetType(Boolean)) With {.DefaultValue = True})
            Try
                ZenvozoForm.SendMessage(grdImp.Handle, WM_SETREDRAW, False, 0)
                grdImp.SuspendLayout()
                grdImp.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
                grdImp.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

                grdImp.AutoGenerateColumns = False
                grdImp.Columns("colChk").DataPropertyName = "chk"
                grdImp.Columns("colCat").Visible = False
                grdImp.Columns("colDescr").DataPropertyName = "descr"
                grdImp.DataSource = dt

                lstAzienda = dt.AsEnumerable.Select(Function(r) r("azienda").ToString).Distinct(StringComparer.OrdinalIgnoreCase).ToList
            Finally
                grdImp.ResumeLayout()
                ZenvozoForm.SendMessage(grdImp.Handle, WM_SETREDRAW, True, 0)
                grdImp.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
                grdImp.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
                grdImp.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
                grdImp.Refresh()
                grdImp.CurrentCell = Nothing
            End Try
        Catch ex As Exception
            MessageBox.Show("Errore nel caricamento: " & ex.Message)
            grdImp.DataSource = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Imports the ticked walls and floors into pareti, one row per element, with layers into
    ''' paretiMat and acoustic values into paretiAcu, all under new IDpar keys.
    ''' </summary>
    Private Sub ImportaPar()
        ' GetSchema returns no rows when the table is absent, so an empty set stands for "no
        ' pareti table".
        Dim existingColumns = ZenvozoIO.connUte.GetSchema("Columns", {Nothing, Nothing, "pareti", Nothing}).Rows.Cast(Of DataRow).Select(Function(r) r("COLUMN_NAME").ToString).ToHashSet(StringComparer.OrdinalIgnoreCase)
        ' A new user archive has no elements table yet: it is created with its layer and Acu tables.
        If existingColumns.Count = 0 Then Call New ClsPareteAcu().CreaTabella(ZenvozoIO.connUte, "pareti")
        Using cmd As New SQLite.SQLiteCommand(ZenvozoIO.connUte)
            ' Only a table that already existed without the company column is altered; a freshly
            ' created one is left as CreaTabella built it.
            If existingColumns.Count > 0 AndAlso Not existingColumns.Contains("azienda") Then
                cmd.CommandText = "ALTER TABLE pareti ADD azienda VARCHAR(255)"
                cmd.ExecuteNonQuery()
            End If
        End Using
        Using cmd As New SQLite.SQLiteCommand(ZenvozoIO.connUte)
            cmd.CommandText = "SELECT name FROM sqlite_master WHERE type='table' AND name='paretiAcu'"
            ' ExecuteScalar gives Nothing when sqlite_master has no such table.
            If cmd.ExecuteScalar() Is Nothing Then
                Dim acu As New ClsAcu()
                acu.CreaTabella(ZenvozoIO.connUte, "paretiAcu")
            End If
        End Using

        ' Builds the body of an IN list: companies "Alfa" and "Beta" give "ALFA', 'BETA", which
        ' wrapped as ('…') becomes ('ALFA', 'BETA').
        Dim aziendeImport = String.Join("', '", lstAzienda.Select(Function(x) ZenvozoUtil.Apo2(x.ToUpper())))

        Using chkCmd As New SQLite.SQLiteCommand($"SELECT 1 FROM pareti WHERE UPPER(azienda) IN ('{aziendeImport}') LIMIT 1", ZenvozoIO.connUte)
            If chkCmd.ExecuteScalar() IsNot Nothing Then
                Dim rc = MessageBox.Show($"Il database contiene già elementi '{String.Join("', '", lstAzienda)}', sovrascrivere?", "Importa", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                If rc = DialogResult.Cancel Then Exit Sub

                Using trans = ZenvozoIO.connUte.BeginTransaction()
                    ' pareti comes last because the other two deletes find their IDpar values
                    ' through a subquery on pareti; deleting it first would leave their rows
                    ' behind.
                    For Each tbl In {"paretiMat", "paretiAcu", "pareti"}
                        Dim sqlDel = $"DELETE FROM {tbl} WHERE IDpar IN (SELECT IDpar FROM pareti WHERE UPPER(azienda) IN ('{aziendeImport}'))"
                        Using delCmd As New SQLite.SQLiteCommand(sqlDel, ZenvozoIO.connUte, trans)
                            delCmd.ExecuteNonQuery()
                        End Using
                    Next
                    trans.Commit()
                End Using
            End If
        End Using

        Dim dtMatPar As New DataTable
        ' Layers are ordered by element and then layer number, so each element's layers come out
        ' of Select in stacking order and are renumbered from 1 below.
        Using daSelMat As New OleDbDataAdapter("SELECT * FROM paretiMat ORDER BY ID, nr", connImpMdb)
            Try
                daSelMat.Fill(dtMatPar)
            Catch
                ' A source without paretiMat gives walls without layers.
                dtMatPar.Columns.Add("ID", GetType(Integer))
            End Try
        End Using
        ' Read after any delete; each new key is the source ID plus this maximum, e.g. max 120 and
        ' source ID 5 give IDpar 125, so no existing key is reused.
        Dim maxIDpar = 0
        Using maxCmd As New SQLiteCommand("SELECT IFNULL(MAX(IDpar), 0) FROM pareti", ZenvozoIO.connUte)
            maxIDpar = Convert.ToInt32(maxCmd.ExecuteScalar())
        End Using

        ' All three inserts share this transaction; an exception leaves Using without Commit, so
        ' the transaction is disposed without committing.
        Using trans = ZenvozoIO.connUte.BeginTransaction()
            Dim dtToImp = CType(grdImp.DataSource, DataTable)
            Using pSelIns = New SQLite.SQLiteCommand("INSERT INTO pareti (IDpar, azienda, cat, descr, orient, spess, massaSup) VALUES (@ID, @azienda, @cat, @descr, @orient, @spess, @massaSup)", ZenvozoIO.connUte, trans)
            Using pMatIns = New SQLite.SQLiteCommand("INSERT INTO paretiMat (IDpar, nr, cat, descr, spess, lambda, rho, c, mu, epsInt, epsEst) VALUES (@ID, @nr, @cat, @descr, @spess, @lambda, @rho, @c, @mu, 0.9, 0.9)", ZenvozoIO.connUte, trans)
            Using pAcuIns = New SQLite.SQLiteCommand("INSERT INTO paretiAcu (IDpar, Rw, Lnw, DeltaLw) VALUES (@ID, @Rw, @Lnw, @DeltaLw)", ZenvozoIO.connUte, trans)
            With pSelIns.Parameters
                .Add("@ID", DbType.Int32)
                .Add("@azienda", DbType.String)
                .Add("@cat", DbType.String)
                .Add("@descr", DbType.String)
                .Add("@orient", DbType.Int32)
                .Add("@spess", DbType.Double)
                .Add("@massaSup", DbType.Double)
            End With
            With pMatIns.Parameters
                .Add("@ID", DbType.Int32)
                .Add("@nr", DbType.Int32)
                .Add("@cat", DbType.String)
                .Add("@descr", DbType.String)
                .Add("@spess", DbType.Double)
                .Add("@lambda", DbType.Double)
                .Add("@rho", DbType.Double)
                .Add("@c", DbType.Double)
                .Add("@mu", DbType.Double)
            End With
            With pAcuIns.Parameters
                .Add("@ID", DbType.Int32)
                .Add("@Rw", DbType.Double)
                .Add("@Lnw", DbType.Double)
                .Add("@DeltaLw", DbType.Double)
            End With

            For Each r As DataRow In dtToImp.Rows
                If Convert.ToBoolean(r("chk")) Then
                    Dim id = CInt(r("ID"))
                    Dim idNew = id + maxIDpar
                    Dim cat = r("cat").ToString

                    pSelIns.Parameters("@ID").Value = idNew
                    pSelIns.Parameters("@azienda").Value = r("azienda").ToString.ToUpper
                    pSelIns.Parameters("@cat").Value = cat
                    pSelIns.Parameters("@descr").Value = r("descr").ToString
                    ' The second character of the category decides orientation: "XP…" gives 1, any
                    ' other or a one-character category gives 0.
                    pSelIns.Parameters("@orient").Value = If(cat.Length > 1 AndAlso cat(1) = "P"c, 1, 0)
                    ' The element's layers, matched on the source ID; an empty array when the
                    ' source has no paretiMat.
                    Dim row = dtMatPar.Select($"ID={id}")
                    ' Layer text is read from "descr" or, in the other source schema, from "nome".
                    Dim sKey = If(dtMatPar.Columns.Contains("descr"), "descr", "nome")
                    ' Without element totals in the source, thickness is the sum of layer
                    ' thicknesses and surface mass the sum of thickness×density, e.g. 0.2×1800 +
                    ' 0.01×1400 gives 0.21 and 374.
                    pSelIns.Parameters("@spess").Value = If(Not r.Table.Columns.Contains("spess"), row.Sum(Function(x) CDbl(x("spess"))), CDbl(r("spess")))
                    pSelIns.Parameters("@massaSup").Value = If(Not r.Table.Columns.Contains("massaSup"), row.Sum(Function(x) CDbl(x("spess")) * CDbl(x("rho"))), CDbl(r("massaSup")))
                    pSelIns.ExecuteNonQuery()

                    Dim nr = 1
                    For Each r1 In row
                        pMatIns.Parameters("@ID").Value = idNew
                        pMatIns.Parameters("@nr").Value = nr
                        pMatIns.Parameters("@cat").Value = r1("cat").ToString
                        pMatIns.Parameters("@descr").Value = r1(sKey).ToString
                        pMatIns.Parameters("@spess").Value = CDbl(r1("spess"))
                        pMatIns.Parameters("@lambda").Value = If(r1.Table.Columns.Contains("lambda"), CDbl(r1("lambda")), 0)
                        ' Without a rho column, density is derived as massaSup/spess of the layer;
                        ' a null rho becomes 0.
                        pMatIns.Parameters("@rho").Value = If(r1.Table.Columns.Contains("rho"), If(IsDBNull(r1("rho")), 0, CDbl(r1("rho"))), CDbl(r1("massaSup")) / CDbl(r1("spess")))
                        pMatIns.Parameters("@c").Value = If(r1.Table.Columns.Contains("c"), CDbl(r1("c")), 0)
                        pMatIns.Parameters("@mu").Value = If(r1.Table.Columns.Contains("mu"), CDbl(r1("mu")), 0)
                        pMatIns.ExecuteNonQuery()
                        nr += 1
                    Next

                    pAcuIns.Parameters("@ID").Value = idNew
                    pAcuIns.Parameters("@Rw").Value = If(IsDBNull(r("Rw")), 0, CDbl(r("Rw")))
                    ' When the source has no Lnw column, Nothing in a Double If gives 0.
                    Dim lnw = If(r.Table.Columns.Contains("Lnw"), CDbl(r("Lnw")), Nothing)
                    ' For category "AMA" the source value is stored as DeltaLw and Lnw is 0; every
                    ' other category stores it as Lnw with DeltaLw 0.
                    If cat.Equals("AMA") Then
                        pAcuIns.Parameters("@Lnw").Value = 0
                        pAcuIns.Parameters("@DeltaLw").Value = lnw
                    Else
                        pAcuIns.Parameters("@Lnw").Value = lnw
                        pAcuIns.Parameters("@DeltaLw").Value = 0
                    End If

                    pAcuIns.ExecuteNonQuery()
                End If
            Next
            End Using
            End Using
            End Using
            trans.Commit()
        End Using

        MessageBox.Show("Importazione completata")
    End Sub
    ''' <summary>
    ''' Imports the ticked joints into giunti with offset IDs, then optionally copies their image
    ''' files into the documents folder.
    ''' </summary>
    Private Sub ImportaGiunti()
        Dim aziendeImport = String.Join("', '", lstAzienda.Select(Function(x) ZenvozoUtil.Apo2(x.ToUpper())))

        Using chkCmd As New SQLite.SQLiteCommand(ZenvozoIO.connUte)
            chkCmd.CommandText = "SELECT name FROM sqlite_master WHERE type='table' AND name='giunti'"
            If chkCmd.ExecuteScalar() Is Nothing Then
                CreaTabellaGiunti(ZenvozoIO.connUte)
            End If

            ' Reuses the same command object for the existence check, the company check and the
            ' delete.
            chkCmd.CommandText = $"SELECT 1 FROM giunti WHERE UPPER(azienda) IN ('{aziendeImport}') LIMIT 1"
            If chkCmd.ExecuteScalar() IsNot Nothing Then
                Dim rc = MessageBox.Show($"Il database contiene già giunti '{aziendeImport}', sovrascrivere?", "Importa", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                If rc = DialogResult.Cancel Then Exit Sub

                Using trans = ZenvozoIO.connUte.BeginTransaction()
                    ' The reused command must be enlisted in the transaction before it runs inside
                    ' it.
                    chkCmd.Transaction = trans
                    chkCmd.CommandText = $"DELETE FROM giunti WHERE UPPER(azienda) IN ('{aziendeImport}')"
                    chkCmd.ExecuteNonQuery()
                    trans.Commit()
                End Using
            End If
        End Using

        Dim maxIDgiu = 0
        ' New IDs are source ID plus this maximum, e.g. max 40 and source ID 3 give 43.
        Using maxCmd As New SQLiteCommand("SELECT IFNULL(MAX(ID), 0) FROM giunti", ZenvozoIO.connUte)
            maxIDgiu = Convert.ToInt32(maxCmd.ExecuteScalar())
        End Using

        Using trans = ZenvozoIO.connUte.BeginTransaction()
            Dim dtToImp = CType(grdImp.DataSource, DataTable)
            Dim sqlIns As String = "INSERT INTO giunti (azienda, ID, trasm, Kij, testo) VALUES (@azienda, @ID, @trasm, @Kij, @testo)"
            Using cmd As New SQLiteCommand(sqlIns, ZenvozoIO.connUte, trans)
                With cmd.Parameters
                    .Add("@azienda", DbType.String)
                    .Add("@ID", DbType.Int32)
                    .Add("@trasm", DbType.Int32)
                    .Add("@Kij", DbType.Double)
                    .Add("@testo", DbType.String)
                    For Each r As DataRow In dtToImp.Rows
                        If Convert.ToBoolean(r("chk")) Then
                            .Item("@azienda").Value = r("azienda").ToString.ToUpper
                            .Item("@ID").Value = CInt(r("ID")) + maxIDgiu
                            ' Null trasm or Kij values are stored as 0.
                            .Item("@trasm").Value = If(IsDBNull(r("trasm")), 0, CInt(r("trasm")))
                            .Item("@Kij").Value = If(IsDBNull(r("Kij")), 0, CDbl(r("Kij")))
                            .Item("@testo").Value = r("testo").ToString

                            cmd.ExecuteNonQuery()
                        End If
                    Next
                End With
            End Using
            trans.Commit()
        End Using

        Dim baseTargetFolder As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO\GIUNTI\"
        ' Only the first company in the list names the image folder, even when several companies
        ' were loaded; an empty list gives Nothing.
        Dim aziendaBase As String = ZenvozoUtil.Apo2(lstAzienda.FirstOrDefault())
        Dim rc2 = MessageBox.Show($"Selezionare la cartella delle immagini dei giunti per {aziendaBase}", "Importa", MessageBoxButtons.OKCancel)
        ' Cancelling either prompt skips the image copy; the joints are already committed.
        If rc2 = DialogResult.OK Then
            Using dlg As New FolderBrowserDialog()
                If dlg.ShowDialog() = DialogResult.OK Then
                    CopiaImmagini(dlg.SelectedPath, baseTargetFolder, aziendaBase)
                End If
            End Using
        End If
        MessageBox.Show("Importazione completata")
    End Sub
    ''' <summary>
    ''' Imports the ticked sound-absorbing materials into alpha, numbering them after the existing
    ''' nr values.
    ''' </summary>
    Private Sub ImportaMatAss()
        Using cmd As New SQLite.SQLiteCommand(ZenvozoIO.connUte)
            cmd.CommandText = "SELECT name FROM sqlite_master WHERE type='table' AND name='alpha'"
            If cmd.ExecuteScalar() Is Nothing Then
                CreaTabellaAlpha(ZenvozoIO.connUte)
            End If
            Dim existingColumns = ZenvozoIO.connUte.GetSchema("Columns", {Nothing, Nothing, "alpha", Nothing}).Rows.Cast(Of DataRow).Select(Function(r) r("COLUMN_NAME").ToString).ToHashSet(StringComparer.OrdinalIgnoreCase)
            ' Checked after any creation, so an archive whose alpha table lacks the company column
            ' gets one before it is filtered on.
            If Not existingColumns.Contains("azienda") Then
                cmd.CommandText = "ALTER TABLE alpha ADD azienda VARCHAR(255)"
                cmd.ExecuteNonQuery()
            End If
        End Using
        Dim aziendeImport = String.Join("', '", lstAzienda.Select(Function(x) ZenvozoUtil.Apo2(x.ToUpper())))

        Using cmd As New SQLiteCommand($"SELECT 1 FROM alpha WHERE UPPER(azienda) IN ('{aziendeImport}') LIMIT 1", ZenvozoIO.connUte)
            If cmd.ExecuteScalar() IsNot Nothing Then
                Dim result1 = MessageBox.Show($"Il database contiene già materiali fonoassorbenti '{aziendeImport}', sovrascrivere?", "Importa", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                If result1 = DialogResult.Cancel Then Exit Sub

                ' This delete runs outside any transaction and stays done even if the inserts
                ' below fail.
                Using delCmd As New SQLiteCommand($"DELETE FROM alpha WHERE UPPER(azienda) IN ('{aziendeImport}')", ZenvozoIO.connUte)
                    delCmd.ExecuteNonQuery()
                End Using
            End If
        End Using

        Dim maxNrAlpha As Integer = 0
        Using cmd As New SQLiteCommand("SELECT IFNULL(MAX(nr), 0) FROM alpha", ZenvozoIO.connUte)
            maxNrAlpha = Convert.ToInt32(cmd.ExecuteScalar())
        End Using

        Using trans = ZenvozoIO.connUte.BeginTransaction()
            Dim dtToImp = CType(grdImp.DataSource, DataTable)
            ' Sources name the three upper bands either HzNNNN or kHzN; the first name found is
            ' read, and both are written to the kHz columns.
            Dim sHz1 = If(dtToImp.Columns.Contains("Hz1000"), "Hz1000", "kHz1")
            Dim sHz2 = If(dtToImp.Columns.Contains("Hz2000"), "Hz2000", "kHz2")
            Dim sHz4 = If(dtToImp.Columns.Contains("Hz4000"), "Hz4000", "kHz4")
            ' CaricaMatAss renames the first column to "ID", so "nr" is used only if that column
            ' is missing.
            Dim sNr = If(dtToImp.Columns.Contains("ID"), "ID", "nr")

            Dim sqlIns As String = "INSERT INTO alpha (nr, tipo, cat, descr, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4, azienda) " &
                                        "VALUES(@nr, @tipo, @cat, @descr, @Hz125, @Hz250, @Hz500, @kHz1, @kHz2, @kHz4, @azienda)"
            Using cmd As New SQLiteCommand(sqlIns, ZenvozoIO.connUte, trans)
                With cmd.Parameters
                    .Add("@nr", DbType.Int32)
                    .Add("@tipo", DbType.Byte)
                    .Add("@cat", DbType.String)
                    .Add("@descr", DbType.String)
                    .Add("@Hz125", DbType.Double)
                    .Add("@Hz250", DbType.Double)
                    .Add("@Hz500", DbType.Double)
                    .Add("@kHz1", DbType.Double)
                    .Add("@kHz2", DbType.Double)
                    .Add("@kHz4", DbType.Double)
                    .Add("@azienda", DbType.String)
                    For Each r As DataRow In dtToImp.Rows
                        If Convert.ToBoolean(r("chk")) Then
                            ' New nr is source key plus the current maximum, e.g. max 60 and key 2
                            ' give 62.
                            .Item("@nr").Value = CInt(r(sNr)) + maxNrAlpha
                            ' A missing or null tipo is stored as 0, and a missing cat as an empty
                            ' string.
                            .Item("@tipo").Value = If(Not r.Table.Columns.Contains("tipo") OrElse IsDBNull(r("tipo")), 0, CByte(r("tipo")))
                            .Item("@cat").Value = If(r.Table.Columns.Contains("cat"), r("cat").ToString(), "")
                            .Item("@descr").Value = r("descr").ToString
                            ' Null absorption coefficients in any band are stored as 0.
                            .Item("@Hz125").Value = If(IsDBNull(r("Hz125")), 0, CDbl(r("Hz125")))
                            .Item("@Hz250").Value = If(IsDBNull(r("Hz250")), 0, CDbl(r("Hz250")))
                            .Item("@Hz500").Value = If(IsDBNull(r("Hz500")), 0, CDbl(r("Hz500")))
                            .Item("@kHz1").Value = If(IsDBNull(r(sHz1)), 0, CDbl(r(sHz1)))
                            .Item("@kHz2").Value = If(IsDBNull(r(sHz2)), 0, CDbl(r(sHz2)))
                            .Item("@kHz4").Value = If(IsDBNull(r(sHz4)), 0, CDbl(r(sHz4)))
                            .Item("@azienda").Value = r("azienda").ToString.ToUpper

                            cmd.ExecuteNonQuery()
                        End If
                    Next
                End With
            End Using
            trans.Commit()
        End Using

        MessageBox.Show("Importazione completata")
    End Sub
End Class
