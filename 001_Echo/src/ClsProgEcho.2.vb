' Coordinates one acoustic project: calcoli groups calculation objects by category index, and
' ParProg is the catalogue of wall structures they refer to by Descr. Apri reads the UI row, then
' either measurement samples (tipoCalc 2, via ApriMis) or design calculations and walls (via
' ApriProg); Salva writes them back in the same order. CalcClasse fills the Req and Classe values
' from calcoli, and CreaDoc only reads them, so CalcClasse must run first for the report to be
' current. Edits, removals and renames in ParProg pass through event handlers that keep names
' unique and, after asking the user, apply the change to every calculation using that wall.
Imports OleDb
Imports System.IO.Path
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.RtfRendering
Imports MigraDoc.DocumentObjectModel.Tables
Imports it.zenvozo.base
Imports System.ComponentModel
Imports Echo.modEcho
Imports System.Threading
Imports System.Collections.Specialized
Imports System.Collections.ObjectModel
Imports System.Reflection

'**** Oggetto del programma Echo, gestisce e coordina gli oggetti del programma
Public Class ClsProgEcho
    Inherits it.zenvozo.base.ClsProg
    ''' <summary>
    ''' These three flags are stored in and read from the UI row. When any of them can't be read on
    ''' opening, bDPCM falls back to True.
    ''' </summary>
    Public bDPCM As Boolean
    Public bCAM As Boolean
    Public bUte As Boolean
    Private mDestUso As Byte
    ''' <summary>
    ''' 2 selects measurement mode, where calcoli holds ClsCampione samples; other values mean
    ''' design calculations, and 0 versus 1 picks the report title. It is set only by the
    ''' constructor and by Apri.
    ''' </summary>
    Private mTipoCalc As Byte
    Private mBclass As Byte
    Private mBfiducia As Byte
    ''' <summary>
    ''' Slots 0 to 6 are filled by CalcReq, and 0 means the category had no usable entries. Slot 7
    ''' is not written here.
    ''' </summary>
    Private mReq(7) As Double
    ''' <summary>
    ''' Class per requirement index from CalcClasse: 0 when the requirement is 0, 1 to 5 for the
    ''' position of the first limit met, 10 when no limit is met.
    ''' </summary>
    Private mClasse(7) As Integer
    Private mClasseGl As Integer
    ''' <summary>
    ''' Column labels keyed by calcoli index. Keys 4 and 5 depend on Bclass and are added by its
    ''' setter.
    ''' </summary>
    Public Rap As Dictionary(Of Byte, String)
    ''' <summary>
    ''' Eleven lists indexed by category. ApriProg puts facades in 1, dividers in 0 or 2 depending
    ''' on Tipo, footfall in 3, systems in the slot given by their Tipo, absorption rooms in 9 and
    ''' corner facades in 10. In measurement mode the slot comes from the sample's tipo column.
    ''' </summary>
    Public calcoli(10) As List(Of ClsCalcolo)
    Public WithEvents ParProg As New ObservableCollection(Of ClsPareteAcu)
    ''' <summary>
    ''' Report parts chosen for CreaDoc. Only these four keys are read, and any other key would
    ''' raise KeyNotFoundException.
    ''' </summary>
    Public bSelRel As New Dictionary(Of String, Boolean) From {{"DatiProg", False},
                                                                {"Strutture", False},
                                                                {"Risultati", False},
                                                                {"Calcoli", False}}

    ''' <summary>
    ''' Applies the program's look to a form: a white background, the echo icon, then ApplCol passed
    ''' to ZenvozoForm.ColControlli for its controls.
    ''' </summary>
    Public Overrides Sub ColForm(ByRef frm As Form)
        frm.BackColor = System.Drawing.Color.White
        frm.Icon = My.Resources.echo
        ZenvozoForm.ColControlli(frm.Controls, ApplCol)
    End Sub

    '************************
    Public Sub New(ByVal tc As Byte)
        ' ApplCol is set first so that forms later coloured through ColForm use this program's
        ' palette.
        ApplCol = ZenvozoGraf.colEcho
        mTipoCalc = tc
        Rap = New Dictionary(Of Byte, String)
        ' Keys 0 and 2 share the same label because both lists hold R'w values. Keys 4 and 5 are
        ' left to the Bclass setter.
        Rap.Add(1, "D2m,nT,w" & vbNewLine & "[dB]") : Rap.Add(0, "R'w" & vbNewLine & "[dB]") : Rap.Add(2, "R'w" & vbNewLine & "[dB]") : Rap.Add(3, "L'n,w" & vbNewLine & "[dB]")
        Rap.Add(9, "T medio" & vbNewLine & "[s]")
        ' Every slot is allocated here so that later code can enumerate all eleven lists without
        ' null checks.
        For i As Integer = 0 To 10
            calcoli(i) = New List(Of ClsCalcolo)
        Next
        ' ParProg_CollectionChanged carries no Handles clause, so this AddHandler is its only
        ' subscription. UndoAsync removes it and restores it around each undo.
        AddHandler ParProg.CollectionChanged, New NotifyCollectionChangedEventHandler(AddressOf ParProg_CollectionChanged)
    End Sub

    ''' <summary>
    ''' Setting this property also adds the labels for keys 4 and 5 to Rap, so it must be set once
    ''' per instance: Dictionary.Add throws ArgumentException on a key already present. Value 1
    ''' chooses the Li,c/Li,d labels; any other value chooses LA,eq/LA,S,max.
    ''' </summary>
    Public Property Bclass() As Byte
        Get
            Return mBclass
        End Get
        Set(ByVal value As Byte)
            mBclass = value
            If Bclass = 1 Then
                Rap.Add(4, "Li,c" & vbNewLine & "[dBA]") : Rap.Add(5, "Li,d" & vbNewLine & "[dBA]")
            Else
                Rap.Add(4, "LA,eq" & vbNewLine & "[dBA]") : Rap.Add(5, "LA,S,max" & vbNewLine & "[dBA]")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Only in measurement mode (mTipoCalc 2) is the value pushed to every sample in lists 0 to 8.
    ''' The For Each casts each element to ClsCampione, so in that mode those lists must hold only
    ''' samples. In Apri the setter runs while the lists are still empty, and ApriMis then passes
    ''' the value to each new sample.
    ''' </summary>
    Public Property Bfiducia() As Byte
        Get
            Return mBfiducia
        End Get
        Set(ByVal value As Byte)
            mBfiducia = value
            If mTipoCalc = 2 Then
                For i As Integer = 0 To 8
                    For Each Campione As ClsCampione In calcoli(i)
                        Campione.Bfiducia = mBfiducia
                    Next
                Next
            End If
        End Set
    End Property
    Public Property DestUso() As Byte
        Get
            Return mDestUso
        End Get
        Set(ByVal value As Byte)
            mDestUso = value
        End Set
    End Property
    ''' <summary>
    ''' Default indexer over mReq. Valid indexes are 0 to 7, and reading before CalcClasse returns
    ''' 0.
    ''' </summary>
    Default Public ReadOnly Property Req(ByVal Index As Integer) As Double
        Get
            Return mReq(Index)
        End Get
    End Property
    ''' <summary>
    ''' Recomputes the requirements through CalcReq, then maps each of indexes 0 to 6 to a class by
    ''' testing its value against the five limits in the matching vlimit row.
    ''' </summary>
    Public Sub CalcClasse()
        CalcReq()
        '***** calcolo delle classi 
        Dim vlimit As New Dictionary(Of Integer, Integer())  '****limiti per le classificazioni acustiche ad indice peggiore - valore flag ed intervalli
        ' Each row holds five limits in class order. The position of the first limit satisfied,
        ' plus one, is the class.
        vlimit.Add(0, {43, 40, 37, 32, 27})
        vlimit.Add(1, {56, 53, 50, 45, 40})
        vlimit.Add(2, {53, 58, 63, 68, 73})
        vlimit.Add(3, {25, 28, 32, 37, 42})
        vlimit.Add(4, {30, 33, 37, 42, 47})
        vlimit.Add(5, {56, 53, 50, 45, 40})
        vlimit.Add(6, {53, 58, 63, 68, 73})
        For i As Integer = 0 To 6
            If mReq(i) = 0 Then
                mClasse(i) = 0
            Else
                Dim cond As Func(Of Integer, Boolean)
                ' Indexes 2, 3, 4 and 6 are levels where lower is better, so a limit is met when
                ' it is at or above the value. For the other indexes a limit is met when it is at
                ' or below the value.
                If (i >= 2 AndAlso i <= 4) OrElse i = 6 Then
                    cond = Function(v As Integer) v >= mReq(i)
                Else
                    cond = Function(v As Integer) v <= mReq(i)
                End If
                ' Example for index 0 with Req 41.0: the test v <= 41 fails for 43 and first holds
                ' for 40 at position 1, giving class 2. With Req 26 nothing qualifies and
                ' DefaultIfEmpty gives 10. First() runs the query inside the same iteration, so
                ' cond and mReq(i) use the current i.
                mClasse(i) = vlimit(i).Select(Function(x As Integer, j As Integer) New With {.Val = x, .ID = j}) _
                                      .Where(Function(x) cond(x.Val)) _
                                      .Select(Function(x) x.ID + 1).DefaultIfEmpty(10).First()
            End If
        Next
        ' Averages only classes above 0 and rounds half away from zero. Index 7 is never set, so
        ' it stays out. Classes 1, 2 and 2 average 1.67 and give 2; classes 1 and 2 average 1.5
        ' and also give 2. With no class set, the global class is 0.
        If mClasse.Any(Function(x) x > 0) Then mClasseGl = Math.Round(mClasse.Where(Function(x) x > 0).Average(), MidpointRounding.AwayFromZero) Else mClasseGl = 0 ' classificazione globale

    End Sub

    ''' <summary>
    ''' Each requirement is a Mui-weighted energy average of the entries' Indice values, skipping
    ''' entries whose Indice is not positive. For insulation indexes the average is taken over
    ''' 10^(-I/10) and converted back with -10·log10; for levels it is taken over 10^(I/10) and
    ''' converted back with 10·log10.
    ''' </summary>
    Private Sub CalcReq()
        Dim vLcalc As IEnumerable(Of ClsCalcolo), media As Double
        ' ******** facciate
        vLcalc = calcoli(1).Concat(calcoli(10)).Where(Function(x) x.Indice > 0)
        ' Facades from lists 1 and 10 are averaged together. Example with two facades of Mui 1 and
        ' Indice 40 and 50: (10^-4 + 10^-5)/2 = 5.5e-5, and -10·log10(5.5e-5) gives 42.6.
        media = vLcalc.Sum(Function(x As ClsCalcolo) x.Mui * 10 ^ (-x.Indice / 10)) / vLcalc.Sum(Function(x As ClsCalcolo) x.Mui)
        ' An empty selection makes both sums 0, and 0/0 is NaN, so the requirement becomes 0.
        ' CalcClasse and CreaDoc treat 0 as no data.
        mReq(0) = If(media = 0 OrElse Double.IsNaN(media), 0, Math.Round(-10 * Math.Log10(media), 1))

        ' ******** divisori verso altre unità immobiliari
        vLcalc = calcoli(0).Where(Function(x) x.Indice > 0 And ((TypeOf x Is ClsPartizione AndAlso CType(x, ClsPartizione).bTipoAmb <> 2) OrElse TypeOf x Is ClsCampione AndAlso CType(x, ClsCampione).bTipoAmb <> 2))
        media = vLcalc.Sum(Function(x As ClsCalcolo) x.Mui * 10 ^ (-x.Indice / 10)) / vLcalc.Sum(Function(x As ClsCalcolo) x.Mui)
        Dim RT As Double = If(media = 0 OrElse Double.IsNaN(media), 0, Math.Round(-10 * Math.Log10(media), 1))

        vLcalc = calcoli(2).Where(Function(x) x.Indice > 0 And ((TypeOf x Is ClsPartizione AndAlso CType(x, ClsPartizione).bTipoAmb <> 2) OrElse TypeOf x Is ClsCampione AndAlso CType(x, ClsCampione).bTipoAmb <> 2))
        media = vLcalc.Sum(Function(x As ClsCalcolo) x.Mui * 10 ^ (-x.Indice / 10)) / vLcalc.Sum(Function(x As ClsCalcolo) x.Mui)
        Dim RB As Double = If(media = 0 OrElse Double.IsNaN(media), 0, Math.Round(-10 * Math.Log10(media), 1))
        ' Lists 0 and 2 give separate averages. A zero average is ignored; otherwise the two are
        ' combined as an unweighted energy mean.
        If RT = 0 Then
            mReq(1) = RB
        ElseIf RB = 0 Then
            mReq(1) = RT
        Else
            ' Example: RT 50 and RB 54 give (1e-5 + 3.98e-6)/2 = 6.99e-6, which converts to about
            ' 51.55. Unlike the other slots, this result is not rounded to one decimal.
            mReq(1) = -10 * Math.Log10((10 ^ (-RT / 10) + 10 ^ (-RB / 10)) / 2)
        End If

        ' ******** calpestio verso altre unità immobiliari
        vLcalc = calcoli(3).Where(Function(x) x.Indice > 0 And ((TypeOf x Is ClsPartizione AndAlso CType(x, ClsPartizione).bTipoAmb <> 2) OrElse TypeOf x Is ClsCampione AndAlso CType(x, ClsCampione).bTipoAmb <> 2))
        ' Footfall levels use the positive exponent. Entries of 60 and 70 with equal Mui give
        ' (10^6 + 10^7)/2 = 5.5e6, and 10·log10 of that gives 67.4.
        media = vLcalc.Sum(Function(x As ClsCalcolo) x.Mui * 10 ^ (x.Indice / 10)) / vLcalc.Sum(Function(x As ClsCalcolo) x.Mui)
        mReq(2) = If(media = 0 OrElse Double.IsNaN(media), 0, Math.Round(10 * Math.Log10(media), 1))

        '**********requisito per rumore da impianti *********
        vLcalc = calcoli(4).Where(Function(x) x.Indice > 0)
        media = vLcalc.Sum(Function(x As ClsCalcolo) x.Mui * 10 ^ (x.Indice / 10)) / vLcalc.Sum(Function(x As ClsCalcolo) x.Mui)
        mReq(3) = If(media = 0 OrElse Double.IsNaN(media), 0, Math.Round(10 * Math.Log10(media), 1))

        vLcalc = calcoli(5).Where(Function(x) x.Indice > 0)
        media = vLcalc.Sum(Function(x As ClsCalcolo) x.Mui * 10 ^ (x.Indice / 10)) / vLcalc.Sum(Function(x As ClsCalcolo) x.Mui)
        mReq(4) = If(media = 0 OrElse Double.IsNaN(media), 0, Math.Round(10 * Math.Log10(media), 1))

        ' ******** divisori nella stessa unità immobiliare
        vLcalc = calcoli(0).Where(Function(x) x.Indice > 0 And ((TypeOf x Is ClsPartizione AndAlso CType(x, ClsPartizione).bTipoAmb = 2) OrElse TypeOf x Is ClsCampione AndAlso CType(x, ClsCampione).bTipoAmb = 2))
        media = vLcalc.Sum(Function(x As ClsCalcolo) x.Mui * 10 ^ (-x.Indice / 10)) / vLcalc.Sum(Function(x As ClsCalcolo) x.Mui)
        RT = If(media = 0 OrElse Double.IsNaN(media), 0, Math.Round(-10 * Math.Log10(media), 1))

        vLcalc = calcoli(2).Where(Function(x) x.Indice > 0 And ((TypeOf x Is ClsPartizione AndAlso CType(x, ClsPartizione).bTipoAmb = 2) OrElse TypeOf x Is ClsCampione AndAlso CType(x, ClsCampione).bTipoAmb = 2))
        media = vLcalc.Sum(Function(x As ClsCalcolo) x.Mui * 10 ^ (-x.Indice / 10)) / vLcalc.Sum(Function(x As ClsCalcolo) x.Mui)
        RB = If(media = 0 OrElse Double.IsNaN(media), 0, Math.Round(-10 * Math.Log10(media), 1))
        If RT = 0 Then
            mReq(5) = RB
        ElseIf RB = 0 Then
            mReq(5) = RT
        Else
            mReq(5) = -10 * Math.Log10((10 ^ (-RT / 10) + 10 ^ (-RB / 10)) / 2)
        End If

        ' ******** calpestio nella stessa unità immobiliare
        vLcalc = calcoli(3).Where(Function(x) x.Indice > 0 And ((TypeOf x Is ClsPartizione AndAlso CType(x, ClsPartizione).bTipoAmb = 2) OrElse TypeOf x Is ClsCampione AndAlso CType(x, ClsCampione).bTipoAmb = 2))
        media = vLcalc.Sum(Function(x As ClsCalcolo) x.Mui * 10 ^ (x.Indice / 10)) / vLcalc.Sum(Function(x As ClsCalcolo) x.Mui)
        mReq(6) = If(media = 0 OrElse Double.IsNaN(media), 0, Math.Round(10 * Math.Log10(media), 1))

    End Sub
    Public ReadOnly Property Classe(ByVal Index As Integer) As Integer
        Get
            Return mClasse(Index)
        End Get
    End Property
    Public ReadOnly Property ClasseGl() As Integer
        Get
            Return mClasseGl
        End Get
    End Property
    Public ReadOnly Property TipoCalc() As Byte
        Get
            Return mTipoCalc
        End Get
    End Property

    ''' <summary>
    ''' Posts the undo to the message loop of the last open form with BeginInvoke. It therefore runs
    ''' after the current CollectionChanged notification has returned, instead of changing the
    ''' collection from inside it. The handler is detached while the undo runs so the restoring
    ''' change raises no new prompt. With no open form, the undo is dropped.
    ''' </summary>
    Private Sub UndoAsync(undoAction As Action)
        ' Invia l'azione di annullamento al thread principale
        Dim mainForm As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault()
        If mainForm IsNot Nothing Then
            mainForm.BeginInvoke(Sub()
                                     ' Rimuovi temporaneamente il gestore dell'evento CollectionChanged
                                     RemoveHandler ParProg.CollectionChanged, AddressOf ParProg_CollectionChanged

                                     ' Esegui l'azione di annullamento
                                     undoAction()

                                     ' Ripristina il gestore dell'evento CollectionChanged
                                     AddHandler ParProg.CollectionChanged, AddressOf ParProg_CollectionChanged
                                 End Sub)
        End If
    End Sub

    ''' <summary>
    ''' Reacts to changes of ParProg. Only Add, Replace and Remove are handled, each for the first
    ''' item of the event only; Reset, as raised by Clear, falls through. Any exception ends up in a
    ''' message box.
    ''' </summary>
    Public Sub ParProg_CollectionChanged(ByVal sender As Object, ByVal e As System.Collections.Specialized.NotifyCollectionChangedEventArgs)
        Try
            Select Case e.Action
                Case NotifyCollectionChangedAction.Add
                    ' La voce è stata aggiunta alla collezione
                    Dim par As ClsPareteAcu = CType(e.NewItems(0), ClsPareteAcu)
                    ' The new item is already in ParProg, so a count above 1 means another wall
                    ' has the same Descr. In that case the new wall takes the name returned by
                    ' GetUniqueName.
                    If ParProg.Where(Function(p) p.Descr = par.Descr).Count > 1 Then par.Descr = it.zenvozo.base.ZenvozoStringhe.GetUniqueName(ParProg, par.Descr)
                    ' Subscribing here is what lets Par_PropertyChanged see later edits of the
                    ' added wall.
                    AddHandler par.PropertyChanged, AddressOf Par_PropertyChanged
                Case NotifyCollectionChangedAction.Replace
                    ' La voce è stata sostituita nella collezione
                    Dim parNew As ClsPareteAcu = CType(e.NewItems(0), ClsPareteAcu), parOld As ClsPareteAcu = CType(e.OldItems(0), ClsPareteAcu)
                    Dim undo As Boolean = False
                    ' A wall counts as used when any list reached through ForEachParete of any
                    ' calculation holds an element with the old Descr. Null elements are skipped
                    ' by the ?. operator.
                    If calcoli.SelectMany(Function(lista) lista).Any(Function(c)
                                                                         Dim trovata As Boolean = False
                                                                         c.ForEachParete(Sub(pareti)
                                                                                             If pareti.Any(Function(p) p?.Descr = parOld.Descr) Then trovata = True
                                                                                         End Sub)
                                                                         Return trovata
                                                                     End Function) Then
                        If MessageBox.Show($"Struttura '{parOld.Descr}' utilizzata nel progetto, modificarla ovunque?", "Modifica", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            ' Se l'utente conferma, sostituisce il riferimento nelle strutture
                            For Each calc As ClsCalcolo In calcoli.SelectMany(Function(lista) lista)
                                calc.ForEachParete(Sub(pareti)
                                                       ' Every element matching the old name is replaced by
                                                       ' the new instance, so all matching calculations end
                                                       ' up sharing parNew.
                                                       pareti.ReplaceAll(Function(x) Not String.IsNullOrEmpty(x?.Descr) AndAlso x.Descr = parOld.Descr, parNew)
                                                   End Sub)
                            Next
                        Else
                            ' The replacement has already been made when the event fires.
                            ' Declining therefore schedules UndoAsync to put parOld back at the
                            ' same index.
                            undo = True
                        End If
                    ElseIf MessageBox.Show($"Modificare la struttura '{parOld.Descr}'?", "Modifica", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        undo = True
                    End If
                    If undo Then
                        UndoAsync(Sub()
                                      ParProg(e.NewStartingIndex) = parOld
                                  End Sub)
                    Else
                        ' La voce è stata sostituita nella collezione
                        RemoveHandler parOld.PropertyChanged, AddressOf Par_PropertyChanged
                        ' parNew is excluded from the check so that it is not compared with
                        ' itself.
                        parNew.Descr = it.zenvozo.base.ZenvozoStringhe.GetUniqueName(ParProg.Except({parNew}), parNew.Descr)
                        AddHandler parNew.PropertyChanged, AddressOf Par_PropertyChanged
                    End If
                Case NotifyCollectionChangedAction.Remove
                    ' La voce è stata eliminata dalla collezione
                    Dim par As ClsPareteAcu = CType(e.OldItems(0), ClsPareteAcu)
                    Dim undo As Boolean = False
                    If calcoli.SelectMany(Function(lista) lista).Any(Function(c)
                                                                         Dim trovata As Boolean = False
                                                                         c.ForEachParete(Sub(pareti)
                                                                                             If pareti.Any(Function(p) p?.Descr = par.Descr) Then trovata = True
                                                                                         End Sub)
                                                                         Return trovata
                                                                     End Function) Then
                        If MessageBox.Show($"Struttura '{par.Descr}' utilizzata nel progetto, eliminarla ovunque?", "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            For Each c As ClsCalcolo In calcoli.SelectMany(Function(lista) lista)
                                ' In a ClsPartizione each matching slot is replaced by an empty
                                ' ClsPareteAcu, so the list keeps its length and positions. In the
                                ' other calculations, matching walls are removed from the list.
                                If TypeOf c Is ClsPartizione Then
                                    c.ForEachParete(
                                        Sub(pareti)
                                            For i As Integer = 0 To pareti.Count - 1
                                                If Not String.IsNullOrEmpty(pareti(i)?.Descr) AndAlso pareti(i).Descr = par.Descr Then
                                                    pareti(i) = New ClsPareteAcu()
                                                End If
                                            Next
                                        End Sub)
                                Else
                                    c.ForEachParete(
                                        Sub(pareti)
                                            pareti.RemoveAll(Function(x) Not String.IsNullOrEmpty(x?.Descr) AndAlso x.Descr = par.Descr)
                                        End Sub)
                                End If
                            Next
                        Else
                            undo = True
                        End If
                    ElseIf MessageBox.Show($"Eliminare la struttura '{par.Descr}'?", "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        ' Se l'utente nega, non procedere con l'eliminazione
                        undo = True
                    End If
                    If undo Then
                        UndoAsync(Sub()
                                      ' The undo reinserts the same instance at the index it was
                                      ' removed from.
                                      ParProg.Insert(e.OldStartingIndex, par)
                                  End Sub)
                    Else
                        ' Se l'utente conferma o non ci sono utilizzi, esegui la rimozione
                        RemoveHandler par.PropertyChanged, AddressOf Par_PropertyChanged
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show($"Errore durante l'aggiornamento dei calcoli: {ex.Message}", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Handles property edits of a wall in ParProg. A Descr clash with another catalogue wall is
    ''' resolved first. Then, if the wall's previous Descr is used in calcoli, the changed property
    ''' is either copied to every matching wall there or reverted, depending on the user's answer.
    ''' </summary>
    Private Sub Par_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        Dim par As ClsPareteAcu = CType(sender, ClsPareteAcu)
        ' Controlla se il nome è cambiato
        If e.PropertyName.Equals("Descr") AndAlso ParProg.Where(Function(par1 As ClsPareteAcu) par1.Descr = par.Descr).Count > 1 Then
            ' Evita ricorsione: rimuovi temporaneamente l'handler
            RemoveHandler par.PropertyChanged, AddressOf Par_PropertyChanged
            ' The handler is detached so that, if assigning Descr raises PropertyChanged, the
            ' nested event does not re-enter this method.
            par.Descr = it.zenvozo.base.ZenvozoStringhe.GetUniqueName(ParProg, par.Descr)
            AddHandler par.PropertyChanged, AddressOf Par_PropertyChanged
        End If
        ' Ottieni il nome precedente
        Dim vecchionome As String = TryCast(par.GetPreviousValue("Descr"), String)
        If Not String.IsNullOrEmpty(vecchionome) Then
            ' Cerca la parete nei calcoli
            Dim parsTrovate As List(Of ClsPareteAcu) = calcoli.SelectMany(Function(lista) lista).SelectMany(
                Function(c As ClsCalcolo) As IEnumerable(Of ClsPareteAcu)
                    Dim trovate As New List(Of ClsPareteAcu)
                    c.ForEachParete(Sub(lista)
                                        ' Matches are collected by old name, not by reference, so
                                        ' separate instances held by calculations, such as the
                                        ' clones made in ApriProg, are found too.
                                        trovate.AddRange(lista.Where(Function(p) Not String.IsNullOrEmpty(p?.Descr) AndAlso p.Descr = vecchionome))
                                    End Sub)
                    Return trovate
                End Function).ToList()

            If parsTrovate.Any Then
                ' Notifica l'utente che la proprietà è modificata
                Dim Res As DialogResult = MessageBox.Show($"Struttura '{vecchionome}' utilizzata nel progetto, modificarla ovunque?", "Modifica", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                ' The changed property is read by reflection through its name, so propagation
                ' works for any property of the wall's runtime type.
                Dim pi As PropertyInfo = par.GetType().GetProperty(e.PropertyName)
                Dim newValue = pi.GetValue(par)

                If Res = DialogResult.Yes Then
                    ' Propaga la modifica su tutte le altre pareti con lo stesso Descr
                    parsTrovate.ForEach(Sub(p)
                                            pi.SetValue(p, newValue)
                                        End Sub)
                Else ' Annulla la modifica ripristinando il valore precedente
                    RemoveHandler par.PropertyChanged, AddressOf Par_PropertyChanged
                    ' Detaching first keeps a PropertyChanged raised by the restore from
                    ' re-entering this prompt.
                    pi.SetValue(par, par.GetPreviousValue(e.PropertyName))
                    AddHandler par.PropertyChanged, AddressOf Par_PropertyChanged
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds the report as a MigraDoc document. It writes a title table, optional data and results
    ''' sections, and the classification table when Bclass is 1. It then writes either the samples
    ''' (measurement mode) or the structures, calculations and an appendix. Req, Classe and ClasseGl
    ''' are read as they stand, without calling CalcClasse.
    ''' </summary>
    Public Overrides Function CreaDoc() As Document
        Dim Ret As New Document() With {.UseCmykColor = True}
        Dim sez As Section = Ret.AddSection
        Call DefinisciStili(sez)

        Dim tab As Table = sez.AddTable
        tab.AddColumn("17cm").Shading.Color = ZenvozoRtfRep.lightGray
        tab.Borders.Width = 1 : tab.Rows.VerticalAlignment = VerticalAlignment.Center
        Dim r As Row = tab.AddRow
        r.Cells.Item(0).Style = "Heading1"
        Dim par As Paragraph
        ' Bclass 0 gives a plain requirement report whose title depends on TipoCalc. Otherwise the
        ' title is a classification report marked as from design (TipoCalc 1, with the warning
        ' paragraphs) or from testing.
        If Bclass = 0 Then  'tipo di calcolo da progetto o ad indice migliore
            If TipoCalc = 0 Then
                r.Cells.Item(0).AddParagraph("RELAZIONE CARATTERISTICHE ACUSTICHE INTERNE")
            Else
                r.Cells.Item(0).AddParagraph("RELAZIONE PROGETTO REQUISITI ACUSTICI PASSIVI")
            End If
        Else
            par = r.Cells.Item(0).AddParagraph
            par.AddText("RELAZIONE CLASSIFICAZIONE ACUSTICA")
            If TipoCalc = 1 Then
                par.AddText(" DA PROGETTO")
                sez.AddParagraph()
                sez.AddParagraph("ATTENZIONE:")
                sez.AddParagraph("La classificazione acustica di una unità immobiliare si basa su risultati di misure in opera. ") _
                                .AddText("Pertanto, un certificato di classificazione ricavato da calcoli previsionali è un utile strumento per definire quali tecnologie costruttive adottare nell'edificio ma non ha validità.")
                sez.AddParagraph("Questo certificato, ottenuto da calcoli previsionali e non da rilevazioni fonometriche, non tiene in considerazione i coefficienti correttivi inerenti all'incertezza di misura in opera.")
            Else
                par.AddText(" DA COLLAUDO")
            End If
        End If

        sez.AddParagraph()
        ' Ret.LastSection is still sez here, since no other section has been added yet.
        If bSelRel("DatiProg") Then Call ScriviDatiProg(Ret.LastSection)
        If bSelRel("Risultati") Then Call ScriviRisultati(Ret.LastSection)
        ' ******************** classifica
        If Bclass = 1 Then
            sez.AddParagraph.AddFormattedText("Classificazione", TextFormat.Bold)
            tab = sez.AddTable : tab.Borders.Width = 1 : tab.Format.Alignment = ParagraphAlignment.Center : tab.Rows.VerticalAlignment = VerticalAlignment.Center
            ' One label column plus seven value columns. In the value rows, cell i+1 shows Req(i)
            ' for i from 0 to 6.
            tab.AddColumn("3cm").Shading.Color = ZenvozoRtfRep.lightGray : tab.Columns(0).Format.Alignment = ParagraphAlignment.Left
            For i As Int32 = 1 To 7
                tab.AddColumn("2cm")
            Next
            r = tab.AddRow
            ''**** visualizza le classificazioni per mutue UI a UI e all'interno delle U.I.
            r.Borders.Width = 0
            r.Shading.Color = MigraDoc.DocumentObjectModel.Colors.Transparent
            ' The first row is otherwise borderless and transparent. Cells 6 and 7 are merged
            ' under one header for the two same-unit indexes, Req 5 and Req 6.
            r.Cells(6).MergeRight = 1 : r.Cells(6).Borders.Width = 1 : r.Cells(6).Shading.Color = ZenvozoRtfRep.lightGray : r.Cells(6).AddParagraph("Stessa U.I.")
            r = tab.AddRow : r.Shading.Color = ZenvozoRtfRep.lightGray
            r.Cells(1).AddParagraph("D").AddFormattedText("2m,nT,w", "ped")
            r.Cells(2).AddParagraph("R'").AddFormattedText("w", "ped")
            r.Cells(3).AddParagraph("L'").AddFormattedText("n,w", "ped")
            r.Cells(4).AddParagraph("L").AddFormattedText("i,c", "ped")
            r.Cells(5).AddParagraph("L").AddFormattedText("i,d", "ped")
            r.Cells(6).AddParagraph("D").AddFormattedText("nT,w", "ped")
            r.Cells(7).AddParagraph("L'").AddFormattedText("n,w", "ped")
            r = tab.AddRow
            r.Cells(0).AddParagraph("Indice [dB]")
            For i As Integer = 0 To 6
                ' A requirement of 0 means no data and is printed as a dash.
                If Req(i) = 0 Then
                    r.Cells(i + 1).AddParagraph("-")
                Else
                    r.Cells(i + 1).AddParagraph(Req(i).ToString("0.0"))
                End If
            Next
            r = tab.AddRow
            r.Cells(0).AddParagraph("Classe")
            For i As Integer = 0 To 6
                r.Cells(i + 1).AddParagraph(Sclasse(Classe(i)))
            Next
            r = tab.AddRow
            r.Cells(0).AddParagraph("Classe globale")
            r.Cells(1).AddParagraph(Sclasse(ClasseGl)).Format.Font.Bold = True
            ' The global class cell spans all seven value columns.
            r.Cells(1).MergeRight = 6
            If Bfiducia > 0 Then
                ' Confidence is shown as 45 + 5·Bfiducia, with 100 lowered to 99. Bfiducia 5 gives
                ' 70 %, while Bfiducia 11 gives 100 and is printed as 99 %.
                Dim percfid As Integer = 45 + 5 * Bfiducia
                If percfid = 100 Then percfid = 99
                r = tab.AddRow
                r.Cells(0).MergeRight = 7 : r.Cells(0).Format.Font.Bold = True
                r.Cells(0).AddParagraph($"Calcolo della classe utilizzando tecniche di campionamento con livello di fiducia {percfid} %")
            End If
            sez.AddParagraph()
        End If

        ' ************campioni
        If TipoCalc = 2 Then
            ' Samples are printed per list in the order 1, 2, 0, 3, 4, 5, and each non-empty list
            ' starts on a new page.
            Dim ordine As New List(Of Integer)({1, 2, 0, 3, 4, 5}) : Dim indC As Integer
            For Each Ind As Integer In ordine
                If calcoli(Ind).Any Then
                    sez.AddPageBreak()
                    sez.AddParagraph(NomeIndiceColl(Ind), "Heading2")
                    indC = 0
                    ' The loop casts each entry to ClsCampione, relying on measurement mode
                    ' filling these lists with samples only.
                    For Each Camp As ClsCampione In calcoli(Ind)
                        sez.AddParagraph()
                        indC += 1
                        sez.AddParagraph(Camp.Descr, "Heading3")
                        Camp.ScriviCamp(sez)
                    Next
                End If
            Next
        Else

            ' Both calls receive Ret.LastSection, which is still sez, so these parts follow in the
            ' same section.
            If bSelRel("Strutture") Then Call ScriviStrutture(Ret.LastSection)
            If bSelRel("Calcoli") Then Call ScriviCalcoli(Ret.LastSection)

            ' Walls of type ClsPareteAcuFreq get an appendix. Each one is written into a section
            ' of its own added to the same document.
            If bSelRel("Strutture") AndAlso ParProg.Any(Function(x) TypeOf x Is ClsPareteAcuFreq) Then
                Dim tabA As Table = sez.AddTable
                tabA.AddColumn("17cm").Shading.Color = ZenvozoRtfRep.lightGray : tabA.Borders.Width = 1 : tabA.Rows.VerticalAlignment = VerticalAlignment.Center
                r = tabA.AddRow : r.Cells(0).AddParagraph("APPENDICE").Style = "Heading1"
                Dim indP As Int32 = 1
                For Each parete As ClsPareteAcu In ParProg.Where(Function(x) TypeOf x Is ClsPareteAcuFreq)
                    Dim sezP As Section = sez.Document.AddSection
                    parete.ScriviPar(sezP)
                    indP += 1
                Next
            End If
        End If
        ' The footer is defined on the first section only.
        Call DefinisciFooter(sez)
        Return Ret
    End Function
    ''' <summary>
    ''' Fills the project-data table cloned from ZenvozoRtfRep.Table2 with eight fixed label/value
    ''' rows. Measurement projects get one more row for the measurement mode, and a page break
    ''' follows.
    ''' </summary>
    Public Overrides Sub ScriviDatiProg(ByRef sez As Section)
        sez.AddParagraph("DATI DI PROGETTO", "Heading2")
        sez.Add(ZenvozoRtfRep.Table2.Clone)
        Dim tab = sez.LastTable
        tab.Columns(1).Format.Alignment = ParagraphAlignment.Left
        ' **********************generali
        For i As Integer = 0 To 7
            tab.AddRow()
        Next
        tab(0, 0).AddParagraph("Unità immobiliare") : tab(0, 1).AddParagraph(Descr)
        tab(1, 0).AddParagraph("Destinazione d'uso") : tab(1, 1).AddParagraph(modEcho.SdestUsoDescr(DestUso))
        tab(2, 0).AddParagraph("Committente") : tab(2, 1).AddParagraph(Anagr.committente)
        tab(3, 0).AddParagraph("Indirizzo") : tab(3, 1).AddParagraph(Anagr.indirizzo)
        tab(4, 0).AddParagraph("Telefono") : tab(4, 1).AddParagraph(Anagr.telefono)
        tab(5, 0).AddParagraph("E-mail") : tab(5, 1).AddParagraph(Anagr.email)
        tab(6, 0).AddParagraph("Calcolo eseguito da") : tab(6, 1).AddParagraph(Anagr.esecutore)
        tab(7, 0).AddParagraph("Commento") : tab(7, 1).AddParagraph(Anagr.commento)
        If TipoCalc = 2 Then
            Dim r = tab.AddRow
            r.Cells(0).AddParagraph("Modalità di misurazione")
            Dim M As String = "Misurazione di tutti gli elementi"
            If Bfiducia > 0 Then
                ' Uses the same confidence rule as CreaDoc: 45 + 5·Bfiducia, printed as 99 when it
                ' reaches 100.
                M = $"Campionamento con livello di fiducia {If(45 + 5 * Bfiducia = 100, 99, 45 + 5 * Bfiducia)}%"
            End If
            r.Cells(1).AddParagraph(M)
        End If
        sez.AddPageBreak()
    End Sub
    Private Sub ScriviRisultati(ByRef sec As Section)
        ' The corner facades of list 10 come right after the facades of list 1. ScriviReq prints
        ' no heading for them, so their table reads as a continuation of the facade table; list 9
        ' then adds the reverberation times.
        Dim ordine As New List(Of Integer)({1, 10, 2, 0, 3, 4, 5, 9})
        sec.AddParagraph("RISULTATI SINTETICI", "Heading2")
        For Each Ind As Integer In ordine
            If calcoli(Ind).Any Then
                Call ScriviReq(sec, Ind)
            End If
        Next
        sec.AddParagraph()
        sec.AddPageBreak()
    End Sub
    ''' <summary>
    ''' Writes the base description of every wall in the catalogue, in ParProg order.
    ''' </summary>
    Private Sub ScriviStrutture(ByRef sec As Section)
        sec.AddParagraph("ABACO STRUTTURE", "Heading2")
        For Each p In ParProg
            p.ScriviParBase(sec)
        Next
        sec.AddParagraph()
        sec.AddPageBreak()
    End Sub
    Private Sub ScriviCalcoli(ByRef sec As Section)
        ' Detailed calculations per list. List 10 is written inside the facade block, and list 9
        ' is written after the loop.
        Dim ordine As New List(Of Integer)({1, 2, 0, 3, 4, 5})
        For Each Ind As Integer In ordine
            If calcoli(Ind).Any Then
                sec.AddParagraph(NomeIndiceColl(Ind), "Heading2")
                sec.AddParagraph()
                For Each c In calcoli(Ind)
                    c.ScriviCalc(sec)
                Next
                ' Corner facades are printed only under the facade list, so with list 1 empty they
                ' are not printed at all.
                If Ind = 1 AndAlso calcoli(10).Any Then
                    sec.AddParagraph("FACCIATE DI AMBIENTI D'ANGOLO", "Heading3")
                    sec.AddParagraph()
                    For Each c In calcoli(10)
                        ' The cast to ClsFaccAngolo selects that type's ScriviCalc.
                        CType(c, ClsFaccAngolo).ScriviCalc(sec)
                    Next
                End If
            End If
        Next
        ' T
        If Bclass = 0 AndAlso calcoli(9).Any Then
            ' Reverberation tables and room details are written only when Bclass is 0.
            Call ScriviRiverberazione(sec)
            For Each c In calcoli(9)
                CType(c, ClsAssorb).ScriviCalc(sec)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Writes one summary table for a calcoli index. It starts with a Heading3 line holding the
    ''' index symbol and description, then adds a numbered row per entry showing Xh for samples or
    ''' Indice otherwise.
    ''' </summary>
    Private Sub ScriviReq(ByRef sec As Section, ByVal Index As Integer)
        Dim t As New Paragraph, tab As Table, U As String = ""
        Select Case Index
            ' t collects the symbol with its subscript. Its clone becomes the heading, and t
            ' itself, with the unit appended, goes into the header of the value column.
            Case 1, 10 : t.AddFormattedText("D").AddFormattedText("2m,nT,w", "ped") : U = "[dB]"
            Case 0, 2 : t.AddFormattedText("R'").AddFormattedText("w", "ped") : U = "[dB]"
            Case 3 : t.AddFormattedText("L'").AddFormattedText("n,w", "ped") : U = "[dB]"
            Case 4 : t.AddFormattedText("L") : t.AddFormattedText(If(Bclass = 1, "i,c", "A,eq"), "ped") : U = "[dBA]"
            Case 5 : t.AddFormattedText("L") : t.AddFormattedText(If(Bclass = 1, "i,d", "A,S,max"), "ped") : U = "[dBA]"
            Case 9 : t.AddFormattedText("T") : U = "[s]"
        End Select
        ' Index 10 gets no heading; see ScriviRisultati.
        If Index <> 10 Then
            sec.Add(t.Clone) : With sec.LastParagraph : .AddText(" - " & NomeIndiceDescr(Index)) : .Style = "Heading3" : End With
        End If
        tab = sec.AddTable : tab.Borders.Width = 1 : tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("1cm").Shading.Color = ZenvozoRtfRep.lightGray : tab.Columns(0).Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("11cm").Format.Alignment = ParagraphAlignment.Left : tab.AddColumn("5cm").Format.Alignment = ParagraphAlignment.Center
        With tab.AddRow : .Shading.Color = ZenvozoRtfRep.lightGray : .Format.Alignment = ParagraphAlignment.Center
            .Cells(1).AddParagraph("Descrizione") : t.AddText($"{vbNewLine}{U}") : .Cells(2).Add(t)
        End With
        Dim num As Integer = 0
        ' In measurement mode every entry is cast to ClsCampione, and its Xh is shown instead of
        ' Indice.
        If TipoCalc = 2 Then
            For Each Campione As ClsCampione In calcoli(Index)
                num += 1
                Dim r As Row = tab.AddRow
                r.Cells(0).AddParagraph(num.ToString())
                With Campione
                    r.Cells(1).AddParagraph(.Descr) : r.Cells(2).AddParagraph(.Xh.ToString("0.0"))
                End With
            Next
        Else
            For Each c In calcoli(Index)
                num += 1
                Dim r As Row = tab.AddRow
                r.Cells(0).AddParagraph(num.ToString())
                With c
                    r.Cells(1).AddParagraph(.Descr) : r.Cells(2).AddParagraph(.Indice.ToString("0.0"))
                End With
            Next
        End If

        sec.AddParagraph()
    End Sub
    ''' <summary>
    ''' Writes four tables for the rooms in list 9, one row per room, numbered from 1 in the same
    ''' order in each table. They show mean and maximum T; T per octave band with optimum and
    ''' maximum; T per band with its conformity interval; and STI with C50.
    ''' </summary>
    Private Sub ScriviRiverberazione(ByRef sec As Section)
        sec.AddParagraph("CALCOLO DELLE CARATTERISTICHE ACUSTICHE INTERNE", "Heading2")
        sec.AddParagraph("T, C50, STI – Caratteristiche acustiche interne", "Heading3")

        sec.AddParagraph("T - Tempo di riverberazione - DPCM 5/12/97", "Heading4")
        Dim tab As Table = sec.AddTable : tab.Borders.Width = 1 : tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("0.5cm").Shading.Color = ZenvozoRtfRep.lightGray : tab.Columns(0).Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("5cm").Format.Alignment = ParagraphAlignment.Left : tab.AddColumn("1.7cm").Format.Alignment = ParagraphAlignment.Right
        tab.AddColumn("4.9cm").Format.Alignment = ParagraphAlignment.Right : tab.AddColumn("4.9cm").Format.Alignment = ParagraphAlignment.Right
        Dim r As Row = tab.AddRow : r.Shading.Color = ZenvozoRtfRep.lightGray : r.Format.Alignment = ParagraphAlignment.Center
        r.Cells(1).AddParagraph("Descrizione") : r.Cells(2).AddParagraph($"V{vbNewLine}[m³]")
        Dim par As Paragraph
        par = r.Cells(3).AddParagraph("T") : par.AddFormattedText("medio", "ped") : par.AddText($" (250Hz - 2kHz){vbNewLine}[s]")
        par = r.Cells(4).AddParagraph("T") : par.AddFormattedText("max", "ped") : par.AddText($"{vbNewLine}[s]")
        Dim conta As Integer
        For Each asso As ClsAssorb In calcoli(9)
            conta += 1 : r = tab.AddRow
            r.Cells(0).AddParagraph(conta.ToString)
            r.Cells(1).AddParagraph(asso.Descr) : r.Cells(2).AddParagraph(asso.VolL.ToString("0.000"))
            r.Cells(3).AddParagraph(asso.Indice.ToString("0.00")) : r.Cells(4).AddParagraph(asso.IndiceRif.ToString("0.00"))
        Next
        ' T oct
        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("T - Tempo di riverberazione ottimale - UNI 11367", "Heading4")
        tab = sec.AddTable : tab.Borders.Width = 1 : tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("0.5cm").Shading.Color = ZenvozoRtfRep.lightGray : tab.Columns(0).Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("4.5cm").Format.Alignment = ParagraphAlignment.Left : tab.AddColumn("1.6cm").Format.Alignment = ParagraphAlignment.Right
        ' Three fixed columns plus eight make 11: the six bands in columns 3 to 8, Tott in 9 and
        ' Tmax in 10.
        For i As Integer = 0 To 7
            tab.AddColumn("1.3cm").Format.Alignment = ParagraphAlignment.Right
        Next
        r = tab.AddRow : r.Shading.Color = ZenvozoRtfRep.lightGray : r.Format.Alignment = ParagraphAlignment.Center
        r.Cells(1).AddParagraph("Descrizione") : r.Cells(2).AddParagraph($"V{vbNewLine}[m³]")
        ' The T heading spans the six band columns, 3 to 8.
        r.Cells(3).MergeRight = 5 : r.Cells(3).AddParagraph($"T{vbNewLine}[s]")
        par = r.Cells(9).AddParagraph("T") : par.AddFormattedText("ott.", "ped") : par.AddText($"{vbNewLine}[s]")
        par = r.Cells(10).AddParagraph("T") : par.AddFormattedText("max", "ped") : par.AddText($"{vbNewLine}[s]")
        r = tab.AddRow : r.Shading.Color = ZenvozoRtfRep.lightGray : r.Format.Alignment = ParagraphAlignment.Center
        ' Columns 0 to 2, 9 and 10 of the first header row are merged down into the second header
        ' row, which holds only the band names.
        For i As Integer = 0 To tab.Columns.Count - 1
            If i < 3 Or i > 8 Then
                tab(0, i).MergeDown = 1
            End If
        Next
        r.Cells(3).AddParagraph("125Hz") : r.Cells(4).AddParagraph("250Hz") : r.Cells(5).AddParagraph("500Hz")
        r.Cells(6).AddParagraph("1kHz") : r.Cells(7).AddParagraph("2kHz") : r.Cells(8).AddParagraph("4kHz")
        conta = 0
        For Each asso As ClsAssorb In calcoli(9)
            conta += 1 : r = tab.AddRow
            r.Cells(0).AddParagraph(conta.ToString)
            r.Cells(1).AddParagraph(asso.Descr) : r.Cells(2).AddParagraph(asso.VolL.ToString("0.000"))
            For i As Integer = 0 To 5
                r.Cells(i + 3).AddParagraph(asso.Triv(i).ToString("0.00"))
            Next
            r.Cells(9).AddParagraph(asso.Tott.ToString("0.00"))
            r.Cells(10).AddParagraph(asso.Tmax.ToString("0.00"))
        Next
        sec.AddParagraph()
        ' UNI 11532
        sec.AddParagraph().AddFormattedText("T - Tempo di riverberazione - intervallo di conformità - UNI 11532", "Heading4")
        tab = sec.AddTable : tab.Borders.Width = 1 : tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("0.5cm").Shading.Color = ZenvozoRtfRep.lightGray : tab.Columns(0).Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("5cm").Format.Alignment = ParagraphAlignment.Left : tab.AddColumn("1.6cm").Format.Alignment = ParagraphAlignment.Right
        For i As Integer = 0 To 5
            tab.AddColumn("1.65cm").Format.Alignment = ParagraphAlignment.Right
        Next
        r = tab.AddRow : r.Shading.Color = ZenvozoRtfRep.lightGray : r.Format.Alignment = ParagraphAlignment.Center
        r.Cells(1).AddParagraph("Descrizione") : r.Cells(2).AddParagraph($"V{vbNewLine}[m³]")
        r.Cells(3).MergeRight = 5 : r.Cells(3).AddParagraph($"T{vbNewLine}[s]")
        r = tab.AddRow : r.Shading.Color = ZenvozoRtfRep.lightGray : r.Format.Alignment = ParagraphAlignment.Center
        For i As Integer = 0 To 2
            tab(0, i).MergeDown = 1
        Next
        r.Cells(3).AddParagraph("125Hz") : r.Cells(4).AddParagraph("250Hz") : r.Cells(5).AddParagraph("500Hz")
        r.Cells(6).AddParagraph("1kHz") : r.Cells(7).AddParagraph("2kHz") : r.Cells(8).AddParagraph("4kHz")
        conta = 0
        For Each asso As ClsAssorb In calcoli(9)
            ' Each room takes two rows. The second one, rBis, merges its first three cells for the
            ' label and shows the conformity interval per band.
            conta += 1 : r = tab.AddRow : Dim rBis As Row = tab.AddRow : rBis.Format.Alignment = ParagraphAlignment.Center
            rBis.Cells(0).MergeRight = 2 : rBis.Cells(0).Shading.Color = ZenvozoRtfRep.lightGray : rBis.Cells(0).AddParagraph("Intervallo di conformità [s]")
            r.Cells(0).AddParagraph(conta.ToString)
            r.Cells(1).AddParagraph(asso.Descr) : r.Cells(2).AddParagraph(asso.VolL.ToString("0.000"))
            For i As Integer = 0 To 5
                r.Cells(i + 3).AddParagraph(asso.Triv(i).ToString("0.00"))
                ' For the same band, Triv is read at positions 0 to 5 while TminCam and TmaxCam
                ' are read at 1 to 6.
                rBis.Cells(i + 3).AddParagraph($"{asso.TminCam(i + 1).ToString("0.00")} - {asso.TmaxCam(i + 1).ToString("0.00")}")
            Next
        Next
        ' -STI
        sec.AddParagraph()
        par = sec.AddParagraph()
        par.AddText("STI, C") : par.AddFormattedText("50", "ped") : par.AddText(" - Indice di trasmissione del parlato e Chiarezza - UNI 11532") : par.Style = "Heading4"
        tab = sec.AddTable : tab.Borders.Width = 1 : tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("0.5cm").Shading.Color = ZenvozoRtfRep.lightGray : tab.Columns(0).Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("5cm").Format.Alignment = ParagraphAlignment.Left : tab.AddColumn("1.6cm").Format.Alignment = ParagraphAlignment.Right
        For i As Integer = 0 To 3
            tab.AddColumn("2.475cm").Format.Alignment = ParagraphAlignment.Right
        Next
        r = tab.AddRow : r.Shading.Color = ZenvozoRtfRep.lightGray : r.Format.Alignment = ParagraphAlignment.Center
        r.Cells(1).AddParagraph("Descrizione") : r.Cells(2).AddParagraph($"V{vbNewLine}[m³]")
        r.Cells(3).AddParagraph($"STI{vbNewLine}[-]") : par = r.Cells(4).AddParagraph("STI") : par.AddFormattedText("min", "ped") : par.AddText($"{vbNewLine}[-]")
        par = r.Cells(5).AddParagraph("C") : par.AddFormattedText("50,medio", "ped") : par.AddText($"{vbNewLine}[dB]")
        par = r.Cells(6).AddParagraph("C") : par.AddFormattedText("50,min", "ped") : par.AddText($"{vbNewLine}[dB]")
        conta = 0
        For Each asso As ClsAssorb In calcoli(9)
            conta += 1 : r = tab.AddRow
            r.Cells(0).AddParagraph(conta.ToString)
            r.Cells(1).AddParagraph(asso.Descr) : r.Cells(2).AddParagraph(asso.VolL.ToString("0.000"))
            r.Cells(3).AddParagraph(asso.STI.STI.ToString("0.00"))
            r.Cells(4).AddParagraph(asso.STI.STImin.ToString("0.00"))
            r.Cells(5).AddParagraph(asso.STI.C50medio.ToString("0.0"))
            r.Cells(6).AddParagraph(asso.STI.C50min.ToString("0.0"))
        Next
        sec.AddPageBreak()

    End Sub
    ''' <summary>
    ''' Loads a design project: the wall catalogue from the pareti table when that table exists,
    ''' then each calculation table into its list in calcoli. Walls are added to ParProg one at a
    ''' time, so the CollectionChanged handler runs for each of them.
    ''' </summary>
    Private Sub ApriProg(ByVal cnn As OleDbConnection)
        Dim cmd As New OleDbCommand("", cnn)
        Dim cat As String, Pano As Integer, Pdes As Integer
        Dim rdr As OleDbDataReader, parCoinc As Boolean
        ' *** lettura pareti
        parCoinc = cnn.GetSchema("Tables").AsEnumerable.Any(Function(r) r.Item("TABLE_NAME").ToString = "pareti")
        If parCoinc Then
            ' Se la tabella 'pareti' esiste, esegui la query
            cmd.CommandText = "SELECT * FROM pareti p1 WHERE ID=(SELECT MIN(ID) FROM pareti p2 WHERE p1.IDpar=p2.IDpar) ORDER BY IDpar"
            rdr = cmd.ExecuteReader
            While rdr.Read
                cat = rdr("cat").ToString : Pano = rdr("ID") : Pdes = rdr("IDpar")
                Dim par As ClsPareteAcu = modEcho.CreaParete(cat, "")
                par.cat = cat
                par.Descr = rdr("descr").ToString
                ' Categories ending in "A" or "Z" are read through ZenvozoIO.connUte rather than
                ' through the project connection.
                If cat.EndsWith("A") OrElse cat.EndsWith("Z") Then
                    par.Apri(ZenvozoIO.connUte, "pareti", "paretiMat", Pano, Pdes, cat)
                Else
                    par.Apri(cnn, "pareti", "paretiMat", Pano, Pdes, "")
                End If
                ParProg.Add(par)
            End While
            rdr.Close()
        End If

        cmd.CommandText = "SELECT * FROM facciate ORDER BY ID"
        rdr = cmd.ExecuteReader
        While rdr.Read
            Pano = rdr("ID")
            Dim fac As New ClsFacciata() : fac.Apri(cnn, Pano)
            calcoli(1).Add(fac)
        End While
        rdr.Close()

        cmd.CommandText = "SELECT * FROM divisori ORDER BY ID"
        rdr = cmd.ExecuteReader
        Dim Div As ClsDivisorio
        While rdr.Read
            Pano = rdr("ID") : Div = New ClsDivisorio(0, Nothing) : Div.Apri(cnn, Pano)
            ' Dividers of Tipo 0 or 8 go to list 0 and all others to list 2. These are the two
            ' lists CalcReq treats as RT and RB.
            calcoli(If(Div.Tipo = 0 OrElse Div.Tipo = 8, 0, 2)).Add(Div)
        End While
        rdr.Close()

        cmd.CommandText = "SELECT * FROM calpestio ORDER BY ID"
        rdr = cmd.ExecuteReader
        Dim Cal As ClsCalpestio
        While rdr.Read
            Pano = rdr("ID") : Cal = New ClsCalpestio(3, Nothing) : Cal.Apri(cnn, Pano)
            calcoli(3).Add(Cal)
        End While
        rdr.Close()

        cmd.CommandText = "SELECT * FROM impianti ORDER BY ID"
        rdr = cmd.ExecuteReader
        Dim Imp As ClsImpianto
        While rdr.Read
            Pano = rdr("ID") : Imp = New ClsImpianto() : Imp.Apri(cnn, Pano)
            ' The system's own Tipo is used as the index of its list, so it must lie between 0 and
            ' 10. CalcReq reads systems from lists 4 and 5.
            calcoli(Imp.Tipo).Add(Imp)
        End While
        rdr.Close()

        cmd.CommandText = "SELECT * FROM assorb ORDER BY ID"
        rdr = cmd.ExecuteReader
        Dim asso As ClsAssorb
        While rdr.Read
            Pano = rdr("ID") : asso = New ClsAssorb() : asso.Apri(cnn, Pano)
            calcoli(9).Add(asso)
        End While
        rdr.Close()
        cmd.CommandText = "SELECT * FROM faccAngoli ORDER BY ID"
        Try
            rdr = cmd.ExecuteReader
        Catch
            ' Files whose faccAngoli has no ID column are read ordered by IDa. If both queries
            ' fail, no corner is read.
            cmd.CommandText = "SELECT * FROM faccAngoli ORDER BY IDa"
            Try
                rdr = cmd.ExecuteReader
            Catch
                rdr = Nothing
            End Try
        End Try
        Dim Ang As ClsFaccAngolo
        Pano = 0
        While rdr IsNot Nothing AndAlso rdr.Read
            ' Corners are opened by a running counter 1, 2, 3… rather than by a column value, so
            ' the n-th row read opens corner n.
            Pano += 1 : Ang = New ClsFaccAngolo : Ang.Apri(cnn, Pano)
            ' A corner is kept only if at least one IFacc entry differs from -1 and both piano and
            ' ambiente differ from -1.
            If Not ((Ang.IFacc.All(Function(x) x = -1) OrElse Ang.piano = -1) Or Ang.ambiente = -1) Then
                calcoli(10).Add(Ang)
            End If
        End While
        rdr?.Close()

        ' Without a pareti table, the catalogue is rebuilt from the walls used in calcoli: one per
        ' distinct non-empty Descr, the first met in list order. Each is added as a clone, so the
        ' catalogue and the calculations hold separate instances linked only by name.
        If Not parCoinc Then
            Dim listPareTot As List(Of ClsPareteAcu) = calcoli.SelectMany(Function(lista) lista).SelectMany(
                Function(c As ClsCalcolo) As IEnumerable(Of ClsPareteAcu)
                    Dim pareti As New List(Of ClsPareteAcu)
                    c.ForEachParete(Sub(lista)
                                        pareti.AddRange(lista.Where(Function(p) Not String.IsNullOrEmpty(p.Descr)))
                                    End Sub)
                    Return pareti
                End Function).GroupBy(Function(p) p.Descr).Select(Function(g) g.First()).ToList
            ParProg.Clear()
            For Each p As ClsPareteAcu In listPareTot
                ParProg.Add(p.Clone)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads a measurement project. Each calc row becomes a ClsCampione created with the current
    ''' Bfiducia, gets its measured values from mis, and is appended to the list given by its tipo.
    ''' </summary>
    Private Sub ApriMis(ByVal cnn As OleDbConnection)
        Dim cmd As New OleDbCommand("", cnn)
        Dim rdr As OleDbDataReader, cmdX As New OleDbCommand("", cnn)

        cmd.CommandText = "SELECT * FROM calc ORDER BY tipo,ID"
        rdr = cmd.ExecuteReader
        While rdr.Read
            Dim Camp As New ClsCampione(Bfiducia)
            Camp.Tipo = rdr("tipo") : Camp.Descr = rdr("descr").ToString : Camp.Mh = rdr("Mh") : Camp.Ch = rdr("Ch") : Camp.Mui = rdr("mui") : Camp.bTipoAmb = rdr("bTipoAmb")
            Dim rdrX As OleDbDataReader
            With Camp
                ' OleDb binds ? placeholders by position, so the parameters must be added in the
                ' order tipo, then ID; their names play no part.
                cmdX.CommandText = "SELECT * FROM mis WHERE tipo=? AND ID=? ORDER BY IDmis"
                cmdX.Parameters.Clear()
                cmdX.Parameters.AddWithValue("@tipo", CByte(rdr("tipo")))
                cmdX.Parameters.AddWithValue("@ID", CInt(rdr("ID")))
                rdrX = cmdX.ExecuteReader
                While rdrX.Read
                    ' Each measured value goes into the sample's X at the position given by IDmis.
                    .X(CInt(rdrX("IDmis"))) = CDbl(rdrX("X"))
                End While : rdrX.Close()
                calcoli(rdr("tipo")).Add(Camp)
            End With
        End While : rdr.Close()
    End Sub
    ''' <summary>
    ''' Saves the samples in lists 0 to 8, each with its 1-based position in its list as ID, and
    ''' advances the main form's progress bar once per sample.
    ''' </summary>
    Private Sub SalvaMis(ByVal cnn As OleDbConnection)
        Dim frm = Application.OpenForms.OfType(Of FrmMainEcho)().FirstOrDefault
        For ind As Int32 = 0 To 8
            For Each Camp As ClsCampione In calcoli(ind)
                Camp.Salva(cnn, calcoli(ind).IndexOf(Camp) + 1)
                ' This runs on a worker thread from Salva, so the progress bar is updated through
                ' Invoke on the form's thread.
                If frm IsNot Nothing Then frm.Invoke(Sub() frm.prbCalc.Value += 1)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Saves every calculation with an ID equal to its 1-based position among all calculations of
    ''' the same runtime type. It then saves every catalogue wall with its 1-based position in
    ''' ParProg.
    ''' </summary>
    Private Sub SalvaProg(ByVal cnn As OleDbConnection)
        Dim frm = Application.OpenForms.OfType(Of FrmMainEcho)().FirstOrDefault
        ' Grouping by type numbers IDs per type across lists. Dividers from lists 0 and 2 are one
        ' type and are numbered together, matching the single divisori table that ApriProg reads.
        For Each gp In calcoli.SelectMany(Function(lista) lista).GroupBy(Function(item) item.GetType())
            For Each componente In gp
                componente.Salva(cnn, gp.ToList.IndexOf(componente) + 1)
                If frm IsNot Nothing Then frm.Invoke(Sub() frm.prbCalc.Value += 1)
            Next
        Next
        For Each par In ParProg
            par.Salva(cnn, "pareti", "paretiMat", 0, ParProg.IndexOf(par) + 1)
        Next
    End Sub
    ''' <summary>
    ''' Opens the connection asynchronously and does all reading on a worker thread. It returns Me
    ''' even when reading fails: the error is only shown, and the connection is always closed.
    ''' </summary>
    Public Overrides Async Function Apri(ByVal cnn As OleDbConnection) As Threading.Tasks.Task(Of ClsProg)
        Await cnn.OpenAsync
        Dim frm = FrmMainEcho
        Try
            Await Task.Run(
                Sub()
                    Anagr.Apri(cnn)
                    Dim cmd As New OleDbCommand("SELECT * FROM UI", cnn)
                    Dim rdr = cmd.ExecuteReader
                    If rdr.HasRows Then
                        ' mTipoCalc is assigned directly because TipoCalc has no setter. It must
                        ' be set before the branches below, which depend on it.
                        rdr.Read() : mTipoCalc = rdr("tipoCalc") : Descr = rdr("descr").ToString : DestUso = rdr("destUso")
                        If TipoCalc = 2 Then
                            ' In measurement mode, Bfiducia is set before ApriMis, which hands it
                            ' to each sample, and Bclass is forced to 1.
                            Bfiducia = rdr("bFiducia") : Bclass = 1
                            ApriMis(cnn)
                        Else
                            Bclass = rdr("bClass")
                            ' If any of the three flags can't be read, bDPCM is set to True. Flags
                            ' assigned before the failure keep the value read.
                            Try : bDPCM = Convert.ToBoolean(rdr("bDPCM")) : bCAM = Convert.ToBoolean(rdr("bCAM")) : bUte = Convert.ToBoolean(rdr("bUte")) : Catch ex As Exception : bDPCM = True : End Try
                            ApriProg(cnn)
                        End If
                    End If : rdr.Close()
                End Sub).ConfigureAwait(False)
        Catch ex As Exception
            MessageBox.Show($"Errore durante l'apertura: {ex.Message}", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnn.Close()
        End Try
        Return Me
    End Function
    ''' <summary>
    ''' Opens the connection synchronously and sizes the progress bar by the total count of all
    ''' eleven lists. It then saves on a worker thread in order: the Anagr data, the UI row inside a
    ''' transaction, then either the samples or the design data.
    ''' </summary>
    Public Overrides Async Function Salva(ByVal cnn As OleDbConnection) As Task
        cnn.Open()
        Dim frmMain As FrmMainEcho = FrmMainEcho
        Try
            frmMain.prbCalc.Value = 0 : frmMain.prbCalc.Maximum = 0
            For i As Integer = 0 To 10
                frmMain.prbCalc.Maximum += calcoli(i).Count
            Next
            frmMain.prbCalc.Visible = True
            Await Task.Run(
                Sub()
                    Anagr.Salva(cnn)
                    ' Only the UI insert is inside the transaction. It is committed before
                    ' SalvaMis or SalvaProg run, and they write without it.
                    Dim tr As OleDb.OleDbTransaction = cnn.BeginTransaction
                    Dim cmd As New OleDbCommand("", cnn, tr)
                    cmd.CommandText = "INSERT INTO UI (descr, tipoCalc, destUso, bFiducia, bClass, bDPCM, bCAM, bUte) VALUES (@descr, @tipoCalc, @destUso, @bFiducia, @bClass, @bDPCM, @bCAM, @bUte)"
                    With cmd.Parameters : .AddWithValue("@descr", Descr) : .AddWithValue("@tipoCalc", Me.TipoCalc) : .AddWithValue("@destUso", Me.DestUso) : .AddWithValue("@bFiducia", Me.Bfiducia)
                        .AddWithValue("@bClass", Me.Bclass) : .AddWithValue("@bDPCM", Me.bDPCM) : .AddWithValue("@bCAM", Me.bCAM) : .AddWithValue("@bUte", Me.bUte)
                    End With : cmd.ExecuteNonQuery()
                    tr.Commit()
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
            ' After ConfigureAwait(False) the Finally block may run off the UI thread, so hiding
            ' the bar goes through Invoke.
            frmMain.Invoke(Sub() frmMain.prbCalc.Visible = False)
        End Try
    End Function
End Class
