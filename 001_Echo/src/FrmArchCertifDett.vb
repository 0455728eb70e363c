' Shows the detail of one wall test certificate: the constructor adds fixed labelled rows to the
' grids, and every activation refills them, the layer table, the wall drawing and the Rw chart
' from parete and from the dsCertif rows keyed by IDpar and parete.azienda. The activation also
' rebuilds parete.norme in grid order. The report button saves the chart as an image, compiles the
' report from parete and hands over to FrmRTFrep. Both fields must be set before the form is first
' activated.
Imports System.Windows.Forms.DataVisualization.Charting
Imports it.zenvozo.base
Public Class FrmArchCertifDett
    '*** ogg per import dati
    'oggetto parete per generare la relazione
    'Parente del dettaglio dentro il certificato
    Public parete As ClsPareteAcu
    ''' <summary>
    ''' Together with parete.azienda it selects the rows of the RwParSol and normePar tables; each
    ''' lookup reads the first matching row, so one must exist.
    ''' </summary>
    Public IDpar As Integer

    Private Sub BtnBack_Click(sender As Object, e As EventArgs) Handles BtnBack.Click
        ' Hiding keeps the form and its fields alive; when it is shown again, Activated refills
        ' every grid.
        Hide()
    End Sub

    Private Sub BtnRel_Click(sender As Object, e As EventArgs) Handles BtnRel.Click
        'creo l'immagine per la relazione del grafico
        ChrRw.SaveImage(My.Computer.FileSystem.SpecialDirectories.Temp & "\pareteChr.png", System.Drawing.Imaging.ImageFormat.Png)
        'ho già modificato la parete con i valori

        'compila la relazione
        FrmRTFrep.CreaDocCertif(parete)
        'distruggo la finestra
        Me.Dispose()
        ' The form is disposed before the report form is shown, so returning from the report needs
        ' a new instance.
        FrmRTFrep.Show()

    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ZenvozoForm.ColForm(Me, My.Resources.echo, ApplCol)
        ' Relies on FrmMainEcho as the MDI container.
        Me.MdiParent = FrmMainEcho
        'dimensiono la form
        Me.Size = FrmMainEcho.MisuraInt

        '*** ordino le grid
        GrdDescr.Rows.Add(1)
        GrdDescr.Rows(0).HeaderCell.Value = "Descrizione"
        With GrdFono.Rows
            .Add(3)
            .Item(0).HeaderCell.Value = "Rw [dB]"
            .Item(1).HeaderCell.Value = "C [dB]"
            .Item(2).HeaderCell.Value = "Ctr [dB]"
        End With
        With GrdParSpMassa.Rows
            .Add(2)
            .Item(0).HeaderCell.Value = "Spessore totale [m]"
            .Item(1).HeaderCell.Value = "Massa superficiale [kg/m²]"
        End With
        With GrdRapp.Rows
            .Add(4)
            .Item(0).HeaderCell.Value = "Rapporto di prova"
            .Item(1).HeaderCell.Value = "Laboratorio"
            .Item(2).HeaderCell.Value = "Committente"
            .Item(3).HeaderCell.Value = "Data del rapporto"
        End With
        With GrdNote.Rows
            .Add(3)
            .Item(0).HeaderCell.Value = "Note"
            .Item(1).HeaderCell.Value = "Informazioni sulla realizzazione del campione e del giunto " &
            "(nel caso siano stati adottati accorgimenti particolari)"
            .Item(2).HeaderCell.Value = "Dimensioni del campione (nel caso non coincidano " &
            "con l'apertura di prova)"
        End With
        With GrdNorma.Rows
            .Add(2)
            .Item(0).HeaderCell.Value = "Norma tecnica utilizzata per la prova"
            .Item(1).HeaderCell.Value = "Norma calcolo indice"
        End With
        ' Row 0 holds the measurement uncertainty, and rows 1 to 6 are labelled later from the
        ' table's index columns.
        GrdIndici.Rows.Add(7)
        GrdIndici.Rows(0).HeaderCell.Value = "Indici di valutazione associati a incertezza di misura (UNI EN ISO 12999-1) [dB]"
        GrdComp.Rows.Add(1)
        GrdComp.Rows(0).HeaderCell.Value = "Data di compilazione"

    End Sub

    Private Sub FrmArchCertifMat_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
        Dim strFile As String

        'ricerca l'immagine di rifermento nella cartella prevista
        strFile = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO\Immagini_certificati\" & parete.azienda
        ' The old bitmap is disposed only after the swap, so each activation releases the image
        ' file that Bitmap.FromFile holds open.
        Dim oldImg As Image = PicPar.Image
        PicPar.Image = Bitmap.FromFile(strFile & "\" & parete.file)
        If oldImg IsNot Nothing Then oldImg.Dispose()
        ' ResourceManager returns Nothing for an unknown company name, which leaves the logo
        ' empty.
        PicAzienda.Image = My.Resources.ResourceManager.GetObject(parete.azienda)

        ' Both counters start at 0 on every activation; i is used only by the index loop below.
        Dim Curr, i As Integer
        Dim d As DataView
        Dim masstorog As Double = parete.MassaSup

        GrdDescr.Rows(0).Cells(0).Value = parete.descrDett

        '*** grafico della parete
        With GrdParMat.Rows
            .Clear()
            ' Row 0 is the outer surface, materials fill rows 1 to n, and row n+1 is the inner
            ' surface; with three materials, rows 0 to 4.
            .Add()
            .Item(0).Cells(1).Value = "Superficie esterna"
            For Each m As ClsMateriale In parete.materiali
                .Add()
                .Item(Curr + 1).HeaderCell.Value = (Curr + 1).ToString
                .Item(Curr + 1).Cells(0).Value = m.cat
                .Item(Curr + 1).Cells(0).Style.BackColor = ZenvozoGraf.Colore(m.cat)
                .Item(Curr + 1).Cells(1).Value = m.descr
                .Item(Curr + 1).Cells(2).Value = m.Spess.ToString("0.0000")
                .Item(Curr + 1).Cells(2).Style.BackColor = Color.LightYellow
                .Item(Curr + 1).Cells(3).Value = m.Rho.ToString
                .Item(Curr + 1).Cells(4).Value = m.MassaSup.ToString("0.0")
                Curr += 1
            Next
            .Add()
            .Item(Curr + 1).Cells(1).Value = "Superficie interna"
        End With
        'grafico parete
        ZenvozoGraf.Grafico(PicParMat, parete, 10, 20, 10, 20, 1, "", 0, 0, 100)
        '*** grafico di Rw
        'generazione serie
        ChrRw.Series.Clear()
        Dim serRw As Series = ChrRw.Series.Add("Rw")
        With serRw
            .ChartType = DataVisualization.Charting.SeriesChartType.Line
            .BorderWidth = 2
            Dim mydp As DataVisualization.Charting.DataPoint
            Dim Freq As New List(Of String)
            Dim Idx As New List(Of String)
            With GrdR.Rows
                .Clear()
                d = dsCertif.Tables("RwParSol").DefaultView
                ' Doubling single quotes keeps a company name with an apostrophe a valid filter
                ' literal.
                d.RowFilter = "IDpar=" & IDpar & "AND azienda='" & Replace(parete.azienda, "'", "''") & "'"
                ' Reads 21 bands from table columns 1 to 21, skipping column 0, with every R
                ' removed from each column name to make the frequency label.
                For Curr = 0 To 20
                    .Add()
                    Freq.Add(dsCertif.Tables("RwParSol").Columns(Curr + 1).ColumnName.Replace("R", "").ToString)
                    .Item(Curr).Cells(0).Value = Freq.Last
                    ' The table only decides whether a band exists: a non-Double cell, such as a
                    ' null, gives "-" and no chart point, while the plotted value comes from
                    ' parete.acu.R.
                    If TypeOf (d.Item(0)(Curr + 1)) Is Double Then
                        mydp = New DataVisualization.Charting.DataPoint
                        mydp.SetValueXY(Freq.Last, parete.acu.R(Curr))
                        serRw.Points.Add(mydp)
                        .Item(Curr).Cells(1).Value = parete.acu.R(Curr).ToString("0.0")
                    Else
                        .Item(Curr).Cells(1).Value = "-"
                    End If
                Next
            End With
            'indici
            'ci metto tutte le colonne comprese tra C e Ctr
            For c As Integer = dsCertif.Tables("RwParSol").Columns.IndexOf("C") To _
                           parete.acu.C.Count - 1 + dsCertif.Tables("RwParSol").Columns.IndexOf("C") Step 1
                ' The first two entries (C and Ctr) go to GrdFono, so they are skipped and entry i
                ' lands in row i-1; with eight entries, rows 1 to 6 get filled.
                If i > 1 Then
                    Idx.Add(dsCertif.Tables("RwParSol").Columns(c).ToString)
                    GrdIndici.Rows(i - 1).HeaderCell.Value = Idx.Last & " [dB]"
                    If TypeOf (d.Item(0)(c)) Is Double Then
                        GrdIndici.Rows(i - 1).Cells(0).Value = (parete.acu.C(i)).ToString
                    Else
                        GrdIndici.Rows(i - 1).Cells(0).Value = "-"
                    End If
                End If
                i += 1
            Next
        End With
        'fonoisolamento
        With GrdFono.Rows
            ' C(0) and C(1) correspond to the two columns skipped in the index loop.
            .Item(0).Cells(0).Value = parete.acu.Rw.ToString
            .Item(1).Cells(0).Value = parete.acu.C(0).ToString
            .Item(2).Cells(0).Value = parete.acu.C(1).ToString
        End With
        'certificazione
        With GrdParSpMassa.Rows
            .Item(0).Cells(0).Value = parete.Spess.ToString("0.000")
            'non ho il valore corretto ma il valore impostato prima nell'ultima riga della prima tabella
            .Item(1).Cells(0).Value = masstorog.ToString
        End With
        '*** descrizione prova
        'norme
        parete.norme = New List(Of String)
        '*** gestione valori
        'parete
        d = dsCertif.Tables("normePar").DefaultView
        ' Columns 0 to 2 of normePar are skipped; report data starts at column 3.
        d.RowFilter = "IDpar=" & IDpar & "AND azienda='" & Replace(parete.azienda, "'", "''") & "'"

        ' Report fields come from columns 3 to 6.
        For Curr = 0 To 3
            parete.norme.Add(d.Item(0)(Curr + 3).ToString)
            GrdRapp.Rows(Curr).Cells(0).Value = parete.norme(Curr)
        Next
        'note
        For Curr = 0 To 2
            ' The list count gives the next column: with four entries already added, the notes
            ' read columns 7, 8 and 9, then the standards 10 and 11 and the compilation date 12.
            parete.norme.Add(d.Item(0)(parete.norme.Count + 3).ToString)
            GrdNote.Rows(Curr).Cells(0).Value = parete.norme(parete.norme.Count - 1)
        Next
        'material
        For Curr = 0 To 1
            parete.norme.Add(d.Item(0)(parete.norme.Count + 3).ToString)
            GrdNorma.Rows(Curr).Cells(0).Value = parete.norme(parete.norme.Count - 1)
        Next
        'comp esito
        parete.norme.Add(d.Item(0)(parete.norme.Count + 3).ToString)
        GrdComp.Rows(0).Cells(0).Value = parete.norme(parete.norme.Count - 1)
        'incertezze
        d = dsCertif.Tables("RwParSol").DefaultView
        d.RowFilter = "IDpar=" & IDpar & "AND azienda='" & Replace(parete.azienda, "'", "''") & "'"
        ' The uncertainty is appended last, so parete.norme ends with twelve entries in the same
        ' order as the grids.
        parete.norme.Add(d.Item(0)("Rwinc").ToString)
        GrdIndici.Rows(0).Cells(0).Value = parete.norme(parete.norme.Count - 1)

        '*** pulisco la selezione nella grid
        For Each c As DataGridView In Panel1.Controls.OfType(Of DataGridView)
            ' Clearing CurrentCell as well as the selection leaves no highlighted cell in any grid
            ' on Panel1.
            c.ClearSelection()
            c.CurrentCell = Nothing
        Next
        ' MassaSup is written back with the value read at the start of the handler, so the mass
        ' shown in GrdParSpMassa and the one left in parete agree.
        parete.MassaSup = masstorog
    End Sub

End Class
