' Gives the program shared state, lookup tables and UI helpers for wall, floor and related
' building elements. The elements carry thickness, surface mass, Rw and Lnw values. CreaParete
' picks the concrete element class from a category code. CaricaElementi reads the elements of one
' category from a SQLite or OleDb source and shows them in a DataGridView. The category's last
' letter sets the query, the connection and how rows are converted. ShowAbaco pops up a tree of
' structures for clicking or dragging. A run of small functions turns stored numeric codes into
' Italian descriptions. BindMathLogic must be called on a container before its text boxes and
' grids accept "=" formulas, and every handler it attaches shares EvaluateFormula.
Imports System.Windows.Forms
Imports System.Data.SQLite
Imports System.IO

Module modEcho

    ''' <summary>
    ''' Oggetto con tutte le variabili del programma 
    ''' </summary>
    Property Prog() As ClsProgEcho
        Get
            ' DirectCast throws InvalidCastException if the shared object holds another type, and
            ' Nothing passes through as Nothing, so callers such as CreaParete depend on it having
            ' been assigned a ClsProgEcho first.
            Return DirectCast(it.zenvozo.base.ZenvozoIO.Prog, ClsProgEcho)
        End Get
        Set(value As ClsProgEcho)
            ' The value is stored in the shared base object, so the getter and any other reader of
            ' that object see the same instance.
            it.zenvozo.base.ZenvozoIO.Prog = value
        End Set
    End Property


    Public dsCertif As DataSet

    ''' <summary>
    ''' This module never creates this dictionary. SelNodo reads it, so it must be filled before
    ''' that call. Its enumeration order defines the indices SelNodo returns.
    ''' </summary>
    Public nodesMapping As Dictionary(Of String, Byte)


    ''' <summary>
    ''' Descrizione delle tipologie parete
    ''' </summary>
    Public ReadOnly CatMap As New Dictionary(Of String, String) From {
        {"TPS", "Parete semplice in laterizio"},
        {"TPD", "Parete doppia in laterizio"},
        {"TPL", "Parete in gesso rivestito"},
        {"TPC", "Parete semplice con controparete"},
        {"TPU", "Parete utente"},
        {"TPA", "Parete azienda ZENVOZO"},
        {"TPZ", "Parete certificato azienda ZENVOZO"},
        {"TSL", "Solaio in laterocemento"},
        {"TSP", "Solaio a predalles"},
        {"TSU", "Solaio utente"},
        {"TSA", "Solaio azienda ZENVOZO"},
        {"TSZ", "Solaio certificato azienda ZENVOZO"},
        {"SE", "Serramento predefinito"},
        {"SU", "Serramento utente"},
        {"GU", "Schiuma e sigillante"},
        {"PE", "Piccolo elemento predefinito"},
        {"PU", "Piccolo elemento utente"},
        {"SCU", "Struttura composita"},
        {"APE", "Controparete predefinita"},
        {"APU", "Controparete utente"},
        {"APA", "Controparete azienda ZENVOZO"},
        {"APZ", "Controparete certificato azienda ZENVOZO"},
        {"ACU", "Rivestimento esterno utente"},
        {"AME", "Massetto galleggiante predefinito"},
        {"AMU", "Massetto galleggiante utente"},
        {"AMA", "Massetto galleggiante azienda ZENVOZO"},
        {"AMZ", "Massetto galleggiante certificato azienda ZENVOZO"},
        {"ASE", "Controsoffitto predefinito"},
        {"ASU", "Controsoffitto utente"},
        {"ASA", "Controsoffitto azienda ZENVOZO"},
        {"ASZ", "Controsoffitto certificato azienda ZENVOZO"}
    }

    ''' <summary>
    ''' Each item that matches is replaced in place by its own Clone of newItem, so replaced slots
    ''' do not share the newItem reference. Nothing is done when any argument is Nothing, and
    ''' Nothing entries in the list are skipped. The loop only assigns by index, so the count and
    ''' positions never change.
    ''' </summary>
    Sub ReplaceAll(ByRef lista As List(Of ClsPareteAcu), match As Predicate(Of ClsPareteAcu), newItem As ClsPareteAcu)
        If lista IsNot Nothing AndAlso match IsNot Nothing AndAlso newItem IsNot Nothing Then
            For i As Integer = 0 To lista.Count - 1
                Dim item As ClsPareteAcu = lista(i)
                If item IsNot Nothing AndAlso match.Invoke(item) Then
                    ' Area is the only value carried over from the replaced item, so each slot
                    ' keeps its own area while every other value comes from newItem.
                    Dim clone As ClsPareteAcu = newItem.Clone

                    ' Verifica che le proprietà abbiano get e set
                    clone.Area = item.Area


                    ' Assigning by index keeps the item's position, so the list order is
                    ' preserved.
                    lista(i) = clone ' sostituisce l'elemento nella lista originale
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' The concrete class is chosen from the category code. A null or empty code gives a plain
    ''' ClsPareteAcu, "SCU" gives a composite ClsParComp, and any code ending in "Z" gives
    ''' ClsPareteAcuFreq. For example "TPZ" yields ClsPareteAcuFreq, while "TPU" or "TSL" yield
    ''' ClsPareteAcu.
    ''' </summary>
    Public Function CreaParete(categoria As String, Optional descr As String = "") As ClsPareteAcu
        If String.IsNullOrEmpty(categoria) Then
            ' The category is stored exactly as passed, so a Nothing category stays Nothing on the
            ' new object.
            Return New ClsPareteAcu With {.cat = categoria, .Descr = descr}
        ElseIf categoria = "SCU" Then
            If Not String.IsNullOrEmpty(descr) Then
                ' The program's Abaco is searched first, by description alone and regardless of
                ' category. The first match is cloned and cast, and the cast throws if that clone
                ' is not a ClsParComp.
                Dim parete As ClsPareteAcu = Prog.Abaco.FirstOrDefault(Function(p) p.Descr = descr)
                If parete IsNot Nothing Then
                    Return DirectCast(parete.Clone, ClsParComp)
                Else
                    ' With no match in the Abaco, the user database is searched for a stored SCU
                    ' row with this description. Only the first row read is used, and its IDpar is
                    ' handed to Apri to load the layers.
                    Dim sql As String = "SELECT IDpar FROM pareti WHERE cat='SCU' AND descr=@descr"
                    Using comm As New SQLiteCommand(sql, it.zenvozo.base.ZenvozoIO.connUte)
                        comm.Parameters.AddWithValue("@descr", descr)
                        Using reader As SQLiteDataReader = comm.ExecuteReader()
                            If reader.Read() Then
                                Dim parComp As New ClsParComp() With {.cat = categoria, .Descr = descr}
                                parComp.Apri(it.zenvozo.base.ZenvozoIO.connUte, "pareti", "paretiMat", -1, CInt(reader("IDpar")), "")
                                Return parComp
                            End If
                        End Using
                    End Using
                End If
            End If
            ' Reached when the description is empty or no stored row was found, giving an empty
            ' composite with only category and description set.
            Return New ClsParComp With {.cat = categoria, .Descr = descr}
        ElseIf categoria.EndsWith("Z") Then
            Return New ClsPareteAcuFreq With {.cat = categoria, .Descr = descr}
        Else
            Return New ClsPareteAcu With {.cat = categoria, .Descr = descr}
        End If
    End Function


    ''' <summary>
    ''' Carica dati relativi a elementi di chiusura trasparente o complesso
    ''' </summary>
    ''' <param name="grd">Griglia dove inserire</param>
    ''' <param name="cat">String che descrive la categoria di elementi di chiusura o a cui si desidera accedere</param>
    Sub CaricaElementi(grd As DataGridView, cat As String, Optional filtro As String = "", Optional azienda As String = "", Optional tipo As String = "")

        ' The work runs in four steps: pick the category's image list, build a parameterised query
        ' from the category suffix, run it on the matching connection, then convert the rows into
        ' a fixed eight-column table. That table is bound to grid columns that must already exist
        ' with the names colIDpar through colLnw. The wait cursor is reset on both exit paths: a
        ' failed query and normal completion.
        Cursor.Current = Cursors.WaitCursor

        ' This empty list is the default. For categories without images it stays empty, so the
        ' later Images.Count test is zero and no image is shown.
        Dim imlCertif As New ImageList()

        ' Assegna l'ImageList giusta alla tabella
        Select Case cat
            ' Only these categories get an image list. Any other code, such as "APU" or "SE",
            ' keeps the empty list from above.
            Case "TPS", "TPD", "TPC", "TPL", "TSL", "TSP", "AME", "TPZ", "TSZ", "AMZ", "APZ", "ASZ", "SCZ"


                ' Carica immagine in base alla tipologia
                Select Case cat
                    Case "TPS"
                        imlCertif = FrmImageList.imlTPS

                    Case "TPD"
                        imlCertif = FrmImageList.imlTPD

                    Case "TPC"
                        imlCertif = FrmImageList.imlTPC

                    Case "TPL"
                        imlCertif = FrmImageList.imlTPL

                    Case "TSL"
                        imlCertif = FrmImageList.imlTSL

                    Case "TSP"
                        imlCertif = FrmImageList.imlTSP

                    Case "AME"
                        imlCertif = FrmImageList.imlAME

                    Case "TPZ", "TSZ", "AMZ", "APZ", "ASZ", "SCZ"

                        ' Verifica presenza immagini certificati oppure blocca caricamento
                        imlCertif = FrmImageList.imlCertif
                        ' The shared certificate list is emptied and refilled on each call, so it
                        ' only ever holds the images of the company given in azienda. Keys are
                        ' file names with their extension, and later rows look them up by file
                        ' plus ".png".
                        imlCertif.Images.Clear()
                        ' Path.Combine leaves out zero-length parts, so an empty azienda makes the
                        ' folder "Immagini" sit directly under CERTIFICATI.
                        Dim PercCertif As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "Software ZENVOZO", "ECHO", "CERTIFICATI", azienda, "Immagini")
                        If Directory.Exists(PercCertif) Then
                            ' If the folder does not exist the list stays empty, and certificate
                            ' rows then get no image.
                            For Each nomeFile As String In Directory.EnumerateFiles(PercCertif)
                                Try
                                    ' Image.FromFile keeps the file locked until the image is
                                    ' disposed. Adding a clone and disposing the original keeps
                                    ' the picture in the list and releases the file.
                                    Using img As Image = Image.FromFile(nomeFile)
                                        imlCertif.Images.Add(
                Path.GetFileName(nomeFile),
                DirectCast(img.Clone(), Image))
                                    End Using
                                Catch
                                    ' Ignora eventuali file corrotti o non immagini
                                End Try
                            Next
                        End If

                End Select
        End Select

        ' Variabile stringa con istruzione SQL
        Dim sqlAzienda As String

        ' Valori dei parametri, nell'ordine dei segnaposto ?
        Dim parametri As New List(Of String) From {cat}

        ' The placeholders are positional "?" marks. parametri already holds cat as the first
        ' value, and each branch appends its further values in the order its placeholders appear.
        If cat.EndsWith("U") Then

            Select Case cat

                Case "TPU"
                    ' AND binds tighter than OR in SQL, so the orient > 0 test applies only to
                    ' rows with a null or empty cat. Rows with cat equal to the parameter or to
                    ' 'Parete' are taken whatever their orient.
                    sqlAzienda = "SELECT pareti.*, paretiAcu.Lnw AS LnwAcu, paretiAcu.Rw AS RwAcu FROM pareti LEFT JOIN paretiAcu ON pareti.IDpar=paretiAcu.IDpar " &
                        "WHERE (cat=? OR cat='Parete' OR (cat IS NULL OR cat='') AND orient>0)"

                Case "TSU"
                    ' This mirrors TPU for floors, taking rows with no category when orient is
                    ' below 1.
                    sqlAzienda = "SELECT pareti.*, paretiAcu.Lnw AS LnwAcu, paretiAcu.Rw AS RwAcu FROM pareti LEFT JOIN paretiAcu ON pareti.IDpar=paretiAcu.IDpar " &
                        "WHERE (cat=? OR cat='Solaio' OR (cat IS NULL OR cat='') AND orient<1)"

                ' Only pareti rows whose ID is -1 are listed, joined to their paretiAcu row, which
                ' gives one entry per stored composite.
                Case "SCU"
                    ' Struttura composita
                    sqlAzienda = "SELECT pareti.*, paretiAcu.ID AS IDAcu, paretiAcu.Lnw AS LnwAcu, paretiAcu.Rw AS RwAcu FROM paretiAcu INNER JOIN pareti ON IDAcu=pareti.ID AND paretiAcu.IDpar=pareti.IDpar " &
                        "WHERE cat=? AND pareti.ID=-1"

                ' Single-layer user categories require an acoustic row because of the INNER JOIN.
                ' They also fetch the Delta columns, which A-prefixed codes such as "APU" or "AMU"
                ' display instead of Rw and Lnw.
                Case Else
                    ' Elementi a un solo strato
                    sqlAzienda = "SELECT pareti.*, paretiAcu.Lnw AS LnwAcu, paretiAcu.Rw AS RwAcu, paretiAcu.DeltaLw AS DeltaLwAcu, paretiAcu.DeltaRw AS DeltaRwAcu FROM pareti INNER JOIN paretiAcu ON pareti.IDpar=paretiAcu.IDpar " &
                        "WHERE cat=?"

            End Select

        ElseIf cat.EndsWith("A") Then

            ' Elementi privati
            sqlAzienda = "SELECT pareti.*, paretiAcu.Lnw AS LnwAcu, paretiAcu.Rw AS RwAcu, paretiAcu.DeltaLw AS DeltaLwAcu, paretiAcu.DeltaRw AS DeltaRwAcu FROM pareti INNER JOIN paretiAcu ON pareti.IDpar=paretiAcu.IDpar " &
                "WHERE cat=? AND azienda=?"
            ' azienda is the second value because it fills the second placeholder, after cat.
            parametri.Add(azienda)


        ElseIf cat.EndsWith("Z") Then
            ' Certificati
            sqlAzienda = "SELECT pareti.IDpar, file, pareti.tipoDato, pareti.indice, paretiAcu.spess, paretiAcu.massaSup FROM ((pareti INNER JOIN paretiAcu ON pareti.IDpar=paretiAcu.IDpar AND pareti.tipoDato=paretiAcu.tipoDato) LEFT JOIN normePar ON pareti.IDpar=normePar.IDpar) " &
                "WHERE cat=? AND pareti.azienda=? AND fonte=?"
            ' For certificates the values are cat, azienda and then tipo, which is compared with
            ' fonte. A filter adds a fourth value, for example {"TPZ", azienda, tipo, filtro}.
            parametri.Add(azienda)
            parametri.Add(tipo)
        Else

            ' Tutti gli elementi
            sqlAzienda = "SELECT pareti.*, paretiAcu.* FROM pareti INNER JOIN paretiAcu ON pareti.IDpar=paretiAcu.IDpar AND pareti.cat=paretiAcu.cat " &
                "WHERE pareti.cat=?"

        End If

        ' The filter clause is appended after every WHERE placeholder, so its value must be added
        ' last. Changing the order of the Add calls would bind values to the wrong columns.
        If Not String.IsNullOrEmpty(filtro) Then
            If cat.EndsWith("Z") Then
                ' Filtro certificati stringa precisa
                sqlAzienda &= " AND descr=?"
                parametri.Add(filtro)

            Else
                ' A substring match: filtro "lat" becomes the value "%lat%", while certificate
                ' codes compare the description exactly.
                sqlAzienda &= " AND descr LIKE ?"
                parametri.Add("%" & filtro & "%")
            End If

        End If
        ' Ordering by IDpar makes the duplicate check below keep the row with the lowest IDpar for
        ' each description, and sets the order used to pair rows with images.
        sqlAzienda &= " ORDER BY pareti.IDpar"

        ' Query
        Dim table As New DataTable

        ' Codes ending in "U" or "A" read the SQLite user database. Every other code goes through
        ' OleDb, with "Z" codes using the certificate connection. Any exception reaching the outer
        ' Catch, including a failed second SQLite attempt, leaves the grid unbound and restores
        ' the cursor.
        Try
            If cat.EndsWith("U") OrElse cat.EndsWith("A") Then
                Using comm As New SQLiteCommand(sqlAzienda, it.zenvozo.base.ZenvozoIO.connUte)
                    AggiungiParametri(comm, parametri)
                    Try
                        ' This is the first attempt, run with the original column names.
                        table.Load(comm.ExecuteReader())
                    Catch ex As Exception
                        'eccezione dovuta a campo "IDpar" che risulta di tipo integer con il nuovo formato db
                        'per compatibilita rinomino IDpar in IDpc e lo rieseguo 
                        comm.CommandText = sqlAzienda _
                            .Replace("pareti.ID ", "pareti.IDpc ") _
                            .Replace("paretiAcu.ID ", "paretiAcu.IDpc ") _
                            .Replace("ID=", "IDpc=")
                        ' The retry rewrites the ID column references to IDpc. The command is then
                        ' run once as a non-query with any error ignored, before being read again.
                        Try
                            comm.ExecuteNonQuery()
                        Catch
                            'nel caso che le modifiche all'SQL non vadano bene, sono gia' state modificate le tbl 
                            'rifaccio l'opposto delle istruzioni sql
                            'in pareti o in PAreti acu nessuna delle pareti ha IDpc, vuol dire che e' gia stato rinominato
                        End Try
                        ' The parameters added earlier stay on the command, so the rewritten text
                        ' is read with the same values. If it still fails, the outer Catch ends
                        ' the method.
                        table.Load(comm.ExecuteReader())
                    End Try

                End Using
            Else
                ' OleDb binds "?" placeholders by position, so the unnamed parameters from
                ' AggiungiParametri line up with the order of parametri.
                Using comm As New OleDb.OleDbCommand(sqlAzienda, If(cat.EndsWith("Z"), modIO.connAcuFreq, modIO.connAcu))
                    AggiungiParametri(comm, parametri)
                    table.Load(comm.ExecuteReader())
                End Using
            End If

        Catch
            grd.DataSource = Nothing
            Cursor.Current = Cursors.Default
            Exit Sub
        End Try

        ' This flag decides, after binding, whether the image column is shown and whether rows get
        ' a fixed height.
        Dim ImmaginiPresenti As Boolean = False
        ' The schema is the same for every category. Columns a category does not fill stay DBNull,
        ' for example colArea for walls or colSpess for windows.
        Dim newTable As New DataTable

        ' Colonne
        newTable.Columns.Add("colIDpar", GetType(String))
        newTable.Columns.Add("colImg", GetType(Image))
        newTable.Columns.Add("colDescr", GetType(String))
        newTable.Columns.Add("colSpess", GetType(Double))
        newTable.Columns.Add("colArea", GetType(Double))
        newTable.Columns.Add("colMassaSup", GetType(Double))
        newTable.Columns.Add("colRw", GetType(Double))
        newTable.Columns.Add("colLnw", GetType(Double))

        ' For user and private rows, only the first row of each description is kept. Rows with a
        ' null IDpar are skipped.
        If cat.EndsWith("U") OrElse cat.EndsWith("A") Then
            ' Aggiunge il valore se non c'è già
            Dim valoriUnici As New HashSet(Of String)()
            For Each row As DataRow In table.Rows
                If Not IsDBNull(row("IDpar")) Then
                    If Not valoriUnici.Contains(row("descr").ToString()) Then
                        valoriUnici.Add(row("descr").ToString())

                        Dim rowConv As DataRow = newTable.NewRow

                        rowConv("colIDpar") = row("IDpar").ToString()
                        rowConv("colDescr") = row("descr").ToString()

                        ' When the query returns no massaSup column, the surface mass shows as 0.
                        rowConv("colMassaSup") = If(table.Columns.Contains("massaSup"), CDbl(row("massaSup")), 0)


                        ' Codes starting with "T" or "A" are layered elements, so the spess column
                        ' is shown as thickness. All other codes show an area instead.
                        If cat.StartsWith("T") OrElse cat.StartsWith("A") Then
                            ' Parete

                            rowConv("colSpess") = CDbl(row("spess"))
                        Else
                            If cat = "PE" OrElse cat = "SE" Then
                                rowConv("colArea") = CDbl(row("spess"))

                            Else

                                ' The area column is used when it exists and is positive.
                                ' Otherwise spess is used, so area 0 with spess 1.2 gives colArea
                                ' 1.2.
                                rowConv("colArea") = If(table.Columns.Contains("area") AndAlso CDbl(row("area")) > 0, CDbl(row("area")), CDbl(row("spess")))

                            End If


                        End If

                        ' Small elements show their Lnw value in the Rw column. Other codes take
                        ' RwAcu when the query returns it, with DBNull read as 0.
                        If cat.StartsWith("P") Then
                            ' Piccolo elemento
                            rowConv("colRw") = If(IsDBNull(row("LnwAcu")), 0, CDbl(row("LnwAcu")))
                        ElseIf table.Columns.Contains("RwAcu") Then
                            ' Altri elementi
                            rowConv("colRw") = If(IsDBNull(row("RwAcu")), 0, CDbl(row("RwAcu")))
                        End If


                        ' colLnw is 0 when the column is absent or null.
                        rowConv("colLnw") = If(table.Columns.Contains("LnwAcu") AndAlso Not IsDBNull(row("LnwAcu")), CDbl(row("LnwAcu")), 0)

                        ' For codes starting with "A", the Delta values replace the Rw and Lnw set
                        ' just above, so both grid columns show improvements rather than absolute
                        ' indices.
                        If cat.StartsWith("A") Then
                            rowConv("colRw") = If(IsDBNull(row("DeltaRwAcu")), 0, CDbl(row("DeltaRwAcu")))
                            rowConv("colLnw") = If(IsDBNull(row("DeltaLwAcu")), 0, CDbl(row("DeltaLwAcu")))
                        End If

                        newTable.Rows.Add(rowConv)
                    End If
                End If
            Next
        ElseIf cat.EndsWith("Z") Then
            ' Certificate rows always switch on the image column, even when no image matched, in
            ' which case the cell is left empty.
            ImmaginiPresenti = True
            For Each row As DataRow In table.Rows

                Dim newRow As DataRow = newTable.NewRow

                newRow("colIDpar") = row("IDpar").ToString()
                ' The certificate file name is shown as the description.
                newRow("colDescr") = row("file").ToString()

                ' The image key is the file value plus ".png", so only PNG files named exactly
                ' after that value are found. ImageCollection returns Nothing for an unknown key.
                newRow("colImg") = imlCertif.Images(row("file").ToString & ".png")


                newRow("colMassaSup") = If(table.Columns.Contains("massaSup"), CDbl(row("massaSup")), 0)

                newRow("colSpess") = CDbl(row("spess"))

                ' A tipoDato containing "L" puts the index in the Lnw column and 0 in Rw. Any
                ' other value does the reverse, so tipoDato "L" with indice 58 gives colRw 0 and
                ' colLnw 58.
                If row("tipoDato").ToString.Contains("L") Then
                    ' Lnw
                    newRow("colRw") = 0
                    newRow("colLnw") = CDbl(row("indice"))
                Else
                    ' Rw
                    newRow("colRw") = CDbl(row("indice"))
                    newRow("colLnw") = 0
                End If

                newTable.Rows.Add(newRow)

            Next
        Else
            ' j pairs rows with images by position: the n-th row in IDpar order takes the n-th
            ' image of the category's list.
            Dim j As Integer = 0
            For Each row As DataRow In table.Rows

                Dim newRow As DataRow = newTable.NewRow

                ' In this join both tables have an IDpar column, so it is read under its
                ' table-qualified name.
                newRow("colIDpar") = row("pareti.IDpar").ToString()

                ' Inserimento immagine
                If imlCertif.Images.Count > 0 Then
                    newRow("colImg") = imlCertif.Images(j)
                    ImmaginiPresenti = True
                End If

                newRow("colDescr") = row("descr").ToString()
                newRow("colMassaSup") = CDbl(row("massaSup"))

                If cat.StartsWith("T") OrElse cat.StartsWith("A") Then
                    ' Parete
                    newRow("colSpess") = CDbl(row("spess"))
                Else
                    ' Chiusura trasparente
                    newRow("colArea") = CDbl(row("spess"))
                End If

                ' As in the user branch, small elements show Lnw under the Rw column, and a null
                ' becomes 0.
                If cat.StartsWith("P") Then
                    ' Piccolo elemento
                    newRow("colRw") = If(IsDBNull(row("Lnw")), 0, CDbl(row("Lnw")))
                Else
                    ' Altri elementi
                    newRow("colRw") = If(IsDBNull(row("Rw")), 0, CDbl(row("Rw")))
                End If
                ' colLnw is 0 when the column is absent or null.
                newRow("colLnw") = If(table.Columns.Contains("Lnw") AndAlso Not IsDBNull(row("Lnw")), CDbl(row("Lnw")), 0)

                newTable.Rows.Add(newRow)
                j += 1
            Next
        End If

        ' --- Caricamento nella DataGridView ---
        grd.DataSource = Nothing

        ' Redrawing is switched off through WM_SETREDRAW while columns are linked and data is
        ' bound. The Finally block switches it back on even when binding throws.
        Try

            ' WM_SETREDRAW
            it.zenvozo.base.ZenvozoForm.SendMessage(grd.Handle, it.zenvozo.base.ZenvozoForm.WM_SETREDRAW, False, 0)
            grd.SuspendLayout()

            ' Row and header autosizing are disabled while the data is bound. The Finally block
            ' sets the final modes.
            grd.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            grd.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None

            ' With AutoGenerateColumns off, only the designer's columns appear. If a column name
            ' below is not in the grid, Columns returns Nothing and the assignment throws, which
            ' leaves the grid unbound.
            grd.AutoGenerateColumns = False

            ' Collego colonne definite dall'oggetto con le colonne della gridview
            grd.Columns("colIDpar").DataPropertyName = "colIDpar"
            grd.Columns("colImg").DataPropertyName = "colImg"
            grd.Columns("colDescr").DataPropertyName = "colDescr"
            grd.Columns("colSpess").DataPropertyName = "colSpess"
            grd.Columns("colArea").DataPropertyName = "colArea"
            grd.Columns("colMassaSup").DataPropertyName = "colMassaSup"
            grd.Columns("colRw").DataPropertyName = "colRw"
            grd.Columns("colLnw").DataPropertyName = "colLnw"
            ' The template height must be set before DataSource, because rows are created from the
            ' template when the table is bound.
            If ImmaginiPresenti Then grd.RowTemplate.Height = 80

            ' Assegno DataTable alla griglia
            grd.DataSource = newTable

        Catch ex As Exception
            ' A binding failure leaves an empty grid, and Finally still restores redraw and the
            ' column settings.
            grd.DataSource = Nothing
        Finally


            grd.ResumeLayout()
            it.zenvozo.base.ZenvozoForm.SendMessage(grd.Handle, it.zenvozo.base.ZenvozoForm.WM_SETREDRAW, True, 0)

            ' With images, the image column is shown and rows keep the fixed 80-pixel template.
            ' Without them, the column is hidden and rows size to their displayed text.
            If ImmaginiPresenti Then

                grd.Columns("colImg").Visible = True
                grd.RowTemplate.Height = 80
                grd.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None

            Else

                grd.Columns("colImg").Visible = False
                grd.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            End If

            grd.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders

            grd.Refresh()
            ' Clearing CurrentCell leaves no cell selected after loading.
            grd.CurrentCell = Nothing

        End Try

        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Aggiunge al comando i parametri posizionali nell'ordine indicato
    ''' </summary>
    Private Sub AggiungiParametri(comm As Common.DbCommand, valori As List(Of String))
        ' Each value becomes one unnamed parameter in list order, and Nothing is sent as an empty
        ' string. Taking DbCommand lets the same code serve both the SQLite and OleDb commands.
        For Each valore As String In valori
            Dim par As Common.DbParameter = comm.CreateParameter()
            par.Value = If(valore, "")
            comm.Parameters.Add(par)
        Next
    End Sub


    ''' <summary>
    ''' Returns the position, in enumeration order, of the first pair whose value equals tiRap. For
    ''' example {"a",3},{"b",5} with tiRap 5 gives 1. First throws when no pair matches, and a
    ''' Nothing dictionary makes ToList throw.
    ''' </summary>
    Function SelNodo(tiRap As Byte) As Integer
        Return nodesMapping.ToList.IndexOf(nodesMapping.First(Function(pair) pair.Value = tiRap))
    End Function


    ''' <summary>
    ''' Opens a drop-down at the mouse with a tree of the given structures grouped by CatDescr. A
    ''' left click on a structure runs azione on it and closes the drop-down. Dragging one closes
    ''' the drop-down and starts a copy drag whose data is the structure object.
    ''' </summary>
    Sub ShowAbaco(lista As IEnumerable(Of ClsPareteAcu), azione As Action(Of ClsPareteAcu))

        Dim menu As New ToolStripDropDown() With {
        .Padding = New Padding(1),
        .BackColor = Color.DarkGray,
        .DropShadowEnabled = True
    }

        Dim panel As New Panel() With {.Padding = New Padding(0)}

        Dim label As New Label() With {
        .Text = If(lista.Any, "≡  Trascina la struttura nella tabella per inserirla oppure clicca per selezionarla", "⚠ Aggiungi le strutture nella sezione 'Abaco strutture'"),
        .Dock = DockStyle.Top,
        .Height = 28,
        .TextAlign = ContentAlignment.MiddleCenter,
        .Font = New Font("Microsoft Sans Serif", 8.5F, FontStyle.Italic),
        .ForeColor = Color.DimGray,
        .BackColor = Color.FromArgb(245, 245, 245)
    }

        Dim tree As New TreeView() With {
        .Dock = DockStyle.Fill,
        .BorderStyle = BorderStyle.None,
        .ShowLines = True,
        .ShowPlusMinus = True,
        .FullRowSelect = True,
        .HotTracking = True
    }

        ' Sorting before GroupBy keeps each group's items sorted by description, and the groups
        ' appear in order of their category description.
        For Each gruppo In lista.OrderBy(Function(p) p.CatDescr).ThenBy(Function(p) p.Descr).GroupBy(Function(p) p.CatDescr)
            Dim parentNode As New TreeNode(gruppo.Key)
            For Each struct As ClsPareteAcu In gruppo
                Dim childNode As New TreeNode(struct.Descr) With {.Tag = struct}
                parentNode.Nodes.Add(childNode)
            Next
            tree.Nodes.Add(parentNode)
        Next

        If tree.Nodes.Count > 0 Then
            tree.ExpandAll()
        End If

        ' The height counts every node, group and child alike, times ItemHeight, plus the 28-pixel
        ' label, and is capped at 450. With ItemHeight 16, 2 groups of 3 give 8 × 16 + 28 = 156.
        Dim nodeHeight As Integer = tree.GetNodeCount(True) * tree.ItemHeight
        Dim labelHeight As Integer = 28
        Dim totalHeight As Integer = nodeHeight + labelHeight
        totalHeight = Math.Min(totalHeight, 450)

        panel.Size = New Size(450, totalHeight)
        panel.Controls.Add(tree)
        ' The tree is added before the label, so the label docks at the top first and the tree
        ' fills the rest. The reverse order would let the tree cover the label.
        panel.Controls.Add(label)

        AddHandler tree.NodeMouseClick, Sub(senderObj As Object, eArgs As TreeNodeMouseClickEventArgs)
                                            ' Only child nodes carry a Tag, so clicks on group
                                            ' nodes do nothing.
                                            If eArgs.Button = MouseButtons.Left AndAlso eArgs.Node.Tag IsNot Nothing Then
                                                azione.Invoke(DirectCast(eArgs.Node.Tag, ClsPareteAcu))
                                                menu.Close()
                                            End If
                                        End Sub

        AddHandler tree.ItemDrag, Sub(senderObj As Object, eArgs As ItemDragEventArgs)
                                      If eArgs.Button = MouseButtons.Left Then
                                          Dim nodo As TreeNode = DirectCast(eArgs.Item, TreeNode)
                                          If nodo.Tag IsNot Nothing Then
                                              ' The drop-down is closed before DoDragDrop, which
                                              ' does not return until the drop ends.
                                              menu.Close()
                                              tree.DoDragDrop(nodo.Tag, DragDropEffects.Copy)
                                          End If
                                      End If
                                  End Sub

        Dim host As New ToolStripControlHost(panel)
        host.Margin = New Padding(0)
        ' With AutoSize off and the panel's size copied, the host keeps the computed popup size.
        host.AutoSize = False
        host.Size = panel.Size

        menu.Items.Add(host)
        menu.Show(Cursor.Position)
    End Sub



    ''' <summary>
    ''' Restituisce la descrizione della classe dispersiva in base al valore numerico celato nel db
    ''' </summary>
    ''' <param name="cl">Classe dispersiva in formato numerico come salvata nel db</param>
    ''' <returns></returns>
    Function Sclasse(cl As Integer) As String

        ' Codes 0 to 4 map to these names. Any other value, such as -1 or 7, returns "NC". For
        ' example 3 gives "III".
        Dim classi() As String = {"NP", "I", "II", "III", "IV"}

        Dim ris As String = "NC"

        If cl >= 0 And cl < classi.Length Then
            ris = classi(cl)
        End If

        Return ris

    End Function


    ''' <summary>
    ''' Descrizione della categoria SchedeEdificio.SesSttCat
    ''' </summary>
    ''' <param name="SesSttCat">Categoria tabella SchedeEdificio.SesSttCat</param>
    ''' <returns></returns>
    Function SesSttCatDescr(SesSttCat As Byte) As String

        ' 0 returns an empty string. Values 1 to 5 select entry SesSttCat - 1, some of which hold
        ' several lines joined by CRLF. The If operator evaluates only the chosen branch, so 0
        ' never indexes the array, and values above 5 throw IndexOutOfRangeException.
        Return If(SesSttCat = 0, "", {
            "Vani scala",
            "Spogliatoi palestre e similari",
            "Ambienti espositivi con interattività oppure sorgente di rumore elevata (multimedia, arte visive e suoni, ecc)" & vbCrLf &
            "Spazi di studio, spazi / corridoi per attività didattiche alternative ricreative, in scuole di ogni ordine e grado" & vbCrLf &
            "Biblioteche, laboratorio con strumentazione non rumorosa (microscopio, colorimetria, ecc.)",
            "Reception/area desk (bidelleria) con postazione di lavoro fissa" & vbCrLf &
            "Laboratorio con strumentazione rumorosa (strumenti meccanici, cappe di aspirazione, ecc.)" & vbCrLf &
            "Mense e bar in scuole di ogni ordine e grado",
            "Sale da pranzo" & vbCrLf &
            "Aule e spogliatoi nelle scuole materne e nido"
            }(SesSttCat - 1))

    End Function


    ''' <summary>
    ''' Restituisce la descrizione della categoria/nome indice
    ''' </summary>
    ''' <param name="NomeIndice">Nome indice</param>
    ''' <returns></returns>
    Function NomeIndiceDescr(NomeIndice As Integer) As String
        ' 0 to 9 index the names directly and negatives give an empty string. 10 or more throws
        ' IndexOutOfRangeException.
        Return If(NomeIndice < 0, "", {
        "Isolamento solai", "Isolamento facciate", "Isolamento pareti",
        "Livello rumore da calpestio", "Impianti a funzionamento continuo", "Impianti a funzionamento discontinuo",
        "Isolamento pareti stessa U.I.", "Livello rumore da callpestio stessa U.I.", "Isolamento solai stessa U.I.",
        "Comfort acustico ambienti"
        }(NomeIndice))
    End Function

    ''' <summary>
    ''' The 9 report titles follow NomeIndiceDescr's order for indices 0 to 8. Index 9, which
    ''' NomeIndiceDescr names as room comfort, and any out-of-range value return an empty string.
    ''' </summary>
    Function NomeIndiceColl(Index As Integer) As String


        Dim nomiColletta() As String = {"CALCOLO ISOLAMENTO SOLAI", "CALCOLO ISOLAMENTO FACCIATE", "CALCOLO ISOLAMENTO PARETI",
            "CALCOLO LIVELLO RUMORE DA CALPESTIO", "CALCOLO IMPIANTI A FUNZIONAMENTO CONTINUO", "CALCOLO IMPIANTI A FUNZIONAMENTO DISCONTINUO",
            "CALCOLO ISOLAMENTO PARETI STESSA U.I.", "CALCOLO LIVELLO RUMORE DA CALPESTIO STESSA U.I.", "CALCOLO ISOLAMENTO SOLAI STESSA U.I."}

        If Index >= 0 AndAlso Index < nomiColletta.Length Then

            Return nomiColletta(Index)
        Else

            Return ""
        End If

    End Function

    ''' <summary>
    ''' Unknown, null or empty codes return an empty string instead of throwing, for example "SCZ"
    ''' is not in CatMap.
    ''' </summary>
    Function CatMapDescr(cat As String) As String

        Return If(Not String.IsNullOrEmpty(cat) AndAlso CatMap.ContainsKey(cat), CatMap(cat), "")

    End Function


    ''' <summary>
    ''' Restituisce la descrizione delle condizioni al contorno associate al solo RW o al solo RWUr
    ''' </summary>
    ''' <param name="tipo">Valore celato in Solaio.SsupAss</param>
    ''' <returns></returns>
    Function SsupAss(tipo As Byte, Index As Integer) As String

        ' For Rw, each index 1 to 6 names one boundary face. For the other type, indices are
        ' paired onto both faces of an axis, and 0 means the central space. For example Index 4
        ' gives "y=B" for Rw and "y=0, y=B" otherwise, while Index 0 with Rw gives an empty
        ' string.
        If tipo = SsupAss_Rw_RwUr.Rw Then
            Select Case Index
                Case 1
                    Return "x=0"
                Case 2
                    Return "x=L"
                Case 3
                    Return "y=0"
                Case 4
                    Return "y=B"
                Case 5
                    Return "z=0"
                Case 6
                    Return "z=H"
                Case Else
                    Return ""
            End Select

        Else
            Select Case Index
                Case 0
                    Return "Spazio centrale"
                Case 1, 2
                    Return "x=0, x=L"
                Case 3, 4
                    Return "y=0, y=B"
                Case 5, 6
                    Return "z=0, z=H"
                Case Else
                    Return ""
            End Select
        End If

    End Function


    ''' <summary>
    ''' Descrizione della categoria tipo di facciata
    ''' </summary>
    ''' <param name="val"></param>
    ''' <returns></returns>
    Function FrmFaccDescr(val As Integer) As String

        ' The To ranges match every enum value numerically between the two bounds, so the order of
        ' tpFaccia members decides which values count as walkway or balcony.
        Select Case val

            Case tpFaccia.facciata
                Return "Facciata piana"

            Case tpFaccia.balGGu To tpFaccia.balGGd
                Return "Ballatoio*"

            Case tpFaccia.balPPu To tpFaccia.balPPsx
                Return "Balcone**"

            ' Only these two terrace members are matched by name, and any value not caught above
            ' gives an empty string.
            Case tpFaccia.terrPPu, tpFaccia.terrGGd

                Return "Terrazza"

            Case Else
                Return ""

        End Select
    End Function

    ''' <summary>
    ''' 0 gives an empty string and 1 to 7 select the building use. Higher values throw
    ''' IndexOutOfRangeException.
    ''' </summary>
    Function SdestUsoDescr(SdestUso As Byte) As String


        Return If(SdestUso = 0, "", {
                                  "Edifici adibiti a residenza",
                                  "Edifici adibiti ad alberghi o pensioni",
                                  "Edifici adibiti ad uffici",
                                  "Edifici adibiti ad ospedali, cliniche o case di cura",
                                  "Edifici adibiti ad attività scolastiche a tutti i livelli",
                                  "Edifici adibiti ad attività ricreative o di culto",
                                  "Edifici adibiti ad attività commerciali"
                                  }(SdestUso - 1))


    End Function

    ''' <summary>
    ''' 0 gives an empty string and 1 to 3 select a percentage band. Higher values throw.
    ''' </summary>
    Function AssIndUrDescr(assIndUr As Byte) As String
        Return If(assIndUr = 0, "", {
        "30% - 50%",
        "50% - 70%",
        "70% - 90%"
    }(assIndUr - 1))
    End Function


    ''' <summary>
    ''' The value indexes the array directly: 0 "Altro ambiente", 1 "Aula", 2 "Palestra". Values
    ''' from 3 throw.
    ''' </summary>
    Function AssTipoScuola(tipo As Byte) As String

        Return If(tipo < 0, "", {
                          "Altro ambiente",
                          "Aula",
                          "Palestra"
                          }(tipo))
    End Function


    ''' <summary>
    ''' Stored codes start at 9: 9 gives "Altre attività", 10 and 11 the next entries. Any other
    ''' value makes the index fall outside the array and throws.
    ''' </summary>
    Function AssTipo(tipo As Byte) As String


        Return If(tipo < 0, "", {
                 "Altre attività",
                 "Ascolto del parlato (50-2000 m³)",
                 "Attività sportive (2000-10000 m³)"
                          }(tipo - 9))
    End Function

    ''' <summary>
    ''' 0 gives an empty string and 1 to 5 select the effort level. Other values throw.
    ''' </summary>
    Function STIIndSforzoDescr(STIIndSforzo As Integer) As String

        Return If(STIIndSforzo = 0, "", {
                 "Rilassato",
                 "Normale",
                 "Elevato",
                 "Forte",
                 "Molto forte"
                 }(STIIndSforzo - 1))

    End Function

    ''' <summary>
    ''' 0 gives an empty string and 1 to 6 select A1 to A6. For 6, a second line comes from sttCatA6
    ''' + 5, so tipo 6 with sttCatA6 2 gives the A6 line, a CRLF, then "A6.2 - ...". Values 7 to 11
    ''' reach the A6 sub-entries directly.
    ''' </summary>
    Function AssTipoAmb(tipo As Byte, sttCatA6 As Byte) As String

        If tipo = 0 Then
            Return ""
        Else
            Dim rig() As String = {
                 "A1 - Musica",
                 "A2 - Parlato/conferenza",
                 "A3 - Lezione/comunicazione come parlato/conferenza (aule grandi) interazione insegnante-studente",
                 "A4 - Lezione/comunicazione, incluse aule speciali",
                 "A5 - Sport",
                 "A6 - Aree e spazi non destinati all'apprendimento ",
                 "A6.1 - Spazi senza permanenza",
                 "A6.2 - Spazi con permanenza ridotta",
                 "A6.3 - Ambienti per la permanenza a lungo termine e/o di collegamento",
                 "A6.4 - Ambienti con necessità di riduzione del rumore e di comfort nell'ambiente",
                 "A6.5 - Ambienti con particolare necessità di riduzione del rumore e di comfort nell'ambiente"
                 }

            Dim tipoAmb As String = rig(tipo - 1)

            If tipo = 6 Then tipoAmb &= vbCrLf & rig(sttCatA6 + 5)

            Return tipoAmb
        End If

    End Function


    ''' <summary>
    ''' 0 to 2 select a height band and any other value gives an empty string.
    ''' </summary>
    Function IndHDescr(val As Byte) As String

        Dim ris As String
        Dim descr() As String = {"h < 1,5 m", "1,5 m ≤ h ≤ 2,5 m", "h > 2,5 m"}

        If val >= 0 And val < descr.Length Then
            ris = descr(val)

        Else
            ris = ""

        End If

        Return ris

    End Function


    ''' <summary>
    ''' 0 to 2 select an absorption band and any other value gives an empty string.
    ''' </summary>
    Function IndAlphaDescr(val As Byte) As String

        Dim ris As String
        Dim descr() As String = {"α ≤ 0,3", "0,3 < α ≤ 0,9", "α > 0,9"}

        If val >= 0 And val < descr.Length Then
            ris = descr(val)

        Else
            ris = ""

        End If

        Return ris

    End Function


    ''' <summary>
    ''' Bindig delle caselle di testo e delle griglie con logica matematica
    ''' </summary>
    ''' <param name="parent"></param>
    Public Sub BindMathLogic(parent As Control)
        ' Walks the whole control tree recursively, attaching handlers to every TextBox and
        ' DataGridView found now. Controls added later are not bound. Calling it twice on the same
        ' container attaches each handler twice.
        For Each ctrl As Control In parent.Controls
            ' Binding per le TextBox
            If TypeOf ctrl Is TextBox Then
                Dim tb As TextBox = CType(ctrl, TextBox)
                AddHandler tb.KeyDown, AddressOf OnTextBoxKeyDown
                AddHandler tb.TextChanged, AddressOf OnTextBoxTextChanged
                AddHandler tb.Enter, AddressOf OnTextBoxEnter
                AddHandler tb.Leave, AddressOf OnTextBoxLeave
            End If

            ' Binding per le DataGridView
            If TypeOf ctrl Is DataGridView Then
                Dim grd As DataGridView = CType(ctrl, DataGridView)
                AddHandler grd.CellParsing, AddressOf OnGridCellParsing
            End If

            ' Recursivamente elabora i figli
            If ctrl.HasChildren Then
                BindMathLogic(ctrl)
            End If
        Next
    End Sub

    Private Sub OnTextBoxKeyDown(sender As Object, e As KeyEventArgs)

        ' Enter evaluates a text starting with "=" in place. SuppressKeyPress keeps the key from
        ' reaching the box. A failed formula comes back unchanged, so the text stays as typed.
        If e.KeyCode = Keys.Enter Then
            Dim tb As TextBox = CType(sender, TextBox)
            If tb.Text.StartsWith("=") Then
                tb.Text = EvaluateFormula(tb.Text).ToString()
                tb.SelectionStart = tb.Text.Length ' sposta il cursore alla fine
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    Private Sub OnTextBoxTextChanged(sender As Object, e As EventArgs)
        ' Cambia il colore del testo per evidenziare aree da computare con la formula
        Dim tb As TextBox = CType(sender, TextBox)
        ' A leading "=" marks a pending formula, so the colour follows the text and returns to
        ' black once evaluation replaces it with a number.
        If tb.Text.StartsWith("=") Then
            tb.ForeColor = Color.RoyalBlue
        Else
            tb.ForeColor = Color.Black
        End If
    End Sub

    Private Sub OnTextBoxEnter(sender As Object, e As EventArgs)
        Dim tb = CType(sender, TextBox)
        ' Selezione automatica non immediata in quanto annullata da click del mouse successivo
        tb.BeginInvoke(Sub() tb.SelectAll()) ' posticipata con estrema eleganza
    End Sub

    ''' <summary>
    ''' Leaving the box evaluates the formula as Enter does, so focus cannot move away with a
    ''' formula that works still in the box.
    ''' </summary>
    Private Sub OnTextBoxLeave(sender As Object, e As EventArgs)
        Dim tb As TextBox = CType(sender, TextBox)
        If tb.Text.StartsWith("=") Then
            tb.Text = EvaluateFormula(tb.Text).ToString()
        End If

    End Sub

    ''' <summary>
    ''' The alignment of the cell style decides the kind of column. Left-aligned cells are kept as
    ''' trimmed text. In other cells, a "=" formula is evaluated and anything else is converted
    ''' through Val.
    ''' </summary>
    Private Sub OnGridCellParsing(sender As Object, e As DataGridViewCellParsingEventArgs)
        If e.Value IsNot Nothing Then

            Dim rawInput As String = e.Value.ToString().Trim()

            ' Se testo allineato a sinistra (colonna descrizione) lascio invariato
            If e.InheritedCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft Then

                ' Non cambiare nulla
                e.Value = rawInput
                ' ParsingApplied tells the grid the value is final, so it does not try its own
                ' conversion.
                e.ParsingApplied = True
            Else
                If rawInput.StartsWith("=") Then
                    Dim result = EvaluateFormula(rawInput)

                    ' Prova a convertirlo in numero prima di sovrascrivere
                    If IsNumeric(result) Then
                        ' A failed formula comes back as the original "=..." text and an empty
                        ' formula as "". Neither is numeric, so ParsingApplied stays False and the
                        ' grid parses the raw value itself.
                        e.Value = Convert.ToDouble(result)  ' Imposta il valore numerico valutato
                        e.ParsingApplied = True ' Segnala che il parsing è stato gestito
                    Else
                        ' Se non è un numero valido, non cambiare nulla
                    End If
                Else

                    e.Value = it.zenvozo.base.ZenvozoUtil.Val(rawInput) ' Conversione normale
                    e.ParsingApplied = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The leading "=" is removed and the text trimmed and lower-cased. "%" becomes "/100". max,
    ''' min and sqrt at the very start are handled by hand, and everything else goes to
    ''' DataTable.Compute. Any error returns the original input, which callers use to leave the text
    ''' as it was. For example "=10%*3" becomes "10/100*3" and gives 0.3.
    ''' </summary>
    Private Function EvaluateFormula(input As String) As Object
        ' Rimuovere il segno `=` iniziale e gli spazi iniziali e finali
        Dim formula As String = input.Substring(1).Trim().ToLower()

        ' Se la stringa è vuota dopo la rimozione di =, ritorna niente
        If String.IsNullOrEmpty(formula) Then Return ""

        ' Sostituisce % con /100
        If formula.Contains("%") Then
            ' "50%" becomes "50/100", which gives 0.5.
            formula = formula.Replace("%", "/100")
        End If

        ' Sostituisci eventuali ";" con "," (in max e min ";" separa gli argomenti)
        Dim maxMin As Boolean = formula.StartsWith("max(") OrElse formula.StartsWith("min(")
        ' max and min keep their semicolons because they use them to separate arguments.
        If Not maxMin Then formula = formula.Replace(";", ",")

        ' Gestione speciale per funzioni personalizzate
        Try
            ' MAX() e MIN()
            If maxMin Then
                ' This applies only when the formula starts with the call. All ')' are removed and
                ' only the first two arguments are read, split on semicolons when there are any.
                ' "max(2,7)" gives 7 and "max(1,5;2,5)" gives 2.5. A single argument makes
                ' funcParts(1) fail, and the Catch then returns the input unchanged.
                Dim funcParts As String() = formula.Replace("max(", "").Replace("min(", "") _
                                               .Replace(")", "") _
                                               .Split(If(formula.Contains(";"), ";"c, ","c))
                Dim primo As Double = it.zenvozo.base.ZenvozoUtil.Val(funcParts(0))
                Dim secondo As Double = it.zenvozo.base.ZenvozoUtil.Val(funcParts(1))

                If formula.StartsWith("max") Then

                    Return Math.Max(primo, secondo)


                Else
                    Return Math.Min(primo, secondo)

                End If

            End If

            ' SQRT()
            If formula.StartsWith("sqrt(") Then
                ' Every "sqrt(" and ")" is removed and the rest is read as one number, so
                ' "=sqrt(16)" gives 4. Only formulas that start with sqrt get here.
                Dim inner As String = formula.Replace("sqrt(", "").Replace(")", "")
                Return Math.Sqrt(it.zenvozo.base.ZenvozoUtil.Val(inner))
            End If
        Catch
            ' A failure in max, min or sqrt returns the input unchanged, as the general evaluation
            ' below does.
            Return input ' Fallback in caso di errore
        End Try


        ' IIF(...) gestito nativamente, la sua stringa ha già valori con . e non ,
        If Not formula.Contains("iif") Then    ' verifico se è valida
            ' Commas are read as decimal separators and become dots for Compute, so "=3,5*2" gives
            ' 7. iif formulas are left alone because the comma separates their arguments.
            formula = formula.Replace(",", ".")
        End If

        ' Valuta espressioni matematiche standard
        Try
            Using dt As New DataTable()
                ' Compute evaluates the text as a DataColumn expression with an empty filter, and
                ' the result is turned into a Double with the invariant culture. A result that
                ' cannot be converted throws and falls to the Catch.
                Return Convert.ToDouble(dt.Compute(formula, ""), System.Globalization.CultureInfo.InvariantCulture)
            End Using
        Catch
            ' Returning the input unchanged lets callers detect a failure: they see the leading
            ' "=" again, or a value that is not numeric.
            Return input ' Fallback in caso di errore
        End Try

    End Function



End Module
