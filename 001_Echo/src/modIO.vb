' Handles the ECHO program's file and database I/O: it opens the acoustic frequency Access
' database, saves calculations and walls to the user archive, creates SQLite tables, copies image
' folders, and opens and saves project files. The shared fields sFile and Prog carry the current
' project path and its data between ApriProgEcho, SalvaProgEcho and the archive savers. A project
' is saved by copying a template database to a temporary file, filling that copy through
' Prog.Salva, and then copying it over the chosen file. connAcuFreq is left open once
' ApriConnAcuFreq succeeds.
Imports it.zenvozo.base
Imports ClsPareteAcu = it.zenvozo.base.ClsPareteAcu
Module modIO
    Public sFile As String
    Public connAcuFreq As New OleDb.OleDbConnection
    Public connAcu As OleDb.OleDbConnection
    Public Sub ApriConnAcuFreq()
        ' The database is set up only when it is missing from the current data path. If the old
        ' data path has it, the whole ECHO folder is copied across, along with everything else in
        ' it; otherwise the blank copy in the application's DATI folder is used.
        If Not My.Computer.FileSystem.FileExists(ZenvozoIO.percorsoDb & "\ECHO\CERTIFICATI\dbAcuFreq.mdb") Then
            If My.Computer.FileSystem.FileExists(ZenvozoIO.old_percorsoDb & "\ECHO\CERTIFICATI\dbAcuFreq.mdb") Then

                CopyFolder(ZenvozoIO.old_percorsoDb & "\ECHO", ZenvozoIO.percorsoDb & "\ECHO")
            Else
                My.Computer.FileSystem.CopyFile(ZenvozoIO.percorsoAppl & "\DATI\dbAcuFreq.mdb", ZenvozoIO.percorsoDb & "\ECHO\CERTIFICATI\dbAcuFreq.mdb")
            End If
        End If
        ' A new connection object replaces the previous one. An open failure is only shown in a
        ' message, so afterwards connAcuFreq is a closed connection.
        connAcuFreq = New OleDb.OleDbConnection With {.ConnectionString = ZenvozoIO.StringaConn(ZenvozoIO.TipoConn.Access, ZenvozoIO.percorsoDb & "\ECHO\CERTIFICATI\dbAcuFreq.mdb", ZenvozoIO.psswdTEP)}
        Try
            connAcuFreq.Open()
        Catch ex As Exception
            MessageBox.Show("apri connCertif " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors the whole tree: files are copied with overwrite, then each subfolder is created and
    ''' handled by a recursive call. Source files are left in place.
    ''' </summary>
    Private Sub CopyFolder(sourceFolderPath As String, destinationFolderPath As String)
        IO.Directory.CreateDirectory(destinationFolderPath) ' Crea la cartella di destinazione se non esiste
        ' Copia tutti i file nella cartella sorgente
        For Each file In IO.Directory.GetFiles(sourceFolderPath)
            Dim fileName As String = IO.Path.GetFileName(file)
            Dim destinationFilePath As String = IO.Path.Combine(destinationFolderPath, fileName)
            IO.File.Copy(file, destinationFilePath, True) ' True sovrascrive eventuali file esistenti
        Next file

        ' Copia tutte le sottocartelle ricorsivamente
        For Each subfolder In IO.Directory.GetDirectories(sourceFolderPath)
            Dim subfolderName As String = New IO.DirectoryInfo(subfolder).Name
            Dim destinationSubfolderPath As String = IO.Path.Combine(destinationFolderPath, subfolderName)
            IO.Directory.CreateDirectory(destinationSubfolderPath) ' Crea la cartella di destinazione se non esiste
            CopyFolder(subfolder, destinationSubfolderPath) ' Chiamata ricorsiva per copiare le sottocartelle
        Next subfolder
    End Sub
    Public Sub SalvaArch()
        Dim risp As ZenvozoIO.Salva = 1
        Dim msg As Boolean = False

        ' If every calculation group is empty, nothing runs, including the progress bar and the
        ' message.
        If Prog.calcoli.Where(Function(x) x.Any()).Any Then

            With FrmMainEcho.prbCalc
                .Visible = True
                .Value = 0
                ' Maximum counts items in groups 0 to 9, but the loop below saves only the eight
                ' listed groups. Groups 4 and 5 are never saved here.
                .Maximum = Prog.calcoli.Take(10).Sum(Function(c) c.Count)
                'evita "crash" di excel se la memoria di Windows è saturata:
                For Each i As Integer In {1, 0, 2, 6, 8, 3, 7, 9}
                    For Each calc As ClsCalcolo In Prog.calcoli(i)
                        .Value += 1
                        ' risp is read back after each call, so a choice made during one save
                        ' carries over to every later save.
                        calc.Salva(ZenvozoIO.connUte, risp)
                        If risp > 0 Then msg = True
                        ' EscludiTutti leaves the inner loop here and the outer loop below, which
                        ' stops all remaining saves. Any positive answer seen earlier still brings
                        ' up the completion message.
                        If risp = ZenvozoIO.Salva.EscludiTutti Then Exit For
                    Next
                    If risp = ZenvozoIO.Salva.EscludiTutti Then Exit For
                Next

                .Visible = False
            End With
            If msg Then MessageBox.Show("Salvataggio completato")
        End If

    End Sub

    Public Sub SalvaParProgArch()
        Dim risp As ZenvozoIO.Salva = 1
        Dim msg As Boolean = False

        ' Only walls whose category ends in "U" go to the user archive (one added and not yet typed has none).
        If Prog.ParProg.Any(Function(x) If(x.cat?.EndsWith("U"), False)) Then
            For Each pp As ClsPareteAcu In Prog.ParProg.Where(Function(x) If(x.cat?.EndsWith("U"), False))
                pp.Salva(ZenvozoIO.connUte, risp)
                If risp > 0 Then msg = True
                If risp = ZenvozoIO.Salva.EscludiTutti Then Exit For
            Next
            If msg Then MessageBox.Show("Salvataggio completato")
        End If


    End Sub
    ''' <summary>
    ''' CREATE TABLE has no IF NOT EXISTS, so this throws if the table already exists. Call it only
    ''' on a database without the table.
    ''' </summary>
    Public Sub CreaTabellaGiunti(cnn As SQLite.SQLiteConnection)
        Dim sql As String
        sql = "CREATE TABLE giunti ("
        sql &= "azienda TEXT,"
        sql &= "ID INT DEFAULT (0),"
        sql &= "trasm TINYINT DEFAULT (0),"
        sql &= "Kij DOUBLE DEFAULT (0),"
        sql &= "testo TEXT)"
        Dim cmd As SQLite.SQLiteCommand = New SQLite.SQLiteCommand(sql, cnn)
        cmd.ExecuteNonQuery()
    End Sub
    Public Sub CreaTabellaAlpha(cnn As SQLite.SQLiteConnection)
        Dim sql As String
        ' One row per absorption entry, with one coefficient for each octave band from 125 Hz to 4
        ' kHz; azienda defaults to 'UTE'.
        sql = "CREATE TABLE alpha ("
        sql &= "nr INT DEFAULT (0),"
        sql &= "tipo TINYINT DEFAULT (0),"
        sql &= "cat VARCHAR(5),"
        sql &= "azienda VARCHAR(255) DEFAULT 'UTE',"
        sql &= "descr TEXT,"
        sql &= "Hz125 DOUBLE DEFAULT (0),"
        sql &= "Hz250 DOUBLE DEFAULT (0),"
        sql &= "Hz500 DOUBLE DEFAULT (0),"
        sql &= "kHz1 DOUBLE DEFAULT (0),"
        sql &= "kHz2 DOUBLE DEFAULT (0),"
        sql &= "kHz4 DOUBLE DEFAULT (0))"
        Dim cmd As SQLite.SQLiteCommand = New SQLite.SQLiteCommand(sql, cnn)
        cmd.ExecuteNonQuery()
    End Sub
    Public Sub CopiaImmagini(dirIn As String, dirTo As String, azienda As String)
        With My.Computer.FileSystem

            'verifica se la cartella root è presente
            If Not .DirectoryExists(dirTo.Substring(0, dirTo.LastIndexOf("\"c))) Then .CreateDirectory(dirTo.Substring(0, dirTo.LastIndexOf("\"c)))

            'verifica se la cartella azienda è presente
            Dim path As String = dirTo & "\" & azienda
            ' The company folder is emptied by deleting and recreating it, so afterwards it holds
            ' only the files copied from dirIn.
            If .DirectoryExists(path) Then
                .DeleteDirectory(path, FileIO.DeleteDirectoryOption.DeleteAllContents)
                .CreateDirectory(path)
            Else
                .CreateDirectory(path)
            End If
            'copia della cartella immagine nel progetto
            Try
                .CopyDirectory(dirIn, path, True)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
    End Sub

    Public Async Function ApriProgEcho() As Task
        Application.UseWaitCursor = True
        ' Prog is replaced before opening, so if the open fails it holds a fresh ClsProgEcho(1)
        ' rather than the previous project.
        Prog = New ClsProgEcho(1)
        Try
            Using connProg As New OleDb.OleDbConnection(ZenvozoIO.StringaConn(ZenvozoIO.TipoConn.Access, sFile, ""))

                Prog = Await Prog.Apri(connProg)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Application.UseWaitCursor = False
    End Function
    Public Async Function SalvaProgEcho() As Task
        ' With no current path, the user is asked for one. Cancelling leaves FileName empty, and
        ' the method exits without saving.
        If String.IsNullOrEmpty(sFile) Then
            With New SaveFileDialog With {.Filter = "File ECHO (*.echo)|*.echo"}
                .ShowDialog(FrmMainEcho)
                sFile = .FileName
            End With

            If String.IsNullOrEmpty(sFile) Then Exit Function

        End If

        Application.UseWaitCursor = True
        Dim sFileTemp = My.Computer.FileSystem.SpecialDirectories.Temp & "\temp.echo"

        If My.Computer.FileSystem.FileExists(sFileTemp) Then
            Try
                My.Computer.FileSystem.DeleteFile(sFileTemp)
            Catch
                ' If a leftover temp file cannot be deleted, a timestamp is appended after ".echo"
                ' to get a different name.
                sFileTemp &= Now.ToBinary()

            End Try

        End If

        Try
            ' The template's empty structure is what Prog.Salva fills, so the user's file is only
            ' touched once the full save has succeeded.
            My.Computer.FileSystem.CopyFile(ZenvozoIO.percorsoAppl & "\PROG\progEcho.mdb", sFileTemp)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Salva", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.UseWaitCursor = False
            Exit Function
        End Try

        Using connProg As New OleDb.OleDbConnection(ZenvozoIO.StringaConn(ZenvozoIO.TipoConn.Access, sFileTemp, ""))

            Await Prog.Salva(connProg)
        End Using
        Try
            My.Computer.FileSystem.CopyFile(sFileTemp, sFile, True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Salva", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Drops the last five characters (".echo") and adds a timestamp: "C:\p\a.echo" becomes
            ' "C:\p\a<number>.echo". The recovered copy goes there, and sFile now points to it.
            sFile = sFile.Substring(0, sFile.Length - 5)
            sFile &= Now.ToBinary & ".echo"
            My.Computer.FileSystem.CopyFile(sFileTemp, sFile)
            MessageBox.Show("Problema di salvataggio: progetto recuperato nel file: " & sFile)
        End Try
        Try
            ' Failure to delete the temp file is ignored; the save itself has already been copied
            ' to its target.
            My.Computer.FileSystem.DeleteFile(sFileTemp)
        Catch
        End Try
        MsgBox("Salvataggio completato")
        Application.UseWaitCursor = False
        ' The title shows sFile, which after a recovery is the timestamped file.
        FrmMainEcho.Text = "ECHO 8 - " & sFile

    End Function

End Module
