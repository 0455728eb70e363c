' Lets the user split an element's area, or its count when Tipo is 1, among the six faces of a
' box, with the rest kept as an unassigned remainder. Load seeds the split from el, CalcAreaRes
' keeps the remainder and total consistent, and the grid's edit handler writes each change into
' Area before recomputing. el must be set before the form loads; OK and Cancel only set
' DialogResult, leaving the values in Area and AreaTot.
Imports it.zenvozo.base.ZenvozoUtil
Imports System.ComponentModel

Partial Public Class FrmSupAss
    Public el As ClsElemAssorb
    ''' <summary>
    ''' Index 0 is the unassigned remainder; indices 1 to 6 are the faces x=0, x=L, y=0, y=B, z=0,
    ''' z=H in grid order.
    ''' </summary>
    Public Area(6) As Double
    Public AreaTot As Double

    Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()


        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        Prog.ColForm(Me)
        BindMathLogic(Me)
    End Sub

    Private Sub BtnAnn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAnn.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' With 1, the remainder is derived as AreaTot minus the faces; with 0, Area(0) was already set
    ''' by the caller. Example: AreaTot 10 and Area(1) set to 12 gives Area(0) of -2, clamped to 0,
    ''' so AreaTot becomes 12.
    ''' </summary>
    Private Sub CalcAreaRes(ByVal BcalcRes As Byte)

        If BcalcRes = 1 Then
            Area(0) = AreaTot
            Dim i As Integer
            For i = 1 To 6
                Area(0) -= Area(i)
            Next
        End If
        ' Also absorbs rounding leftovers from the subtraction, so the remainder never shows as a
        ' tiny or negative value.
        If Area(0) < 0.000001 Then
            Area(0) = 0
        End If
        AreaTot = Area(0)
        Dim i2 As Integer
        For i2 = 1 To 6
            AreaTot += Area(i2)
        Next
    End Sub

    ''' <summary>
    ''' The whole amount starts on the face indexed by el.supAss; an index of 0 leaves it all
    ''' unassigned.
    ''' </summary>
    Private Sub FrmSupAss_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer
        If el.Tipo = 1 Then
            Me.AreaTot = el.Nr
            For i = 0 To 6
                If i = el.supAss Then
                    Me.Area(i) = el.Nr
                Else
                    Me.Area(i) = 0
                End If
            Next

        Else
            Me.AreaTot = el.Area
            For i = 0 To 6
                If i = el.supAss Then
                    Me.Area(i) = el.Area
                Else
                    Me.Area(i) = 0
                End If
            Next
        End If

        CalcAreaRes(1)
        GrdSupAss.Rows.Clear()
        GrdSupAss.Rows.Add(8)
        If el.Tipo = 0 Then
            GrdSupAss.Rows(0).HeaderCell.Value = "x=0"
            GrdSupAss.Rows(1).HeaderCell.Value = "x=L"
            GrdSupAss.Rows(2).HeaderCell.Value = "y=0"
            GrdSupAss.Rows(3).HeaderCell.Value = "y=B"
            GrdSupAss.Rows(4).HeaderCell.Value = "z=0"
            GrdSupAss.Rows(5).HeaderCell.Value = "z=H"
            For i = 1 To 6
                GrdSupAss.Rows(i - 1).Cells(0).Value = Area(i)
            Next
        Else
            GrdSupAss.Rows(0).HeaderCell.Value = "x=0, x=L"
            GrdSupAss.Rows(1).HeaderCell.Value = "y=0, y=B"
            GrdSupAss.Rows(2).HeaderCell.Value = "z=0, z=H"
            ' In the paired layout each row shows and edits only the even index 2, 4 or 6.
            For i = 1 To 3
                GrdSupAss.Rows(i - 1).Cells(0).Value = Area(i * 2).ToString
            Next
            ' Hiding rather than removing these rows keeps rows 6 and 7 at fixed indexes for the
            ' remainder and total in both layouts.
            For i = 3 To 5
                GrdSupAss.Rows(i).Cells(0).Value = "0"
                GrdSupAss.Rows(i).Visible = False
            Next
        End If
        If el.Tipo = 1 Then
            GrdSupAss.Columns(0).HeaderText = "Nr"
            GrdSupAss.Rows(6).HeaderCell.Value = "Spazio centrale"
            GrdSupAss.Rows(7).HeaderCell.Value = "Nr totale"
        Else
            GrdSupAss.Columns(0).HeaderText = "Area [m²]"
            GrdSupAss.Rows(6).HeaderCell.Value = "Area non associata"
            GrdSupAss.Rows(7).HeaderCell.Value = "Area totale"
        End If
        GrdSupAss.Rows(7).ReadOnly = True
        GrdSupAss.Rows(7).Cells(0).Style.BackColor = Color.White
        GrdSupAss.Rows(6).Cells(0).Value = Area(0).ToString
        GrdSupAss.Rows(7).Cells(0).Value = Me.AreaTot.ToString
        GrdSupAss.CurrentCell = Nothing
    End Sub

    Private Sub GrdSupAss_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdSupAss.CellEndEdit
        If e.RowIndex < 0 OrElse e.ColumnIndex <> 0 Then
            Exit Sub
        End If
        Dim s As String = GrdSupAss.Rows(e.RowIndex).Cells(0).Value.ToString
        ' Editing the remainder keeps the faces and moves the total; editing a face recomputes the
        ' remainder from the old total. Val turns non-numeric text into 0.
        If e.RowIndex = 6 Then
            Area(0) = Val(s)
            CalcAreaRes(0)
            GrdSupAss.Rows(6).Cells(0).Value = Area(0).ToString
        Else
            If el.Tipo = 0 Then
                Area(e.RowIndex + 1) = Val(s)
            Else
                Area(2 * (e.RowIndex + 1)) = Val(s)
            End If
            CalcAreaRes(1)
            GrdSupAss.Rows(6).Cells(0).Value = Area(0).ToString
        End If
        GrdSupAss.Rows(7).Cells(0).Value = Me.AreaTot.ToString
    End Sub

End Class
