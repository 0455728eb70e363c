' Models a layered construction element that carries acoustic ratings alongside the layer data
' handled by ClsPareteBase: a category code, company, detail text, an image file name and a ClsAcu
' object holding Rw, Lnw, the Delta values and the resilient-layer data. Surface mass is kept
' equal in the element and in Acu by the MassaSup setter, CalcMassaSup, CreaCopia and both Apri
' overloads. Loading reads the main row, then the layer rows, recomputes mass, restores positive
' stored values, and finally reads the companion "<table>Acu" table. Saving follows the same
' order: main row, layers numbered from 1, then Acu. ScriviPar renders everything as MigraDoc
' tables, and LoadDgv followed by Importa lets the user pick records from another database.
Imports System.Collections.ObjectModel
Imports System.Data.SQLite
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports it.zenvozo.base

''' <summary>
''' Extends ClsPareteBase. The acoustic values live in Acu, and several properties here pass
''' straight through to it instead of keeping their own copy.
''' </summary>
Public Class ClsPareteAcu
    Inherits ClsPareteBase
    ''' <summary>
    ''' Category code. CatDescr, IndiceRw, IndiceLw and ScriviPar branch on its first character or
    ''' its whole value. CatDescr and Salva replace its last character with "U".
    ''' </summary>
    Private _cat As String
    Public Property cat As String
        Get
            Return _cat
        End Get
        Set(value As String)
            _cat = value
        End Set
    End Property
    ''' <summary>
    ''' Read from the azienda, descrDett and file columns when those columns exist, and written back
    ''' as "" when Nothing or empty. A non-empty file makes Grafico load a stored PNG instead of
    ''' drawing the layers.
    ''' </summary>
    Public azienda, descrDett, file As String
    ''' <summary>
    ''' Created empty by the constructor and replaced with a new instance on every Apri, so any
    ''' reference held elsewhere goes stale after a reload.
    ''' </summary>
    Overridable Property Acu As ClsAcu
    Sub New()
        Acu = New ClsAcu
    End Sub
    ''' <summary>
    ''' The base builds the copy, and this override adds the fields declared here. If the copied Acu
    ''' has no surface mass, it gets this element's stored mass and CalcRw is rerun so its Rw
    ''' matches that mass.
    ''' </summary>
    Protected Overrides Function CreaCopia() As ClsInvolucro
        Dim bNewParete As ClsPareteAcu = MyBase.CreaCopia()

        bNewParete.cat = cat
        bNewParete.azienda = azienda
        bNewParete.descrDett = descrDett
        bNewParete.file = file
        bNewParete.Acu = Acu.Clone
        If bNewParete.Acu.MassaSup = 0 Then
            bNewParete.Acu.MassaSup = mMassaSup
            bNewParete.Acu.CalcRw()
        End If
        Return bNewParete
    End Function
    Overloads Function Clone() As ClsPareteAcu
        Return DirectCast(CreaCopia(), ClsPareteAcu)
    End Function
    ''' <summary>
    ''' With no layers the method returns at once, leaving both MassaSup and Acu.MassaSup at their
    ''' current values, which may have come from the database. Otherwise the base recomputes the
    ''' mass and the result is pushed into Acu.
    ''' </summary>
    Public Overrides Sub CalcMassaSup()
        If Not materiali.Any Then Exit Sub
        MyBase.CalcMassaSup()
        Acu.MassaSup = MassaSup
    End Sub

    ''' <summary>
    ''' The getter looks up cat with its last character replaced by "U" and strips " utente" from
    ''' the description. For example, "ABC" is looked up as "ABU". A one-character cat becomes just
    ''' "U".
    ''' </summary>
    Property CatDescr As String
        Get
            If String.IsNullOrEmpty(cat) Then Return ""
            Return modEcho.CatMapDescr($"{Left(cat, Len(cat) - 1)}U").Replace(" utente", "")
        End Get
        Set(value As String)
            ' A blank value clears cat directly. Only the lookup branch below raises a change
            ' notification.
            Dim catUte = value
            If (String.IsNullOrWhiteSpace(catUte)) Then
                cat = ""
                Exit Property
            End If
            ' This is a reverse lookup that takes the first CatMap key whose description, without
            ' " utente", equals the text. An unknown text gives the default pair with a Nothing
            ' key, and cat is then left unchanged.
            Dim catUteCur = CatMap.FirstOrDefault(Function(kv) kv.Value.Replace(" utente", "").Equals(catUte)).Key
            If catUteCur Is Nothing Then Exit Property
            If cat <> catUteCur Then
                cat = catUteCur
                NotifyPropertyChanged("cat")
            End If

        End Set
    End Property
    ''' <summary>
    ''' The setter notifies only on a real change. Assigning the same value is a no-op.
    ''' </summary>
    Overrides Property Spess As Double
        Get
            Return mSpess
        End Get
        Set(value As Double)
            If mSpess = value Then Exit Property
            mSpess = value
            NotifyPropertyChanged("Spess")
        End Set
    End Property


    ''' <summary>
    ''' Every accepted change is mirrored into Acu.MassaSup, which keeps the two equal. Code that
    ''' writes mMassaSup directly, such as CreaCopia and Apri, has to sync Acu itself.
    ''' </summary>
    Overrides Property MassaSup As Double
        Get
            Return mMassaSup
        End Get
        Set(value As Double)
            If mMassaSup = value Then Exit Property
            mMassaSup = value
            Acu.MassaSup = value
            NotifyPropertyChanged(NameOf(MassaSup))
        End Set
    End Property
    ''' <summary>
    ''' Rw and Lnw are pure pass-throughs to Acu with no local storage, so replacing Acu changes
    ''' what they return.
    ''' </summary>
    Property Rw As Double
        Get
            Return Acu.Rw
        End Get
        Set(value As Double)
            If Acu.Rw = value Then Exit Property
            Acu.Rw = value
            NotifyPropertyChanged(NameOf(Rw))
        End Set
    End Property
    Property Lnw As Double
        Get
            Return Acu.Lnw
        End Get
        Set(value As Double)
            If Acu.Lnw = value Then Exit Property
            Acu.Lnw = value
            NotifyPropertyChanged(NameOf(Lnw))
        End Set
    End Property
    ''' <summary>
    ''' The meaning depends on the category. When cat starts with "A", the property maps to
    ''' Acu.DeltaRw; otherwise it maps to Acu.Rw. For example, cat "AME" reads DeltaRw and cat "TPU"
    ''' reads Rw. Only IndiceRw is notified, not Rw.
    ''' </summary>
    Property IndiceRw As Double
        Get
            If Not String.IsNullOrEmpty(cat) AndAlso cat.StartsWith("A") Then
                Return Acu.DeltaRw
            Else
                Return Acu.Rw
            End If
        End Get
        Set(value As Double)
            If Not String.IsNullOrEmpty(cat) AndAlso cat.StartsWith("A") Then
                If Acu.DeltaRw = value Then Exit Property
                Acu.DeltaRw = value
                NotifyPropertyChanged(NameOf(IndiceRw))
            Else
                If Acu.Rw = value Then Exit Property
                Acu.Rw = value
                NotifyPropertyChanged(NameOf(IndiceRw))
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same switch as IndiceRw. A cat starting with "A" maps to Acu.DeltaLw; any other cat,
    ''' including an empty one, maps to Acu.Lnw.
    ''' </summary>
    Property IndiceLw As Double
        Get
            If Not String.IsNullOrEmpty(cat) AndAlso cat.StartsWith("A") Then
                Return Acu.DeltaLw
            Else
                Return Acu.Lnw
            End If
        End Get
        Set(value As Double)
            If Not String.IsNullOrEmpty(cat) AndAlso cat.StartsWith("A") Then
                If Acu.DeltaLw = value Then Exit Property
                Acu.DeltaLw = value
                NotifyPropertyChanged(NameOf(IndiceLw))
            Else
                If Acu.Lnw = value Then Exit Property
                Acu.Lnw = value
                NotifyPropertyChanged(NameOf(IndiceLw))
            End If
        End Set
    End Property
    Property RigDin As Double
        Get
            Return Acu.RigDin
        End Get
        Set(value As Double)
            If Acu.RigDin = value Then Exit Property
            Acu.RigDin = value
            NotifyPropertyChanged(NameOf(RigDin))
        End Set
    End Property
    ''' <summary>
    ''' A stored picture wins over a drawn one. With file "abc123", the path is &lt;app
    ''' dir&gt;\IMG\_archivio\ABC\abc123.png, passed through PercorsoImg. file must have at least
    ''' three characters for Substring. With neither a file nor any layers, the method returns
    ''' Nothing and the PictureBox image is cleared.
    ''' </summary>
    Public Overrides Function Grafico(Optional pic As PictureBox = Nothing) As Image
        Dim img As Image = Nothing
        If Not String.IsNullOrEmpty(file) Then
            img = Image.FromFile(PercorsoImg(My.Application.Info.DirectoryPath & "\IMG\_archivio\" & file.Substring(0, 3).ToUpper & "\" & file & ".png"))
        ElseIf materiali.Any Then
            img = MyBase.Grafico(pic)
        End If
        If pic IsNot Nothing Then
            pic.Image = img
        End If
        Return img
    End Function
    ''' <summary>
    ''' Fills an import grid with every row of the pareti table on the given command's connection.
    ''' The grid must already have at least four columns, which are bound by data-property name.
    ''' </summary>
    Public Overrides Sub LoadDgv(cmd As IDbCommand, ByRef grdImp As DataGridView)
        Dim dt As New DataTable
        cmd.CommandText = "SELECT * FROM pareti ORDER BY IDpar"
        dt.Load(cmd.ExecuteReader)
        ' IDpar is moved to ordinal 0 because Importa reads each record's key as dr(0).
        If dt.Columns.Contains("IDpar") Then dt.Columns("IDpar").SetOrdinal(0)
        dt.Columns.Add("orientDescr", GetType(String))
        ' The chk column starts False for every row. Importa opens only the rows the user has
        ' ticked.
        dt.Columns.Add(New DataColumn("chk", GetType(Boolean)) With {.DefaultValue = False})
        For Each dr As DataRow In dt.Rows
            ' An orient of 1 shows the "TPU" description, and any other value shows "TSU". This is
            ' the same rule Apri(DR) uses when a record has no category.
            Dim orient As String = If(Convert.ToInt32(dr("orient")) = 1, "TPU", "TSU")
            dr("orientDescr") = modEcho.CatMapDescr(orient).Replace(" utente", "")
        Next
        ' Layout and auto-sizing are suspended so that binding a large table does not resize row
        ' by row.
        Try
            ' Redraw is off while the grid is rebound and is turned
            ' back on in Finally, even if binding fails.
            ZenvozoForm.SendMessage(grdImp.Handle, WM_SETREDRAW, False, 0)
            grdImp.SuspendLayout()
            grdImp.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            grdImp.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            grdImp.AutoGenerateColumns = False

            grdImp.Columns(0).DataPropertyName = "chk"
            grdImp.Columns(1).DataPropertyName = "descr"
            grdImp.Columns(2).DataPropertyName = "orientDescr"
            grdImp.Columns(3).DataPropertyName = "U"

            grdImp.Columns(2).Visible = True
            grdImp.Columns(3).Visible = True
            grdImp.Columns(3).HeaderCell.Value = $"U{vbNewLine}[W/m²K]"
            grdImp.Columns(3).DefaultCellStyle.Format = "F3"
            grdImp.DataSource = dt

        Finally

            grdImp.ResumeLayout()
            ZenvozoForm.SendMessage(grdImp.Handle, WM_SETREDRAW, True, 0)
            grdImp.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            grdImp.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
            grdImp.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
            grdImp.Refresh()
            grdImp.CurrentCell = Nothing
            ' Tag keeps the source connection so Importa can reopen each ticked record from the
            ' same database. It is set in Finally, so it is assigned even when binding fails.
            grdImp.Tag = cmd.Connection
        End Try
    End Sub
    ''' <summary>
    ''' For each ticked row, a fresh element is opened with ID 0 and IDpar equal to the row's first
    ''' column. A Tag that is not an OleDb connection is cast to SQLiteConnection. Unticked rows are
    ''' skipped, and if nothing is ticked an empty collection is returned.
    ''' </summary>
    Public Overrides Function Importa(ByRef grdImp As DataGridView) As IEnumerable(Of ClsInvolucro)

        Dim nuovo As New ObservableCollection(Of ClsInvolucro)
        Dim dt As DataTable = DirectCast(grdImp.DataSource, DataTable)
        For Each dr As DataRow In dt.Rows
            If Convert.ToBoolean(dr("chk")) Then
                Dim ID As Integer = dr(0)
                Dim bParete As New ClsPareteAcu
                If TypeOf grdImp.Tag Is OleDb.OleDbConnection Then
                    bParete.Apri(DirectCast(grdImp.Tag, OleDb.OleDbConnection), "pareti", "paretiMat", 0, ID)
                Else
                    bParete.Apri(DirectCast(grdImp.Tag, SQLiteConnection), "pareti", "paretiMat", 0, ID)
                End If
                nuovo.Add(bParete)
            End If
        Next
        Return nuovo
    End Function
    ''' <summary>
    ''' Calculation for this type consists only of the surface-mass update, which also refreshes
    ''' Acu.MassaSup.
    ''' </summary>
    Public Overrides Sub Calcola()
        CalcMassaSup()
    End Sub
    ''' <summary>
    ''' Builds the grid with one hidden padding row at each end, so layer k sits in grid row k. With
    ''' 3 layers the grid gets 5 rows: rows 0 and 4 are hidden, and rows 1 to 3 hold the layers. Any
    ''' exception is swallowed, which can leave the grid partly filled.
    ''' </summary>
    Overrides Sub CaricaStrati(ByRef grd As DataGridView)
        Try
            With grd

                .Rows.Clear()
                .Rows.Add(materiali.Count + 2)


                Dim i As Integer = 0
                .Rows(i).Visible = False
                For Each sc As ClsMateriale In materiali
                    i += 1
                    ScriviRigaStrato(grd, i)
                Next

                i += 1
                .Rows(i).Visible = False
                .CurrentCell = Nothing

            End With
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Index is the 1-based grid row, and the layer shown is materiali(Index - 1). Only cells 0 to
    ''' 3 and 7 are written, so columns 4 to 6 keep whatever they held.
    ''' </summary>
    Public Overrides Sub ScriviRigaStrato(ByRef grdstrati As DataGridView, Index As Integer)
        Dim s As ClsMateriale = materiali(Index - 1)
        Dim bshColor As Drawing.Color = ZenvozoGraf.Colore(s.cat)
        With grdstrati

            .Rows(Index).HeaderCell.Value = Index.ToString

            .Rows(Index).Cells(0).Style.BackColor = bshColor
            .Rows(Index).Cells(0).Value = s.cat

            ' Layers with bUte = 1 are shown in blue.
            .Rows(Index).Cells(1).Style.ForeColor = If(s.bUte = 1, Drawing.Color.Blue, Drawing.Color.Black)
            .Rows(Index).Cells(1).Value = s.Descr

            .Rows(Index).Cells(2).Value = s.Spess
            ' A thickness of zero or less is highlighted in salmon, both plain and selected.
            ' Positive thicknesses get the normal editable look.
            If s.Spess <= 0 Then
                .Rows(Index).Cells(2).Style.BackColor = Drawing.Color.Salmon
                .Rows(Index).Cells(2).Style.SelectionBackColor = Drawing.Color.Salmon
            Else
                .Rows(Index).Cells(2).Style.BackColor = Drawing.Color.LightYellow
                .Rows(Index).Cells(2).Style.SelectionBackColor = Drawing.Color.DarkGray
            End If
            .Rows(Index).Cells(3).Value = s.Rho
            .Rows(Index).Cells(7).Value = s.MassaSup

        End With

    End Sub
    ''' <summary>
    ''' DefinisciStili runs before ScriviPar, which applies named styles such as "ped" and "sym".
    ''' The footer is added last to the same single section.
    ''' </summary>
    Public Overrides Function CreaDoc() As Document

        Dim doc As New Document With {.UseCmykColor = True}
        Dim sec As Section = doc.AddSection
        Prog.DefinisciStili(sec)
        ScriviPar(sec)
        Prog.DefinisciFooter(sec)
        Return doc
    End Function
    ''' <summary>
    ''' An overridable entry point that by default only forwards to ScriviPar.
    ''' </summary>
    Overridable Overloads Sub ScriviParBase(ByRef sec As Section)
        ScriviPar(sec)
    End Sub
    ''' <summary>
    ''' Produces a summary table and, when layers exist, a layer table, followed by an empty
    ''' paragraph.
    ''' </summary>
    Public Overrides Overloads Sub ScriviPar(ByRef sec As Section)
        Dim bconGraf As Byte
        Dim img As Image = Grafico()
        ' Convert.ToByte(True) is 1, so bconGraf is 1 when there is a picture and 0 otherwise. It
        ' shifts every label and value one column to the right to leave column 0 for the picture.
        bconGraf = Convert.ToByte(img IsNot Nothing)
        Dim tbl As Table
        tbl = sec.AddTable
        tbl.Rows.VerticalAlignment = VerticalAlignment.Center
        tbl.AddColumn("6cm").Format.Alignment = ParagraphAlignment.Left
        tbl.AddColumn("6cm").Format.Alignment = ParagraphAlignment.Left
        tbl.AddColumn("5cm").Format.Alignment = ParagraphAlignment.Center

        Dim row As Row
        row = tbl.AddRow
        row(0).AddParagraph.AddFormattedText($"Struttura: {Descr}", TextFormat.Bold)
        row(0).MergeRight = 2

        If Not String.IsNullOrEmpty(descrDett) Then
            row = tbl.AddRow
            row(0).AddParagraph(descrDett)
            row(0).MergeRight = 2
        End If

        ' With a picture, two blank rows are added, and ixRicIni is the index of the first of
        ' them. The picture cell later starts at this row and merges downward.
        Dim ixRicIni As Integer = 0
        If bconGraf = 1 Then
            tbl.AddRow()
            ixRicIni = tbl.Rows.Count - 1
            tbl.AddRow()
        End If

        ' The layout for each data row depends on bconGraf. Without a picture, the label goes in
        ' column 0 and the value in column 1, merged across columns 1 and 2 (MergeRight = 1). With
        ' a picture, the label goes in column 1 and the value in column 2, with MergeRight = 0.
        row = tbl.AddRow
        row.Borders.Width = 1
        row(0 + bconGraf).Shading.Color = ZenvozoRtfRep.lightGray
        row(1).MergeRight = 1 - bconGraf
        row(0 + bconGraf).AddParagraph("Tipo di elemento")

        ' Uses the category code as stored, without the "U" substitution done in CatDescr.
        row(1 + bconGraf).AddParagraph(modEcho.CatMapDescr(cat)).Format.Alignment = ParagraphAlignment.Center


        If Spess > 0 Then
            row = tbl.AddRow
            row.Borders.Width = 1
            row(0 + bconGraf).Shading.Color = ZenvozoRtfRep.lightGray
            row(1).MergeRight = 1 - bconGraf
            row(0 + bconGraf).AddParagraph("Spessore totale [m]")

            row(1 + bconGraf).AddParagraph(Spess.ToString("0.000")).Format.Alignment = ParagraphAlignment.Center
        End If
        If MassaSup > 0 Then
            row = tbl.AddRow
            row.Borders.Width = 1
            row(0 + bconGraf).Shading.Color = ZenvozoRtfRep.lightGray
            row(1).MergeRight = 1 - bconGraf
            row(0 + bconGraf).AddParagraph("Massa superficiale [kg/m²]")

            row(1 + bconGraf).AddParagraph(MassaSup.ToString("0.0")).Format.Alignment = ParagraphAlignment.Center
        End If
        ' The area row is left out for ClsPareteAcuFreq instances even when Area is positive.
        If Area > 0 AndAlso Not TypeOf Me Is ClsPareteAcuFreq Then
            row = tbl.AddRow
            row.Borders.Width = 1
            row(0 + bconGraf).Shading.Color = ZenvozoRtfRep.lightGray
            row(1).MergeRight = 1 - bconGraf
            row(0 + bconGraf).AddParagraph("Area totale [m²]")

            row(1 + bconGraf).AddParagraph(Area.ToString("0.00")).Format.Alignment = ParagraphAlignment.Center
        End If
        If Acu.Rw <> 0 Then
            row = tbl.AddRow
            row.Borders.Width = 1
            row(0 + bconGraf).Shading.Color = ZenvozoRtfRep.lightGray
            Dim par As Paragraph = row(0 + bconGraf).AddParagraph("R")

            ' The subscript is "sw" only for the exact category "GU", and "w" for all others.
            par.AddFormattedText(If(cat = "GU", "sw", "w"), "ped")
            par.AddText(" [dB]")
            row(1).MergeRight = 1 - bconGraf
            row(1 + bconGraf).AddParagraph(Acu.Rw.ToString("0.0")).Format.Alignment = ParagraphAlignment.Center
        End If
        If Acu.Lnw <> 0 Then
            row = tbl.AddRow
            row.Borders.Width = 1
            row(0 + bconGraf).Shading.Color = ZenvozoRtfRep.lightGray
            Dim par As Paragraph = row(0 + bconGraf).AddParagraph
            ' Categories starting with "P" label the Lnw value as D with subscript "new". All
            ' others use L with subscript "nw".
            If Not String.IsNullOrEmpty(cat) AndAlso cat.StartsWith("P") Then
                par.AddText("D")
                par.AddFormattedText("new", "ped")
            Else
                par.AddText("L")
                par.AddFormattedText("nw", "ped")
            End If
            par.AddText(" [dB]")
            par = Nothing
            row(1).MergeRight = 1 - bconGraf
            row(1 + bconGraf).AddParagraph(Acu.Lnw.ToString("0.0")).Format.Alignment = ParagraphAlignment.Center
        End If
        ' The rows describing the Delta values, the resilient material, the cavity and the
        ' insulation appear only when Acu.DeltaRw is non-zero. Each row inside has its own
        ' condition as well.
        If Acu.DeltaRw <> 0 Then
            If Acu.DeltaRwLab <> 0 Then
                row = tbl.AddRow
                row.Borders.Width = 1
                row(0 + bconGraf).Shading.Color = ZenvozoRtfRep.lightGray
                row(1).MergeRight = 1 - bconGraf
                Dim par As Paragraph = row(0 + bconGraf).AddParagraph()
                par.AddFormattedText("D", "sym")
                par.AddText("R")
                par.AddFormattedText("w;lab", "ped")
                par.AddText(" [dB]")
                row(1 + bconGraf).AddParagraph(Acu.DeltaRwLab.ToString("0.0")).Format.Alignment = ParagraphAlignment.Center

            End If
            If Not String.IsNullOrEmpty(Acu.descrMatRes) Then
                row = tbl.AddRow
                row.Borders.Width = 1
                row(0 + bconGraf).Shading.Color = ZenvozoRtfRep.lightGray
                row(1).MergeRight = 1 - bconGraf
                row(0 + bconGraf).AddParagraph("Materiale resiliente")

                row(1 + bconGraf).AddParagraph(Acu.descrMatRes).Format.Alignment = ParagraphAlignment.Center
            End If
            If Acu.RigDin <> 0 Then
                row = tbl.AddRow
                row.Borders.Width = 1
                row(0 + bconGraf).Shading.Color = ZenvozoRtfRep.lightGray
                row(1).MergeRight = 1 - bconGraf
                row(0 + bconGraf).AddParagraph("Rigidità dinamica materiale resiliente [MN/m³]")

                row(1 + bconGraf).AddParagraph(Acu.RigDin.ToString("0.0")).Format.Alignment = ParagraphAlignment.Center
            End If
            If Acu(0) > 0 Then
                row = tbl.AddRow
                row.Borders.Width = 1
                row(0 + bconGraf).Shading.Color = ZenvozoRtfRep.lightGray
                row(1).MergeRight = 1 - bconGraf
                row(0 + bconGraf).AddParagraph("Spessore della cavità [m]")

                row(1 + bconGraf).AddParagraph(Acu(0).ToString("0.000")).Format.Alignment = ParagraphAlignment.Center
            End If
            ' These three rows (insulation type, anchors, bonded percentage) are written only for
            ' this exact combination of BdeltaRwlab and TipoDeltaR.
            If Acu.BdeltaRwlab = 0 AndAlso Acu.TipoDeltaR = 11 Then
                row = tbl.AddRow
                row.Borders.Width = 1
                row(0 + bconGraf).Shading.Color = ZenvozoRtfRep.lightGray
                row(1).MergeRight = 1 - bconGraf
                row(0 + bconGraf).AddParagraph("Tipo di isolante")

                row(1 + bconGraf).AddParagraph(If(Acu.TipoIso = 1, "Lana minerale", "Materiale cellulare")).Format.Alignment = ParagraphAlignment.Center
                row = tbl.AddRow
                row.Borders.Width = 1
                row(0 + bconGraf).Shading.Color = ZenvozoRtfRep.lightGray
                row(1).MergeRight = 1 - bconGraf
                row(0 + bconGraf).AddParagraph("Presenza di ancoraggi")

                row(1 + bconGraf).AddParagraph(If(Acu.Bancor = 1, "Sì", "No")).Format.Alignment = ParagraphAlignment.Center
                row = tbl.AddRow
                row.Borders.Width = 1
                row(0 + bconGraf).Shading.Color = ZenvozoRtfRep.lightGray
                row(1).MergeRight = 1 - bconGraf
                row(0 + bconGraf).AddParagraph("Percentuale incollaggio [%]")

                row(1 + bconGraf).AddParagraph(Acu.S0.ToString("0.0")).Format.Alignment = ParagraphAlignment.Center
            End If
        End If

        ' Pads the table so the picture spans at least 8 rows from ixRicIni. For example, with
        ' ixRicIni 1 and 6 rows in total, n is 5; rows are added for 5, 6 and 7, giving 9 rows,
        ' and MergeDown becomes 9 - 1 - 1 = 7. If more than 8 rows already follow ixRicIni, none
        ' are added.
        If bconGraf = 1 Then
            For i As Integer = tbl.Rows.Count - ixRicIni To 7
                tbl.AddRow()
            Next
            ' Column 0 has no borders, so the picture column carries no grid lines.
            tbl.Columns(0).Borders.Width = 0
            tbl(ixRicIni, 0).MergeDown = tbl.Rows.Count - ixRicIni - 1
            tbl(ixRicIni, 0).Borders.Width = 0
            ZenvozoRtfRep.AddImageToParagraph(img, tbl(ixRicIni, 0).AddParagraph, 3, ParagraphAlignment.Center)
            ' img is disposed after being placed, and it is not used again in this method. This
            ' also releases a file opened by Grafico through Image.FromFile.
            img.Dispose()
        End If

        ' The layer table is built only when layers exist. It has a grey numbering column and
        ' columns for type, description, thickness and surface mass.
        If materiali.Any Then
            tbl = sec.AddTable
            tbl.Rows.VerticalAlignment = VerticalAlignment.Center
            tbl.Borders.Width = 1

            tbl.AddColumn("1cm")
            tbl.Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
            tbl.Columns(0).Format.Alignment = ParagraphAlignment.Center
            tbl.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Left
            tbl.AddColumn("9.5cm").Format.Alignment = ParagraphAlignment.Left
            tbl.AddColumn("2.5cm").Format.Alignment = ParagraphAlignment.Right
            tbl.AddColumn("2.5cm").Format.Alignment = ParagraphAlignment.Right

            row = tbl.AddRow
            row.Shading.Color = ZenvozoRtfRep.lightGray
            row.Format.Alignment = ParagraphAlignment.Center

            row(1).AddParagraph("Tipo")
            row(2).AddParagraph("Descrizione")
            row(3).AddParagraph($"s{vbNewLine}[m]")
            Dim par As Paragraph = row(4).AddParagraph("m")
            par.AddFormattedText("s", "ped")
            par.AddText($"{vbNewLine}[kg/m²]")

            ' Layers are numbered from 1, matching the grid rows in CaricaStrati. A mass of zero
            ' or less is printed as "N.D.".
            For i As Integer = 1 To materiali.Count
                Dim s As ClsMateriale = materiali(i - 1)
                row = tbl.AddRow
                row(0).AddParagraph(i.ToString)
                row(1).AddParagraph(s.cat)
                row(2).AddParagraph(s.Descr)
                row(3).AddParagraph(s.Spess.ToString("0.000"))
                row(4).AddParagraph(If(s.MassaSup > 0, s.MassaSup.ToString("0.0"), "N.D."))
            Next
            ' KeepWith on the header row, set to every following row, asks MigraDoc to keep the
            ' whole layer table together.
            tbl.Rows(0).KeepWith = tbl.Rows.Count - 1
        End If
        ' The trailing empty paragraph separates this element from whatever the caller adds next
        ' to the section.
        sec.AddParagraph()
    End Sub
    ''' <summary>
    ''' When reading "pareti" with a category, the record is chosen by IDpar and cat, and ID is
    ''' ignored. Otherwise it is chosen by ID and IDpar. If no row matches, the method returns with
    ''' the element unchanged, including its existing Acu.
    ''' </summary>
    Public Overrides Sub Apri(cnn As OleDb.OleDbConnection, tabella As String, tabellaMat As String, ID As Integer, IDpar As Integer, Optional ct As String = "")
        Dim sTabella As String = tabella

        Dim cmd As New OleDb.OleDbCommand()
        Dim sSql As String = $"SELECT * FROM {sTabella} WHERE"
        If sTabella = "pareti" AndAlso Not String.IsNullOrEmpty(ct) Then
            sSql += $" IDpar={IDpar} AND cat=@cat"
            cmd.Parameters.AddWithValue("@cat", ct)
        Else
            sSql += $" ID={ID} AND IDpar={IDpar}"
        End If

        cmd.Connection = cnn
        cmd.CommandText = sSql
        Dim DR As OleDb.OleDbDataReader
        DR = cmd.ExecuteReader
        If Not DR.HasRows Then
            DR.Close()
            Exit Sub
        End If
        DR.Read()
        Apri(DR)
        DR.Close()
        ' Values stored in the main row take priority over recomputed ones. For example, a stored
        ' massaSup of 250 beats 240 computed from the layers. A stored 0 lets the computed value
        ' stand. Thickness is handled the same way.
        Dim Sp As Double = mSpess
        Dim Ma As Double = mMassaSup
        If tabellaMat.EndsWith("Mat") Then
            ApriParMat(cnn, tabellaMat, ID, IDpar)
            CalcMassaSup()
        End If
        If Sp > 0 Then mSpess = Sp
        If Ma > 0 Then mMassaSup = Ma
        ' Acu is always replaced. It is loaded only if a table named "<tabella>Acu" exists, and it
        ' is then given the element's mass, because the restore above bypassed the MassaSup
        ' setter.
        Acu = New ClsAcu
        If cnn.GetSchema("Tables").AsEnumerable().Any(Function(r As DataRow) r("TABLE_NAME").ToString.Equals($"{sTabella}Acu")) Then Acu.Apri(cnn, $"{sTabella}Acu", ID, IDpar, ct)
        If mMassaSup > 0 Then Acu.MassaSup = MassaSup
        ' For category "AME", the value loaded as Lnw is moved into DeltaLw and Lnw is reset to 0,
        ' which is where IndiceLw reads it for "A" categories.
        If cat = "AME" Then
            Acu.DeltaLw = Lnw
            Lnw = 0
        End If
    End Sub
    ''' <summary>
    ''' This overload is the SQLite counterpart of the OleDb one, with fallbacks for other table
    ''' layouts instead of the category filter.
    ''' </summary>
    Public Overrides Sub Apri(cnn As SQLiteConnection, tabella As String, tabellaMat As String, ID As Integer, IDpar As Integer, Optional ct As String = "")
        Dim sTabella As String = tabella
        Dim cmd As New SQLiteCommand
        Dim sSql As String = $"SELECT * FROM {sTabella} WHERE ID={ID} AND IDpar={IDpar}"
        ' Only an explicit Nothing, not the default "", switches the key column from IDpar to nr.
        If ct Is Nothing Then sSql = sSql.Replace("IDpar", "nr")
        cmd.Connection = cnn
        cmd.CommandText = sSql
        Dim DR As SQLiteDataReader
        ' If the query fails, it is retried with IDpc in place of ID. If that also fails, the row
        ' is matched by IDpar alone. An error in that last attempt propagates.
        Try
            DR = cmd.ExecuteReader
        Catch ex As Exception
            cmd.CommandText = sSql.Replace("ID=", "IDpc=")
            Try
                DR = cmd.ExecuteReader
            Catch
                cmd.CommandText = $"SELECT * FROM {sTabella} WHERE IDpar={IDpar}"
                DR = cmd.ExecuteReader
            End Try
        End Try

        If Not DR.HasRows Then
            DR.Close()
            Exit Sub
        End If
        DR.Read()
        Apri(DR)
        DR.Close()

        ' The caller's category fills in only when the record has none.
        If String.IsNullOrEmpty(cat) And Not String.IsNullOrEmpty(ct) Then cat = ct
        ' As in the OleDb overload, positive stored thickness and mass override the values
        ' recomputed from the layers. Acu is then rebuilt from "<tabella>Acu" when that table
        ' exists.
        Dim sp As Double = mSpess
        Dim ma As Double = mMassaSup
        If tabellaMat.EndsWith("Mat") Then
            ApriParMat(cnn, tabellaMat, ID, IDpar)
            CalcMassaSup()
        End If
        If sp > 0 Then mSpess = sp
        If ma > 0 Then mMassaSup = ma
        Acu = New ClsAcu
        If cnn.GetSchema("Tables").AsEnumerable().Any(Function(r As DataRow) r("TABLE_NAME").ToString.Equals($"{sTabella}Acu")) Then Acu.Apri(cnn, $"{sTabella}Acu", ID, IDpar, ct)
        If mMassaSup > 0 Then Acu.MassaSup = MassaSup
    End Sub

    ''' <summary>
    ''' Optional columns are detected by a case-insensitive name set, so records from tables without
    ''' cat, azienda, descrDett or file still load.
    ''' </summary>
    Public Overrides Sub Apri(ByVal DR As IDataReader)
        MyBase.Apri(DR)
        Dim columnNames = Enumerable.Range(0, DR.FieldCount).Select(Function(i) DR.GetName(i)).ToHashSet(StringComparer.OrdinalIgnoreCase)
        If columnNames.Contains("cat") Then
            If Not String.IsNullOrEmpty(DR("cat").ToString) Then
                cat = DR("cat").ToString
            Else
                ' A record with an empty category keeps the current cat. If that is also empty,
                ' cat is derived from orient (1 gives "TPU", anything else "TSU"). Assigning
                ' CatDescr then runs the reverse lookup, which may set cat to the first key with
                ' the same description and raises a change notification.
                If String.IsNullOrEmpty(cat) Then
                    cat = If(CInt(DR("orient")) = 1, "TPU", "TSU")
                    Me.CatDescr = modEcho.CatMapDescr(cat).Replace(" utente", "")
                End If
            End If
        End If

        If columnNames.Contains("azienda") Then azienda = DR("azienda").ToString
        If columnNames.Contains("descrDett") Then descrDett = DR("descrDett").ToString
        If columnNames.Contains("file") Then file = DR("file").ToString
    End Sub
    ''' <summary>
    ''' The list is cleared before reading, so reopening replaces the layers. Rows come back in nr
    ''' order, which is the 1-based order Salva writes.
    ''' </summary>
    Overrides Sub ApriParMat(cnn As OleDb.OleDbConnection, tabella As String, ID As Integer, IDpar As Integer)
        Dim cmd As New OleDb.OleDbCommand
        Dim sSql As String = $"SELECT * FROM {tabella} WHERE ID={ID} AND IDpar={IDpar} ORDER BY nr"
        cmd.Connection = cnn
        cmd.CommandText = sSql
        Dim DR As OleDb.OleDbDataReader
        DR = cmd.ExecuteReader
        materiali.Clear()
        Do While DR.Read
            Dim S As New ClsMateriale
            S.Apri(DR)
            materiali.Add(S)
        Loop
        DR.Close()
    End Sub
    ''' <summary>
    ''' This is the SQLite version with a chain of fallback queries. Each failed query tries the
    ''' next one: IDpc instead of ID, then nr instead of IDpar, then IDpar alone in nr order.
    ''' </summary>
    Protected Overloads Overrides Sub ApriParMat(cnn As SQLiteConnection, tabella As String, ID As Integer, IDpar As Integer)
        Dim cmd As New SQLiteCommand
        Dim sSql As String = $"SELECT * FROM {tabella} WHERE ID={ID} AND IDpar={IDpar}"
        sSql &= " ORDER BY nr"
        cmd.Connection = cnn
        cmd.CommandText = sSql
        Dim DR As SQLiteDataReader
        Try
            DR = cmd.ExecuteReader
        Catch ex As Exception
            ' A missing table returns before materiali.Clear, so the current layers are kept.
            If ex.Message Like "*no such table*" Then Exit Sub
            Try
                cmd.CommandText = sSql.Replace("ID=", "IDpc=")
                DR = cmd.ExecuteReader
            Catch
                cmd.CommandText = $"SELECT * FROM {tabella} WHERE ID={ID} AND nr={IDpar}"
                Try
                    DR = cmd.ExecuteReader
                Catch
                    cmd.CommandText = $"SELECT * FROM {tabella} WHERE IDpar={IDpar} ORDER BY nr"
                    DR = cmd.ExecuteReader
                End Try
            End Try
        End Try
        materiali.Clear()
        Do While DR.Read
            Dim S As New ClsMateriale
            S.Apri(DR)
            materiali.Add(S)
        Loop
        DR.Close()
    End Sub
    ''' <summary>
    ''' Only the main-row INSERT runs inside the transaction, and it is committed before the layers
    ''' and Acu are written. If the INSERT throws, Using disposes the uncommitted transaction and
    ''' nothing after it runs.
    ''' </summary>
    Public Overrides Sub Salva(cnn As OleDb.OleDbConnection, tabella As String, tabellaMat As String, ID As Integer, IDpar As Integer)
        Dim trn As OleDb.OleDbTransaction = cnn.BeginTransaction()
        Dim cmd As New OleDb.OleDbCommand("", cnn, trn)
        cmd.CommandText = $"INSERT INTO {tabella}" & " (ID, IDpar, cat, descr, descrDett, massaSup, area, orient, spess, azienda, file) VALUES (@ID, @IDpar, @cat, @descr, @descrDett, @massaSup, @area, @orient, @spess, @azienda, @file)"
        With cmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@IDpar", IDpar)
            .AddWithValue("@cat", If(Not String.IsNullOrEmpty(cat), cat, ""))
            .AddWithValue("@descr", Descr)
            .AddWithValue("@descrDett", If(Not String.IsNullOrEmpty(descrDett), descrDett, ""))
            .AddWithValue("@massaSup", MassaSup)
            .AddWithValue("@area", Area)
            .AddWithValue("@orient", Orient)
            .AddWithValue("@spess", Spess)
            .AddWithValue("@azienda", If(Not String.IsNullOrEmpty(azienda), azienda, ""))
            .AddWithValue("@file", If(Not String.IsNullOrEmpty(file), file, ""))
        End With
        Using trn
            cmd.ExecuteNonQuery()
            trn.Commit()
        End Using

        ' Layers are written with a 1-based position, matching the nr order used by ApriParMat.
        If tabellaMat.EndsWith("Mat") Then
            For i = 0 To materiali.Count - 1
                materiali(i).Salva(cnn, tabellaMat, ID, IDpar, i + 1)
            Next
        End If

        Acu.Salva(cnn, $"{tabella}Acu", ID, IDpar)

    End Sub
    ''' <summary>
    ''' There is no transaction here. A failed INSERT triggers table creation or schema upgrades,
    ''' followed by one retry of the same command, and a second failure propagates.
    ''' </summary>
    Public Overrides Sub Salva(cnn As SQLiteConnection, tabella As String, tabellaMat As String, ID As Integer, IDpar As Integer)
        Dim cmd As New SQLiteCommand
        Dim sSql As String = $"INSERT INTO {tabella}" & " (ID, IDpar, cat, descr, descrDett, massaSup, area, orient, spess, azienda, file) VALUES (@ID, @IDpar, @cat, @descr, @descrDett, @massaSup, @area, @orient, @spess, @azienda, @file)"
        cmd.CommandText = sSql
        cmd.Connection = cnn
        With cmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@IDpar", IDpar)
            .AddWithValue("@cat", If(String.IsNullOrEmpty(cat), "", cat))
            .AddWithValue("@descr", Descr)
            .AddWithValue("@descrDett", If(String.IsNullOrEmpty(descrDett), "", descrDett))
            .AddWithValue("@massaSup", MassaSup)
            .AddWithValue("@area", Area)
            .AddWithValue("@orient", Orient)
            .AddWithValue("@spess", Spess)
            .AddWithValue("@azienda", If(String.IsNullOrEmpty(azienda), "", azienda))
            .AddWithValue("@file", If(String.IsNullOrEmpty(file), "", file))
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' A missing table is created together with its Mat and Acu tables by CreaTabella.
            If ex.Message Like "*no such table*" Then
                CreaTabella(cnn, tabella)
            Else
                ' For other errors, the table is brought to the current layout one step at a time.
                ' Each step has its own Try, so a step that fails, such as adding a column that
                ' already exists, does not stop the rest. A rename is tried before the matching
                ' ADD, so existing data moves to the new name instead of a blank column being
                ' added.
                Dim cmdA As New SQLiteCommand("", cnn)
                Try
                    cmdA.CommandText = $"ALTER TABLE {tabella} RENAME IDpc TO ID"
                    cmdA.ExecuteNonQuery()

                Catch
                    Try
                        cmdA.CommandText = $"ALTER TABLE {tabella} ADD ID INTEGER DEFAULT 0"
                        cmdA.ExecuteNonQuery()
                    Catch

                    End Try
                End Try
                Try
                    cmdA.CommandText = $"ALTER TABLE {tabella} RENAME nr TO IDpar"
                    cmdA.ExecuteNonQuery()

                Catch

                End Try
                Try
                    cmdA.CommandText = $"ALTER TABLE {tabella} RENAME areaTot TO area"
                    cmdA.ExecuteNonQuery()

                Catch
                    Try
                        cmdA.CommandText = $"ALTER TABLE {tabella} ADD area DOUBLE DEFAULT 0"
                        cmdA.ExecuteNonQuery()

                    Catch

                    End Try
                End Try
                Try
                    cmdA.CommandText = $"ALTER TABLE {tabella} ADD spess DOUBLE DEFAULT 0"
                    cmdA.ExecuteNonQuery()

                Catch

                End Try
                Try
                    cmdA.CommandText = $"ALTER TABLE {tabella} ADD massaSup DOUBLE DEFAULT 0"
                    cmdA.ExecuteNonQuery()
                Catch

                End Try
                Try
                    cmdA.CommandText = $"ALTER TABLE {tabella} ADD orient TINYINT DEFAULT 0"
                    cmdA.ExecuteNonQuery()
                Catch

                End Try
                Try
                    cmdA.CommandText = $"ALTER TABLE {tabella} ADD azienda VARCHAR(255)"
                    cmdA.ExecuteNonQuery()
                Catch

                End Try
                Try
                    cmdA.CommandText = $"ALTER TABLE {tabella} ADD file VARCHAR(255)"
                    cmdA.ExecuteNonQuery()
                Catch

                End Try

            End If

            ' The retry runs after either branch and reuses the parameters already bound.
            cmd.ExecuteNonQuery()
        End Try
        ' Layers and Acu are saved only after the main row succeeds, using the same ID and IDpar
        ' keys.
        If tabellaMat.EndsWith("Mat") Then
            For i = 0 To materiali.Count - 1
                materiali(i).Salva(cnn, tabellaMat, ID, IDpar, i + 1)
            Next
        End If
        Dim tabellaA As String = $"{tabella}Acu"
        Acu.Salva(cnn, tabellaA, ID, IDpar)
    End Sub
    ''' <summary>
    ''' A category and a description are required, and each missing one shows a message and aborts.
    ''' The category is rewritten to end in "U" (for example "ABC" becomes "ABU") before Descr is
    ''' checked, so it stays rewritten even when the save is then refused.
    ''' </summary>
    Overloads Overrides Sub Salva(cnn As SQLiteConnection, ByRef bSalva As ZenvozoIO.Salva)
        If String.IsNullOrEmpty(cat) Then
            MessageBox.Show($"Selezionare la categoria dell'elemento da salvare", "Salva", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        cat = $"{Left(cat, Len(cat) - 1)}U"
        If String.IsNullOrEmpty(Descr) Then
            MessageBox.Show($"Inserire la descrizione dell'elemento da salvare", "Salva", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        MyBase.Salva(cnn, bSalva)
    End Sub

    ''' <summary>
    ''' After the base delete, rows with the same key are also removed from "&lt;tabella&gt;Acu".
    ''' Any error there, such as the table not existing, is ignored.
    ''' </summary>
    Overrides Sub Elimina(cnn As SQLiteConnection, ID As Integer, Optional tabella As String = "", Optional sPrimaryKey As String = "")
        MyBase.Elimina(cnn, ID, tabella, sPrimaryKey)
        Dim cmd As New SQLiteCommand($"DELETE FROM {tabella}Acu WHERE {sPrimaryKey}={ID}", cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' The main table's columns match the ones Salva inserts. The Mat table is created only if the
    ''' main CREATE succeeds, because both share one Try. The Acu table is attempted in every case.
    ''' </summary>
    Overrides Sub CreaTabella(cnn As SQLiteConnection, Optional ByVal tabella As String = "")
        Dim cmd As New SQLiteCommand()
        Dim sSql As String = $"CREATE TABLE {tabella} ("
        sSql &= "ID INT DEFAULT 0,"
        sSql &= "IDpar INT DEFAULT 0,"
        sSql &= "cat VARCHAR(5),"
        sSql &= "descr VARCHAR(255),"
        sSql &= "descrDett TEXT,"
        sSql &= "orient TINYINT DEFAULT 0,"
        sSql &= "spess DOUBLE DEFAULT 0,"
        sSql &= "massaSup DOUBLE DEFAULT 0,"
        sSql &= "area DOUBLE DEFAULT 0,"
        sSql &= "azienda VARCHAR(255),"
        sSql &= "file VARCHAR(255))"
        cmd.CommandText = sSql
        cmd.Connection = cnn
        Try
            cmd.ExecuteNonQuery()
            sSql = $"CREATE TABLE {tabella}Mat ("
            sSql &= "ID INTEGER DEFAULT (0),"
            sSql &= "IDpar INTEGER DEFAULT (0),"
            sSql &= "nr INTEGER DEFAULT (0),"
            sSql &= "cat TEXT,"
            sSql &= "descr TEXT,"
            sSql &= "descrMulti TEXT,"
            sSql &= "spess DOUBLE DEFAULT (0),"
            sSql &= "rho DOUBLE DEFAULT (0),"
            sSql &= "lambda DOUBLE DEFAULT (0),"
            sSql &= "mu DOUBLE DEFAULT (0),"
            sSql &= "C DOUBLE DEFAULT (0),"
            sSql &= "azienda TEXT,"
            sSql &= "vent TINYINT DEFAULT (0),"
            sSql &= "areaVent DOUBLE DEFAULT (0),"
            sSql &= "epsInt DOUBLE DEFAULT (0),"
            sSql &= "epsEst DOUBLE DEFAULT (0),"
            sSql &= "rigDin DOUBLE DEFAULT (0),"
            sSql &= "bUte TINYINT DEFAULT (0))"
            cmd.CommandText = sSql
            cmd.ExecuteNonQuery()

        Catch
        End Try
        Acu.CreaTabella(cnn, tabella & "Acu")

    End Sub

End Class
