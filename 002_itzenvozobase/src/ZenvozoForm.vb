Imports System.Reflection

''' <summary>
''' Aspetto e comportamento comuni di form, controlli e griglie.
''' </summary>
Public Module ZenvozoForm

    ''' <summary>Colora i controlli figli (pulsanti e intestazioni delle griglie) con il colore del programma, ricorsivamente.</summary>
    Public Sub ColControlli(c As Control.ControlCollection, colore As Color)
        For Each ctl As Control In c
            If TypeOf ctl Is Button Then
                ctl.BackColor = colore
            ElseIf TypeOf ctl Is DataGridView Then
                With CType(ctl, DataGridView)
                    .EnableHeadersVisualStyles = False
                    .ColumnHeadersDefaultCellStyle.BackColor = colore
                End With
            End If
            If ctl.HasChildren Then ColControlli(ctl.Controls, colore)
        Next
    End Sub

    ''' <summary>Icona, sfondo e colori del programma per la form.</summary>
    Public Sub ColForm(frm As Form, icona As Icon, colore As Color)
        frm.Icon = icona
        frm.BackColor = Color.White
        ColControlli(frm.Controls, colore)
    End Sub

    ''' <summary>Posiziona la casella "seleziona tutto" sull'intestazione della colonna e la colora come l'intestazione.</summary>
    Public Sub DisegnaChkSelInGrd(chk As CheckBox, grd As DataGridView, colonna As Integer)
        Dim hc As Color = grd.ColumnHeadersDefaultCellStyle.BackColor
        ZenvozoGraf.DisegnaChkSelInGrd(chk, grd, If(hc.IsEmpty, SystemColors.Control, hc), colonna)
    End Sub

    ''' <summary>Attiva la proprietà protetta DoubleBuffered del controllo.</summary>
    Public Sub EnableDoubleBuffered(ctrl As Control)
        GetType(Control).GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(ctrl, True, Nothing)
    End Sub

    ''' <summary>Form figlia MDI: non ingrandita, in alto a sinistra dell'area del contenitore.</summary>
    Public Sub InitFormFiglio(frm As Form)
        frm.StartPosition = FormStartPosition.Manual
        frm.WindowState = FormWindowState.Normal
        frm.Location = Point.Empty
    End Sub

    Public Const WM_SETREDRAW As Integer = 11

    ''' <summary>
    ''' Equivalente gestito del messaggio WM_SETREDRAW: False sospende il layout del controllo, True lo riprende e lo ridisegna.
    ''' Gli altri messaggi non sono gestiti.
    ''' </summary>
    Public Function SendMessage(hWnd As IntPtr, wMsg As Integer, wParam As Boolean, lParam As Integer) As Integer
        Dim ctl As Control = Control.FromHandle(hWnd)
        If ctl Is Nothing OrElse wMsg <> WM_SETREDRAW Then Return 0
        If wParam Then
            ctl.ResumeLayout(True)
            ctl.Refresh()
        Else
            ctl.SuspendLayout()
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Valore numerico della cella modificata (virgola o punto): non minore di min, non maggiore di max se max >= 0,
    ''' def se il testo non è un numero.
    ''' </summary>
    Public Sub ValCella(ByRef valore As Object, Optional min As Double = 0, Optional max As Double = -1, Optional def As Double = 0)
        Dim s As String = If(valore Is Nothing OrElse IsDBNull(valore), "", valore.ToString.Trim)
        Dim v As Double
        If Not Double.TryParse(VirgPunto(s), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) Then
            valore = def
            Return
        End If
        If v < min Then v = min
        If max >= 0 AndAlso v > max Then v = max
        valore = v
    End Sub

End Module
