Imports System.IO
Imports System.Data.SQLite

''' <summary>
''' Cartelle, connessioni e tipi comuni dei programmi: archivio utente (zenvozoU.db), catalogo, stringhe di connessione.
''' </summary>
Public Module ZenvozoIO

    ''' <summary>Risposta alla sovrascrittura di un elemento già in archivio: 1 o -1 chiede con FrmSalvaProgToArch,
    ''' 0 chiede con un messaggio, ogni altro valore sovrascrive senza chiedere; -2 esclude tutti i successivi.</summary>
    Public Enum Salva
        EscludiTutti = -2
        ChiedeSempre = -1
        SalvaConVerifica = -1
        Domanda = -1
        Definito = -1
        Verifica = -1
        dom = 0
        NonChiedere = 0
        InizializzaVerifica = 0
        Nulla = 0
        Ask = 0
        Chiede = 1
        SalvaSenzaVerifica = 1
        Yes = 1
        Aut = 1
        Forza = 1
    End Enum

    ''' <summary>Access, MDB e OleDb: file Access (OLE DB); SQLite: database SQLite.</summary>
    Public Enum TipoConn
        Access
        MDB
        OleDb
        SQLite
    End Enum

    Public Prog As ClsProg
    Public connUte As New SQLiteConnection
    Public conn As New OleDb.OleDbConnection
    Public percorsoAppl As String = ""
    Public percorsoDb As String = ""
    Public old_percorsoDb As String = ""
    Public percorsoUte As String = ""
    Public psswd As String = ""
    Public psswdTEP As String = ""

    Public Function StringaConn(tipo As TipoConn, percorso As String, pwd As String) As String
        If tipo = TipoConn.SQLite Then
            ' Fuori da Windows il motore nativo non traduce "\" nei percorsi (per OleDb lo fa il suo stand-in).
            If Path.DirectorySeparatorChar = "/"c Then percorso = percorso.Replace("\", "/")
            Dim b As New SQLiteConnectionStringBuilder With {.DataSource = percorso}
            If Not String.IsNullOrEmpty(pwd) Then b("Password") = pwd
            Return b.ConnectionString
        End If
        Dim s As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & percorso & ";"
        If Not String.IsNullOrEmpty(pwd) Then s &= "Jet OLEDB:Database Password=" & pwd & ";"
        Return s
    End Function

    ''' <summary>All'avvio: imposta le cartelle, legge percorsoUte\percorsoDb.txt, apre connUte (zenvozoU.db, creato vuoto se manca)
    ''' e conn (il catalogo DATI\materiali.mdb accanto al programma).</summary>
    Public Sub ImpostaDB()
        percorsoAppl = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        percorsoUte = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Software ZENVOZO"
        Try
            Directory.CreateDirectory(percorsoUte)
            percorsoDb = percorsoUte
            If File.Exists(percorsoUte & "\percorsoDb.txt") Then
                Dim p As String = File.ReadAllText(percorsoUte & "\percorsoDb.txt").Trim
                If p <> "" AndAlso Directory.Exists(p) Then percorsoDb = p
            End If
        Catch ex As Exception
            MessageBox.Show("percorso archivio " & ex.Message)
        End Try
        old_percorsoDb = percorsoDb
        ApriConnUte()
        Try
            If conn.State <> ConnectionState.Closed Then conn.Close()
            conn.ConnectionString = StringaConn(TipoConn.Access, percorsoAppl & "\DATI\materiali.mdb", psswd)
            conn.Open()
        Catch ex As Exception
            MessageBox.Show("apri conn " & ex.Message)
        End Try
    End Sub

    ''' <summary>(Ri)apre connUte sul file zenvozoU.db di percorsoDb; se il file manca lo crea vuoto.</summary>
    Public Sub ApriConnUte()
        Try
            If connUte.State <> ConnectionState.Closed Then connUte.Close()
            connUte.ConnectionString = StringaConn(TipoConn.SQLite, percorsoDb & "\zenvozoU.db", "")
            connUte.Open()
        Catch ex As Exception
            MessageBox.Show("apri connUte " & ex.Message)
        End Try
    End Sub

    ''' <summary>Connessione al server (servizio licenze), se aperta.</summary>
    Friend connServer As System.Data.Common.DbConnection

    Public Sub ChiudiConnServer()
        If connServer IsNot Nothing AndAlso connServer.State <> ConnectionState.Closed Then connServer.Close()
    End Sub

    ''' <summary>
    ''' Carica in grd una pagina (righe iIni..iIni+nRec-1) dei materiali della categoria cat: dall'archivio utente
    ''' (provDato "ute" o "azienda") o dal catalogo conn (norma = provDato). L'ID va nell'intestazione di riga.
    ''' </summary>
    Public Sub CaricaMat(grd As DataGridView, lblNr As Label, btnSucc As Button, cat As String, azienda As String,
                         provDato As String, iIni As Integer, nRec As Integer, tipo As Integer)
        Dim tot, nMostrati As Integer
        grd.Rows.Clear()
        Try
            Dim cmd As IDbCommand
            If provDato = "ute" OrElse provDato = "azienda" Then
                cmd = New SQLiteCommand("SELECT * FROM materiali WHERE cat=@cat AND nr<=0 AND " &
                    If(provDato = "ute", "(azienda IS NULL OR azienda='' OR azienda='UTE')", "azienda=@azienda") & " ORDER BY descr", connUte)
                CType(cmd, SQLiteCommand).Parameters.AddWithValue("@cat", If(cat, ""))
                CType(cmd, SQLiteCommand).Parameters.AddWithValue("@azienda", If(azienda, ""))
            Else
                cmd = New OleDb.OleDbCommand("SELECT * FROM materiali WHERE cat=? AND norma=? ORDER BY descr", conn)
                CType(cmd, OleDb.OleDbCommand).Parameters.AddWithValue("@cat", If(cat, ""))
                CType(cmd, OleDb.OleDbCommand).Parameters.AddWithValue("@norma", If(provDato, ""))
            End If
            Using dr As IDataReader = cmd.ExecuteReader
                Dim campo = Function(n As String) As Double
                                Dim i As Integer
                                Try : i = dr.GetOrdinal(n) : Catch : Return 0 : End Try
                                Return If(dr.IsDBNull(i), 0, Val(dr(i)))
                            End Function
                While dr.Read
                    If tot >= iIni AndAlso tot < iIni + nRec Then
                        Dim sp As Double = campo("spess"), rho As Double = campo("rho"), lam As Double = campo("lambda")
                        Dim r As Integer = grd.Rows.Add(dr("cat").ToString, dr("descr").ToString, sp, rho, lam, sp * rho,
                                                        If(lam > 0, sp / lam, 0), campo("c"), campo("mu"), campo("rigDin"))
                        grd.Rows(r).HeaderCell.Value = dr("ID").ToString
                        nMostrati += 1
                    End If
                    tot += 1
                End While
            End Using
        Catch
        End Try
        lblNr.Text = If(tot = 0, "0 elementi caricati",
            String.Format("{0}-{1} di {2} elementi caricati", iIni + 1, iIni + nMostrati, tot))
        btnSucc.Enabled = iIni + nRec < tot
        grd.CurrentCell = Nothing
    End Sub

End Module
