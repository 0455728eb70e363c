Imports System.Data.SQLite
Imports OleDb

''' <summary>
''' Elemento a strati (parete o solaio): gli strati sono i materiali in materiali, dal primo
''' all'ultimo; spessore e massa superficiale sono la loro somma.
''' </summary>
Public MustInherit Class ClsPareteBase
    Inherits ClsInvolucro

    Public materiali As New List(Of ClsMateriale)
    Protected mSpess, mMassaSup As Double

    Public Overridable Property Spess As Double
        Get
            Return mSpess
        End Get
        Set(value As Double)
            mSpess = value
        End Set
    End Property

    Public Overridable Property MassaSup As Double
        Get
            Return mMassaSup
        End Get
        Set(value As Double)
            mMassaSup = value
        End Set
    End Property

    Public Overridable Sub CalcMassaSup()
        mSpess = materiali.Sum(Function(m) m.Spess)
        mMassaSup = materiali.Sum(Function(m) m.MassaSup)
    End Sub

    Protected Overrides Function CreaCopia() As ClsInvolucro
        Dim copia As ClsPareteBase = CType(MyBase.CreaCopia(), ClsPareteBase)
        copia.materiali = materiali.Select(Function(m) m.Clone).ToList
        copia.mSpess = mSpess
        copia.mMassaSup = mMassaSup
        Return copia
    End Function

    ''' <summary>Oltre ai dati di base legge spess e massaSup, se la riga li ha.</summary>
    Public Overrides Sub Apri(DR As IDataReader)
        MyBase.Apri(DR)
        Dim col = Colonne(DR)
        If col.Contains("spess") AndAlso Not IsDBNull(DR("spess")) Then mSpess = CDbl(DR("spess"))
        If col.Contains("massaSup") AndAlso Not IsDBNull(DR("massaSup")) Then mMassaSup = CDbl(DR("massaSup"))
    End Sub

    ''' <summary>Carica gli strati dalla tabella dei materiali, nell'ordine di nr.</summary>
    Public Overridable Sub ApriParMat(cnn As OleDbConnection, tabella As String, ID As Integer, IDpar As Integer)
        ApriStrati(New OleDbCommand("", cnn), tabella, ID, IDpar)
    End Sub

    Protected Overridable Sub ApriParMat(cnn As SQLiteConnection, tabella As String, ID As Integer, IDpar As Integer)
        ApriStrati(New SQLiteCommand("", cnn), tabella, ID, IDpar)
    End Sub

    Private Sub ApriStrati(cmd As IDbCommand, tabella As String, ID As Integer, IDpar As Integer)
        cmd.CommandText = $"SELECT * FROM {tabella} WHERE ID=@ID AND IDpar=@IDpar ORDER BY nr"
        Parametro(cmd, "@ID", ID) : Parametro(cmd, "@IDpar", IDpar)
        materiali.Clear()
        Using DR = cmd.ExecuteReader
            While DR.Read
                Dim m As New ClsMateriale
                m.Apri(DR)
                materiali.Add(m)
            End While
        End Using
    End Sub

    ''' <summary>Carica gli strati nella griglia, una riga per strato.</summary>
    Public MustOverride Sub CaricaStrati(ByRef grd As DataGridView)
    ''' <summary>Scrive nella riga Index della griglia lo strato di posizione Index (da 1).</summary>
    Public MustOverride Sub ScriviRigaStrato(ByRef grdstrati As DataGridView, Index As Integer)

    ''' <summary>Sezione degli strati, della misura di pic (200 x 200 senza pic).</summary>
    Public Overridable Function Grafico(Optional pic As PictureBox = Nothing) As Image
        If pic Is Nothing Then Return Grafico(Nothing, 10, 20, 10, 20, 1, "", 200, 200, 100)
        Return Grafico(pic, 10, 20, 10, 20, 1, "", 0, 0, 100)
    End Function

    ''' <summary>
    ''' Sezione degli strati, in pic e/o nel file PNG sFile: margini in pixel, w e h = 0
    ''' prendono la misura di pic. Parete (Orient > 0): strati affiancati da sinistra; solaio: sovrapposti dall'alto.
    ''' Lo spessore totale riempie l'area × scala × zoom %; ogni strato ha il colore della categoria, tratteggiato se utente.
    ''' </summary>
    Public Function Grafico(pic As PictureBox, mSx As Integer, mSup As Integer, mDx As Integer, mInf As Integer, scala As Integer, sFile As String, w As Integer, h As Integer, zoom As Integer) As Image
        If w <= 0 AndAlso pic IsNot Nothing Then w = pic.Width
        If h <= 0 AndAlso pic IsNot Nothing Then h = pic.Height
        If w <= mSx + mDx OrElse h <= mSup + mInf Then Return Nothing
        Dim img As New Bitmap(w, h)
        Dim vert As Boolean = Orient > 0, tot As Double = materiali.Sum(Function(m) m.Spess)
        Dim lung As Double = If(vert, w - mSx - mDx, h - mSup - mInf) * scala * zoom / 100, pos As Double = 0
        Using g = Graphics.FromImage(img), fnt As New Font(FontFamily.GenericSansSerif, 8)
            g.Clear(Color.White)
            For i = 0 To materiali.Count - 1
                Dim d As Single = CSng(If(tot > 0, materiali(i).Spess / tot * lung, 0))
                Dim r = If(vert, New RectangleF(CSng(mSx + pos), mSup, d, h - mSup - mInf), New RectangleF(mSx, CSng(mSup + pos), w - mSx - mDx, d))
                Using b As New SolidBrush(ZenvozoGraf.Colore(materiali(i).cat))
                    g.FillRectangle(b, r)
                End Using
                If materiali(i).bUte = 1 Then
                    Using t As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, Color.Gray, Color.Transparent)
                        g.FillRectangle(t, r)
                    End Using
                End If
                g.DrawRectangle(Pens.Black, r.X, r.Y, r.Width, r.Height)
                g.DrawString((i + 1).ToString, fnt, Brushes.Black, r.X + 1, r.Y + 1)
                pos += d
            Next
        End Using
        If pic IsNot Nothing Then pic.Image = img
        If Not String.IsNullOrEmpty(sFile) Then img.Save(sFile, Imaging.ImageFormat.Png)
        Return img
    End Function

End Class
