' Keeps one acoustic project in memory: eleven lists of calculation items in calcoli, a catalogue
' of wall structures in Abaco, and the requirement indices and classes derived from them. Loading
' runs ApriAsync → Apri(connection) → Apri(reader) and then either ApriProg or ApriMis. The mode
' read first decides whether the lists hold project items or ClsCampione samples. CalcClasse turns
' the lists into Mui-weighted energy averages and classes, which CreaDoc reads while building a
' MigraDoc report of the sections chosen in bSelRel. Edits to Abaco are watched and, after asking
' the user, copied into every calculation that uses the same structure description. SalvaAsync
' writes everything back.
Imports System.Collections.ObjectModel
Imports it.zenvozo.base.ZenvozoIO
Imports it.zenvozo.base.ZenvozoStringhe
Imports it.zenvozo.base.ZenvozoGraf
Imports it.zenvozo.base.ZenvozoRtfRep
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports it.zenvozo.base

''' <summary>
''' Shared state: calcoli and Abaco are filled by the loaders and changed by the Abaco event
''' handlers, then read by CalcClasse, CreaDoc and the save routines. TipoCalc and Bclass choose
''' which branch each of these routines takes.
''' </summary>
Public Class ClsProgEcho
    Inherits ClsProg

    ''' <summary>
    ''' These three flags are read in Apri only when TipoCalc is not 2, and SalvaAsync always writes
    ''' them. If reading them fails, bDPCM falls back to True.
    ''' </summary>
    Public bDPCM As Boolean
    Public bCAM As Boolean
    Public bUte As Boolean

    ''' <summary>
    ''' Stored as read from the UI row. ScriviDatiProg turns it into text through SdestUsoDescr.
    ''' </summary>
    Private mDestUso As Byte
    ''' <summary>
    ''' Set only by the constructor and by Apri. The value 2 selects measurement mode: the lists
    ''' hold ClsCampione samples, loading goes through ApriMis and saving through SalvaMis. Any
    ''' other value uses ApriProg and SalvaProg.
    ''' </summary>
    Private mTipoCalc As Byte
    ''' <summary>
    ''' The value 1 switches the labels for indices 4 and 5 and turns on the classification table in
    ''' CreaDoc. In measurement mode Apri forces it to 1.
    ''' </summary>
    Private mBclass As Byte
    ''' <summary>
    ''' The report shows this as 45 + 5 × value percent. For example, 9 gives 90 %, and 11 would
    ''' give 100, which is printed as 99.
    ''' </summary>
    Private mBfiducia As Byte 'Livello di fiducia, solo se misurazione/campionamento

    ''' <summary>
    ''' CalcClasse, through CalcReq, fills slots 0..6. Zero means no qualifying items for that slot.
    ''' </summary>
    Private mReq(7) As Double 'Requisiti da progetto
    ''' <summary>
    ''' Each slot is 0 when there is no value, 1..5 for the first threshold the value satisfies, and
    ''' 10 when it satisfies none.
    ''' </summary>
    Private mClasse(7) As Integer 'Risultati classificazione per le varie tipologie

    ''' <summary>
    ''' Rounded average of the nonzero entries of mClasse, or 0 when all of them are 0.
    ''' </summary>
    Private mClasseGl As Integer 'Classe acustica generale calcolata

    ''' <summary>
    ''' Column labels keyed by calcoli index. The constructor adds keys 0–3 and 9, and the Bclass
    ''' setter adds keys 4 and 5.
    ''' </summary>
    Public Rap As Dictionary(Of Byte, String)
    ''' <summary>
    ''' Eleven lists, index 0..10. ApriProg puts facades in 1, dividers in 0 or 2 depending on their
    ''' Tipo, items from the calpestio table in 3, impianti at their own Tipo, ClsAssorb in 9 and
    ''' ClsFaccAngolo in 10. ApriMis puts each sample at its tipo.
    ''' </summary>
    Public calcoli(10) As List(Of ClsCalcolo)
    ''' <summary>
    ''' The constructor subscribes Abaco_CollectionChanged explicitly, so every Add, Replace or
    ''' Remove on this collection passes through that handler.
    ''' </summary>
    Public WithEvents Abaco As New ObservableCollection(Of ClsPareteAcu)

    ''' <summary>
    ''' Report sections CreaDoc may include. All start False, so until a caller sets some keys the
    ''' report holds only the title and mode-specific parts.
    ''' </summary>
    Public bSelRel As New Dictionary(Of String, Boolean) From {
        {"DatiProg", False}, {"Strutture", False}, {"Risultati", False}, {"Calcoli", False}}

    ''' <summary>
    ''' Gives every form the same look: a white background, this module's icon, and colouring of
    ''' each control through ZenvozoForm.ColControlli.
    ''' </summary>
    Public Overrides Sub ColForm(ByRef frm As Form)
        frm.BackColor = Color.White
        frm.Icon = My.Resources.echo
        Dim c As Control.ControlCollection = frm.Controls
        ZenvozoForm.ColControlli(c)
    End Sub

    ''' <summary>
    ''' Every list in calcoli is created here, so later code can call Any, Add or Sum on any index
    ''' without checking for Nothing.
    ''' </summary>
    Sub New(ByVal tc As Byte)
        ApplCol = colEcho
        mTipoCalc = tc

        Rap = New Dictionary(Of Byte, String) From {
            {1, String.Format("D_2m,nT,w{0}[dB]", vbCrLf)},
            {0, String.Format("R'_w{0}[dB]", vbCrLf)},
            {2, String.Format("R'_w{0}[dB]", vbCrLf)},
            {3, String.Format("L'_n,w{0}[dB]", vbCrLf)},
            {9, String.Format("T_medio{0}[s]", vbCrLf)}
        }

        ' The bound 10 matches the eleven elements declared for calcoli.
        For a = 0 To 10
            calcoli(a) = New List(Of ClsCalcolo)
        Next
        ' Subscribing before any loading means the Abaco.Add calls in ApriProg already get
        ' duplicate-name handling and a PropertyChanged subscription for each structure.
        AddHandler Abaco.CollectionChanged, AddressOf Abaco_CollectionChanged

    End Sub

    ''' <summary>
    ''' Rap.Add throws when a key already exists, so the setter expects one assignment per instance.
    ''' Apri performs exactly one, on either branch.
    ''' </summary>
    Public Property Bclass As Byte
        Get
            Return mBclass
        End Get
        Set(ByVal value As Byte)
            mBclass = value
            ' The getter already returns the new value here because mBclass was assigned on the
            ' line before.
            If Bclass = 1 Then
                Rap.Add(4, String.Format("L_i,c{0}[dBA]", vbCrLf))
                Rap.Add(5, String.Format("L_i,d{0}[dBA]", vbCrLf))
            Else
                Rap.Add(4, String.Format("L_A,eq{0}[dBA]", vbCrLf))
                Rap.Add(5, String.Format("L_A,S,max{0}[dBA]", vbCrLf))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Copies the level to every sample in lists 0..8, and only in measurement mode: the For Each
    ''' casts each item to ClsCampione, which only that mode guarantees. During Apri the lists are
    ''' still empty, so ApriMis passes the value to each sample's constructor instead.
    ''' </summary>
    Public Property Bfiducia As Byte
        Get
            Return mBfiducia
        End Get
        Set(ByVal value As Byte)
            mBfiducia = value
            If mTipoCalc = 2 Then
                For a = 0 To 8
                    For Each campione As ClsCampione In calcoli(a)
                        campione.Bfiducia = mBfiducia
                    Next
                Next
            End If
        End Set
    End Property

    Public Property DestUso As Byte
        Get
            Return mDestUso
        End Get
        Set(ByVal value As Byte)
            mDestUso = value
        End Set
    End Property

    ''' <summary>
    ''' Default indexer over mReq. The values are current only after CalcClasse, and an index
    ''' outside 0..7 throws IndexOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Req(ByVal Index As Integer) As Double
        Get
            Return mReq(Index)
        End Get
    End Property

    ''' <summary>
    ''' Recomputes mReq through CalcReq, then mClasse and mClasseGl. CreaDoc reads Req, Classe and
    ''' ClasseGl without calling this, so callers must run it first to get current figures.
    ''' </summary>
    Public Sub CalcClasse()
        CalcReq()
        ' Five thresholds per requirement slot 0..6. The threshold at position j stands for class
        ' j + 1.
        Dim CriteriRef As New Dictionary(Of Integer, Integer())
        CriteriRef.Add(0, {43, 40, 37, 32, 27}) 'classi tipo 1
        CriteriRef.Add(1, {56, 53, 50, 45, 40}) 'classi tipo 2
        CriteriRef.Add(2, {53, 58, 63, 68, 73})
        CriteriRef.Add(3, {25, 28, 32, 37, 42})
        CriteriRef.Add(4, {30, 33, 37, 42, 47})
        CriteriRef.Add(5, {56, 53, 50, 45, 40})
        CriteriRef.Add(6, {53, 58, 63, 68, 73})
        For a = 0 To 6
            ' A zero requirement gives class 0, which also keeps the slot out of the global
            ' average below.
            If mReq(a) = 0 Then
                mClasse(a) = 0
            Else
                Dim cond As Func(Of Integer, Boolean)
                ' Indices 2..4 and 6 are levels, where lower is better, so a class passes when its
                ' threshold is at or above the value. The other indices are insulations, where a
                ' class passes when the threshold is at or below the value.
                If (a >= 2 AndAlso a <= 4) OrElse a = 6 Then
                    cond = Function(v) v >= mReq(a)
                Else
                    cond = Function(v) v <= mReq(a)
                End If
                ' The first threshold that passes gives the class. Slot 0 with value 41.5: 43
                ' fails v ≤ 41.5 and 40 passes at position 1, so the class is 2. Slot 3 with value
                ' 30: 25 and 28 fail v ≥ 30 and 32 passes at position 2, so the class is 3. If
                ' nothing passes, DefaultIfEmpty yields 10.
                mClasse(a) = CriteriRef(a).Select(Function(x, j) New With {.Val = x, .ID = j}).Where(Function(x) cond(x.Val)).Select(Function(x) x.ID + 1).DefaultIfEmpty(10).First
            End If
        Next
        ' Only nonzero classes count, and halves round away from zero. For example, classes 2 and
        ' 3 average 2.5, giving 3; classes 1 and 10 average 5.5, giving 6.
        If mClasse.Any(Function(x) x > 0) Then
            mClasseGl = CInt(Math.Round((From x In mClasse Where x > 0).Average, MidpointRounding.AwayFromZero))
        Else
            mClasseGl = 0
        End If
    End Sub

    ''' <summary>
    ''' Each slot is a Mui-weighted energy average over items with Indice &gt; 0. Insulation slots
    ''' use −10·log10(Σ Mui·10^(−I/10) / Σ Mui). Level slots use the same form with a positive
    ''' exponent and a + sign. Example: two facades with Indice 40 and 50 and Mui 1: (1e‑4 + 1e‑5) /
    ''' 2 = 5.5e‑5, so slot 0 is 42.6.
    ''' </summary>
    Private Sub CalcReq()
        Dim sum, rapp As Double
        ' Corner facades from list 10 are pooled with the ordinary facades from list 1 into one
        ' average.
        Dim lista = (From x In calcoli(1).Concat(calcoli(10)) Where x.Indice > 0)
        sum = lista.Sum(Function(x) x.Mui * 10 ^ (-x.Indice / 10))
        rapp = sum / lista.Sum(Function(x) x.Mui)
        ' An empty selection gives 0 / 0 = NaN, and a zero sum gives 0. Both cases store 0, which
        ' the rest of the class treats as no data.
        mReq(0) = If(rapp = 0 OrElse Double.IsNaN(rapp), 0, Math.Round(-10 * Math.Log10(rapp), 1))

        ' Only ClsPartizione or ClsCampione items take part here, split by bTipoAmb. Those with
        ' bTipoAmb other than 2 feed slots 1 and 2, and those equal to 2 feed slots 5 and 6. Items
        ' of any other type in these lists are ignored.
        lista = (From x In calcoli(0) Where x.Indice > 0 And ((TypeOf x Is ClsPartizione AndAlso CType(x, ClsPartizione).bTipoAmb <> 2) OrElse (TypeOf x Is ClsCampione AndAlso CType(x, ClsCampione).bTipoAmb <> 2)))
        sum = lista.Sum(Function(x) x.Mui * 10 ^ (-x.Indice / 10))
        rapp = sum / lista.Sum(Function(x) x.Mui)
        Dim m1 = If(rapp = 0 OrElse Double.IsNaN(rapp), 0, Math.Round(-10 * Math.Log10(rapp), 1))

        lista = (From x In calcoli(2) Where x.Indice > 0 And ((TypeOf x Is ClsPartizione AndAlso CType(x, ClsPartizione).bTipoAmb <> 2) OrElse (TypeOf x Is ClsCampione AndAlso CType(x, ClsCampione).bTipoAmb <> 2)))
        sum = lista.Sum(Function(x) x.Mui * 10 ^ (-x.Indice / 10))
        rapp = sum / lista.Sum(Function(x) x.Mui)
        Dim m2 = If(rapp = 0 OrElse Double.IsNaN(rapp), 0, Math.Round(-10 * Math.Log10(rapp), 1))
        ' When one partial result is 0, the other is used as it is. Otherwise the two are
        ' energy-averaged with equal weight and not rounded. Example: m1 50 and m2 56 give (1e‑5 +
        ' 2.51e‑6) / 2 = 6.26e‑6, so the result is about 52.0.
        If m1 = 0 Then
            mReq(1) = m2
        ElseIf m2 = 0 Then
            mReq(1) = m1
        Else
            mReq(1) = -10 * Math.Log10(((10 ^ (-m1 / 10)) + (10 ^ (-m2 / 10))) / 2)
        End If

        ' Level slot, with a positive exponent. Example: Indice 58 and 62 with Mui 1 give (630957
        ' + 1584893) / 2 = 1107925, so 10·log10 gives 60.4.
        lista = (From x In calcoli(3) Where x.Indice > 0 And ((TypeOf x Is ClsPartizione AndAlso CType(x, ClsPartizione).bTipoAmb <> 2) OrElse (TypeOf x Is ClsCampione AndAlso CType(x, ClsCampione).bTipoAmb <> 2)))
        sum = lista.Sum(Function(x) x.Mui * 10 ^ (x.Indice / 10))
        rapp = sum / lista.Sum(Function(x) x.Mui)
        mReq(2) = If(rapp = 0 OrElse Double.IsNaN(rapp), 0, Math.Round(10 * Math.Log10(rapp), 1))

        ' Slots 3 and 4 take every item in lists 4 and 5 with a positive Indice, with no type or
        ' bTipoAmb filter.
        lista = (From x In calcoli(4) Where x.Indice > 0)
        sum = lista.Sum(Function(x) x.Mui * 10 ^ (x.Indice / 10))
        rapp = sum / lista.Sum(Function(x) x.Mui)
        mReq(3) = If(rapp = 0 OrElse Double.IsNaN(rapp), 0, Math.Round(10 * Math.Log10(rapp), 1))

        lista = (From x In calcoli(5) Where x.Indice > 0)
        sum = lista.Sum(Function(x) x.Mui * 10 ^ (x.Indice / 10))
        rapp = sum / lista.Sum(Function(x) x.Mui)
        mReq(4) = If(rapp = 0 OrElse Double.IsNaN(rapp), 0, Math.Round(10 * Math.Log10(rapp), 1))

        ' Same steps as slot 1, restricted to bTipoAmb = 2. CreaDoc prints slots 5 and 6 under its
        ' "Stessa U.I." header.
        lista = (From x In calcoli(0) Where x.Indice > 0 And ((TypeOf x Is ClsPartizione AndAlso CType(x, ClsPartizione).bTipoAmb = 2) OrElse (TypeOf x Is ClsCampione AndAlso CType(x, ClsCampione).bTipoAmb = 2)))
        sum = lista.Sum(Function(x) x.Mui * 10 ^ (-x.Indice / 10))
        rapp = sum / lista.Sum(Function(x) x.Mui)
        Dim m3 = If(rapp = 0 OrElse Double.IsNaN(rapp), 0, Math.Round(-10 * Math.Log10(rapp), 1))

        lista = (From x In calcoli(2) Where x.Indice > 0 And ((TypeOf x Is ClsPartizione AndAlso CType(x, ClsPartizione).bTipoAmb = 2) OrElse (TypeOf x Is ClsCampione AndAlso CType(x, ClsCampione).bTipoAmb = 2)))
        sum = lista.Sum(Function(x) x.Mui * 10 ^ (-x.Indice / 10))
        rapp = sum / lista.Sum(Function(x) x.Mui)
        Dim m4 = If(rapp = 0 OrElse Double.IsNaN(rapp), 0, Math.Round(-10 * Math.Log10(rapp), 1))
        If m3 = 0 Then
            mReq(5) = m4
        ElseIf m4 = 0 Then
            mReq(5) = m3
        Else
            mReq(5) = -10 * Math.Log10(((10 ^ (-m3 / 10)) + (10 ^ (-m4 / 10))) / 2)
        End If

        ' Level counterpart of slot 2 for items with bTipoAmb = 2.
        lista = (From x In calcoli(3) Where x.Indice > 0 And ((TypeOf x Is ClsPartizione AndAlso CType(x, ClsPartizione).bTipoAmb = 2) OrElse (TypeOf x Is ClsCampione AndAlso CType(x, ClsCampione).bTipoAmb = 2)))
        sum = lista.Sum(Function(x) x.Mui * 10 ^ (x.Indice / 10))
        rapp = sum / lista.Sum(Function(x) x.Mui)
        mReq(6) = If(rapp = 0 OrElse Double.IsNaN(rapp), 0, Math.Round(10 * Math.Log10(rapp), 1))
    End Sub

    ''' <summary>
    ''' Returns the class computed by the last CalcClasse. Zero means no data.
    ''' </summary>
    Public ReadOnly Property Classe(ByVal Index As Integer) As Integer
        Get
            Return mClasse(Index)
        End Get
    End Property

    Public ReadOnly Property ClasseGl As Integer
        Get
            Return mClasseGl
        End Get
    End Property

    Public ReadOnly Property TipoCalc As Byte
        Get
            Return mTipoCalc
        End Get
    End Property

    ''' <summary>
    ''' Defers a revert of Abaco to the UI message loop through BeginInvoke on the last open form.
    ''' The current change notification therefore finishes before the collection is changed again.
    ''' The handler is detached while the revert runs, so restoring the old item does not prompt
    ''' again. When no form is open, nothing is reverted.
    ''' </summary>
    Private Sub UndoAsync(undoAction As System.Action)
        Dim cfom = (From frm As Form In Application.OpenForms).LastOrDefault
        If cfom IsNot Nothing Then
            cfom.BeginInvoke(
                Sub()
                    RemoveHandler Abaco.CollectionChanged, AddressOf Abaco_CollectionChanged
                    undoAction()
                    AddHandler Abaco.CollectionChanged, AddressOf Abaco_CollectionChanged
                End Sub
            )
        End If
    End Sub

    ''' <summary>
    ''' Handles only the first item of each Add, Replace or Remove. Structures are matched to
    ''' calculation walls by Descr, not by reference. Move and Reset, the latter raised by
    ''' Abaco.Clear in ApriProg, fall outside the Select and are ignored. Any exception ends in an
    ''' error message box instead of propagating.
    ''' </summary>
    Public Sub Abaco_CollectionChanged(sender As Object, e As System.Collections.Specialized.NotifyCollectionChangedEventArgs)
        Try
            Select Case e.Action
                Case Specialized.NotifyCollectionChangedAction.Add
                    Dim pare As ClsPareteAcu = e.NewItems(0)
                    ' Count > 1 because the added item is already inside Abaco when the event
                    ' fires.
                    If Abaco.Where(Function(par) par.Descr = pare.Descr).Count > 1 Then
                        pare.Descr = GetUniqueName(Abaco, pare.Descr)
                    End If
                    ' From here on, edits to this structure reach Par_PropertyChanged.
                    AddHandler pare.PropertyChanged, AddressOf Par_PropertyChanged
                Case Specialized.NotifyCollectionChangedAction.Replace
                    Dim newVal As ClsPareteAcu = e.NewItems(0)
                    Dim OldVal As ClsPareteAcu = e.OldItems(0)
                    Dim undo As Boolean = False
                    If calcoli.SelectMany(Function(lista) lista).Any(
                            Function(calc)
                                Dim trovata As Boolean = False
                                ' ForEachParete calls the lambda once for each wall list of the
                                ' item. The null-conditional access tolerates empty slots in those
                                ' lists.
                                calc.ForEachParete(Sub(pareti) If pareti.Any(Function(p) p?.Descr = OldVal.Descr) Then trovata = True)
                                Return trovata
                            End Function) Then
                        ' On Yes, every matching wall in every calculation is passed to ReplaceAll
                        ' with the same newVal instance.
                        If MessageBox.Show($"Struttura '{OldVal.Descr}' utilizzata nel progetto, modificarla ovunque?", "Modifica", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            For Each calc In calcoli.SelectMany(Function(lista) lista)
                                calc.ForEachParete(Sub(pareti) ReplaceAll(pareti, Function(x) Not String.IsNullOrEmpty(x?.Descr) AndAlso x.Descr = OldVal.Descr, newVal))
                            Next
                        Else
                            undo = True
                        End If
                    ElseIf MessageBox.Show($"Modificare la struttura '{OldVal.Descr}'?", "Modifica", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        undo = True
                    End If
                    If undo Then
                        ' The earlier prompt already let the user refuse, so the old structure is
                        ' put back at the same index. OldVal never lost its PropertyChanged
                        ' handler, and newVal never got one.
                        UndoAsync(Sub() Abaco(e.NewStartingIndex) = OldVal)
                    Else
                        RemoveHandler OldVal.PropertyChanged, AddressOf Par_PropertyChanged
                        ' newVal is excluded from the candidates so that its own entry is not
                        ' counted as a name clash.
                        newVal.Descr = GetUniqueName(Abaco.Except({newVal}), newVal.Descr)
                        AddHandler newVal.PropertyChanged, AddressOf Par_PropertyChanged
                    End If
                ' Asks the same questions as Replace. Confirmed removal treats ClsPartizione
                ' differently from other items: matching slots are overwritten with a new empty
                ' ClsPareteAcu, which keeps list length and positions. In other items the matching
                ' entries are removed.
                Case Specialized.NotifyCollectionChangedAction.Remove
                    Dim remVal As ClsPareteAcu = e.OldItems(0)
                    Dim undo As Boolean = False
                    If calcoli.SelectMany(Function(lista) lista).Any(
                            Function(calc)
                                Dim trovata As Boolean = False
                                calc.ForEachParete(Sub(pareti) If pareti.Any(Function(p) p?.Descr = remVal.Descr) Then trovata = True)
                                Return trovata
                            End Function) Then
                        If MessageBox.Show($"Struttura '{remVal.Descr}' utilizzata nel progetto, eliminarla ovunque?", "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            For Each calc In calcoli.SelectMany(Function(lista) lista)
                                If TypeOf calc Is ClsPartizione Then
                                    calc.ForEachParete(
                                            Sub(pareti)
                                                For a = 0 To pareti.Count - 1
                                                    If Not String.IsNullOrEmpty(pareti(a)?.Descr) AndAlso pareti(a).Descr = remVal.Descr Then pareti(a) = New ClsPareteAcu
                                                Next
                                            End Sub)
                                Else
                                    calc.ForEachParete(Sub(pareti) pareti.RemoveAll(Function(x) Not String.IsNullOrEmpty(x?.Descr) AndAlso x.Descr = remVal.Descr))
                                End If
                            Next
                        Else
                            undo = True
                        End If
                    ElseIf MessageBox.Show($"Eliminare la struttura '{remVal.Descr}'?", "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        undo = True
                    End If
                    If undo Then
                        ' Reinserts at the original index. remVal still has its PropertyChanged
                        ' handler, because it is detached only on the confirmed path.
                        UndoAsync(Sub() Abaco.Insert(e.OldStartingIndex, remVal))
                    Else
                        RemoveHandler remVal.PropertyChanged, AddressOf Par_PropertyChanged
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show($"Errore durante l'aggiornamento dei calcoli: {ex.Message}", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for every property change of a catalogue structure. First, a Descr that clashes with
    ''' another Abaco entry is renamed, with the handler detached so the rename does not re-enter.
    ''' Then walls in calculations whose Descr equals the value GetPreviousValue returns for Descr
    ''' are collected. Yes copies the changed property to all of them; No restores the source
    ''' property.
    ''' </summary>
    Private Sub Par_PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        Dim prevValue As String
        Dim parSrc As ClsPareteAcu = sender
        'Se modificata descrizione verifica se ce ne sono altre uguali e aggiungi
        If e.PropertyName.Equals("Descr") Then
            If Abaco.Where(Function(par) par.Descr = parSrc.Descr).Count > 1 Then
                RemoveHandler parSrc.PropertyChanged, AddressOf Par_PropertyChanged
                parSrc.Descr = GetUniqueName(Abaco, parSrc.Descr)
                AddHandler parSrc.PropertyChanged, AddressOf Par_PropertyChanged
            End If
        End If

        ' When GetPreviousValue gives Nothing or an empty string for Descr, nothing is propagated
        ' and no question is asked.
        prevValue = TryCast(parSrc.GetPreviousValue("Descr"), String)
        If Not String.IsNullOrEmpty(prevValue) Then
            Dim paretiSimili As List(Of ClsPareteAcu) = calcoli.SelectMany(Function(lista) lista).SelectMany(
                Function(calc)
                    Dim trovate As New List(Of ClsPareteAcu)
                    calc.ForEachParete(Sub(lista) trovate.AddRange(From p In lista Where Not String.IsNullOrEmpty(p?.Descr) AndAlso p.Descr = prevValue))
                    Return trovate
                End Function).ToList
            If paretiSimili.Any Then
                Dim risposta = MessageBox.Show($"Struttura '{prevValue}' utilizzata nel progetto, modificarla ovunque?", "Modifica", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                ' The changed property is read and written through reflection by the name carried
                ' in the event. Therefore any public property of the structure can be propagated
                ' with the same code.
                Dim parInfo = parSrc.GetType.GetProperty(e.PropertyName)
                Dim value = parInfo.GetValue(parSrc)
                If risposta = DialogResult.Yes Then
                    paretiSimili.ForEach(Sub(par) parInfo.SetValue(par, value))
                Else
                    RemoveHandler parSrc.PropertyChanged, AddressOf Par_PropertyChanged
                    ' Detaching first keeps the revert from raising this handler again and asking
                    ' a second time.
                    parInfo.SetValue(parSrc, parSrc.GetPreviousValue(e.PropertyName))
                    AddHandler parSrc.PropertyChanged, AddressOf Par_PropertyChanged
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the report in one section. A title table depends on Bclass and TipoCalc, followed by
    ''' the bSelRel-selected project data and summary results, then the classification table when
    ''' Bclass is 1. Then come either the sample details (measurement mode) or the structure and
    ''' calculation sections, plus an appendix. Each appendix structure gets its own new section.
    ''' </summary>
    Public Overrides Function CreaDoc() As Document
        Dim doc As Document = New Document
        doc.UseCmykColor = True
        Dim sec As Section = doc.AddSection()
        DefinisciStili(sec)

        Dim tabella As Table = sec.AddTable()
        tabella.AddColumn("17cm").Shading.Color = lightGray
        tabella.Borders.Width = New Unit(1)
        tabella.Rows.VerticalAlignment = VerticalAlignment.Center
        'Scrive categoria
        Dim riga As Row = tabella.AddRow()
        riga.Cells(0).Style = "Heading1"
        ' With Bclass 0, TipoCalc 0 selects the first title and any other value the second. With
        ' classification, TipoCalc 1 adds "DA PROGETTO" and the warning text, and other values add
        ' "DA COLLAUDO".
        If Bclass = 0 Then
            If TipoCalc = 0 Then
                riga.Cells(0).AddParagraph("RELAZIONE CARATTERISTICHE ACUSTICHE INTERNE")
            Else
                riga.Cells(0).AddParagraph("RELAZIONE PROGETTO REQUISITI ACUSTICI PASSIVI")
            End If

        Else
            With riga.Cells(0).AddParagraph()
                .AddText("RELAZIONE CLASSIFICAZIONE ACUSTICA")
                If TipoCalc = 1 Then
                    .AddText(" DA PROGETTO")
                    ' These paragraphs go into the section, not the title cell, so they appear
                    ' below the title table. The With block still targets the title paragraph.
                    sec.AddParagraph()
                    sec.AddParagraph("ATTENZIONE:")
                    sec.AddParagraph("La classificazione acustica di una unità immobiliare si basa su risultati di misure in opera. ").AddText("Pertanto, un certificato di classificazione ricavato da calcoli previsionali è un utile strumento per definire quali tecnologie costruttive adottare nell'edificio ma non ha validità.")
                    sec.AddParagraph("Questo certificato, ottenuto da calcoli previsionali e non da rilevazioni fonometriche, non tiene in considerazione i coefficienti correttivi inerenti all'incertezza di misura in opera.")
                Else
                    .AddText(" DA COLLAUDO")
                End If
            End With
        End If
        sec.AddParagraph()

        ' No other section has been added yet, so LastSection is sec itself.
        If bSelRel("DatiProg") Then ScriviDatiProg(doc.LastSection)
        If bSelRel("Risultati") Then ScriviRisultati(doc.LastSection)

        If Bclass = 1 Then 'Classificazione
            sec.AddParagraph().AddFormattedText("Classificazione", TextFormat.Bold)

            ' Eight columns: a 3 cm label column and seven 2 cm columns, one per requirement slot
            ' 0..6.
            tabella = sec.AddTable()
            tabella.Borders.Width = New Unit(1)
            tabella.Format.Alignment = ParagraphAlignment.Center
            tabella.Rows.VerticalAlignment = VerticalAlignment.Center
            tabella.AddColumn("3cm").Shading.Color = lightGray
            tabella.Columns(0).Format.Alignment = ParagraphAlignment.Left
            For a = 1 To 7
                tabella.AddColumn("2cm")
            Next
            'Riga 0
            riga = tabella.AddRow()
            ' The first row is a borderless header. Only cells 6 and 7, merged through MergeRight
            ' = 1, are drawn, above the slot 5 and 6 columns.
            riga.Borders.Width = 0
            riga.Shading.Color = Colors.Transparent
            riga.Cells(6).MergeRight = 1
            riga.Cells(6).Borders.Width = New Unit(1)
            riga.Cells(6).Shading.Color = lightGray
            riga.Cells(6).AddParagraph("Stessa U.I.")
            'Riga 1
            riga = tabella.AddRow()
            riga.Shading.Color = lightGray
            FT(riga.Cells(1).AddParagraph("D"), "2m,nT,w", "ped")
            FT(riga.Cells(2).AddParagraph("R'"), "w", "ped")
            FT(riga.Cells(3).AddParagraph("L'"), "n,w", "ped")
            FT(riga.Cells(4).AddParagraph("L"), "i,c", "ped")
            FT(riga.Cells(5).AddParagraph("L"), "i,d", "ped")
            FT(riga.Cells(6).AddParagraph("D"), "nT,w", "ped")
            FT(riga.Cells(7).AddParagraph("L'"), "n,w", "ped")
            'Riga 2
            riga = tabella.AddRow()
            riga.Cells(0).AddParagraph("Indice [dB]")
            For a = 0 To 6
                ' A zero requirement is shown as a dash instead of 0.0, matching the "no data"
                ' meaning used by CalcClasse.
                If Req(a) = 0 Then
                    riga.Cells(a + 1).AddParagraph("-")
                Else
                    riga.Cells(a + 1).AddParagraph(Req(a).ToString("0.0"))
                End If
            Next
            'Riga 3
            riga = tabella.AddRow()
            riga.Cells(0).AddParagraph("Classe")
            For a = 0 To 6
                riga.Cells(a + 1).AddParagraph(Sclasse(Classe(a)))
            Next
            'Riga 4
            riga = tabella.AddRow()
            riga.Cells(0).AddParagraph("Classe globale")
            riga.Cells(1).AddParagraph(Sclasse(ClasseGl)).Format.Font.Bold = True
            ' MergeRight = 6 stretches the global class over the seven value columns. Below,
            ' MergeRight = 7 spans all eight columns.
            riga.Cells(1).MergeRight = 6
            If Bfiducia > 0 Then
                Dim lf = 45 + 5 * Bfiducia
                If lf = 100 Then lf = 99
                riga = tabella.AddRow()
                riga.Cells(0).MergeRight = 7
                riga.Cells(0).Format.Font.Bold = True
                riga.Cells(0).AddParagraph($"Calcolo della classe utilizzando tecniche di campionamento con livello di fiducia {lf} %")
            End If

            sec.AddParagraph()
        End If

        If TipoCalc = 2 Then 'classificazione con misure
            'Procedi solo se ci sono calcoli

            Dim cnt As Integer
            ' Each non-empty list is written on a new page, in the order 1, 2, 0, 3, 4, 5. Each
            ' sample writes its own details through ScriviCamp.
            For Each tipo In New List(Of Integer) From {1, 2, 0, 3, 4, 5}
                If calcoli(tipo).Any Then
                    sec.AddPageBreak()
                    sec.AddParagraph(NomeIndiceColl(tipo), "Heading2")
                    cnt = 0
                    For Each campione As ClsCampione In calcoli(tipo)
                        sec.AddParagraph()
                        cnt += 1
                        sec.AddParagraph(campione.Descr, "Heading3")
                        campione.ScriviCamp(sec)
                    Next
                End If
            Next
        Else
            'Calcolo
            If bSelRel("Strutture") Then ScriviStrutture(doc.LastSection)
            If bSelRel("Calcoli") Then ScriviCalcoli(doc.LastSection)

            ' Appendix only when structures are selected and at least one ClsPareteAcuFreq is
            ' present. The detail of each such structure goes to a section added to the document.
            If bSelRel("Strutture") AndAlso Abaco.Any(Function(x) TypeOf x Is ClsPareteAcuFreq) Then
                tabella = sec.AddTable()
                tabella.AddColumn("17cm").Shading.Color = lightGray
                tabella.Borders.Width = New Unit(1)
                tabella.Rows.VerticalAlignment = VerticalAlignment.Center
                riga = tabella.AddRow()
                riga.Cells(0).AddParagraph("APPENDICE").Style = "Heading1"
                Dim cnt = 1
                For Each pare In Abaco.Where(Function(x) TypeOf x Is ClsPareteAcuFreq)
                    pare.ScriviDettaglio(sec.Document.AddSection)
                    cnt += 1
                Next
            End If
        End If
        DefinisciFooter(sec)
        Return doc
    End Function

    ''' <summary>
    ''' Starts from a clone of the Table2 template and writes eight label/value rows. Measurement
    ''' mode adds one more row for the sampling mode, with the confidence computed as in CreaDoc. A
    ''' page break closes the section.
    ''' </summary>
    Public Overrides Sub ScriviDatiProg(sec As Section)
        sec.AddParagraph("DATI DI PROGETTO", "Heading2")
        sec.Add(Table2.Clone)
        Dim tab As Table = sec.LastTable

        tab.Columns(1).Format.Alignment = ParagraphAlignment.Left
        For a = 0 To 7
            tab.AddRow()
        Next
        tab(0, 0).AddParagraph("Unità immobiliare")
        tab(0, 1).AddParagraph(Descr)
        tab(1, 0).AddParagraph("Destinazione d'uso")
        tab(1, 1).AddParagraph(SdestUsoDescr(DestUso))
        tab(2, 0).AddParagraph("Committente")
        tab(2, 1).AddParagraph(Anagr.committente)
        tab(3, 0).AddParagraph("Indirizzo")
        tab(3, 1).AddParagraph(Anagr.indirizzo)
        tab(4, 0).AddParagraph("Telefono")
        tab(4, 1).AddParagraph(Anagr.telefono)
        tab(5, 0).AddParagraph("E-mail")
        tab(5, 1).AddParagraph(Anagr.email)
        tab(6, 0).AddParagraph("Calcolo eseguito da")
        tab(6, 1).AddParagraph(Anagr.esecutore)
        tab(7, 0).AddParagraph("Commento")
        tab(7, 1).AddParagraph(Anagr.commento)
        If TipoCalc = 2 Then
            Dim riga = tab.AddRow()
            riga.Cells(0).AddParagraph("Modalità di misurazione")
            Dim testo = "Misurazione di tutti gli elementi"
            If Bfiducia > 0 Then
                testo = $"Campionamento con livello di fiducia {If(45 + 5 * Bfiducia = 100, 99, 45 + 5 * Bfiducia)}%"
            End If
            riga.Cells(1).AddParagraph(testo)
        End If
        sec.AddPageBreak()
    End Sub

    ''' <summary>
    ''' Writes one summary table per non-empty list. Index 10 comes right after 1, and ScriviReq
    ''' gives it no heading, so its table follows the facade table directly.
    ''' </summary>
    Private Sub ScriviRisultati(sec As Section)
        Dim ord As New List(Of Integer)({1, 10, 2, 0, 3, 4, 5, 9})
        sec.AddParagraph("RISULTATI SINTETICI", "Heading2")
        For Each tipo As Integer In ord
            If calcoli(tipo).Any Then ScriviReq(sec, tipo)
        Next
        sec.AddParagraph()
        sec.AddPageBreak()
    End Sub

    ''' <summary>
    ''' Every catalogue structure writes its base detail in Abaco order, followed by a page break.
    ''' </summary>
    Private Sub ScriviStrutture(sec As Section)
        sec.AddParagraph("ABACO STRUTTURE", "Heading2")
        For Each par In Abaco
            par.ScriviDettaglioBase(sec)
        Next
        sec.AddParagraph()
        sec.AddPageBreak()
    End Sub

    ''' <summary>
    ''' Writes each item's full calculation in the order 1, 2, 0, 3, 4, 5, with corner facades under
    ''' the facade heading. The reverberation part runs only when Bclass is 0. The casts rely on
    ''' lists 10 and 9 holding only ClsFaccAngolo and ClsAssorb, as ApriProg loads them.
    ''' </summary>
    Private Sub ScriviCalcoli(sec As Section)
        Dim ric As New List(Of Integer)({1, 2, 0, 3, 4, 5})
        For Each tipo As Integer In ric
            If calcoli(tipo).Any Then
                sec.AddParagraph(NomeIndiceColl(tipo), "Heading2")
                sec.AddParagraph()
                For Each calcolo In calcoli(tipo)
                    calcolo.ScriviCalc(sec)
                Next
                If tipo = 1 AndAlso calcoli(10).Any Then
                    sec.AddParagraph("FACCIATE DI AMBIENTI D'ANGOLO", "Heading3")
                    sec.AddParagraph()
                    For Each calcolo In calcoli(10)
                        CType(calcolo, ClsFaccAngolo).ScriviCalc(sec)
                    Next
                End If
            End If
        Next
        If Bclass = 0 AndAlso calcoli(9).Any Then
            ScriviRiverberazione(sec)
            For Each calcolo In calcoli(9)
                CType(calcolo, ClsAssorb).ScriviCalc(sec)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the quantity symbol in par. Except for index 10, a clone of it plus the description
    ''' becomes a Heading3 paragraph in the section. The original par then receives the unit and
    ''' goes into the value column's header cell. The rows are numbered from 1.
    ''' </summary>
    Private Sub ScriviReq(ByRef sec As Section, ByVal Index As Integer)
        Dim par As New Paragraph
        Dim tab As Table
        Dim riga As Row
        Dim um As String = ""

        With par
            Select Case Index
                Case 1
                    FT(T(par, "D"), "2m,nT,w", "ped")
                    um = "[dB]"
                Case 10
                    FT(T(par, "D"), "2m,nT,w", "ped")
                    um = "[dB]"
                Case 0, 2
                    FT(T(par, "R'"), "w", "ped")
                    um = "[dB]"
                Case 3
                    FT(T(par, "L'"), "n,w", "ped")
                    um = "[dB]"
                Case 4
                    ' The subscript follows Bclass the same way the Rap labels for keys 4 and 5
                    ' do.
                    FT(T(par, "L"), If(Bclass = 1, "i,c", "A,eq"), "ped")
                    um = "[dBA]"
                Case 5
                    FT(T(par, "L"), If(Bclass = 1, "i,d", "A,S,max"), "ped")
                    um = "[dBA]"
                Case 9
                    T(par, "T")
                    um = "[s]"
            End Select
            If Index <> 10 Then
                sec.Add(.Clone)
                T(sec.LastParagraph, " - " & NomeIndiceDescr(Index)).Style = "Heading3"
            End If
        End With

        tab = sec.AddTable()
        tab.Borders.Width = New Unit(1)
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("1cm")
        tab.Columns(0).Shading.Color = lightGray
        tab.Columns(0).Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("11cm").Format.Alignment = ParagraphAlignment.Left
        tab.AddColumn("5cm").Format.Alignment = ParagraphAlignment.Center

        riga = tab.AddRow()
        riga.Shading.Color = lightGray
        riga.Format.Alignment = ParagraphAlignment.Center
        riga.Cells(1).AddParagraph("Descrizione")
        par.AddText($"{vbCrLf}{um}")
        riga.Cells(2).Add(par)

        Dim cnt As Integer = 0

        ' In measurement mode each sample shows Xh. Otherwise each item shows its Indice, both
        ' with one decimal.
        If TipoCalc = 2 Then
            For Each camp As ClsCampione In calcoli(Index)
                cnt += 1
                riga = tab.AddRow()
                riga.Cells(0).AddParagraph(cnt.ToString)
                With camp
                    riga.Cells(1).AddParagraph(.Descr)
                    riga.Cells(2).AddParagraph(.Xh.ToString("0.0"))
                End With
            Next
        Else
            For Each calcolo In calcoli(Index)
                cnt += 1
                riga = tab.AddRow()
                riga.Cells(0).AddParagraph(cnt.ToString)
                With calcolo
                    riga.Cells(1).AddParagraph(.Descr)
                    riga.Cells(2).AddParagraph(.Indice.ToString("0.0"))
                End With
            Next
        End If

        sec.AddParagraph()
    End Sub

    ''' <summary>
    ''' Writes four tables, all over list 9: mean and maximum T, T per band with optimum and
    ''' maximum, T per band with conformity range, and STI and C50. Each table starts with a row
    ''' number, the description and the volume VolL.
    ''' </summary>
    Private Sub ScriviRiverberazione(sec As Section)
        sec.AddParagraph("CALCOLO DELLE CARATTERISTICHE ACUSTICHE INTERNE", "Heading2")
        sec.AddParagraph("T, C50, STI – Caratteristiche acustiche interne", "Heading3")
        sec.AddParagraph("T - Tempo di riverberazione - DPCM 5/12/97", "Heading4")

        Dim tab As Table = sec.AddTable()
        tab.Borders.Width = New Unit(1)
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("0.5cm")
        tab.Columns(0).Shading.Color = lightGray
        tab.Columns(0).Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("5cm").Format.Alignment = ParagraphAlignment.Left
        tab.AddColumn("1.7cm").Format.Alignment = ParagraphAlignment.Right
        tab.AddColumn("4.9cm").Format.Alignment = ParagraphAlignment.Right
        tab.AddColumn("4.9cm").Format.Alignment = ParagraphAlignment.Right

        Dim riga As Row
        riga = tab.AddRow()
        riga.Shading.Color = lightGray
        riga.Format.Alignment = ParagraphAlignment.Center
        riga.Cells(1).AddParagraph("Descrizione")
        riga.Cells(2).AddParagraph($"V{vbCrLf}[m³]")
        T(FT(riga.Cells(3).AddParagraph("T"), "medio", "ped"), $" (250Hz - 2kHz){vbCrLf}[s]")
        T(FT(riga.Cells(4).AddParagraph("T"), "max", "ped"), $"{vbCrLf}[s]")

        Dim cnt As Integer
        Dim assor As ClsAssorb
        For Each c In calcoli(9)
            assor = c
            cnt += 1
            riga = tab.AddRow()
            riga.Cells(0).AddParagraph(cnt.ToString)
            riga.Cells(1).AddParagraph(assor.Descr)
            riga.Cells(2).AddParagraph(assor.VolL.ToString("0.000"))
            riga.Cells(3).AddParagraph(assor.Indice.ToString("0.00"))
            riga.Cells(4).AddParagraph(assor.IndiceRif.ToString("0.00"))
        Next
        sec.AddParagraph()

        sec.AddParagraph().AddFormattedText("T - Tempo di riverberazione ottimale - UNI 11367", "Heading4")
        tab = sec.AddTable()
        tab.Borders.Width = New Unit(1)
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("0.5cm")
        tab.Columns(0).Shading.Color = lightGray
        tab.Columns(0).Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("4.5cm").Format.Alignment = ParagraphAlignment.Left
        tab.AddColumn("1.6cm").Format.Alignment = ParagraphAlignment.Right
        For a = 0 To 7
            tab.AddColumn("1.3cm").Format.Alignment = ParagraphAlignment.Right
        Next

        riga = tab.AddRow()
        riga.Shading.Color = lightGray
        riga.Format.Alignment = ParagraphAlignment.Center
        riga.Cells(1).AddParagraph("Descrizione")
        riga.Cells(2).AddParagraph($"V{vbCrLf}[m³]")
        ' MergeRight = 5 spreads the T heading over the six band columns 3..8. Columns 9 and 10
        ' hold the optimum and maximum.
        riga.Cells(3).MergeRight = 5
        riga.Cells(3).AddParagraph($"T{vbCrLf}[s]")
        T(FT(riga.Cells(9).AddParagraph("T"), "ott.", "ped"), $"{vbCrLf}[s]")
        T(FT(riga.Cells(10).AddParagraph("T"), "max", "ped"), $"{vbCrLf}[s]")

        riga = tab.AddRow()
        riga.Shading.Color = lightGray
        riga.Format.Alignment = ParagraphAlignment.Center
        For a = 0 To tab.Columns.Count - 1
            ' Columns 0–2 and 9–10 span both header rows. The second row labels the six bands for
            ' Triv(0..5).
            If a < 3 Or a > 8 Then tab(0, a).MergeDown = 1
        Next
        riga.Cells(3).AddParagraph("125Hz")
        riga.Cells(4).AddParagraph("250Hz")
        riga.Cells(5).AddParagraph("500Hz")
        riga.Cells(6).AddParagraph("1kHz")
        riga.Cells(7).AddParagraph("2kHz")
        riga.Cells(8).AddParagraph("4kHz")

        cnt = 0
        For Each c In calcoli(9)
            assor = c
            cnt += 1
            riga = tab.AddRow()
            riga.Cells(0).AddParagraph(cnt.ToString)
            riga.Cells(1).AddParagraph(assor.Descr)
            riga.Cells(2).AddParagraph(assor.VolL.ToString("0.000"))
            For b = 0 To 5
                riga.Cells(b + 3).AddParagraph(assor.Triv(b).ToString("0.00"))
            Next
            riga.Cells(9).AddParagraph(assor.Tott.ToString("0.00"))
            riga.Cells(10).AddParagraph(assor.Tmax.ToString("0.00"))
        Next
        sec.AddParagraph()

        sec.AddParagraph().AddFormattedText("T - Tempo di riverberazione - intervallo di conformità - UNI 11532", "Heading4")
        tab = sec.AddTable()
        tab.Borders.Width = New Unit(1)
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("0.5cm")
        tab.Columns(0).Shading.Color = lightGray
        tab.Columns(0).Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("5cm").Format.Alignment = ParagraphAlignment.Left
        tab.AddColumn("1.6cm").Format.Alignment = ParagraphAlignment.Right
        For a = 0 To 5
            tab.AddColumn("1.65cm").Format.Alignment = ParagraphAlignment.Right
        Next

        riga = tab.AddRow()
        riga.Shading.Color = lightGray
        riga.Format.Alignment = ParagraphAlignment.Center
        riga.Cells(1).AddParagraph("Descrizione")
        riga.Cells(2).AddParagraph($"V{vbCrLf}[m³]")
        riga.Cells(3).MergeRight = 5
        riga.Cells(3).AddParagraph($"T{vbCrLf}[s]")

        riga = tab.AddRow()
        riga.Shading.Color = lightGray
        riga.Format.Alignment = ParagraphAlignment.Center
        For a = 0 To 2
            tab(0, a).MergeDown = 1
        Next
        riga.Cells(3).AddParagraph("125Hz")
        riga.Cells(4).AddParagraph("250Hz")
        riga.Cells(5).AddParagraph("500Hz")
        riga.Cells(6).AddParagraph("1kHz")
        riga.Cells(7).AddParagraph("2kHz")
        riga.Cells(8).AddParagraph("4kHz")

        cnt = 0
        For Each c In calcoli(9)
            assor = c
            cnt += 1
            riga = tab.AddRow()
            ' Each item takes two rows: measured T per band, then a row whose first three cells
            ' are merged for the label and which holds the ranges. TminCam and TmaxCam are read at
            ' b + 1, one position after Triv.
            Dim rigap As Row = tab.AddRow()
            rigap.Format.Alignment = ParagraphAlignment.Center
            rigap.Cells(0).MergeRight = 2
            rigap.Cells(0).Shading.Color = lightGray
            rigap.Cells(0).AddParagraph("Intervallo di conformità [s]")
            riga.Cells(0).AddParagraph(cnt.ToString)
            riga.Cells(1).AddParagraph(assor.Descr)
            riga.Cells(2).AddParagraph(assor.VolL.ToString("0.000"))
            For b = 0 To 5
                riga.Cells(b + 3).AddParagraph(assor.Triv(b).ToString("0.00"))
                rigap.Cells(b + 3).AddParagraph(assor.TminCam(b + 1).ToString("0.00") & " - " & assor.TmaxCam(b + 1).ToString("0.00"))
            Next
        Next
        sec.AddParagraph()

        T(FT(sec.AddParagraph("STI, C"), "50", "ped"), " - Indice di trasmissione del parlato e Chiarezza - UNI 11532").Style = "Heading4"
        tab = sec.AddTable()
        tab.Borders.Width = New Unit(1)
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("0.5cm")
        tab.Columns(0).Shading.Color = lightGray
        tab.Columns(0).Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("5cm").Format.Alignment = ParagraphAlignment.Left
        tab.AddColumn("1.6cm").Format.Alignment = ParagraphAlignment.Right
        For a = 0 To 3
            tab.AddColumn("2.475cm").Format.Alignment = ParagraphAlignment.Right
        Next

        riga = tab.AddRow()
        riga.Shading.Color = lightGray
        riga.Format.Alignment = ParagraphAlignment.Center
        riga.Cells(1).AddParagraph("Descrizione")
        riga.Cells(2).AddParagraph($"V{vbCrLf}[m³]")
        riga.Cells(3).AddParagraph($"STI{vbCrLf}[-]")
        T(FT(riga.Cells(4).AddParagraph("STI"), "min", "ped"), $"{vbCrLf}[-]")
        T(FT(riga.Cells(5).AddParagraph("C"), "50,medio", "ped"), $"{vbCrLf}[dB]")
        T(FT(riga.Cells(6).AddParagraph("C"), "50,min", "ped"), $"{vbCrLf}[dB]")

        cnt = 0
        For Each c In calcoli(9)
            assor = c
            cnt += 1
            riga = tab.AddRow()
            riga.Cells(0).AddParagraph(cnt.ToString)
            riga.Cells(1).AddParagraph(assor.Descr)
            riga.Cells(2).AddParagraph(assor.VolL.ToString("0.000"))
            riga.Cells(3).AddParagraph(assor.STI.STI.ToString("0.00"))
            riga.Cells(4).AddParagraph(assor.STI.STImin.ToString("0.00"))
            riga.Cells(5).AddParagraph(assor.STI.C50medio.ToString("0.0"))
            riga.Cells(6).AddParagraph(assor.STI.C50min.ToString("0.0"))
        Next

        sec.AddPageBreak()
    End Sub

    ''' <summary>
    ''' Reads only the first row of UI. When the table is empty, nothing is loaded and the lists
    ''' stay empty. The reader is closed before ApriMis or ApriProg opens its own readers on the
    ''' same connection.
    ''' </summary>
    Public Overrides Sub Apri(cnn As OleDb.OleDbConnection)
        Dim CmdT As New OleDb.OleDbCommand("SELECT * FROM UI", cnn)
        Dim DR As OleDb.OleDbDataReader = CmdT.ExecuteReader()

        If DR.HasRows Then
            DR.Read()
            Apri(DR)
            DR.Close()
            If TipoCalc = 2 Then
                ApriMis(cnn)
            Else
                ApriProg(cnn)
            End If
        Else
            DR.Close()
        End If
    End Sub

    ''' <summary>
    ''' mTipoCalc is assigned first, because the Bfiducia setter and the branch below depend on it.
    ''' In measurement mode, classification is forced. Otherwise the three flags are read in order,
    ''' and a failure at any one sets bDPCM to True. For example, a missing bCAM column leaves bCAM
    ''' and bUte False and overrides the bDPCM just read.
    ''' </summary>
    Public Overrides Sub Apri(ByVal DR As System.Data.IDataReader)
        mTipoCalc = DR("tipoCalc")
        Descr = DR("descr").ToString
        DestUso = DR("destUso")
        If TipoCalc = 2 Then
            Bfiducia = DR("bFiducia")
            Bclass = 1
        Else
            Bclass = DR("bClass")
            Try
                bDPCM = Convert.ToBoolean(DR("bDPCM"))
                bCAM = Convert.ToBoolean(DR("bCAM"))
                bUte = Convert.ToBoolean(DR("bUte"))
            Catch ex As Exception
                bDPCM = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills Abaco from the pareti table when it exists, then fills calcoli from facciate,
    ''' divisori, calpestio, impianti, assorb and faccAngoli. When pareti is missing, Abaco is
    ''' rebuilt from the wall descriptions found in the loaded calculations.
    ''' </summary>
    Private Sub ApriProg(cnn As OleDb.OleDbConnection)
        Dim Cmd As New OleDb.OleDbCommand("", cnn)
        Dim DR As OleDb.OleDbDataReader
        'Pareti
        'Check prima esistenza tabelle
        Dim c = cnn.GetSchema("Tables")
        Dim esistePareti As Boolean = c.AsEnumerable.Any(Function(r) r("TABLE_NAME").ToString = "pareti")
        If esistePareti Then
            'Apre in ordine CRESCENTE rispetto a ID (come era in origine)
            Cmd.CommandText = "SELECT * FROM pareti p1 WHERE ID=(SELECT MIN(ID) FROM pareti p2 WHERE p1.IDpar=p2.IDpar) ORDER BY IDpar"
            DR = Cmd.ExecuteReader()
            While DR.Read
                Dim cat As String = DR("cat").ToString
                Dim id = CInt(DR("ID"))
                Dim idpar = CInt(DR("IDpar"))
                Dim par As ClsPareteAcu = CreaParete(cat, "")
                par.cat = cat
                par.Descr = DR("descr").ToString
                ' Categories ending in A or Z are read through connUte together with their
                ' category. All others are read from the project connection.
                If cat.EndsWith("A") OrElse cat.EndsWith("Z") Then
                    par.Apri(connUte, "pareti", "paretiMat", id, idpar, cat)
                Else
                    par.Apri(cnn, "pareti", "paretiMat", id, idpar, "")
                End If
                Abaco.Add(par)
            End While
            DR.Close()
        End If

        'Facciate
        Cmd.CommandText = "SELECT * FROM facciate ORDER BY ID"
        DR = Cmd.ExecuteReader()
        While DR.Read
            Dim id As Integer = DR("ID")
            Dim facc As New ClsFacciata
            facc.Apri(cnn, id)
            calcoli(1).Add(facc)
        End While
        DR.Close()

        'Divisori
        Cmd.CommandText = "SELECT * FROM divisori ORDER BY ID"
        DR = Cmd.ExecuteReader()
        While DR.Read
            Dim id As Integer = DR("ID")
            Dim div As New ClsDivisorio(0, Nothing)
            div.Apri(cnn, id)
            ' Dividers with Tipo 0 or 8 go to list 0 and all others to list 2. CalcReq averages
            ' these two lists into separate partial results.
            calcoli(If(div.Tipo = 0 OrElse div.Tipo = 8, 0, 2)).Add(div)
        End While
        DR.Close()

        'Calpestio
        Cmd.CommandText = "SELECT * FROM calpestio ORDER BY ID"
        DR = Cmd.ExecuteReader()
        While DR.Read
            Dim id As Integer = DR("ID")
            Dim Sic As New ClsCalpestio(3, Nothing)
            Sic.Apri(cnn, id)
            calcoli(3).Add(Sic)
        End While
        DR.Close()

        'Impianti
        Cmd.CommandText = "SELECT * FROM impianti ORDER BY ID"
        DR = Cmd.ExecuteReader()
        While DR.Read
            Dim id As Integer = DR("ID")
            Dim imp As New ClsImpianto()
            imp.Apri(cnn, id)
            ' The item's own Tipo chooses the list, so it must lie in 0..10.
            calcoli(imp.Tipo).Add(imp)
        End While
        DR.Close()
        'CalcRiverbero
        Cmd.CommandText = "SELECT * FROM assorb ORDER BY ID"
        DR = Cmd.ExecuteReader()
        While DR.Read
            Dim id As Integer = DR("ID")
            Dim assorb As New ClsAssorb
            assorb.Apri(cnn, id)
            calcoli(9).Add(assorb)
        End While
        DR.Close()
        'CalcFaccAngoli
        Cmd.CommandText = "SELECT * FROM faccAngoli ORDER BY ID"
        ' Ordering by ID is tried first, then by IDa. If both queries fail, no corner facade is
        ' read.
        Try
            DR = Cmd.ExecuteReader()
        Catch ex As Exception
            Cmd.CommandText = "SELECT * FROM faccAngoli ORDER BY IDa"
            Try
                DR = Cmd.ExecuteReader()
            Catch ex2 As Exception
                DR = Nothing
            End Try
        End Try
        Dim cnt = 0
        ' Rows are only counted: each corner facade is opened by its 1-based position, not by a
        ' column value. A facade whose IFacc entries are all −1, or whose piano or ambiente is −1,
        ' is not added.
        While DR IsNot Nothing AndAlso DR.Read
            cnt += 1
            Dim facc As New ClsFaccAngolo()
            facc.Apri(cnn, cnt)
            If (facc.IFacc.All(Function(x) x = -1) OrElse facc.piano = -1) Or facc.ambiente = -1 Then
                'facciata incompleta, non faccio nulla
            Else
                calcoli(10).Add(facc)
            End If
        End While
        DR?.Close()

        If Not esistePareti Then
            ' Keeps the first wall for each distinct non-empty Descr across all calculations, and
            ' adds each one's Clone to a cleared Abaco.
            Dim paretiUniche As List(Of ClsPareteAcu) = calcoli.SelectMany(Function(lista) lista).SelectMany(
                Function(calc)
                    Dim l As New List(Of ClsPareteAcu)
                    calc.ForEachParete(Sub(lista) l.AddRange(From p In lista Where Not String.IsNullOrEmpty(p.Descr)))
                    Return l
                End Function).GroupBy(Function(p) p.Descr).Select(Function(g) g.First).ToList
            Abaco.Clear()
            For Each par In paretiUniche
                Abaco.Add(par.Clone)
            Next
        End If


    End Sub

    ''' <summary>
    ''' Each calc row becomes a ClsCampione that receives Bfiducia through its constructor. Its
    ''' measurements come from mis rows with the same tipo and ID, stored at X(IDmis). OleDb binds
    ''' the ? markers by position, so the parameters must be added in this order.
    ''' </summary>
    Private Sub ApriMis(cnn As OleDb.OleDbConnection)
        Dim Cmd As New OleDb.OleDbCommand("", cnn)
        Dim DR As OleDb.OleDbDataReader
        Dim CmdMis As New OleDb.OleDbCommand("", cnn)

        Cmd.CommandText = "SELECT * FROM calc ORDER BY tipo,ID"
        DR = Cmd.ExecuteReader()
        While DR.Read
            Dim campione As New ClsCampione(Bfiducia) With {.Tipo = DR("tipo"), .Descr = DR("descr").ToString,
                                                            .Mh = DR("Mh"), .Ch = DR("Ch"), .Mui = DR("mui")}
            Dim DRmis As OleDb.OleDbDataReader
            With campione
                CmdMis.CommandText = "SELECT * FROM mis WHERE tipo=? AND ID=? ORDER BY IDmis"
                CmdMis.Parameters.Clear()
                CmdMis.Parameters.AddWithValue("@tipo", CByte(DR("tipo")))
                CmdMis.Parameters.AddWithValue("@ID", CInt(DR("ID")))
                DRmis = CmdMis.ExecuteReader()
                While DRmis.Read
                    .X(DRmis("IDmis")) = DRmis("X")
                End While
                DRmis.Close()
            End With
            ' The sample's tipo chooses the list, so it must lie in 0..10.
            calcoli(DR("tipo")).Add(campione)
        End While
        DR.Close()
    End Sub

    ''' <summary>
    ''' Items are grouped by runtime type and saved with their 1-based position inside the group.
    ''' For example, two ClsFacciata and one ClsDivisorio are saved as facades 1, 2 and divider 1.
    ''' Dividers from lists 0 and 2 share one numbering, in list order. The progress bar is updated
    ''' through Invoke because this runs on a worker thread.
    ''' </summary>
    Private Sub SalvaProg(cnn As OleDb.OleDbConnection)
        Dim frm = Application.OpenForms.OfType(Of FrmMainEcho)().FirstOrDefault
        For Each GruppoCalc In calcoli.SelectMany(Function(lista) lista).GroupBy(Function(item) item.GetType)
            For Each calc In GruppoCalc
                calc.Salva(cnn, GruppoCalc.ToList.IndexOf(calc) + 1)
                If frm IsNot Nothing Then frm.Invoke(Sub() frm.prbCalc.Value += 1)
            Next
        Next
        For Each par In Abaco
            par.Salva(cnn, "pareti", "paretiMat", 0, Abaco.IndexOf(par) + 1)
        Next
    End Sub

    ''' <summary>
    ''' Positions restart at 1 in each list 0..8, which matches the tipo and ID pair ApriMis uses to
    ''' reload the measurements.
    ''' </summary>
    Private Sub SalvaMis(cnn As OleDb.OleDbConnection)
        Dim frm = Application.OpenForms.OfType(Of FrmMainEcho)().FirstOrDefault
        For a = 0 To 8
            For Each campione As ClsCampione In calcoli(a)
                campione.Salva(cnn, calcoli(a).IndexOf(campione) + 1)
                If frm IsNot Nothing Then frm.Invoke(Sub() frm.prbCalc.Value += 1)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Opens the connection, then reads the project data and the project on a pool thread. An error
    ''' is reported in a message box, the connection is closed in every case, and the instance is
    ''' returned even when loading stopped partway.
    ''' </summary>
    Public Overrides Async Function ApriAsync(cnn As OleDb.OleDbConnection) As System.Threading.Tasks.Task(Of ClsProg)
        Await cnn.OpenAsync()
        Dim frm = FrmMainEcho
        Try
            Await Task.Run(Sub()
                               Anagr.Apri(cnn)
                               Apri(cnn)
                           End Sub).ConfigureAwait(False)
        Catch ex As Exception
            MessageBox.Show($"Errore durante l'apertura: {ex.Message}", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnn.Close()
        End Try
        Return Me
    End Function

    ''' <summary>
    ''' The progress bar is prepared on the calling thread, with its maximum equal to the total item
    ''' count of all eleven lists. The rest runs on a pool thread. Only the UI row insert uses the
    ''' transaction, which is committed before SalvaMis or SalvaProg writes the items.
    ''' </summary>
    Public Overrides Async Function SalvaAsync(cnn As OleDb.OleDbConnection) As System.Threading.Tasks.Task
        cnn.Open()
        Dim frm = FrmMainEcho
        Try
            frm.prbCalc.Value = 0
            frm.prbCalc.Maximum = 0
            For a = 0 To 10
                frm.prbCalc.Maximum += calcoli(a).Count
            Next
            frm.prbCalc.Visible = True
            Await Task.Run(Sub()
                               Anagr.Salva(cnn)

                               Dim trans As OleDb.OleDbTransaction = cnn.BeginTransaction
                               ' On a connection with an open local transaction, an OleDb command
                               ' must carry that transaction, otherwise ExecuteNonQuery throws.
                               Dim Cmd As New OleDb.OleDbCommand("", cnn, trans)

                               Cmd.CommandText =
                                   "INSERT INTO UI (descr, tipoCalc, destUso, bFiducia, bClass, bDPCM, bCAM, bUte) " &
                                   "VALUES (@descr, @tipoCalc, @destUso, @bFiducia, @bClass, @bDPCM, @bCAM, @bUte)"
                               ' OleDb ignores parameter names and binds by position, so these
                               ' additions must keep the column order of the INSERT.
                               With Cmd.Parameters
                                   .AddWithValue("@descr", Descr)
                                   .AddWithValue("@tipoCalc", TipoCalc)
                                   .AddWithValue("@destUso", DestUso)
                                   .AddWithValue("@bFiducia", Bfiducia)
                                   .AddWithValue("@bClass", Bclass)
                                   .AddWithValue("@bDPCM", bDPCM)
                                   .AddWithValue("@bCAM", bCAM)
                                   .AddWithValue("@bUte", bUte)
                               End With
                               Cmd.ExecuteNonQuery()
                               trans.Commit()

                               If TipoCalc = 2 Then
                                   SalvaMis(cnn)
                               Else
                                   SalvaProg(cnn)
                               End If
                           End Sub).ConfigureAwait(False)
        Catch ex As Exception
            MessageBox.Show($"Errore durante il salvataggio: {ex.Message}", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnn.Close()
            ' ConfigureAwait(False) can leave this block running on a pool thread, so the progress
            ' bar is hidden through Invoke.
            frm.Invoke(Sub() frm.prbCalc.Visible = False)
        End Try
    End Function


End Class
