' Computes a floor's weighted impact-sound level as a decibel energy sum over a direct path and
' flanking paths, its combined uncertainty, and a room-normalised value, and keeps these derived
' results in private arrays that only CalcIndice refreshes. Tipo \ 10 selects one of two layouts:
' 0 uses the base element par(0) with four side walls par(5..8) and joints 1..4, while 1 uses
' par(2) with par(6), par(0) and joint 2. Objects are built either empty or from a ClsDivisorio,
' loaded from OleDb or SQLite tables, and then written back or rendered as a MigraDoc report
' section. Every load path and the archive save call CalcIndice before results are read or stored.
Imports OleDb
Imports System.Data.SQLite
Imports MigraDoc.DocumentObjectModel
Imports it.zenvozo.base
Public Class ClsCalpestio
    Inherits ClsPartizione

    ''' <summary>
    ''' Path levels in dB, indexed 0..4 by 0..3. Only cell (0,0) for the direct path, cells (j,3)
    ''' for layout 0 and cells (2,1) and (2,2) for layout 1 are written; the rest stay zero.
    ''' </summary>
    Private mLij(4, 3) As Double
    ''' <summary>
    ''' Laboratory path values with the same shape as mLij; CalcLijLab reads them only when BKijLab
    ''' = 3, and SalvaLnfw writes only cells 1..4 by 1..3.
    ''' </summary>
    Public Lnfw(4, 3) As Double
    ''' <summary>
    ''' Combined uncertainty in dB set by CalcIncertezza; it keeps its previous value when
    ''' CalcIndice skips the calculation.
    ''' </summary>
    Private mULw As Double

    ''' <summary>
    ''' Sixteen sensitivity coefficients (indices 0..15) that CalcIncertezza combines into mULw; any
    ''' slot a layout does not use is reset to zero on each run.
    ''' </summary>
    Private mC(15) As Double

    ''' <summary>
    ''' Hands this instance to the editing form's calp field before showing it, so the form edits
    ''' this object and does not work on a copy.
    ''' </summary>
    Public Overrides Sub Show()
        With FrmCalpestio
            .calp = Me
            .Show()
        End With
    End Sub

    ''' <summary>
    ''' Builds an independent copy: elements and joints are cloned, Lnfw and Kij are copied value by
    ''' value, and each mIndiceRif row is copied with ToArray. CalcIndice then rebuilds mLij,
    ''' mIndice and mC on the copy instead of copying them.
    ''' </summary>
    Protected Overrides Function CreaCopia() As ClsCalcolo
        Dim res As New ClsCalpestio(Tipo)
        With res
            .Descr = Descr
            .Mui = Mui
            For i = 0 To 9
                .par(i) = par(i).Clone
                .strAdd(i) = strAdd(i).Clone
            Next
            For i = 1 To 4
                .giunto(i) = giunto(i).Clone
            Next
            For i = 1 To 4
                For j = 1 To 3
                    .Lnfw(i, j) = Lnfw(i, j)
                    .Kij(i, j) = Kij(i, j)
                Next
            Next
            .Vol = Vol
            .BKijLab = BKijLab
            .DestUso = DestUso
            .bDPCM = bDPCM
            .bCAM = bCAM
            .bUte = bUte
            ' ConvertAll with ToArray gives the copy its own arrays, so editing a limit on one
            ' object leaves the other's table unchanged.
            .mIndiceRif = mIndiceRif.ConvertAll(Function(x) x.ToArray())
            .bTipoAmb = bTipoAmb
            ' Runs last so the derived levels come from the copied inputs and not from the empty
            ' state the constructor leaves.
            .CalcIndice()
        End With
        Return res
    End Function

    ''' <summary>
    ''' Typed entry point for copying; it only delegates to CreaCopia.
    ''' </summary>
    Public Function Clone() As ClsCalpestio
        Return CreaCopia
    End Function

    ''' <summary>
    ''' Creates an object with default elements and joints. When div is given, its description, use,
    ''' layout, elements and laboratory values are taken over and the layout is worked out again
    ''' from div.Tipo.
    ''' </summary>
    Public Sub New(_tipo As Byte, Optional ByRef div As ClsDivisorio = Nothing)
        Tipo = _tipo
        ' The third value in rows 3 and 4 of the table below is 0 for layout 1 and 53 otherwise,
        ' so _tipo must be set before the table is built.
        Dim h As Double = If(Tipo \ 10 = 1, 0, 53)
        With Me
            ' Seven rows of five values each, built fresh for every instance.
            .mIndiceRif = New List(Of Double()) From {
                New Double() {63, 58, 0, 0, 0},
                New Double() {63, 58, 58, 0, 0},
                New Double() {55, 58, 0, 0, 0},
                New Double() {58, 53, h, 0, 0},
                New Double() {58, 53, h, 0, 0},
                New Double() {55, 58, 0, 0, 0},
                New Double() {55, 58, 0, 0, 0}}
        End With
        ' Fills all ten element slots and all ten layer slots with blank ClsPareteAcu objects, so
        ' later index access and CreaTabella always find an element.
        Me.par = (From i In Enumerable.Range(0, 10) Select New ClsPareteAcu).ToList
        Me.strAdd = (From i In Enumerable.Range(0, 10) Select New ClsPareteAcu).ToList
        For i = 1 To 4
            giunto(i) = New ClsGiunto
        Next

        ' Without a divisorio, Tipo keeps the caller's value and every element stays blank.
        If Not div Is Nothing Then
            With div
                Descr = .Descr
                Mui = .Mui
                DestUso = .DestUso
                ' Convert.ToByte(True) is 1, so div.Tipo 8 gives 3 (layout 0) and div.Tipo 9 gives
                ' 3 + 10 = 13 (layout 1).
                Tipo = 3 + 10 * Convert.ToByte(.Tipo Mod 8 > 0)
                ' Layout 0 copies every element, layer and joint. Layout 1 copies only the slots
                ' it uses: 0, 2, 6 and joint 2.
                If Tipo \ 10 = 0 Then
                    For i = 0 To 9
                        par(i) = .par(i).Clone
                        strAdd(i) = .strAdd(i).Clone
                    Next
                    For i = 1 To 4
                        giunto(i) = .giunto(i).Clone
                    Next
                Else
                    par(2) = .par(2).Clone
                    strAdd(2) = .strAdd(2).Clone
                    par(0) = .par(0).Clone
                    strAdd(0) = .par(0).Clone
                    strAdd(0) = .strAdd(9).Clone
                    par(6) = .par(6).Clone
                    strAdd(6) = .strAdd(6).Clone
                    giunto(2) = .giunto(2).Clone
                End If

                ' Lnfw cells 1..4 by 1..3 are filled from the divisorio's Dnfw, and row 0 and
                ' column 0 are left as they are.
                For i = 1 To 4
                    For j = 1 To 3
                        Lnfw(i, j) = .Dnfw(i, j)
                    Next
                Next

                .CalcIndice()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Subtracts 10·log10(Vol/30) from the index. For example, Indice 60 with Vol 60 gives 60 −
    ''' 3.01 = 56.99. A volume of zero or less returns 0, which avoids the logarithm of a
    ''' non-positive number.
    ''' </summary>
    Public Overrides ReadOnly Property DnTw As Double
        Get
            If Vol > 0 Then
                Return Indice - 10 * Math.Log10(Vol / 30)
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Default indexed property that exposes one sensitivity coefficient; valid indices are 0..15.
    ''' </summary>
    Default ReadOnly Property C(Index As Integer) As Double
        Get
            Return mC(Index)
        End Get
    End Property

    ReadOnly Property ULw As Double
        Get
            Return mULw
        End Get
    End Property

    ''' <summary>
    ''' Exposes one path level from mLij; valid indices are 0..4 and 0..3.
    ''' </summary>
    ReadOnly Property Lij(Index As Integer, Index1 As Integer) As Double
        Get
            Return mLij(Index, Index1)
        End Get
    End Property

    ''' <summary>
    ''' Recomputes path levels, the energy sum mIndice and the uncertainty. All three are skipped,
    ''' and keep their old values, when the layout's base element has zero mass or zero area.
    ''' </summary>
    Public Overrides Sub CalcIndice()
        ' Only cells 1..4 by 1..3 are cleared, because (0,0) is always overwritten below and the
        ' other cells are never read.
        For i = 1 To 4
            For j = 1 To 3
                mLij(i, j) = 0
            Next
        Next
        With par
            ' Index 2 * (Tipo \ 10) selects par(0) for layout 0 and par(2) for layout 1, the
            ' element whose area scales every path.
            If par(2 * (Tipo \ 10)).MassaSup <> 0 AndAlso
                    par(2 * (Tipo \ 10)).Area <> 0 Then
                ' BKijLab = 3 takes path levels from the laboratory Lnfw values; 0 lets CalcKij
                ' derive the joint factors first; any other value reuses the Kij values loaded by
                ' Apri.
                If BKijLab = 3 Then
                    CalcLijLab()
                Else
                    If BKijLab = 0 Then
                        CalcKij()
                    End If
                    CalcLij()
                End If

                ' Direct path from par(0): its Lnw minus the upper layer's DeltaLw, minus all of
                ' strAdd(9)'s DeltaLw when there is no upper layer, or half of it otherwise. For
                ' example, 78 − 20 − 0.5·4 = 56.
                mLij(0, 0) = par(0).Acu.Lnw - strAdd(0).Acu.DeltaLw
                If strAdd(0).Acu.DeltaLw = 0 Then
                    mLij(0, 0) -= strAdd(9).Acu.DeltaLw
                Else
                    mLij(0, 0) -= 0.5 * strAdd(9).Acu.DeltaLw
                End If

                Dim sum As Double
                ' Layout 1 sums only its two flanking paths. Layout 0 adds the direct path to four
                ' side paths, and a side with no joint length adds 10^0 = 1, which is negligible.
                If Tipo \ 10 = 1 Then
                    sum = 0
                    For i = 1 To 2
                        sum += Math.Exp(mLij(2, i) * Math.Log(10) / 10)
                    Next
                Else
                    ' Math.Exp(x·ln10/10) equals 10^(x/10), which turns a dB level into relative
                    ' energy.
                    sum = Math.Exp(mLij(0, 0) * Math.Log(10) / 10)
                    For j = 1 To 4
                        sum += Math.Exp(mLij(j, 3) * Math.Log(10) / 10)
                    Next
                End If
                ' Converts the energy sum back to dB. For example, two paths of 60 dB give
                ' 10·log10(2·10^6) = 63.01.
                mIndice = 10 * Math.Log10(sum)

                ' Must follow the path calculation, because the coefficients are shares of the
                ' same path energies.
                CalcIncertezza()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Converts each laboratory value to a path level by subtracting 10·log10(Af·S/(l·Ljw)), with
    ''' Af = 4.5, Ljw = 10, S the base area and l the joint length.
    ''' </summary>
    Private Sub CalcLijLab()
        Dim Ljw As Double = 10
        Dim Af As Double = 4.5
        If Tipo \ 10 = 1 Then
            For i = 1 To 2
                ' For example, Lnfw 50 with area 20 and length 4 gives 4.5·20/40 = 2.25, so 50 −
                ' 3.52 = 46.48.
                mLij(2, i) = Lnfw(2, i) - 10 * Math.Log10(Af * par(2).Area / (giunto(2).Lungh * Ljw))
            Next
        Else
            For i = 1 To 4
                ' Layout 0 scales by par(0)'s area and by the length of each of the four joints.
                mLij(i, 3) = Lnfw(i, 3) - 10 * Math.Log10(Af * par(0).Area / (giunto(i).Lungh * Ljw))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds each flanking level from the base Lnw less its layer, plus half the Rw difference
    ''' between base and flanking element, minus Kij and 10·log10(S/l), minus the flanking layer's
    ''' DeltaRw.
    ''' </summary>
    Private Sub CalcLij()
        Dim k As Double
        If Tipo \ 10 = 1 Then
            ' k is the base element's Lnw after its own layer's DeltaLw; every path in this layout
            ' starts from it.
            k = par(2).Acu.Lnw - strAdd(2).Acu.DeltaLw
            ' A joint of zero length means the path is absent; both levels are set to 0 and the
            ' logarithm of S/0 is never taken.
            If giunto(2).Lungh > 0 Then
                ' For example, k 58, Rw 55 against 51, Kij 10, area 20 and length 4 give 58 + 2 −
                ' 10 − 6.99 = 43.01.
                mLij(2, 1) = k + (par(2).Acu.Rw - par(6).Acu.Rw) / 2 - mKij(2, 1) - 10 * Math.Log10(par(2).Area / giunto(2).Lungh)
                mLij(2, 2) = k + (par(2).Acu.Rw - par(0).Acu.Rw) / 2 - mKij(2, 2) - 10 * Math.Log10(par(2).Area / giunto(2).Lungh)
                ' The flanking DeltaRw counts in full only when no impact layer is present;
                ' otherwise only half of it is subtracted.
                If strAdd(0).Acu.DeltaLw + strAdd(2).Acu.DeltaLw = 0 Then
                    mLij(2, 1) -= strAdd(6).Acu.DeltaRw
                    mLij(2, 2) -= strAdd(0).Acu.DeltaRw
                Else
                    mLij(2, 1) -= 0.5 * strAdd(6).Acu.DeltaRw
                    mLij(2, 2) -= 0.5 * strAdd(0).Acu.DeltaRw
                End If
            Else
                For i = 1 To 2
                    mLij(2, i) = 0
                Next
            End If
        Else
            ' Layout 0: the side wall for joint j is par(j + 4) and its layer is strAdd(j + 4), so
            ' joints 1..4 map to elements 5..8.
            k = par(0).Acu.Lnw - strAdd(0).Acu.DeltaLw
            For j = 1 To 4
                If giunto(j).Lungh > 0 Then
                    ' Same formula as layout 1, with par(0) as the base and each side's own Rw and
                    ' Kij(j,3).
                    mLij(j, 3) = k + (par(0).Acu.Rw - par(j + 4).Acu.Rw) / 2 - mKij(j, 3) - 10 * Math.Log10(par(0).Area / giunto(j).Lungh)
                    If strAdd(0).Acu.DeltaLw + strAdd(2).Acu.DeltaLw = 0 Then
                        mLij(j, 3) -= strAdd(j + 4).Acu.DeltaRw
                    Else
                        mLij(j, 3) -= 0.5 * strAdd(j + 4).Acu.DeltaRw
                    End If
                Else
                    ' A missing joint yields level 0; CalcIndice still adds 10^0 for it.
                    mLij(j, 3) = 0
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills the coefficient array from the path energies and sets mULw to sqrt(0.64 + 4·Σc²).
    ''' </summary>
    Private Sub CalcIncertezza()
        ' dvar repeats the energy sum used for mIndice, so each coefficient below is a share of
        ' the total energy.
        Dim dvar As Double
        If Tipo \ 10 = 1 Then
            dvar = Math.Exp(mLij(2, 1) * Math.Log(10) / 10) + Math.Exp(mLij(2, 2) * Math.Log(10) / 10)
        Else
            dvar = Math.Exp(mLij(0, 0) * Math.Log(10) / 10)
            For i = 1 To 4
                dvar += Math.Exp(mLij(i, 3) * Math.Log(10) / 10)
            Next
        End If
        ' Clearing first guarantees that coefficients unused by the current layout or by absent
        ' layers contribute nothing.
        For i = 0 To 15
            mC(i) = 0
        Next
        ' The base element's coefficient is always 1.
        mC(0) = 1
        ' A layer counts as present unless its DeltaLw and mass are both zero and its description
        ' is empty; a present layer on the base gets coefficient −1.
        If Not (strAdd(2 * (Tipo \ 10)).Acu.DeltaLw = 0 And strAdd(2 * (Tipo \ 10)).Acu.MassaSup = 0 And strAdd(2 * (Tipo \ 10)).Descr = "") Then
            mC(1) = -1
        End If
        ' The lower layer strAdd(9) is used only in layout 0. Its coefficient is minus the
        ' direct-path share, and it is halved when an upper layer exists, matching the half
        ' weighting in CalcIndice.
        If Tipo \ 10 = 0 AndAlso
            Not (strAdd(9).Acu.DeltaLw = 0 And strAdd(9).Acu.MassaSup = 0 And strAdd(9).Descr = "") Then
            mC(2) = -Math.Exp(mLij(0, 0) * Math.Log(10) / 10)
            If strAdd(0).Acu.DeltaLw > 0 Then mC(2) = 0.5 * mC(2)
            mC(2) /= dvar
        End If


        ' Coefficient 3 is plus half the flanking share. Coefficients 4 and 5 (layout 1) or 4..7
        ' (layout 0) are minus half of each path's share.
        If Tipo \ 10 = 1 Then
            mC(3) = 0.5 * (Math.Exp(mLij(2, 1) * Math.Log(10) / 10) + Math.Exp(mLij(2, 2) * Math.Log(10) / 10))
            mC(3) /= dvar
            mC(4) = -0.5 * Math.Exp(mLij(2, 1) * Math.Log(10) / 10) / dvar
            mC(5) = -0.5 * Math.Exp(mLij(2, 2) * Math.Log(10) / 10) / dvar
        Else
            For i = 1 To 4
                mC(3) += 0.5 * Math.Exp(mLij(i, 3) * Math.Log(10) / 10)
            Next
            mC(3) /= dvar
            For j = 1 To 4
                mC(j + 3) = -0.5 * Math.Exp(mLij(j, 3) * Math.Log(10) / 10) / dvar
            Next
        End If
        ' Flanking-layer coefficients go in 8..9 for layout 1 or 8..11 for layout 0. Each is minus
        ' its path's share, halved when the base has an impact layer.
        If Tipo \ 10 = 1 Then
            If Not (strAdd(6).Acu.DeltaRw = 0 And strAdd(6).Acu.MassaSup = 0 And strAdd(6).Descr = "") Then
                mC(8) = -Math.Exp(mLij(2, 1) * Math.Log(10) / 10)
                If strAdd(2).Acu.DeltaLw > 0 Then mC(8) = 0.5 * mC(8)
                mC(8) /= dvar
            End If
            If Not (strAdd(0).Acu.DeltaRw = 0 And strAdd(0).Acu.MassaSup = 0 And strAdd(0).Descr = "") Then
                mC(9) = -Math.Exp(mLij(2, 2) * Math.Log(10) / 10)
                If strAdd(2).Acu.DeltaLw > 0 Then mC(9) = 0.5 * mC(9)
                mC(9) /= dvar
            End If
        Else
            ' The test and the halving here refer to strAdd(0), the base layer in layout 0.
            For j = 1 To 4
                If Not (strAdd(j + 4).Acu.DeltaRw = 0 And strAdd(j + 4).Acu.MassaSup = 0 And strAdd(j + 4).Descr = "") Then
                    mC(7 + j) = -Math.Exp(mLij(j, 3) * Math.Log(10) / 10)
                    If strAdd(0).Acu.DeltaLw > 0 Then mC(7 + j) = 0.5 * mC(7 + j)
                    mC(7 + j) /= dvar
                End If
            Next
        End If

        ' Coefficients 12..13 or 12..15 are minus the full share of each path.
        If Tipo \ 10 = 1 Then
            mC(12) = -Math.Exp(mLij(2, 1) * Math.Log(10) / 10) / dvar
            mC(13) = -Math.Exp(mLij(2, 2) * Math.Log(10) / 10) / dvar
        Else
            For j = 1 To 4
                mC(11 + j) = -Math.Exp(mLij(j, 3) * Math.Log(10) / 10) / dvar
            Next
        End If
        ' Worked case: with only c0 = 1 and c1 = −1 the sum is 0.64 + 4 + 4 = 8.64, so mULw =
        ' 2.94.
        mULw = 0.64
        For i = 0 To 15
            mULw += 4 * mC(i) * mC(i)
        Next
        mULw = Math.Sqrt(mULw)

    End Sub

    ''' <summary>
    ''' Adds nothing to the base row output.
    ''' </summary>
    Public Overrides Sub ScriviRiga(grd As Windows.Forms.DataGridView, index As Integer)
        MyBase.ScriviRiga(grd, index)
    End Sub

    ''' <summary>
    ''' Appends a report section with a geometry table, an element table, a joint table, a path
    ''' table and a results table with limit checks. Element, side and path images are loaded from
    ''' the application's IMG folder, and a missing file there raises an exception.
    ''' </summary>
    Public Overrides Sub ScriviCalc(sec As Section)
        With sec
            .AddParagraph(Descr, "Heading3")
            .AddParagraph()
            .AddParagraph().AddFormattedText("Dati geometrici", TextFormat.Bold)
            ' Starts from a clone of a shared template table, so that template stays unchanged
            ' across reports.
            .Add(ZenvozoRtfRep.Table2.Clone)

            Dim t As Tables.Table = .LastTable
            Dim row As Tables.Row = t.AddRow
            row(0).AddParagraph("Area del pavimento [m²]")
            row(1).AddParagraph(par(0).Area.ToString("0.00"))
            .AddParagraph()
            .AddParagraph().AddFormattedText("Elementi che compongono la struttura", TextFormat.Bold)
            t = .AddTable
            t.Borders.Width = 1
            t.Rows.VerticalAlignment = Tables.VerticalAlignment.Center
            t.AddColumn("1cm")
            t.Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
            t.Columns(0).Format.Alignment = ParagraphAlignment.Center
            t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Center
            t.AddColumn("4.5cm").Format.Alignment = ParagraphAlignment.Left
            t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Right
            t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Right
            t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Right
            t.AddColumn("3.5cm").Format.Alignment = ParagraphAlignment.Left
            t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right

            row = t.AddRow
            row.Shading.Color = ZenvozoRtfRep.lightGray
            row.Format.Alignment = ParagraphAlignment.Center
            row(2).AddParagraph("Struttura di base")
            ZenvozoRtfRep.FT(row(3).AddParagraph("M"), "s", "ped").T(String.Format("{0}[kg/m²]", vbNewLine))
            ZenvozoRtfRep.FT(row(4).AddParagraph("L"), "n,eq,w", "ped").T(String.Format("{0}[dB]", vbNewLine))
            ZenvozoRtfRep.FT(row(5).AddParagraph("R"), "w", "ped").T(String.Format("{0}[dB]", vbNewLine))
            row(6).AddParagraph("Strato addizionale")
            ZenvozoRtfRep.FT(ZenvozoRtfRep.FT(ZenvozoRtfRep.FT(ZenvozoRtfRep.FT(row(7).AddParagraph(), "D", "sym").T("L"), "w", "ped").T(" / "), "D", "sym").T("R"), "w", "ped").T(String.Format("{0}[dB]", vbNewLine))
            Dim str As String
            ' Element slots shown in layout 1, in row order: base par(2), then par(0), then
            ' par(6).
            Dim idx As Integer() = {2, 0, 6}

            ' Layout 1 rows are labelled S, 1 and 2 by replacing "0" with "S". Only the base row
            ' shows Lnw and DeltaLw; the others show Rw and DeltaRw.
            If Tipo \ 10 = 1 Then
                For i = 0 To 2
                    row = t.AddRow
                    row(0).AddParagraph(i.ToString.Replace("0", "S"))
                    str = My.Application.Info.DirectoryPath & "\IMG\pareti\par" & i.ToString.Replace("0", "S") & "d(1).png"
                    ZenvozoRtfRep.P(row(1).AddParagraph(), System.Drawing.Image.FromFile(str), 1)
                    row(2).AddParagraph(par(idx(i)).Descr)
                    row(3).AddParagraph(par(idx(i)).MassaSup.ToString("0.0"))
                    row(5).AddParagraph(par(idx(i)).Acu.Rw.ToString("0.0"))
                    row(6).AddParagraph(strAdd(idx(i)).Descr)
                    If i = 0 Then
                        row(4).AddParagraph(par(idx(i)).Acu.Lnw.ToString("0.0"))
                        row(7).AddParagraph(strAdd(idx(i)).Acu.DeltaLw.ToString("0.0"))
                    Else
                        row(7).AddParagraph(strAdd(idx(i)).Acu.DeltaRw.ToString("0.0"))
                    End If
                Next
            Else
                ' Layout 0 gives the base element two merged rows, one for its upper layer
                ' strAdd(0) and one for its lower layer strAdd(9).
                row = t.AddRow
                row(0).MergeDown = 1
                row(0).AddParagraph("S")
                row(1).MergeDown = 1
                str = My.Application.Info.DirectoryPath & "\IMG\pareti\parSg.png"
                ZenvozoRtfRep.P(row(1).AddParagraph(), System.Drawing.Image.FromFile(str), 1)
                row(2).MergeDown = 1
                row(2).AddParagraph(par(0).Descr)
                row(3).MergeDown = 1
                row(3).AddParagraph(par(0).MassaSup.ToString("0.0"))
                row(4).MergeDown = 1
                row(4).AddParagraph(par(0).Acu.Lnw.ToString("0.0"))
                row(5).MergeDown = 1
                row(5).AddParagraph(par(0).Acu.Rw.ToString("0.0"))
                row(6).AddParagraph(String.Format("Lato superiore: {0}", strAdd(0).Descr))
                row(7).AddParagraph(strAdd(0).Acu.DeltaLw.ToString("0.0"))
                row = t.AddRow
                row(6).AddParagraph(String.Format("Lato inferiore: {0}", strAdd(9).Descr))
                row(7).AddParagraph(strAdd(9).Acu.DeltaLw.ToString("0.0"))
                ' Rows 1..8 list par(1..8). Zero Lnw or Rw values and layers with empty
                ' descriptions leave their cells blank.
                For i = 1 To 8
                    row = t.AddRow
                    row(0).AddParagraph(i.ToString)
                    str = My.Application.Info.DirectoryPath & "\IMG\pareti\par" & i & "g.png"
                    ZenvozoRtfRep.P(row(1).AddParagraph(), System.Drawing.Image.FromFile(str), 1)
                    row(2).AddParagraph(par(i).Descr)
                    row(3).AddParagraph(par(i).MassaSup.ToString("0.0"))
                    If par(i).Acu.Lnw > 0 Then row(4).AddParagraph(par(i).Acu.Lnw.ToString("0.0"))
                    If par(i).Acu.Rw > 0 Then row(5).AddParagraph(par(i).Acu.Rw.ToString("0.0"))
                    If Not String.IsNullOrEmpty(strAdd(i).Descr) Then
                        row(6).AddParagraph(strAdd(i).Descr)
                        ' When a layer has both DeltaLw and DeltaRw, both values are placed in the
                        ' same cell as separate paragraphs.
                        If strAdd(i).Acu.DeltaLw <> 0 Then row(7).AddParagraph(strAdd(i).Acu.DeltaLw.ToString("0.0"))
                        If strAdd(i).Acu.DeltaRw <> 0 Then row(7).AddParagraph(strAdd(i).Acu.DeltaRw.ToString("0.0"))
                    End If
                Next
            End If

            .AddPageBreak()

            .AddParagraph().AddFormattedText("Giunti", TextFormat.Bold)
            t = .AddTable
            t.Borders.Width = 1
            t.Rows.VerticalAlignment = Tables.VerticalAlignment.Center
            t.AddColumn("1cm")
            t.Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
            t.Columns(0).Format.Alignment = ParagraphAlignment.Center
            t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Center
            t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Center
            t.AddColumn("7cm").Format.Alignment = ParagraphAlignment.Left
            t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right
            t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right
            t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right

            row = t.AddRow
            row.Shading.Color = ZenvozoRtfRep.lightGray
            row.Format.Alignment = ParagraphAlignment.Center
            row(1).AddParagraph("Lato")
            row(3).AddParagraph("Tipo di collegamento")
            row(4).AddParagraph(String.Format("L{0}[m]", vbNewLine))
            row(5).AddParagraph(String.Format("s'{0}[MN/m³]", vbNewLine))
            row(6).AddParagraph(String.Format("n{0}[kN/m²]", vbNewLine))
            ' Layout 1 lists only joint 2. Layout 0 lists joints 1..4, labelled S-5..S-8 after
            ' their side walls.
            If Tipo \ 10 = 1 Then
                row = t.AddRow
                row(0).AddParagraph("2")
                str = My.Application.Info.DirectoryPath & "\IMG\lati\lato2d.png"
                ZenvozoRtfRep.P(row(1).AddParagraph(), System.Drawing.Image.FromFile(str), 1)
                Try
                    ' Joint type 100 takes its image path from the user database. If several rows
                    ' match, the last one read sets the path.
                    If giunto(2).Tipo = 100 Then
                        Dim cmdGiunto As New SQLiteCommand("SELECT ID,azienda FROM giunti WHERE testo=@testo", ZenvozoIO.connUte)
                        cmdGiunto.Parameters.AddWithValue("@testo", giunto(2).Descr)
                        Dim DR As SQLiteDataReader = cmdGiunto.ExecuteReader
                        While DR.Read
                            Dim id As Integer = DR("ID")
                            Dim azie As String = DR("azienda").ToString
                            str = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO\GIUNTI\" & azie & "\" & id.ToString & ".jpg"
                        End While
                        DR.Close()
                    Else
                        str = My.Application.Info.DirectoryPath & "\IMG\giunti\giunto_tipo_" & giunto(2).Tipo & ".png"
                    End If
                Catch
                    ' Any failure in the lookup leaves str as Nothing, which selects the
                    ' Image_error resource below; only this lookup is guarded.
                    str = Nothing
                End Try

                ZenvozoRtfRep.P(row(2).AddParagraph(), If(str Is Nothing, CType(My.Resources.ResourceManager.GetObject("Image_error"), System.Drawing.Image), System.Drawing.Image.FromFile(str)), 1.4)
                row(3).AddParagraph(giunto(2).Descr)
                row(4).AddParagraph(giunto(2).Lungh.ToString("0.0"))
                ' Stiffness and load are shown only for joint types 5 to 12; other types show
                ' dashes.
                If giunto(2).Tipo > 4 And giunto(2).Tipo < 13 Then
                    row(5).AddParagraph(giunto(2).S1.ToString)
                    row(6).AddParagraph(giunto(2).Carico.ToString)
                Else
                    row(5).AddParagraph("-")
                    row(6).AddParagraph("-")
                End If
            Else

                For i = 1 To 4
                    row = t.AddRow
                    row(0).AddParagraph("S-" & (i + 4).ToString)
                    str = My.Application.Info.DirectoryPath & "\IMG\lati\lato" & i & "g.png"
                    ZenvozoRtfRep.P(row(1).AddParagraph(), System.Drawing.Image.FromFile(str), 1)
                    Try
                        If giunto(i).Tipo = 100 Then
                            Dim cmdGiunto As New SQLiteCommand("SELECT ID,azienda FROM giunti WHERE testo=@testo", ZenvozoIO.connUte)
                            cmdGiunto.Parameters.AddWithValue("@testo", giunto(i).Descr)
                            Dim DR As SQLiteDataReader = cmdGiunto.ExecuteReader
                            While DR.Read
                                Dim id As Integer = DR("ID")
                                Dim azie As String = DR("azienda").ToString
                                str = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO\GIUNTI\" & azie & "\" & id.ToString & ".jpg"
                            End While
                            DR.Close()
                        Else
                            str = My.Application.Info.DirectoryPath & "\IMG\giunti\giunto_tipo_" & giunto(i).Tipo & ".png"
                        End If
                    Catch
                        str = Nothing
                    End Try

                    ZenvozoRtfRep.P(row(2).AddParagraph(), If(str Is Nothing, CType(My.Resources.ResourceManager.GetObject("Image_error"), System.Drawing.Image), System.Drawing.Image.FromFile(str)), 1.4)
                    row(3).AddParagraph(giunto(i).Descr)
                    row(4).AddParagraph(giunto(i).Lungh.ToString("0.0"))
                    If giunto(i).Tipo > 4 And giunto(i).Tipo < 13 Then
                        row(5).AddParagraph(giunto(i).S1.ToString)
                        row(6).AddParagraph(giunto(i).Carico.ToString)
                    Else
                        row(5).AddParagraph("-")
                        row(6).AddParagraph("-")
                    End If
                Next
            End If

            .AddParagraph()
            ZenvozoRtfRep.FT(.AddParagraph().T("L"), "ij", "ped").T(" - Rumore da calpestio per trasmissione laterale relativo al percorso i-j").Format.Font.Bold = True
            t = .AddTable
            t.Borders.Width = 1
            t.Rows.VerticalAlignment = Tables.VerticalAlignment.Center
            t.AddColumn("2cm")
            t.Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
            t.Columns(0).Format.Alignment = ParagraphAlignment.Center
            t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Center
            t.AddColumn("12cm").Format.Alignment = ParagraphAlignment.Left
            t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Right

            row = t.AddRow
            row.Format.Alignment = ParagraphAlignment.Center
            row.Shading.Color = ZenvozoRtfRep.lightGray
            row(0).AddParagraph("Percorso")
            row(2).AddParagraph("Tipo di collegamento")
            ZenvozoRtfRep.FT(row(3).AddParagraph("L"), "ij", "ped").T(String.Format("{0}[dB]", vbNewLine))
            ' In layout 1, row S-1 shows Lij(2,2), the par(0) path, and row S-2 shows Lij(2,1),
            ' the par(6) path, because the index is 3 − j.
            If Tipo \ 10 = 1 Then
                For j = 1 To 2
                    row = t.AddRow
                    row(0).AddParagraph("S-" & j.ToString)
                    str = My.Application.Info.DirectoryPath & "\IMG\percorsi\percS-" & j.ToString & "d.png"
                    ZenvozoRtfRep.P(row(1).AddParagraph(), System.Drawing.Image.FromFile(str), 1)
                    row(2).AddParagraph(giunto(2).Descr)
                    row(3).AddParagraph(Lij(2, 3 - j).ToString("0.00"))
                Next
            Else
                row = t.AddRow
                row(0).AddParagraph("S")
                str = My.Application.Info.DirectoryPath & "\IMG\percorsi\percSg.png"
                ZenvozoRtfRep.P(row(1).AddParagraph(), System.Drawing.Image.FromFile(str), 1)
                ' Layout 0 adds the direct path first, then one row for each side path Lij(j,3).
                row(2).AddParagraph("Trasmissione diretta")
                row(3).AddParagraph(Lij(0, 0).ToString("0.00"))
                For j = 1 To 4
                    row = t.AddRow
                    row(0).AddParagraph("S-" & (j + 4).ToString)
                    str = My.Application.Info.DirectoryPath & "\IMG\percorsi\percS-" & (j + 4) & "g.png"
                    ZenvozoRtfRep.P(row(1).AddParagraph(), System.Drawing.Image.FromFile(str), 1)
                    row(2).AddParagraph(giunto(j).Descr)
                    row(3).AddParagraph(Lij(j, 3).ToString("0.00"))
                Next
            End If

            .AddParagraph()
            .AddParagraph().AddFormattedText("Risultati", StyleNames.Heading4)
            t = .AddTable()
            t.Borders.Width = 1
            t.Rows.VerticalAlignment = Tables.VerticalAlignment.Center
            t.AddColumn("8.5cm").Shading.Color = ZenvozoRtfRep.lightGray
            t.AddColumn("8.5cm").Format.Alignment = ParagraphAlignment.Center

            row = t.AddRow
            row(0).AddParagraph("Incertezza [dB]")
            ' Values come from the last CalcIndice run and are not recalculated here.
            row(1).AddParagraph(ULw.ToString("0.00"))
            row = t.AddRow
            ZenvozoRtfRep.FT(row(0).AddParagraph("L'"), "n,w", "ped").T(" [dB]")
            row(1).AddParagraph(Indice.ToString("0.0"))
            row = t.AddRow
            row(0).AddParagraph("Volume del locale ricevente [m³]")
            row(1).AddParagraph(Vol.ToString)

            row = t.AddRow
            ZenvozoRtfRep.FT(row(0).AddParagraph("L"), "nT,w", "ped").T(" [dB]")
            ' DnTw uses the current Vol, so a volume of zero or less prints 0.0.
            row(1).AddParagraph(DnTw.ToString("0.0"))
            row = t.AddRow
            row.Borders.Width = 0
            row.Shading.Color = Colors.Transparent
            row = t.AddRow
            row(0).AddParagraph("Destinazione d'uso")
            row(1).AddParagraph(modEcho.SdestUsoDescr(DestUso))
            ' Each enabled check compares Indice with one limit column for DestUso: column 0 for
            ' bDPCM and column bTipoAmb for bCAM. V receives 1 for pass and 0 for fail.
            If bDPCM Then
                row = t.AddRow
                ZenvozoRtfRep.FT(row(0).AddParagraph("L'"), "n,w", "ped").T(" massimo DPCM 5/12/97 [dB]")
                row(1).AddParagraph(Item(DestUso, 0).ToString("0.0"))
                row = t.AddRow
                row(0).AddParagraph("Verifica limite DPCM 5/12/97")
                ZenvozoRtfRep.V(row(1).AddParagraph, Convert.ToInt32(Indice <= Item(DestUso, 0)))
            End If
            If bCAM Then
                row = t.AddRow
                ZenvozoRtfRep.FT(row(0).AddParagraph("L'"), "n,w", "ped").T(" massimo CAM 2026 [dB]")
                row(1).AddParagraph(Item(DestUso, bTipoAmb).ToString("0.0"))
                row = t.AddRow
                row(0).AddParagraph("Verifica limite CAM 2026")
                ZenvozoRtfRep.V(row(1).AddParagraph, Convert.ToInt32(Indice <= Item(DestUso, bTipoAmb)))
            End If

            ' User limits use column 3 for the index and column 4 for DnTw, the same columns Apri
            ' and Salva read and write.
            If bUte Then
                row = t.AddRow
                ZenvozoRtfRep.FT(row(0).AddParagraph("L'"), "n,w", "ped").T(" massimo utente [dB]")
                row(1).AddParagraph(Item(DestUso, 3).ToString("0.0"))
                row = t.AddRow
                ZenvozoRtfRep.FT(row(0).AddParagraph("Verifica limite L'"), "n,w", "ped").T(" utente [dB]")
                ZenvozoRtfRep.V(row(1).AddParagraph, Convert.ToInt32(Indice <= Item(DestUso, 3)))

                row = t.AddRow
                ZenvozoRtfRep.FT(row(0).AddParagraph("L'"), "nT,w", "ped").T(" massimo utente [dB]")
                row(1).AddParagraph(Item(DestUso, 4).ToString("0.0"))
                row = t.AddRow
                ZenvozoRtfRep.FT(row(0).AddParagraph("Verifica limite L'"), "nT,w", "ped").T(" utente [dB]")
                ZenvozoRtfRep.V(row(1).AddParagraph, Convert.ToInt32(DnTw <= Item(DestUso, 4)))
            End If

            .AddParagraph()
            .AddPageBreak()
        End With
    End Sub

    ''' <summary>
    ''' Loads from an OleDb database in this order: the header, the elements, the layers, the
    ''' joints, then the laboratory values. Each step after the header is guarded so older files
    ''' with fewer tables still open, and CalcIndice runs at the end.
    ''' </summary>
    Public Overloads Overrides Sub Apri(cnn As OleDbConnection, ID As Integer)
        'apertura di rap_calp
        Dim CMD As New OleDb.OleDbCommand("SELECT rap.*, calpestio.* FROM rap INNER JOIN calpestio " &
                                          String.Format("ON rap.ID=calpestio.ID AND rap.tipo=calpestio.tipo WHERE rap.ID={0} ", ID) &
                                          "ORDER BY calpestio.tipo, calpestio.ID", cnn)
        Dim DR As OleDb.OleDbDataReader
        ' The joined query supplies both rap and calpestio columns. If it fails, calpestio is read
        ' alone, and Apri(DR) then falls back to its defaults.
        Try
            DR = CMD.ExecuteReader
        Catch ex As Exception
            CMD.CommandText = String.Format("SELECT * FROM calpestio WHERE ID={0}", ID)
            DR = CMD.ExecuteReader
        End Try
        ' The first row is assumed to exist; the result of Read is not checked.
        DR.Read()
        Apri(DR)
        DR.Close()

        'apertura di pareti
        Try
            ' IDpar holds the element slot, so rows fill par by index; any slot without a row
            ' keeps its blank element.
            CMD.CommandText = String.Format("SELECT * FROM calpElem WHERE ID={0} ORDER BY IDpar", ID)
            DR = CMD.ExecuteReader
            While DR.Read
                Dim cat As String = DR("cat").ToString
                Dim Descr As String = DR("descr").ToString
                Dim nr As Integer = DR("IDpar")
                par(nr) = modEcho.CreaParete(cat, Descr)
                par(nr).Apri(cnn, "calpElem", "calpElemMat", ID, nr, "")
                par(nr).Area = DR("area")
            End While
            DR.Close()
        Catch ex As Exception
            DR.Close()
            ' Fallback for files without calpElem: the base element and its upper layer are
            ' rebuilt from columns of the calpestio row.
            CMD.CommandText = String.Format("SELECT * FROM calpestio WHERE ID={0}", ID)
            DR = CMD.ExecuteReader
            DR.Read()
            par(0).Descr = DR("descrsol").ToString
            par(0).MassaSup = DR("massasol")
            par(0).Acu.Lnw = DR("Lnw")
            strAdd(0).Descr = DR("descrmass").ToString
            strAdd(0).MassaSup = DR("massamass")
            strAdd(0).Acu.DeltaLw = DR("deltaLnw")
            DR.Close()
        End Try

        Try
            ' Layers are created by category and then load their own materials from calpAdd and
            ' calpAddMat.
            CMD.CommandText = String.Format("SELECT * FROM calpAdd WHERE ID={0} ORDER BY IDpar", ID)
            DR = CMD.ExecuteReader
            While DR.Read
                Dim cat As String = DR("cat").ToString
                Dim Descr As String = DR("descr").ToString
                Dim nr As Integer = DR("IDpar")
                strAdd(nr) = modEcho.CreaParete(cat, Descr)
                strAdd(nr).Apri(cnn, "calpAdd", "calpAddMat", ID, nr, "")
            End While
            DR.Close()
        Catch
        End Try

        Try
            CMD.CommandText = String.Format("SELECT * FROM calpGiunti WHERE ID={0} ORDER BY nr", ID)
            DR = CMD.ExecuteReader
            While DR.Read
                ' Column nr selects which joint slot reads the row.
                giunto(DR("nr")).Apri(DR)
            End While
            DR.Close()
        Catch
        End Try

        Try
            ' BKijLab = 3 stores the rows' values as laboratory levels; other non-zero values
            ' store the same Lnfw column into Kij.
            If BKijLab > 0 Then
                CMD.CommandText = String.Format("SELECT * FROM calpGiuntiLab WHERE ID={0}", ID)
                DR = CMD.ExecuteReader
                While DR.Read
                    If BKijLab = 3 Then
                        Lnfw(DR("nrI"), DR("nrJ")) = DR("Lnfw")
                    Else
                        Kij(DR("nrI"), DR("nrJ")) = DR("Lnfw")
                    End If
                End While
                DR.Close()
            End If
        Catch
        End Try
        ' Rebuilds the derived results from the freshly loaded inputs.
        CalcIndice()
    End Sub

    ''' <summary>
    ''' SQLite version of the loader. The header read is not guarded, while the element and layer
    ''' reads retry with an nr column when IDpar is missing.
    ''' </summary>
    Public Overloads Overrides Sub Apri(cnn As SQLiteConnection, ID As Integer)
        'apertura di rap_calp
        Dim CMD As New SQLiteCommand(String.Format("SELECT * FROM calpestio WHERE ID={0}", ID), cnn)
        Dim DR As SQLiteDataReader = CMD.ExecuteReader
        DR.Read()
        Apri(DR)
        DR.Close()

        'apertura di pareti
        Try
            CMD.CommandText = String.Format("SELECT * FROM calpElem WHERE ID={0} ORDER BY IDpar", ID)
            DR = CMD.ExecuteReader
            While DR.Read
                Dim cat As String = DR("cat").ToString
                Dim Descr As String = DR("descr").ToString
                Dim nr As Integer = DR("IDpar")
                par(nr) = modEcho.CreaParete(cat, Descr)
                par(nr).Apri(cnn, "calpElem", "calpElemMat", ID, nr, "")
                par(nr).Area = DR("area")
            End While
            DR.Close()
        Catch
            DR.Close()
            ' The retry keys slots on nr instead of IDpar and otherwise does the same as the first
            ' read.
            CMD.CommandText = String.Format("SELECT * FROM calpElem WHERE ID={0} ORDER BY nr", ID)
            DR = CMD.ExecuteReader
            While DR.Read
                Dim cat As String = DR("cat").ToString
                Dim Descr As String = DR("descr").ToString
                Dim nr As Integer = DR("nr")
                par(nr) = modEcho.CreaParete(cat, Descr)
                par(nr).Apri(cnn, "calpElem", "calpElemMat", ID, nr, "")
                par(nr).Area = DR("area")
            End While
            DR.Close()
        End Try

        Try
            CMD.CommandText = String.Format("SELECT * FROM calpAdd WHERE ID={0} ORDER BY IDpar", ID)
            DR = CMD.ExecuteReader
            While DR.Read
                Dim cat As String = DR("cat").ToString
                Dim Descr As String = DR("descr").ToString
                Dim nr As Integer = DR("IDpar")
                strAdd(nr) = modEcho.CreaParete(cat, Descr)
                strAdd(nr).Apri(cnn, "calpAdd", "calpAddMat", ID, nr, "")
            End While
            DR.Close()
        Catch
            DR.Close()
            ' The retry also sets each layer's area from the row, which the IDpar read does not
            ' do.
            CMD.CommandText = String.Format("SELECT * FROM calpAdd WHERE ID={0} ORDER BY nr", ID)
            DR = CMD.ExecuteReader
            While DR.Read
                Dim cat As String = DR("cat").ToString
                Dim Descr As String = DR("descr").ToString
                Dim nr As Integer = DR("nr")
                strAdd(nr) = modEcho.CreaParete(cat, Descr)
                strAdd(nr).Apri(cnn, "calpAdd", "calpAddMat", ID, nr, "")
                strAdd(nr).Area = DR("area")
            End While
            DR.Close()
        End Try

        Try
            CMD.CommandText = String.Format("SELECT * FROM calpGiunti WHERE ID={0} ORDER BY nr", ID)
            DR = CMD.ExecuteReader
            While DR.Read
                giunto(DR("nr")).Apri(DR)
            End While
            DR.Close()
        Catch
        End Try

        Try
            ' Same rule as the OleDb loader: BKijLab decides whether rows fill Lnfw or Kij.
            If BKijLab > 0 Then
                CMD.CommandText = String.Format("SELECT * FROM calpGiuntiLab WHERE ID={0}", ID)
                DR = CMD.ExecuteReader
                While DR.Read
                    If BKijLab = 3 Then
                        Lnfw(DR("nrI"), DR("nrJ")) = DR("Lnfw")
                    Else
                        Kij(DR("nrI"), DR("nrJ")) = DR("Lnfw")
                    End If
                End While
                DR.Close()
            End If
        Catch
        End Try

        CalcIndice()
    End Sub

    ''' <summary>
    ''' Reads header fields from any data reader and checks column names, ignoring case, so older
    ''' tables with missing columns fall back to defaults.
    ''' </summary>
    Public Overloads Overrides Sub Apri(DR As IDataReader)
        ' Collecting the names once lets each optional column be tested without an exception.
        Dim columns As HashSet(Of String) = Enumerable.Range(0, DR.FieldCount).Select(Function(i) DR.GetName(i)).ToHashSet(StringComparer.OrdinalIgnoreCase)
        ' The rap.tipo name appears only in the OleDb joined query; it is used without the
        ' remapping below.
        If columns.Contains("rap.tipo") Then
            Tipo = DR("rap.tipo")
        Else
            Tipo = DR("tipo")
            ' Stored types 7 and 17 are read as 3 and 13, keeping layouts 0 and 1 apart.
            Select Case Tipo
                Case 7
                    Tipo = 3
                Case 17
                    Tipo = 13
            End Select
        End If
        Descr = DR("descr").ToString
        If columns.Contains("vol") Then Vol = DR("vol")
        ' Mui and destUso are read only when both columns exist; otherwise DestUso comes from the
        ' program-wide setting and Mui is left unchanged.
        If columns.Contains("Mui") AndAlso columns.Contains("destUso") Then
            Mui = DR("Mui")
            DestUso = DR("destUso")
        Else
            DestUso = modEcho.Prog.DestUso
        End If
        ' Tables without bLijLab default to 0, so CalcIndice then derives Kij itself.
        BKijLab = If(columns.Contains("bLijLab"), DR("bLijLab"), 0)
        ' Only the presence of bDPCM is checked; the other flag and limit columns are expected
        ' whenever it is present.
        If columns.Contains("bDPCM") Then
            bDPCM = Convert.ToBoolean(DR("bDPCM"))
            bCAM = Convert.ToBoolean(DR("bCAM"))
            bUte = Convert.ToBoolean(DR("bUte"))
            bTipoAmb = Convert.ToByte(DR("bTipoAmb"))
            Item(DestUso, 3) = DR("indiceUte")
            Item(DestUso, 4) = DR("DnTwUte")
        Else
            ' Without flag columns only the bDPCM check is enabled, and bTipoAmb is 1 for types
            ' ending in 3 and 2 otherwise; for example 3 and 13 give 1.
            bDPCM = True
            bTipoAmb = If(Tipo Mod 10 = 3, 1, 2)
        End If
    End Sub

    ''' <summary>
    ''' Writes the header rows to rap and calpestio inside one transaction, then has elements 0..8,
    ''' layers 0..9 and joints 1..4 save themselves after the commit.
    ''' </summary>
    Public Overloads Overrides Sub Salva(cnn As OleDbConnection, ID As Integer)
        ' Only the two header inserts belong to this transaction; the child saves and SalvaLnfw
        ' run after the commit.
        Dim trans As OleDbTransaction = cnn.BeginTransaction
        Dim CMD As New OleDbCommand
        With CMD
            .Connection = cnn
            .Transaction = trans
            ' OleDb binds parameters by position, so the AddWithValue order must match the order
            ' of the placeholders in the statement.
            .CommandText = "INSERT INTO rap (ID, tipo, destUso, bDPCM, bCAM, bUte, bTipoAmb, Mui, indiceUte, DnTwUte) VALUES (@ID, @tipo, @destUso, @bDPCM, @bCAM, @bUte, @bTipoAmb, @Mui, @indiceUte, @DnTwUte)"
            With .Parameters
                .AddWithValue("@ID", ID)
                .AddWithValue("@tipo", Tipo)
                .AddWithValue("@destUso", DestUso)
                .AddWithValue("@bDPCM", bDPCM)
                .AddWithValue("@bCAM", bCAM)
                .AddWithValue("@bUte", bUte)
                .AddWithValue("@bTipoAmb", bTipoAmb)
                .AddWithValue("@Mui", Mui)
                .AddWithValue("@indiceUte", Item(DestUso, 3))
                .AddWithValue("@DnTwUte", Item(DestUso, 4))
            End With
            .ExecuteNonQuery()
            ' Clearing the parameters first keeps rap's values from being bound to calpestio's
            ' placeholders.
            .CommandText = "INSERT INTO calpestio (ID, tipo, descr, vol, indice, bLijLab) VALUES (@ID, @tipo, @descr, @vol, @indice, @bLijLab)"
            With .Parameters
                .Clear()
                .AddWithValue("@ID", ID)
                .AddWithValue("@tipo", Tipo)
                .AddWithValue("@descr", Descr)
                .AddWithValue("@vol", Vol)
                .AddWithValue("@indice", Indice)
                .AddWithValue("@bLijLab", BKijLab)
            End With
            .ExecuteNonQuery()
            trans.Commit()

            For i As Integer = 0 To 8
                par(i).Salva(cnn, "calpElem", "calpElemMat", ID, i)
            Next
            For i As Integer = 0 To 9
                strAdd(i).Salva(cnn, "calpAdd", "calpAddMat", ID, i)
            Next
            For i As Integer = 1 To 4
                giunto(i).Salva(cnn, "calp", ID, i)
            Next
            ' Laboratory rows are written only when BKijLab is non-zero, matching how Apri reads
            ' them back.
            If BKijLab > 0 Then SalvaLnfw(cnn, ID)
        End With
    End Sub

    ''' <summary>
    ''' Inserts twelve rows, one for each cell 1..4 by 1..3, all in one transaction.
    ''' </summary>
    Private Sub SalvaLnfw(cnn As OleDbConnection, ID As Integer)
        Dim trans As OleDbTransaction = cnn.BeginTransaction
        With New OleDbCommand("", cnn) With {.Transaction = trans}
            ' The value column is always Lnfw; with BKijLab = 3 it holds laboratory levels,
            ' otherwise Kij factors, and Apri reads it the same way.
            If BKijLab = 3 Then
                For i As Integer = 1 To 4
                    For j As Integer = 1 To 3
                        .CommandText = "INSERT INTO calpGiuntiLab (ID, nrI, nrJ, Lnfw) VALUES (@ID, @nrI, @nrJ, @Lnfw)"
                        With .Parameters
                            .Clear()
                            .AddWithValue("@ID", ID)
                            .AddWithValue("@nrI", i)
                            .AddWithValue("@nrJ", j)
                            .AddWithValue("@Lnfw", Lnfw(i, j))
                        End With
                        .ExecuteNonQuery()
                    Next
                Next
            Else
                For i As Integer = 1 To 4
                    For j As Integer = 1 To 3
                        .CommandText = "INSERT INTO calpGiuntiLab (ID, nrI, nrJ, Lnfw) VALUES (@ID, @nrI, @nrJ, @Lnfw)"
                        With .Parameters
                            .Clear()
                            .AddWithValue("@ID", ID)
                            .AddWithValue("@nrI", i)
                            .AddWithValue("@nrJ", j)
                            .AddWithValue("@Lnfw", Kij(i, j))
                        End With
                        .ExecuteNonQuery()
                    Next
                Next
            End If
            trans.Commit()
        End With
    End Sub


    ''' <summary>
    ''' SQLite save of the calpestio row plus elements, layers, joints and, when enabled, laboratory
    ''' rows; volume and limit flags are not part of this row.
    ''' </summary>
    Public Overloads Overrides Sub Salva(cnn As SQLiteConnection, ID As Integer)
        Dim cmd As New SQLiteCommand With {.Connection = cnn,
                                           .CommandText = "INSERT INTO calpestio (ID, tipo, descr, indice, bLijLab) VALUES (@ID, @tipo, @descr, @indice, @bLijLab)"}
        With cmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@descr", Descr)
            .AddWithValue("@indice", Indice)
            .AddWithValue("@bLijLab", BKijLab)
        End With
        ' If the insert fails, the bLijLab column is added and the insert is tried once more; a
        ' second failure propagates to the caller.
        Try
            cmd.ExecuteNonQuery()
        Catch
            Try
                Call New SQLiteCommand("ALTER TABLE calpestio ADD bLijLab TINYINT DEFAULT 0", cnn).ExecuteNonQuery()
            Catch
            End Try
            cmd.ExecuteNonQuery()
        End Try

        For i As Integer = 0 To 8
            par(i).Salva(cnn, "calpElem", "calpElemMat", ID, i)
        Next
        For i As Integer = 0 To 9
            strAdd(i).Salva(cnn, "calpAdd", "calpAddMat", ID, i)
        Next
        For i As Integer = 1 To 4
            giunto(i).Salva(cnn, "calp", ID, i)
        Next
        If BKijLab > 0 Then SalvaLnfw(cnn, ID)
    End Sub

    ''' <summary>
    ''' SQLite version of SalvaLnfw with the same twelve rows and value choice, run without a
    ''' transaction.
    ''' </summary>
    Private Sub SalvaLnfw(cnn As SQLiteConnection, ID As Integer)
        With New SQLiteCommand("", cnn)
            If BKijLab = 3 Then
                For i As Integer = 1 To 4
                    For j As Integer = 1 To 3
                        .CommandText = "INSERT INTO calpGiuntiLab (ID, nrI, nrJ, Lnfw) VALUES (@ID, @nrI, @nrJ, @Lnfw)"
                        With .Parameters
                            .Clear()
                            .AddWithValue("@ID", ID)
                            .AddWithValue("@nrI", i)
                            .AddWithValue("@nrJ", j)
                            .AddWithValue("@Lnfw", Lnfw(i, j))
                        End With
                        .ExecuteNonQuery()
                    Next
                Next
            Else
                For i As Integer = 1 To 4
                    For j As Integer = 1 To 3
                        .CommandText = "INSERT INTO calpGiuntiLab (ID, nrI, nrJ, Lnfw) VALUES (@ID, @nrI, @nrJ, @Lnfw)"
                        With .Parameters
                            .Clear()
                            .AddWithValue("@ID", ID)
                            .AddWithValue("@nrI", i)
                            .AddWithValue("@nrJ", j)
                            .AddWithValue("@Lnfw", Kij(i, j))
                        End With
                        .ExecuteNonQuery()
                    Next
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Saves to the archive under this description. An existing record with the same descr can be
    ''' replaced after confirmation; otherwise the new record gets ID MAX + 1. bSalva passes the
    ''' user's choice on to later items.
    ''' </summary>
    Public Overloads Overrides Sub Salva(cnn As SQLiteConnection, ByRef bSalva As ZenvozoIO.Salva)
        'verifica preventiva se esiste già l'oggetto
        Dim cmd As New SQLiteCommand("SELECT * FROM calpestio WHERE descr=@descr", cnn)
        cmd.Parameters.AddWithValue("@descr", Descr)
        Dim DR As SQLiteDataReader
        ' ID stays 1 when the table is empty or missing.
        Dim ID As Integer = 1
        Try
            DR = cmd.ExecuteReader
            If DR.HasRows Then
                ' Conferma and AutoSenzaConferma show the overwrite dialog and store its result in
                ' bSalva; a negative result cancels the save. Any other mode overwrites without
                ' asking.
                If bSalva = ZenvozoIO.Salva.Conferma OrElse bSalva = ZenvozoIO.Salva.AutoSenzaConferma Then
                    With New FrmSalvaProgToArch
                        .lblSalva.Text = String.Format("Elemento '{0}' già presente, sovrascrivere?", Descr)
                        .ShowDialog()
                        bSalva = .DR
                    End With
                    If bSalva < 0 Then
                        DR.Close()
                        Return
                    End If
                ElseIf bSalva = ZenvozoIO.Salva.NoConferma Then
                    If MessageBox.Show(String.Format("Elemento '{0}' già presente, sovrascrivere?", Descr), "Salva", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        DR.Close()
                        Return
                    Else
                        bSalva = ZenvozoIO.Salva.Conferma
                    End If
                End If
                ' The first matching record's ID is reused, and Elimina removes its rows before
                ' they are written again.
                DR.Read()
                ID = DR("ID")
                DR.Close()
                Elimina(cnn, ID)
            Else
                DR.Close()
                'determinazione NewID
                cmd.CommandText = "SELECT MAX(ID) FROM calpestio"
                cmd.Parameters.Clear()
                Try
                    ' On an empty table MAX returns a null value, CInt fails, and the exception is
                    ' ignored, leaving ID at 1.
                    ID = CInt(cmd.ExecuteScalar) + 1
                Catch
                End Try
                ' A mode of zero or below becomes Conferma once this item is confirmed as new.
                If bSalva <= 0 Then bSalva = ZenvozoIO.Salva.Conferma
            End If
        Catch ex As Exception
            ' A missing table is created and the save continues with ID 1; other errors are caught
            ' and the save still goes ahead.
            If ex.Message Like "*no such table*" Then CreaTabella(cnn)
            If bSalva <= 0 Then bSalva = ZenvozoIO.Salva.Conferma
        End Try
        ' Recomputes first so the stored indice matches the current inputs.
        CalcIndice()

        Salva(cnn, ID)
    End Sub

    ''' <summary>
    ''' Deletes every row for this ID from the main table and from all element, layer, material,
    ''' joint and laboratory tables. Errors before the last statement reach the caller.
    ''' </summary>
    Public Overloads Overrides Sub Elimina(cnn As SQLiteConnection, ID As Integer)
        With New SQLiteCommand(String.Format("DELETE FROM calpestio WHERE ID={0}", ID), cnn)
            .ExecuteNonQuery()
            .CommandText = String.Format("DELETE FROM calpElem WHERE ID={0}", ID)
            .ExecuteNonQuery()
            .CommandText = String.Format("DELETE FROM calpElemMat WHERE ID={0}", ID)
            .ExecuteNonQuery()
            .CommandText = String.Format("DELETE FROM calpElemAcu WHERE ID={0}", ID)
            .ExecuteNonQuery()
            .CommandText = String.Format("DELETE FROM calpAdd WHERE ID={0}", ID)
            .ExecuteNonQuery()
            .CommandText = String.Format("DELETE FROM calpAddMat WHERE ID={0}", ID)
            .ExecuteNonQuery()
            .CommandText = String.Format("DELETE FROM calpAddAcu WHERE ID={0}", ID)
            .ExecuteNonQuery()
            .CommandText = String.Format("DELETE FROM calpGiunti WHERE ID={0}", ID)
            .ExecuteNonQuery()
            ' A missing calpGiuntiLab table is created through joint 2. Any other error from this
            ' statement is swallowed.
            Try
                .CommandText = String.Format("DELETE FROM calpGiuntiLab WHERE ID={0}", ID)
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message Like "*no such table*" Then giunto(2).CreaTabellaLnfw(cnn)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Creates the calpestio table with five columns, then lets an element create the calpElem and
    ''' calpAdd tables and a joint create the joint tables.
    ''' </summary>
    Public Overloads Overrides Sub CreaTabella(cnn As SQLiteConnection)
        With New SQLiteCommand
            Dim str As String = "CREATE TABLE calpestio ("
            str &= "ID INT DEFAULT 0,"
            str &= "tipo TINYINT DEFAULT 0,"
            str &= "descr TEXT,"
            str &= "indice DOUBLE DEFAULT 0,"
            str &= "BLijLab TINYINT DEFAULT 0)"
            .CommandText = str
            .Connection = cnn
            .ExecuteNonQuery()
        End With
        ' The first ClsPareteAcu in par serves as the factory for both element tables; the
        ' constructor places one in each slot.
        par.FirstOrDefault(Function(x) TypeOf x Is ClsPareteAcu).CreaTabella(cnn, "calpElem")
        par.FirstOrDefault(Function(x) TypeOf x Is ClsPareteAcu).CreaTabella(cnn, "calpAdd")
        giunto.FirstOrDefault(Function(x) TypeOf x Is ClsGiunto).CreaTabella(cnn, "calp")
    End Sub
End Class
