' Shared helpers for the acoustic program: a grid loader for catalogues of walls, floors and
' layers, lookups that turn numeric codes into Italian labels, a factory for structure objects by
' category code, a formula evaluator for input fields, and a popup for picking structures.
' CaricaElementi picks a query from the last letter of the category code and reads it from SQLite
' or OleDb. It then copies the rows into a fixed eight-column DataTable and binds that to columns
' the grid already has. BindMathLogic walks a control tree and attaches handlers that pass text
' starting with "=" to EvaluateFormula. The Prog property stores nothing itself and forwards to
' ZenvozoIO.Prog, so both names share one object.
Imports System.Data.SQLite
Imports OleDb
Imports System.IO
Imports it.zenvozo.base
Imports it.zenvozo.base.ZenvozoIO
Imports it.zenvozo.base.ZenvozoUtil

Module modEcho

    Public dsCertif As DataSet

    ''' <summary>
    ''' Members take the implicit values 0 to 3 in declaration order, so reordering them changes
    ''' stored or compared numbers.
    ''' </summary>
    Enum PianoDescr
        Terra
        Primo
        Secondo
        Terzo
    End Enum

    ' How ClsAcu.TipoDeltaL gives ΔLw: 0 keeps the value of the document (CalcDeltaLw leaves it).
    Enum tipoDL As Byte
        Documento = 0
    End Enum

    ' Calculation lists (Prog.calcoli index = TipoRap) whose tests tell rooms of other units from rooms of the same unit:
    ' airborne through walls (horizontal), through floors (vertical), impact through floors.
    Enum TipoRapporto As Byte
        ''' <summary>
        ''' The values are explicit and not consecutive (1 has no member) because they index
        ''' Prog.calcoli, so they must not be renumbered.
        ''' </summary>
        Orizzontale = 2
        OutVerticale = 0
        InVerticale = 3
    End Enum

    ' On-site test kinds (ClsCampione.Tipo) measured A-weighted: continuous and discontinuous services.
    Enum TipoCampione As Byte
        LiberoDal0Ponderato = 4
        Breve0Ponderato = 5
    End Enum

    ''' <summary>
    ''' Imposta o restituisce la classe principale ClsProgEcho dell'applicativo
    ''' </summary>
    ''' <value>L'oggetto</value>
    ''' <returns>L'oggetto</returns>
    Property Prog As ClsProgEcho
        Set(value As ClsProgEcho)
            ' Setting stores into ZenvozoIO.Prog and reading returns it, so code that uses either
            ' name sees the same project object.
            ZenvozoIO.Prog = value
        End Set
        Get
            Return ZenvozoIO.Prog
        End Get
    End Property

    ''' <summary>
    ''' Dizionario di mapping tra la descrizione e il valore byte del nodo nella treeview
    ''' </summary>
    Public nodesMapping As Dictionary(Of String, Byte)

    ''' <summary>
    ''' Gives the zero-based position, in the dictionary's enumeration order, of the first entry
    ''' whose value equals tiRap. For example, with {"A":2, "B":0} and tiRap 0 it returns 1.
    ''' nodesMapping must be assigned first, and First throws InvalidOperationException when no
    ''' entry has that value.
    ''' </summary>
    Public Function SelNodo(tiRap As Byte) As Integer
        Return nodesMapping.ToList().IndexOf(nodesMapping.First(Function(pair) pair.Value = tiRap))
    End Function

    ''' <summary>
    ''' Loads one catalogue category into grd. It builds a query from cat, reads it into dt, and
    ''' copies each row into dgt, whose eight columns match the grid columns named colIDpar to
    ''' colLnw. The grid must already have columns with those names because AutoGenerateColumns is
    ''' switched off. filtro narrows rows by description, azienda selects the company rows and image
    ''' folder for A and Z codes, and tipo is matched against fonte for Z codes only. If reading
    ''' fails, the grid is left unbound.
    ''' </summary>
    Public Sub CaricaElementi(ByRef grd As DataGridView, cat As String, Optional filtro As String = "", Optional azienda As String = "", Optional tipo As String = "")

        ' The wait cursor is set back to Default on both exits: after a failed read and at the
        ' end.
        Cursor.Current = Cursors.WaitCursor

        ' Categories not listed below keep this empty list, so Images.Count stays 0 and the
        ' default loop shows no pictures.
        Dim imlImgS As New ImageList

        ' Predefined categories use a shared, prebuilt list. The default loop takes the picture at
        ' the same position as the row, so the list order must follow the rows ordered by IDpar.
        Select Case cat
            Case "TPS" : imlImgS = FrmImageList.imlTPS
            Case "TPD" : imlImgS = FrmImageList.imlTPD
            Case "TPC" : imlImgS = FrmImageList.imlTPC
            Case "TPL" : imlImgS = FrmImageList.imlTPL
            Case "TSL" : imlImgS = FrmImageList.imlTSL
            Case "TSP" : imlImgS = FrmImageList.imlTSP
            Case "AME" : imlImgS = FrmImageList.imlAME
            Case "TPZ", "TSZ", "AMZ", "APZ", "ASZ", "SCZ"
                ' All certificate codes share one list, which is cleared and refilled on each call
                ' from the chosen company's image folder. Pictures are keyed by file name with its
                ' extension, and the Z loop looks them up as file & ".png".
                imlImgS = FrmImageList.imlCertif
                imlImgS.Images.Clear()
                Dim dir = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "Software ZENVOZO", "ECHO", "CERTIFICATI", azienda, "Immagini")
                If Directory.Exists(dir) Then
                    For Each filename In Directory.EnumerateFiles(dir)
                        Try
                            Using img As Image = Image.FromFile(filename)
                                ' The clone is kept because the loaded image is disposed when the
                                ' Using block ends. Files that fail to load as images are skipped
                                ' by the empty Catch.
                                imlImgS.Images.Add(Path.GetFileName(filename), DirectCast(img.Clone(), Image))
                            End Using
                        Catch : End Try
                    Next
                End If
        End Select
        Dim query As String
        ' The last letter of the code picks the source: U for user rows in SQLite, A for company
        ' rows in SQLite filtered by azienda, Z for certificate rows in the connAcuFreq OleDb
        ' database, and anything else for predefined rows in connAcu.
        If cat.EndsWith("U") Then
            Select Case cat
                Case "TPU"
                    ' AND binds tighter than OR, so this takes cat 'TPU', cat 'Parete', or an
                    ' empty or NULL cat with orient > 0. The LEFT JOIN keeps walls that have no
                    ' paretiAcu row, and their LnwAcu and RwAcu come back NULL, which the row loop
                    ' turns into 0.
                    query = "SELECT pareti.*, paretiAcu.Lnw AS LnwAcu, paretiAcu.Rw AS RwAcu " &
                    "FROM pareti LEFT JOIN paretiAcu ON pareti.IDpar=paretiAcu.IDpar " &
                    String.Format("WHERE (cat='{0}' OR cat='Parete' OR (cat IS NULL OR cat='') AND orient>0)", cat)
                Case "TSU"
                    ' Same as the TPU query, but for floors: an empty or NULL cat counts only when
                    ' orient < 1.
                    query = "SELECT pareti.*, paretiAcu.Lnw AS LnwAcu, paretiAcu.Rw AS RwAcu " &
                    "FROM pareti LEFT JOIN paretiAcu ON pareti.IDpar=paretiAcu.IDpar " &
                    String.Format("WHERE (cat='{0}' OR cat='Solaio' OR (cat IS NULL OR cat='') AND orient<1)", cat)
                Case "SCU"
                    ' Composite structures: only pareti rows with ID -1 are taken, each paired
                    ' with the paretiAcu row that has the same ID and IDpar.
                    query = "SELECT pareti.*, paretiAcu.ID AS IDAcu, paretiAcu.Lnw AS LnwAcu, paretiAcu.Rw AS RwAcu " &
                    "FROM paretiAcu INNER JOIN pareti ON IDAcu=pareti.ID AND paretiAcu.IDpar=pareti.IDpar " &
                    String.Format("WHERE cat='{0}' AND pareti.ID=-1", cat)
                Case Else
                    ' Other user codes use an INNER JOIN, so only rows that have acoustic data
                    ' appear. This query also brings the DeltaLw and DeltaRw columns that the
                    ' A-prefixed layers show.
                    query = "SELECT pareti.*, paretiAcu.Lnw AS LnwAcu, paretiAcu.Rw AS RwAcu, paretiAcu.DeltaLw AS DeltaLwAcu, paretiAcu.DeltaRw AS DeltaRwAcu " &
                    "FROM pareti INNER JOIN paretiAcu ON pareti.IDpar=paretiAcu.IDpar " &
                    String.Format("WHERE cat='{0}'", cat)
            End Select
        ElseIf cat.EndsWith("A") Then
            ' Company rows use the same columns as the user query, restricted to one azienda,
            ' which passes through Apo2 before it goes between quotes.
            query = "SELECT pareti.*, paretiAcu.Lnw AS LnwAcu, paretiAcu.Rw AS RwAcu, paretiAcu.DeltaLw AS DeltaLwAcu, paretiAcu.DeltaRw AS DeltaRwAcu " &
            "FROM pareti INNER JOIN paretiAcu ON pareti.IDpar=paretiAcu.IDpar " &
                String.Format("WHERE cat='{0}' AND azienda='{1}'", cat, Apo2(azienda))
        ElseIf cat.EndsWith("Z") Then
            ' Certificate rows select only the six columns the Z loop reads. The join also matches
            ' tipoDato, so one IDpar can give one row per data type.
            query = "SELECT pareti.IDpar, file, pareti.tipoDato, pareti.indice, paretiAcu.spess, paretiAcu.massaSup " &
            "FROM ((pareti INNER JOIN paretiAcu ON pareti.IDpar=paretiAcu.IDpar AND pareti.tipoDato=paretiAcu.tipoDato) " &
            "LEFT JOIN normePar ON pareti.IDpar=normePar.IDpar) " &
                String.Format("WHERE cat='{0}' AND pareti.azienda='{1}' AND fonte='{2}'", cat, Apo2(azienda), Apo2(tipo))
        Else
            ' The predefined query joins on both IDpar and cat. Both tables have IDpar, so the
            ' default loop reads the id through the column name "pareti.IDpar".
            query = "SELECT pareti.*, paretiAcu.* FROM pareti INNER JOIN paretiAcu " &
            "ON pareti.IDpar=paretiAcu.IDpar AND pareti.cat=paretiAcu.cat " &
                        String.Format("WHERE pareti.cat='{0}'", cat)
        End If

        ' Z codes need an exact description match and the others match any substring. For example,
        ' filtro "80" keeps "Solaio 180" for TSL but only a description equal to "80" for TSZ.
        If Not String.IsNullOrEmpty(filtro) Then
            If cat.EndsWith("Z") Then
                query &= String.Format(" AND descr='{0}'", Apo2(filtro))
            Else
                query &= String.Format(" AND descr LIKE '%{0}%'", Apo2(filtro))
            End If
        End If

        ' ORDER BY is appended after the filter so the WHERE clause stays whole. The order also
        ' keeps the U/A deduplication and the default image positions stable.
        query &= " ORDER BY pareti.IDpar"

        Dim dt As New DataTable

        Try
            ' U and A codes read through SQLite on connUte. Z codes use connAcuFreq and the rest
            ' use connAcu through OleDb.
            If cat.EndsWith("U") OrElse cat.EndsWith("A") Then
                Using cmd As New SQLiteCommand(query, connUte)
                    Try
                        dt.Load(cmd.ExecuteReader())
                    Catch ex As Exception
                        Try
                            ' When the first read fails, the query is retried with ID columns
                            ' named IDpc. For example, "pareti.ID=-1" becomes "pareti.IDpc=-1" and
                            ' "paretiAcu.ID AS" becomes "paretiAcu.IDpc AS". Names such as IDpar
                            ' are not changed because the patterns need a trailing space or "ID=".
                            cmd.CommandText = query.Replace("pareti.ID ", "pareti.IDpc ") _
                                                   .Replace("paretiAcu.ID ", "paretiAcu.IDpc ") _
                                                   .Replace("ID=", "IDpc=")
                            cmd.ExecuteNonQuery()
                        Catch : End Try
                        ' If this second read also throws, the outer Catch clears the grid.
                        dt.Load(cmd.ExecuteReader())
                    End Try
                End Using
            Else
                Using cmd As New OleDbCommand(query, If(cat.EndsWith("Z"), connAcuFreq, connAcu))
                    dt.Load(cmd.ExecuteReader())
                End Using
            End If
        Catch
            ' The grid is unbound and the method leaves before any column or layout setting is
            ' touched.
            grd.DataSource = Nothing
            Cursor.Current = Cursors.Default
            Exit Sub
        End Try

        '' Aggiunge le colonne della griglia dinamicamente, dipendentemente dalla categoria
        Dim hasDataImg As Boolean = False

        ' Columns a loop does not fill stay DBNull. For example, wall rows leave colArea empty and
        ' small elements leave colSpess empty.
        Dim dgt = New DataTable
        dgt.Columns.Add("colIDpar", GetType(String))
        dgt.Columns.Add("colImg", GetType(Image))
        dgt.Columns.Add("colDescr", GetType(String))
        dgt.Columns.Add("colSpess", GetType(Double))
        dgt.Columns.Add("colArea", GetType(Double))
        dgt.Columns.Add("colMassaSup", GetType(Double))
        dgt.Columns.Add("colRw", GetType(Double))
        dgt.Columns.Add("colLnw", GetType(Double))
        If cat.EndsWith("U") OrElse cat.EndsWith("A") Then
            ' Rows with a NULL IDpar are dropped, and so is every row after the first with the
            ' same description. Because rows are ordered by IDpar, the lowest id wins: "Muro A"
            ' with IDpar 3 and 7 shows only 3.
            Dim hs As New HashSet(Of String)
            For Each dr As DataRow In dt.Rows
                If IsDBNull(dr("IDpar")) OrElse hs.Contains(dr("descr").ToString()) Then Continue For
                hs.Add(dr("descr").ToString())
                Dim dgr = dgt.NewRow
                dgr("colIDpar") = dr("IDpar").ToString()
                dgr("colDescr") = dr("descr").ToString()
                dgr("colMassaSup") = If(dt.Columns.Contains("massaSup"), CDbl(dr("massaSup")), 0.0)
                ' Codes starting with T or A show the thickness. Other codes show area, falling
                ' back to spess when there is no area column or the area is 0. For example, area 0
                ' and spess 1.2 give colArea 1.2.
                If cat.StartsWith("T") OrElse cat.StartsWith("A") Then
                    dgr("colSpess") = CDbl(dr("spess"))
                ElseIf cat = "PE" OrElse cat = "SE" Then
                    dgr("colArea") = CDbl(dr("spess"))
                Else
                    dgr("colArea") = If(dt.Columns.Contains("area") AndAlso CDbl(dr("area")) > 0, CDbl(dr("area")), CDbl(dr("spess")))
                End If
                ' Codes starting with P show LnwAcu in the Rw column, and the others show RwAcu
                ' when the query returned it. A NULL value becomes 0.
                If cat.StartsWith("P") Then
                    dgr("colRw") = If(IsDBNull(dr("LnwAcu")), 0.0, CDbl(dr("LnwAcu")))
                ElseIf dt.Columns.Contains("RwAcu") Then
                    dgr("colRw") = If(IsDBNull(dr("RwAcu")), 0.0, CDbl(dr("RwAcu")))
                End If
                dgr("colLnw") = If(dt.Columns.Contains("LnwAcu") AndAlso Not IsDBNull(dr("LnwAcu")), CDbl(dr("LnwAcu")), 0.0)
                ' Layer codes starting with A replace both values with their delta columns,
                ' DeltaRwAcu and DeltaLwAcu.
                If cat.StartsWith("A") Then
                    dgr("colRw") = If(IsDBNull(dr("DeltaRwAcu")), 0.0, CDbl(dr("DeltaRwAcu")))
                    dgr("colLnw") = If(IsDBNull(dr("DeltaLwAcu")), 0.0, CDbl(dr("DeltaLwAcu")))
                End If
                dgt.Rows.Add(dgr)
            Next
        ElseIf cat.EndsWith("Z") Then
            ' Set for every certificate load, so rows are 80 pixels tall and the image column is
            ' shown even when no picture matches a file.
            hasDataImg = True
            For Each dr As DataRow In dt.Rows
                Dim dgr = dgt.NewRow
                dgr("colIDpar") = dr("IDpar").ToString()
                dgr("colDescr") = dr("file").ToString()
                dgr("colImg") = imlImgS.Images(dr("file").ToString() & ".png")
                dgr("colMassaSup") = If(dt.Columns.Contains("massaSup"), CDbl(dr("massaSup")), 0.0)
                dgr("colSpess") = CDbl(dr("spess"))
                ' A tipoDato containing "L" marks an impact level. For example, tipoDato "L" with
                ' indice 58 gives colLnw 58 and colRw 0, and any other tipoDato puts indice into
                ' colRw.
                If dr("tipoDato").ToString().Contains("L") Then
                    dgr("colRw") = 0
                    dgr("colLnw") = CDbl(dr("indice"))
                Else
                    dgr("colRw") = CDbl(dr("indice"))
                    dgr("colLnw") = 0
                End If
                dgt.Rows.Add(dgr)
            Next
        Else
            '' In questo ciclo si usa un indice pari all'indice dell'immagine
            Dim idx = 0
            For Each dr As DataRow In dt.Rows
                Dim dgr = dgt.NewRow
                dgr("colIDpar") = dr("pareti.IDpar").ToString()
                ' Pictures go to rows by position. The list must hold at least as many images as
                ' there are rows, because ImageList throws for an index past its end.
                If imlImgS.Images.Count > 0 Then
                    dgr("colImg") = imlImgS.Images(idx)
                    hasDataImg = True
                End If
                dgr("colDescr") = dr("descr").ToString()
                dgr("colMassaSup") = CDbl(dr("massaSup"))
                If cat.StartsWith("T") OrElse cat.StartsWith("A") Then
                    dgr("colSpess") = CDbl(dr("spess"))
                Else
                    dgr("colArea") = CDbl(dr("spess"))
                End If
                ' Same rule as the U/A loop, using the unprefixed Lnw and Rw columns of the
                ' predefined tables.
                If cat.StartsWith("P") Then
                    dgr("colRw") = If(IsDBNull(dr("Lnw")), 0.0, CDbl(dr("Lnw")))
                Else
                    dgr("colRw") = If(IsDBNull(dr("Rw")), 0.0, CDbl(dr("Rw")))
                End If
                dgr("colLnw") = If(dt.Columns.Contains("Lnw") AndAlso Not IsDBNull(dr("Lnw")), CDbl(dr("Lnw")), 0.0)
                dgt.Rows.Add(dgr)
                idx += 1
            Next
        End If
        ' Unbinding first stops the grid from reacting to the property changes that follow.
        grd.DataSource = Nothing

        Try
            '' Carica la griglia mediante l'oggetto datatable generato dinamicamente
            ZenvozoForm.SendMessage(grd.Handle, WM_SETREDRAW, False, 0)
            ' Redraw was turned off by the WM_SETREDRAW message just above and layout is
            ' suspended, so changing the sizing modes and binding do not repaint row by row.
            ' Finally turns both back on even when binding throws.
            grd.SuspendLayout()
            grd.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            grd.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            ' With automatic columns off, only the grid's own columns are shown, each tied to the
            ' dgt column that has the same name.
            grd.AutoGenerateColumns = False
            grd.Columns("colIDpar").DataPropertyName = "colIDpar"
            grd.Columns("colImg").DataPropertyName = "colImg"
            grd.Columns("colDescr").DataPropertyName = "colDescr"
            grd.Columns("colSpess").DataPropertyName = "colSpess"
            grd.Columns("colArea").DataPropertyName = "colArea"
            grd.Columns("colMassaSup").DataPropertyName = "colMassaSup"
            grd.Columns("colRw").DataPropertyName = "colRw"
            grd.Columns("colLnw").DataPropertyName = "colLnw"
            ' The template height is set before binding so the new rows are created 80 pixels
            ' tall. Finally sets it again to cover a failed bind.
            If hasDataImg Then grd.RowTemplate.Height = 80
            grd.DataSource = dgt
        Catch ex As Exception
            grd.DataSource = Nothing
        Finally
            grd.ResumeLayout()
            ZenvozoForm.SendMessage(grd.Handle, WM_SETREDRAW, True, 0)

            ' Categories with pictures keep a fixed row height and show the image column. The
            ' others hide that column and size rows to the displayed cells.
            If hasDataImg Then
                grd.Columns("colImg").Visible = True
                grd.RowTemplate.Height = 80
                grd.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            Else
                grd.Columns("colImg").Visible = False
                grd.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            End If
            grd.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders

            grd.Refresh()

            ' Clearing the current cell leaves no row selected after a load.
            grd.CurrentCell = Nothing

        End Try

        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Restituisce la classe di un piano
    ''' </summary>
    ''' <param name="cl">Il piano calcolato</param>
    ''' <returns>String</returns>
    Public Function Sclasse(cl As Integer) As String

        '' classi dell'edificio
        Dim classi = New String() {"NP", "I", "II", "III", "IV"}

        ' Index 0 gives "NP" and 1 to 4 give "I" to "IV"; any other value gives "NC". For example,
        ' 2 gives "II" and 5 gives "NC".
        Dim clast As String = "NC"
        If cl >= 0 And cl < classi.Length Then
            clast = classi(cl)
        End If

        Return clast

    End Function

    ''' <summary>
    ''' Restituisce la descrizione discorsiva del valore della categoria di ambiente secondo ST-I
    ''' </summary>
    ''' <param name="SesSttCat">Il valore della categoria</param>
    ''' <returns>La descrizione discorsiva</returns>
    Public Function SesSttCatDescr(SesSttCat As Byte) As String
        ' Code 0 gives an empty label and codes 1 to 5 pick an entry. Entries 3 to 5 hold several
        ' lines joined with vbNewLine, so code 3 returns three lines. Codes above 5 fall outside
        ' the array and throw IndexOutOfRangeException.
        Return If(SesSttCat = 0, "",
               {"Vani scala",
                "Spogliatoi palestre e similari",
                "Ambienti espositivi con interattività oppure sorgente di rumore elevata (multimedia, arte visive e suoni, ecc)" + vbNewLine &
                "Spazi di studio, spazi / corridoi per attività didattiche alternative ricreative, in scuole di ogni ordine e grado" + vbNewLine &
                "Biblioteche, laboratorio con strumentazione non rumorosa (microscopio, colorimetria, ecc.)",
                "Reception/area desk (bidelleria) con postazione di lavoro fissa" + vbNewLine &
                "Laboratorio con strumentazione rumorosa (strumenti meccanici, cappe di aspirazione, ecc.)" + vbNewLine &
                "Mense e bar in scuole di ogni ordine e grado",
                "Sale da pranzo" + vbNewLine &
                "Aule e spogliatoi nelle scuole materne e nido"}(SesSttCat - 1))
    End Function

    ''' <summary>
    ''' Restituisce la categoria (che descrive il NomeIndice) in formato leggibile
    ''' </summary>
    ''' <param name="NomeIndice">Il valore numerico del NomeIndice.</param>
    ''' <returns>La categoria in formato leggibile</returns>
    Public Function NomeIndiceDescr(NomeIndice As Integer) As String
        ' Negative codes give an empty label and 0 to 9 pick an entry. Positions 0 to 8 line up
        ' with NomeIndiceColl, which has no entry for 9.
        Return If(NomeIndice < 0, "",
        {"Isolamento solai",
                          "Isolamento facciate",
                          "Isolamento pareti",
                          "Livello rumore da calpestio",
                          "Impianti a funzionamento continuo",
                          "Impianti a funzionamento discontinuo",
                          "Isolamento pareti stessa U.I.",
                          "Livello rumore da callpestio stessa U.I.",
                          "Isolamento solai stessa U.I.",
                          "Comfort acustico ambienti"}(NomeIndice))
    End Function

    Public Function NomeIndiceColl(Index As Integer) As String
        Dim code = New String() {
            "CALCOLO ISOLAMENTO SOLAI",
            "CALCOLO ISOLAMENTO FACCIATE",
            "CALCOLO ISOLAMENTO PARETI",
            "CALCOLO LIVELLO RUMORE DA CALPESTIO",
            "CALCOLO IMPIANTI A FUNZIONAMENTO CONTINUO",
            "CALCOLO IMPIANTI A FUNZIONAMENTO DISCONTINUO",
            "CALCOLO ISOLAMENTO PARETI STESSA U.I.",
            "CALCOLO LIVELLO RUMORE DA CALPESTIO STESSA U.I.",
            "CALCOLO ISOLAMENTO SOLAI STESSA U.I."}
        ' Any index outside 0 to 8 returns empty text instead of throwing.
        If Index >= 0 AndAlso Index < code.Length Then
            Return code(Index)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' These keys are the category codes that CaricaElementi and CreaParete receive. In those
    ''' methods, the last letter picks the data source and the first letter picks which columns are
    ''' shown.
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
        } '' End of CatMap

    Public Function CatMapDescr(cat As String) As String
        ' A null, empty or unknown code gives empty text. For example, "TPZ" gives its description
        ' and "XYZ" gives nothing.
        Return If(Not String.IsNullOrEmpty(cat) AndAlso CatMap.ContainsKey(cat), CatMap(cat), "")
    End Function

    ''' <summary>
    ''' An empty category or an ordinary code gives a ClsPareteAcu, and a code ending in Z gives a
    ''' ClsPareteAcuFreq; both get descr. "SCU" with a description returns a clone of the project
    ''' structure with that name, or, if there is none, a ClsParComp opened from the user database.
    ''' "SCU" without a description returns an empty ClsParComp and ignores descr.
    ''' </summary>
    Public Function CreaParete(categoria As String, Optional descr As String = "") As ClsPareteAcu
        If String.IsNullOrEmpty(categoria) Then
            Dim pc As New ClsPareteAcu With {.cat = categoria}
            pc.Descr = descr
            Return pc
        ElseIf categoria = "SCU" Then
            If Not String.IsNullOrEmpty(descr) Then
                ' The project's own structures are searched first, so the user database is read
                ' only for a composite the project does not already hold.
                Dim par As ClsPareteAcu = Prog.ParProg.FirstOrDefault(Function(p) p.Descr = descr)
                If par IsNot Nothing Then
                    Return par.Clone()
                Else
                    Dim idPar As Integer
                    Using cmd As New SQLiteCommand(
                        String.Format("SELECT * FROM pareti WHERE cat='SCU' AND descr='{0}'", ZenvozoUtil.Apo2(descr)), connUte)
                        Using reader = cmd.ExecuteReader()
                            ' Read is called once, so when several user rows share the
                            ' description, the first one returned supplies IDpar.
                            reader.Read()
                            idPar = CInt(reader("IDpar"))
                        End Using
                    End Using
                    Dim pc As New ClsParComp()
                    ' The composite is opened from connUte through the pareti and paretiMat
                    ' tables, with -1 and the IDpar that was found.
                    pc.Apri(connUte, "pareti", "paretiMat", -1, idPar)
                    Return pc
                End If
            Else
                Return New ClsParComp
            End If
        ElseIf categoria.EndsWith("Z") Then
            Dim pc As New ClsPareteAcuFreq With {.cat = categoria}
            pc.Descr = descr
            Return pc
        Else
            Dim pc As New ClsPareteAcu With {.cat = categoria}
            pc.Descr = descr
            Return pc
        End If
    End Function


    ''' <summary>
    ''' When tipo is 0, codes 1 to 6 name a single face. For any other tipo, codes are paired into
    ''' opposite faces and 0 is the central space. For example, code 4 gives "y=B" with tipo 0 and
    ''' "y=0, y=B" with tipo 1.
    ''' </summary>
    Public Function SsupAss(tipo As Byte, Index As Integer) As String
        If tipo = 0 Then
            Select Case Index
                Case 1 : Return "x=0"
                Case 2 : Return "x=L"
                Case 3 : Return "y=0"
                Case 4 : Return "y=B"
                Case 5 : Return "z=0"
                Case 6 : Return "z=H"
                Case Else : Return ""
            End Select
        Else
            Select Case Index
                Case 0 : Return "Spazio centrale"
                Case 1, 2 : Return "x=0, x=L"
                Case 3, 4 : Return "y=0, y=B"
                Case 5, 6 : Return "z=0, z=H"
                Case Else : Return ""
            End Select
        End If
    End Function

    ' Image.FromFile (GDI+) non riceve la traduzione di "\" che MONO_IOMAP fa per System.IO.
    Public Function PercorsoImg(percorso As String) As String
        ' For example, "Immagini\a.png" becomes "Immagini/a.png" where the separator is "/" and
        ' stays unchanged on Windows.
        Return percorso.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    ''' <summary>
    ''' Codes are grouped into bands: 0, 1 to 4, 5 to 7, and 8 to 9. Any other value gives empty
    ''' text.
    ''' </summary>
    Public Function FrmFaccDescr(val As Integer) As String
        Select Case val
            Case 0 : Return "Facciata piana"
            Case 1, 2, 3, 4 : Return "Ballatoio*"
            Case 5, 6, 7 : Return "Balcone**"
            Case 8, 9 : Return "Terrazza"
            Case Else : Return ""
        End Select
    End Function

    Public Function SdestUsoDescr(SdestUso As Byte) As String
        ' Code 0 gives an empty label and codes 1 to 7 map to the seven uses in order.
        Return If(SdestUso = 0, "", {"Edifici adibiti a residenza",
                          "Edifici adibiti ad alberghi o pensioni",
                          "Edifici adibiti ad uffici",
                          "Edifici adibiti ad ospedali, cliniche o case di cura",
                          "Edifici adibiti ad attività scolastiche a tutti i livelli",
                          "Edifici adibiti ad attività ricreative o di culto",
                          "Edifici adibiti ad attività commerciali"}(SdestUso - 1))
    End Function

    Public Function AssIndUrDescr(assIndUr As Byte) As String
        ' Code 0 gives an empty label and codes 1 to 3 give the three percentage bands.
        Return If(assIndUr = 0, "", {"30% - 50%", "50% - 70%", "70% - 90%"}(assIndUr - 1))
    End Function

    Public Function AssTipoScuola(tipo As Byte) As String
        ' Codes 0 to 2 index the three room kinds directly.
        Return If(tipo < 0, "", {"Altro ambiente", "Aula", "Palestra"}(tipo))
    End Function

    Public Function AssTipo(tipo As Byte) As String
        ' The codes start at 9: 9 gives "Altre attività", 10 the speech band and 11 the sports
        ' band.
        Return If(tipo < 0, "", {"Altre attività", "Ascolto del parlato (50-2000 m³)", "Attività sportive (2000-10000 m³)"}(tipo - 9))
    End Function

    Public Function STIIndSforzoDescr(STIIndSforzo As Integer) As String
        ' Code 0 gives an empty label and codes 1 to 5 give the effort levels in rising order.
        Return If(STIIndSforzo = 0, "", {"Rilassato", "Normale", "Elevato", "Forte", "Molto forte"}(STIIndSforzo - 1))
    End Function

    ''' <summary>
    ''' Code 0 gives empty text, and codes 1 to 6 give A1 to A6. For code 6, a second line adds the
    ''' A6 subcategory found at sttCatA6 + 5. For example, sttCatA6 2 picks index 7, "A6.2 - Spazi
    ''' con permanenza ridotta".
    ''' </summary>
    Public Function AssTipoAmb(tipo As Byte, sttCatA6 As Byte) As String
        If tipo = 0 Then Return ""
        Dim sttl1 = New String() {"A1 - Musica",
                      "A2 - Parlato/conferenza",
                      "A3 - Lezione/comunicazione come parlato/conferenza (aule grandi) interazione insegnante-studente",
                      "A4 - Lezione/comunicazione, incluse aule speciali",
                      "A5 - Sport",
                      "A6 - Aree e spazi non destinati all'apprendimento ",
                      "A6.1 - Spazi senza permanenza",
                      "A6.2 - Spazi con permanenza ridotta",
                      "A6.3 - Ambienti per la permanenza a lungo termine e/o di collegamento",
                      "A6.4 - Ambienti con necessità di riduzione del rumore e di comfort nell'ambiente",
                      "A6.5 - Ambienti con particolare necessità di riduzione del rumore e di comfort nell'ambiente"}
        Dim s = sttl1(tipo - 1)
        If tipo = 6 Then
            s &= vbNewLine & sttl1(sttCatA6 + 5)
        End If
        Return s
    End Function

    Public Function IndHDescr(val As Byte) As String
        ' Values 0 to 2 give the three height bands; any other value gives empty text.
        Dim s = New String() {"h < 1,5 m", "1,5 m ≤ h ≤ 2,5 m", "h > 2,5 m"}
        Return If(val >= 0 And val < s.Length, s(val), "")
    End Function

    Public Function IndAlphaDescr(val As Byte) As String
        ' Values 0 to 2 give the three absorption bands; any other value gives empty text.
        Dim s = New String() {"α ≤ 0,3", "0,3 < α ≤ 0,9", "α > 0,9"}
        Return If(val >= 0 And val < s.Length, s(val), "")
    End Function

    ''' <summary>
    ''' Funzione the lega la logica "nuovo calcolatore numerico" a un gruppo di controlli
    ''' </summary>
    ''' <param name="parent">Il controllo contenitore dei controlli da legare.</param>
    ''' <remarks>
    ''' Tale funzione va chiamata in modo ricorsivo partendo dal Form principale e con ricorsione infinita.
    ''' Deve essere chiamata anche per i controlli aggiunti dinamicamente.
    ''' La logica è la seguente:
    ''' - Se il testo di una textbox inizia con = vuol dire che dobbiamo interpretarla come formula numerica
    ''' - Alla pressione del tasto ENTER modifica il testo con la risoluzione dell'espressione
    ''' - Quando arriva il focus seleziona tutto il testo
    ''' - Quando il focus lascia il controllo, se è di testo tenta la risoluzione dell'espressione
    ''' </remarks>
    Public Sub BindMathLogic(parent As Control)
        ' Each call adds its handlers again, so binding the same control twice makes each of its
        ' events run twice.
        For Each ctl As Control In parent.Controls
            If TypeOf ctl Is TextBox Then
                Dim textBox As TextBox = DirectCast(ctl, TextBox)
                AddHandler textBox.KeyDown, AddressOf OnTextBoxKeyDown
                AddHandler textBox.TextChanged, AddressOf OnTextBoxTextChanged
                AddHandler textBox.Enter, AddressOf OnTextBoxEnter
                AddHandler textBox.Leave, AddressOf OnTextBoxLeave
            End If

            If TypeOf ctl Is DataGridView Then
                Dim grid As DataGridView = DirectCast(ctl, DataGridView)
                AddHandler grid.CellParsing, AddressOf OnGridCellParsing
            End If

            If ctl.HasChildren Then
                BindMathLogic(ctl)
            End If
        Next
    End Sub


    Private Sub OnTextBoxKeyDown(sender As Object, e As KeyEventArgs)
        ' Only Enter on text starting with "=" is handled. If evaluation fails, the original text
        ' comes back and stays on screen.
        If e.KeyCode = Keys.Enter Then
            Dim tb As TextBox = DirectCast(sender, TextBox)
            If tb.Text.StartsWith("=") Then
                ' Eseguo il calcolo e sostituisco il testo
                tb.Text = EvaluateFormula(tb.Text).ToString()
                ' The caret is moved to the end of the result so typing can continue after it.
                tb.SelectionStart = tb.Text.Length
                e.SuppressKeyPress = True ' Impedisce il "bip" audio del sistema
            End If
        End If
    End Sub

    Private Sub OnTextBoxTextChanged(sender As Object, e As EventArgs)
        Dim tb As TextBox = DirectCast(sender, TextBox)
        ' This handler only changes the color. Evaluation happens on Enter or when focus leaves.
        If tb.Text.StartsWith("=") Then
            tb.ForeColor = Color.RoyalBlue ' Blu in tempo reale per indicare formula
        Else
            tb.ForeColor = Color.Black
        End If
    End Sub

    Private Sub OnTextBoxEnter(sender As Object, e As EventArgs)
        Dim tb As TextBox = DirectCast(sender, TextBox)
        ' SelectAll is queued with BeginInvoke so it runs after focus handling finishes. Otherwise
        ' a mouse click that gave focus would place the caret and clear the selection.
        tb.BeginInvoke(New Action(Sub() tb.SelectAll()))
    End Sub

    Private Sub OnTextBoxLeave(sender As Object, e As EventArgs)
        Dim tb = DirectCast(sender, TextBox)
        If tb.Text.StartsWith("=") Then
            ' Leaving the field evaluates it the same way as pressing Enter, so a formula is never
            ' left unresolved unless it fails.
            tb.Text = EvaluateFormula(tb.Text).ToString()
        End If
    End Sub


    ''' <summary>
    ''' Columns aligned MiddleLeft are treated as text and only trimmed. In other columns, a value
    ''' starting with "=" is evaluated, and a numeric result is stored as Double: for example,
    ''' "=2*3" becomes 6.0. A failed formula leaves ParsingApplied false, so the grid's default
    ''' parsing gets the text. Any other text is converted through ZenvozoUtil.Val.
    ''' </summary>
    Private Sub OnGridCellParsing(sender As Object, e As DataGridViewCellParsingEventArgs)

        If e.Value Is Nothing Then Exit Sub

        Dim rawInput = e.Value.ToString().Trim()

        ' Se la colonna è di testo, non siamo interessati
        If e.InheritedCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft Then
            e.Value = rawInput
            e.ParsingApplied = True
            Exit Sub
        End If

        ' Se inizia con =, tentiamo l'evaluation
        If rawInput.StartsWith("=") Then
            Dim val = EvaluateFormula(rawInput)
            If IsNumeric(val) Then
                e.Value = Convert.ToDouble(val) ' Forza il tipo numerico per il database
                e.ParsingApplied = True
            End If
        Else
            e.Value = ZenvozoUtil.Val(rawInput)
            e.ParsingApplied = True
        End If
    End Sub


    ''' <summary>
    ''' Funzione per guidare e risolvere espressioni numeriche
    ''' </summary>
    ''' <remarks>
    ''' Logica di compute:
    ''' 1) rimuove il primo carattere
    ''' 2) se l'espressione è min(x,y) o max(x,y) o sqrt(x) le tratta separatamente
    ''' 3) per il resto delle espressioni va ad usare la funzione DataTable.Compute
    ''' </remarks>
    Private Function EvaluateFormula(input As String) As Object
        ' Returns a Double on success, the untouched input on failure, and empty text for "="
        ' alone. Lower-casing makes "MAX(" and "Sqrt(" match the checks below.
        Dim expr = input.Substring(1).Trim().ToLower() ' Rimuove il carattere "=" iniziale

        If String.IsNullOrEmpty(expr) Then Return ""

        ' 1. Normalizzione dei simboli
        If expr.Contains("%") Then expr = expr.Replace("%", "/100")
        ' ";" becomes "," and later "," becomes ".", so both work as decimal marks. Example:
        ' "=1;5*2" becomes "1.5*2", which gives 3. In max and min ";" separates the arguments.
        Dim maxMin As Boolean = expr.StartsWith("max(") OrElse expr.StartsWith("min(")
        If Not maxMin Then expr = expr.Replace(";", ",")

        ' 2. Gestione delle funzioni aggiuntive (max, min, sqrt)
        ' DataTable.Compute gestisce IIF, Min, Max (in alcune versioni), ma 
        ' per massima compatibilità le implementiamo qui se necessario.

        ' (Esempio: gestione sqrt se non presente in Compute)
        Try
            If maxMin Then
                ' Every ")" is removed and the text is split on semicolons when there are any,
                ' otherwise on commas, so only two plain numbers are handled. Example: "max(2,5)"
                ' gives 5 and "max(1,5;2,5)" gives 2.5. Fewer than two parts throws and returns
                ' the input.
                Dim parts = expr.Replace("max(", "").Replace("min(", "").Replace(")", "").Split(If(expr.Contains(";"), ";"c, ","c))
                Dim v1 = ZenvozoUtil.Val(parts(0))
                Dim v2 = ZenvozoUtil.Val(parts(1))
                Return If(expr.StartsWith("max"), Math.Max(v1, v2), Math.Min(v1, v2))
            ElseIf expr.StartsWith("sqrt(") Then
                ' Every ")" is removed and the rest goes to Val. For example, "=sqrt(16)" gives 4.
                Return Math.Sqrt(ZenvozoUtil.Val(expr.Replace("sqrt(", "").Replace(")", "")))
            End If
        Catch
            ' A failure in either function branch, such as a missing second argument, returns the
            ' original text including "=".
            Return input
        End Try

        ' 3. Risoluzione per espressioni non convertite
        If Not expr.Contains("iif") Then expr = expr.Replace(",", ".") ' DataTable.Compute usa il punto per i decimali

        ' Before this point, commas become dots unless the text holds iif, whose arguments are
        ' separated by commas. For example, "=50%*4" becomes "50/100*4", and Compute gives 2.
        Try
            Using dt As New DataTable()
                ' The result is converted with the invariant culture, and a comparison also
                ' becomes a number: "=1<2" gives True from Compute and 1 after conversion.
                Return Convert.ToDouble(dt.Compute(expr, ""), Globalization.CultureInfo.InvariantCulture)
            End Using
        Catch
            Return input ' In caso di errore, ritorna l'input originale
        End Try
    End Function


    ''' <summary>
    ''' Opens a popup at the mouse with a header label and a tree of the given structures, grouped
    ''' by category description. Clicking a structure passes it to azione, and dragging one starts a
    ''' copy drag that carries the ClsPareteAcu. Either action closes the popup.
    ''' </summary>
    Sub ShowAbaco(lista As IEnumerable(Of ClsPareteAcu), azione As Action(Of ClsPareteAcu))

        Dim menu As New ToolStripDropDown() With {
        .Padding = New Padding(1),
        .BackColor = Color.DarkGray,
        .DropShadowEnabled = True
    }

        Dim panel As New Panel() With {.Padding = New Padding(0)}

        ' The label shows usage hints when there are structures and a warning when the list is
        ' empty.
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

        ' Sorting comes before GroupBy, which keeps first-appearance order, so groups are ordered
        ' by category and the children in each group by description.
        For Each gruppo In lista.OrderBy(Function(p) p.CatDescr).ThenBy(Function(p) p.Descr).GroupBy(Function(p) p.CatDescr)
            Dim parentNode As New TreeNode(gruppo.Key)
            For Each struct As ClsPareteAcu In gruppo
                Dim childNode As New TreeNode(struct.Descr) With {.Tag = struct}
                parentNode.Nodes.Add(childNode)
            Next
            tree.Nodes.Add(parentNode)
        Next

        If tree.Nodes.Count > 0 Then
            ' Expanding every node makes the drawn rows equal GetNodeCount(True), which the height
            ' below relies on.
            tree.ExpandAll()
        End If

        ' Parent and child nodes are both counted. For example, 3 groups with 7 structures and an
        ' ItemHeight of 16 give 160 + 28 = 188 pixels; the total is capped at 450.
        Dim nodeHeight As Integer = tree.GetNodeCount(True) * tree.ItemHeight
        Dim labelHeight As Integer = 28
        Dim totalHeight As Integer = nodeHeight + labelHeight
        totalHeight = Math.Min(totalHeight, 450)

        panel.Size = New Size(450, totalHeight)
        ' The tree is added before the label, so the label, docked first, takes the top strip and
        ' the Fill tree gets the rest.
        panel.Controls.Add(tree)
        panel.Controls.Add(label)

        AddHandler tree.NodeMouseClick, Sub(senderObj As Object, eArgs As TreeNodeMouseClickEventArgs)
                                            ' Group nodes have no Tag, so clicking one only
                                            ' expands or collapses it without calling azione.
                                            If eArgs.Button = MouseButtons.Left AndAlso eArgs.Node.Tag IsNot Nothing Then
                                                azione.Invoke(DirectCast(eArgs.Node.Tag, ClsPareteAcu))
                                                menu.Close()
                                            End If
                                        End Sub

        AddHandler tree.ItemDrag, Sub(senderObj As Object, eArgs As ItemDragEventArgs)
                                      If eArgs.Button = MouseButtons.Left Then
                                          Dim nodo As TreeNode = DirectCast(eArgs.Item, TreeNode)
                                          If nodo.Tag IsNot Nothing Then
                                              ' The popup is closed before DoDragDrop, which runs
                                              ' until the drop ends, so it no longer covers the
                                              ' drop target.
                                              menu.Close()
                                              tree.DoDragDrop(nodo.Tag, DragDropEffects.Copy)
                                          End If
                                      End If
                                  End Sub

        Dim host As New ToolStripControlHost(panel)
        host.Margin = New Padding(0)
        ' Auto sizing is off and the host takes the panel's size, so the popup uses the computed
        ' height.
        host.AutoSize = False
        host.Size = panel.Size

        menu.Items.Add(host)
        ' Cursor.Position is in screen coordinates, which is what ToolStripDropDown.Show(Point)
        ' expects.
        menu.Show(Cursor.Position)
    End Sub

    <System.Runtime.CompilerServices.Extension>
    Sub ReplaceAll(ByRef lista As List(Of ClsPareteAcu), match As Predicate(Of ClsPareteAcu), newItem As ClsPareteAcu)
        If lista IsNot Nothing AndAlso match IsNot Nothing AndAlso newItem IsNot Nothing Then
            For i As Integer = 0 To lista.Count - 1
                Dim item As ClsPareteAcu = lista(i)
                If item IsNot Nothing AndAlso match.Invoke(item) Then
                    ' Each match gets its own Clone call and keeps its own area. For example,
                    ' matches with areas 10 and 12 become two clones of newItem with areas 10 and
                    ' 12.
                    Dim clone As ClsPareteAcu = newItem.Clone

                    ' Verifica che le proprietà abbiano get e set
                    clone.Area = item.Area


                    lista(i) = clone ' sostituisce l'elemento nella lista originale
                End If
            Next
        End If
    End Sub
End Module
