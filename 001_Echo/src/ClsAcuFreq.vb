''' <summary>
''' Loads and holds frequency-band acoustic data for a wall, on top of the single-number values in
''' ClsAcu. Apri reads the "paretiAcu" rows of dsCertif for one IDpar. The first row fills Rw,
''' DeltaLw or Lnw, band values in IndiceFreq and C values under a key taken from the last TipoDato
''' entry. A second row, if present, adds the base/improvement split under "DRw". TipoDato must
''' already hold an entry before Apri runs, and CalcDeltaRw then applies the BdeltaRwCorr correction
''' to DeltaRw.
''' </summary>
Public Class ClsAcuFreq
    Inherits ClsAcu
    Public TipoDato As New List(Of String)
    Public Overrides Property MassaSup As Double
        Get
            Return MyBase.MassaSup
        End Get
        Set(value As Double)
            MyBase.MassaSup = value
        End Set
    End Property
    Public DeltaSpess As Double
    Public DescrSol As String
    ''' <summary>
    ''' There are 21 band frequencies, and ValuesFreq.Length sets how many consecutive columns are
    ''' read starting at "indice50".
    ''' </summary>
    Public ReadOnly ValuesFreq As Integer() = {50, 63, 80, 100, 125, 160, 200, 250, 315, 400, 500, 630, 800, 1000, 1250, 1600, 2000, 2500, 3150, 4000, 5000}
    ''' <summary>
    ''' Each list holds one slot per ValuesFreq entry, and a slot is Nothing when its cell is not a
    ''' Double.
    ''' </summary>
    Public IndiceFreq As New Dictionary(Of String, List(Of Double?))
    Public C As New Dictionary(Of String, Dictionary(Of String, Double?))
    ''' <summary>
    ''' TipoDato, IndiceFreq and C are assigned by reference, so the clone shares those collections
    ''' with the original.
    ''' </summary>
    Public Shadows Function Clone() As ClsAcuFreq
        Return New ClsAcuFreq With {
            .TipoDato = Me.TipoDato,
            .Rw = Me.Rw,
            .RwBase = Me.RwBase,
            .DeltaRwLab = Me.DeltaRwLab,
            .DeltaRw = Me.DeltaRw,
            .BdeltaRwlab = Me.BdeltaRwlab,
            .Lnw = Me.Lnw,
            .DeltaLw = Me.DeltaLw,
            .IndiceFreq = Me.IndiceFreq,
            .C = Me.C,
            .MassaSup = Me.MassaSup,
            .DeltaSpess = Me.DeltaSpess,
            .DescrSol = Me.DescrSol
        }
    End Function
    Public Overrides Sub CalcDeltaRw(Ms As Double, ByRef Rw As Double)
        MyBase.CalcDeltaRw(Ms, Rw)
        ' The correction applies only when some TipoDato entry contains "DRw". Without "heavy",
        ' DeltaRw is rebuilt from DeltaRwLab, so DeltaRwLab 8 and BdeltaRwCorr 1.5 give 5. With
        ' "heavy", the base result is reduced instead.
        If TipoDato.Any(Function(x) x.Contains("DRw")) Then
            If Not TipoDato.Any(Function(x) x.Contains("heavy")) Then
                DeltaRw = DeltaRwLab - 2 * BdeltaRwCorr
            Else
                DeltaRw -= 2 * BdeltaRwCorr
            End If
        End If
    End Sub
    ''' <summary>
    ''' The empty override keeps the base CalcDeltaLw from running.
    ''' </summary>
    Public Overrides Sub CalcDeltaLw()
    End Sub
    Public Overloads Overrides Sub Apri(cnn As OleDb.OleDbConnection, tabAcu As String, ID As Integer, IDpar As Integer, Optional ct As String = "")
        ' ct defaults to "", so only an explicit Nothing goes to the base loader.
        If ct Is Nothing Then
            MyBase.Apri(cnn, tabAcu, ID, IDpar)
            Exit Sub
        End If
        Dim Dv = dsCertif.Tables("paretiAcu").DefaultView
        Dv.RowFilter = String.Format("IDpar={0}", IDpar)
        ' The descending tipoDato sort decides which row becomes Dv(0) and which becomes Dv(1).
        Dv.Sort = "tipoDato DESC"
        ' "R" is tested before "D", so an entry containing both letters sets Rw. Entries with
        ' neither letter set Lnw.
        If TipoDato.Last.Contains("R") Then
            Rw = Dv(0)(dsCertif.Tables("paretiAcu").Columns.IndexOf("indice"))
        Else
            If TipoDato.Last.Contains("D") Then
                DeltaLw = Dv(0)(dsCertif.Tables("paretiAcu").Columns.IndexOf("indice"))
                DescrSol = Dv(0)(dsCertif.Tables("paretiAcu").Columns.IndexOf("descrSol")).ToString
            Else
                Lnw = Dv(0)(dsCertif.Tables("paretiAcu").Columns.IndexOf("indice"))
            End If
        End If

        ' The key is the first word of the entry with "DRw" replaced, so "DRw heavy" gives
        ' "Rwbase". Dictionary.Add throws if Apri is run twice with the same key.
        IndiceFreq.Add(TipoDato.Last.ToString.Split(" ")(0).Replace("DRw", "Rwbase"), New List(Of Double?))
        For i As Integer = dsCertif.Tables("paretiAcu").Columns.IndexOf("indice50") To dsCertif.Tables("paretiAcu").Columns.IndexOf("indice50") + ValuesFreq.Length - 1
            If TypeOf Dv(0)(i) Is Double Then
                IndiceFreq(TipoDato.Last.ToString.Split(" ")(0).Replace("DRw", "Rwbase")).Add(Dv(0)(i))
            Else
                IndiceFreq(TipoDato.Last.ToString.Split(" ")(0).Replace("DRw", "Rwbase")).Add(Nothing)
            End If
        Next
        C.Add(TipoDato.Last.ToString.Split(" ")(0).Replace("DRw", "Rwbase"), New Dictionary(Of String, Double?))
        ' Convert.ToByte(True) is 1, so an "Rw" entry reads 8 columns from "C". Any other entry
        ' reads only the "C" column.
        For i As Integer = dsCertif.Tables("paretiAcu").Columns.IndexOf("C") To dsCertif.Tables("paretiAcu").Columns.IndexOf("C") + 7 * Convert.ToByte(TipoDato.Last.Contains("Rw"))
            ' The column name gets "I" when the entry contains both "L" and "w", and gets ",Δ"
            ' when it contains "DL".
            Dim nomeC As String = String.Format(dsCertif.Tables("paretiAcu").Columns(i).ColumnName & "{0}", If(TipoDato.Last.Contains("L") AndAlso TipoDato.Last.Contains("w"), "I", ""))
            nomeC &= String.Format("{0}", If(TipoDato.Last.Contains("DL"), ",Δ", ""))
            If TypeOf Dv(0)(i) Is Double Then
                C(TipoDato.Last.ToString.Split(" ")(0).Replace("DRw", "Rwbase")).Add(nomeC, Dv(0)(i))
            Else
                C(TipoDato.Last.ToString.Split(" ")(0).Replace("DRw", "Rwbase")).Add(nomeC, Nothing)
            End If
        Next

        ' A second row for the same IDpar holds the improvement data. Rw from the first row
        ' becomes RwBase, and the total is RwBase plus the lab delta.
        If dsCertif.Tables("paretiAcu").Select(String.Format("IDpar={0}", IDpar)).Count > 1 Then
            BdeltaRwlab = 1
            RwBase = Rw
            MassaSup = Dv(1)(dsCertif.Tables("paretiAcu").Columns.IndexOf("massaSup"))
            DeltaSpess = Dv(1)(dsCertif.Tables("paretiAcu").Columns.IndexOf("spess"))
            DeltaRwLab = Dv(1)(dsCertif.Tables("paretiAcu").Columns.IndexOf("indice"))
            ' In the "heavy" case, DeltaRw is left as it was and only Rw uses DeltaRwLab.
            If TipoDato.Any(Function(x) x.Contains("heavy")) Then
                Rw = RwBase + DeltaRwLab
            Else
                DeltaRw = DeltaRwLab
                Rw = RwBase + DeltaRw
            End If
            IndiceFreq.Add("DRw", New List(Of Double?))
            For i As Integer = dsCertif.Tables("paretiAcu").Columns.IndexOf("indice50") To dsCertif.Tables("paretiAcu").Columns.IndexOf("indice50") + ValuesFreq.Length - 1
                If TypeOf Dv(1)(i) Is Double Then
                    IndiceFreq("DRw").Add(Dv(1)(i))
                Else
                    IndiceFreq("DRw").Add(Nothing)
                End If
            Next
            C.Add("DRw", New Dictionary(Of String, Double?))
            ' Only the first two C-columns are read here, each stored under the name
            ' "Δ(Rw+column)".
            For i As Integer = dsCertif.Tables("paretiAcu").Columns.IndexOf("C") To dsCertif.Tables("paretiAcu").Columns.IndexOf("C") + 1
                Dim cc As String = "Δ(Rw+" & dsCertif.Tables("paretiAcu").Columns(i).ColumnName & ")"
                If TypeOf Dv(1)(i) Is Double Then
                    C("DRw").Add(cc, Dv(1)(i))
                Else
                    C("DRw").Add(cc, Nothing)
                End If
            Next
        End If
    End Sub

End Class
