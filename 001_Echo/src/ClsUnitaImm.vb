' Holds one building unit's acoustic inputs, works out its acoustic indices and classes, writes
' the MigraDoc report, and loads and saves the unit through OleDb. Inputs live in the eleven lists
' of calcoli, and each slot holds one category of calculation or measurement objects. CalcClasse
' runs slots 1 to 7 through CalcReq, which fills mReq, the wall and floor partial values and
' mClasse, and then averages the classes into mClasseGl. CreaDoc reads those results and the lists
' to build the report, so CalcClasse has to run first for the classification table to show current
' values. Apri fills the lists according to mTipoCalc, and Salva writes them back with positional
' IDs that the load routines read in ID order.
Imports System.Collections.ObjectModel
Imports MigraDoc.DocumentObjectModel
Imports it.zenvozo.base
Imports it.zenvozo.base.ZenvozoRtfRep
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering
Imports it.zenvozo.base.ClsCalc
Imports it.zenvozo.base.ClsStrutt
Imports OleDb


''' <summary>
''' Classe per il calcolo dei requisiti acustici
''' </summary>
Public Class ClsUnitaImm
    Inherits ClsProg
    ''' <summary>
    ''' Destinazione d'uso
    ''' </summary>
    Private mDestUso As Byte ' 1 = privato-ufficio-sanitario, 2 = scolastico-assembele, 3 = recettivo, 4 = commerciale, 5 = industriale
    ''' <summary>
    ''' Set only by the constructor and by Apri. When it is 2, CalcReq, ScriviReq, CreaDoc and the
    ''' Bfiducia setter treat the items in the lists as ClsCampione samples, and Bclass is forced to
    ''' 1.
    ''' </summary>
    Private mTipoCalc As Byte '0=progValoriMisurati, 1=progTaraturaImpianto, 2=certMis
    ''' <summary>
    ''' 0 selects the project report layout. 1 adds the classification table to CreaDoc and changes
    ''' the title and the system-index subscripts written by ScriviReq.
    ''' </summary>
    Private mBclass As Byte 'classificazione e/o requisiti progettuali
    ''' <summary>
    ''' Sampling level. 0 means every element was measured. Any other value is reported as a
    ''' confidence level of 45 + 5 × value percent, with 100 shown as 99.
    ''' </summary>
    Private mBfiducia As Byte

    ''' <summary>
    ''' Ten reference values, replaced as a whole each time DestUso is assigned. They stay all zero
    ''' until then, and are set to zero again for a use outside 1 to 5.
    ''' </summary>
    Private mIndiceRif(9) As Double

    ''' <summary>
    ''' The index wraps modulo 10, so IndiceRif(13) returns the same element as IndiceRif(3).
    ''' </summary>
    Default Public ReadOnly Property IndiceRif(ByVal Index As Integer) As Double
        Get
            Dim index2 As Integer = Index Mod 10
            Return mIndiceRif(index2)
        End Get
    End Property

    Public Property Bclass As Byte
        Get
            Return mBclass
        End Get
        Set(ByVal value As Byte)
            mBclass = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning this also pushes the level into each ClsCampione already held in lists 0 to 8, but
    ''' only when mTipoCalc is 2. Samples loaded later get the level through their constructor in
    ''' ApriMis instead. Lists 9 and 10 are not touched.
    ''' </summary>
    Public Property Bfiducia As Byte
        Get
            Return mBfiducia
        End Get
        Set(ByVal value As Byte)
            mBfiducia = value
            If mTipoCalc = 2 Then
                For i = 0 To 8
                    For Each cp As ClsCampione In calcoli(i)
                        cp.Bfiducia = mBfiducia
                    Next
                Next
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting the use copies one of four fixed ten-value tables into mIndiceRif. Uses 1 and 2
    ''' share the same table, and any other value clears all ten entries to 0.
    ''' </summary>
    Public Property DestUso As Byte
        Get
            Return mDestUso
        End Get
        Set(ByVal value As Byte)
            mDestUso = value
            Select Case mDestUso
                Case 1, 2
                    Dim vRif() As Double = {50, 40, 50, 63, 35, 35, 50, 63, 50, 1.2}
                    For i = 0 To 9
                        mIndiceRif(i) = vRif(i)
                    Next
                Case 3
                    Dim vRif() As Double = {50, 42, 50, 55, 35, 35, 50, 55, 50, 1.2}
                    For i = 0 To 9
                        mIndiceRif(i) = vRif(i)
                    Next
                Case 4
                    Dim vRif() As Double = {55, 45, 55, 58, 25, 35, 55, 58, 55, 1.2}
                    For i = 0 To 9
                        mIndiceRif(i) = vRif(i)
                    Next
                Case 5
                    Dim vRif() As Double = {50, 48, 50, 58, 25, 35, 50, 58, 50, 1.2}
                    For i = 0 To 9
                        mIndiceRif(i) = vRif(i)
                    Next
                Case Else
                    For i = 0 To 9
                        mIndiceRif(i) = 0
                    Next
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Class for each slot from 1 to 7, written by CalcReq. 0 means no value was computed;
    ''' otherwise the class is 1 to 6. CalcClasse never writes slot 0.
    ''' </summary>
    Private mClasse(7) As Byte 'classe per ogni indice
    ''' <summary>
    ''' Threshold table indexed by slot (row) and limit (columns 1 to 5, ascending within each row).
    ''' CalcReq compares mReq(tipo) with row tipo. Because CalcClasse only calls slots 1 to 7, row 0
    ''' is never read, and column 0 is never read either.
    ''' </summary>
    Private mLimCl(,) As Double = {{0, 0, 0, 0, 0, 0},
                                   {0, 27, 32, 37, 40, 43},
                                   {0, 40, 45, 50, 53, 56},
                                   {0, 53, 58, 63, 68, 73},
                                   {0, 25, 28, 32, 37, 42},
                                   {0, 30, 33, 37, 42, 47},
                                   {0, 40, 45, 50, 53, 56},
                                   {0, 53, 58, 63, 68, 73}}
    ''' <summary>
    ''' Rounded mean of the available slot classes, or 0 when no slot had a class.
    ''' </summary>
    Private mClasseGl As Byte ' classe globale
    ''' <summary>
    ''' Wall (Par) and floor (Sol) partial results kept by CalcReq for slot 2 (Rw) and slot 6
    ''' (DnTw). They are combined into mReq(2) and mReq(6) and exposed read-only for the report.
    ''' </summary>
    Private mRwPar As Double
    Private mRwSol As Double
    Private mDnTwPar As Double
    Private mDnTwSol As Double


    ''' <summary>
    ''' Result for each slot, written by CalcReq and read back through Req. Slots that were never
    ''' computed stay 0, which the classification table prints as a dash.
    ''' </summary>
    Private mReq(7) As Double 'requisiti acustici 

    ''' <summary>
    ''' Eleven lists (0 to 10), created in the constructor. Per ScriviCalcoli and ScriviReq the
    ''' slots are: 1 facades, 10 corner facades, 2 walls and 0 floors, 3 impact noise, 6, 8 and 7
    ''' the same three between rooms of one unit, 4 and 5 systems, and 9 reverberation rooms.
    ''' </summary>
    Public calcoli(10) As List(Of ClsCalcolo)
    ''' <summary>
    ''' Distinct structures collected by ScriviStrutture. CreaDoc then filters this collection to
    ''' build the appendix.
    ''' </summary>
    Public elementi As New ObservableCollection(Of ClsPareteAcu)
    ''' <summary>
    ''' Flags that choose the optional report sections CreaDoc writes; all are off by default.
    ''' Lookups are done by key, so asking for a key that is not in the dictionary throws
    ''' KeyNotFoundException.
    ''' </summary>
    Public bSelRel As New Dictionary(Of String, Boolean) From {{"DatiProg", False}, {"Risultati", False}, {"Strutture", False}, {"Calcoli", False}}

    ''' <summary>
    ''' Any index outside 0 to 7 lands in the Catch block and returns 0 instead of throwing.
    ''' </summary>
    ReadOnly Property Req(ByVal Index As Integer) As Double
        Get
            ' Index=0 Solai
            '       1 Facciate
            '       2 Divisori verticali
            '       3 Solai
            '       4 Impianti
            '       5 Impianti
            Try
                Return mReq(Index)
            Catch
                Return 0
            End Try

        End Get
    End Property

    ''' <summary>
    ''' Recomputes slots 1 to 7 and then the global class. Slots 1 to 5 always count, while slots 6
    ''' and 7 count only when the use is 2. Each available class adds its own value to the total,
    ''' except class 6, which adds 10. For example, classes 2, 3 and 6 give (2 + 3 + 10) / 3 = 5.
    ''' </summary>
    Public Sub CalcClasse()
        'classe acustica

        Dim IndCalc As Integer = 0
        Dim IndTot As Integer = 0

        ' passo 1
        For i = 1 To 7
            ' Has to run before the averaging below, because the averaging reads the mClasse
            ' values this call writes.
            CalcReq(i)
        Next

        ' passo 2
        For i = 1 To 5
            ' A class of 0 means the slot had no data, so it is left out of both the count and the
            ' total.
            If mClasse(i) > 0 Then
                IndCalc += 1
                If mClasse(i) = 6 Then
                    IndTot += 10
                Else
                    IndTot += mClasse(i)
                End If
            End If
        Next

        If mDestUso = 2 Then
            For i = 6 To 7
                If mClasse(i) > 0 Then
                    IndCalc += 1
                    If mClasse(i) = 6 Then
                        IndTot += 10
                    Else
                        IndTot += mClasse(i)
                    End If
                End If
            Next
        End If

        'Classe globale 
        If IndCalc = 0 Then
            mClasseGl = 0
        Else
            ' Uses midpoint rounding away from zero, so a mean of 2.5 becomes 3 rather than 2.
            mClasseGl = Math.Round(IndTot / IndCalc, MidpointRounding.AwayFromZero)
        End If
    End Sub

    ''' <summary>
    ''' Computes mReq(tipo) and mClasse(tipo) for one slot by taking the energy average of the
    ''' elements in calcoli(tipo), each weighted by its Mui. Insulation slots (below 3, and 6) add
    ''' up Mui·10^(−value/10) and return −10·log10(sum/weight). Example: two facades with Mui 1 and
    ''' indices 50 and 40 give 10⁻⁵ + 10⁻⁴ = 1.1·10⁻⁴; halved this is 5.5·10⁻⁵, so the result is
    ''' 42.6. Elements whose value is not positive are skipped.
    ''' </summary>
    Private Sub CalcReq(ByVal tipo As Integer)
        ' ps is the running energy sum and mf the total weight. Both start at 0, so an empty slot
        ' leaves ps at 0, and that later maps to a result of 0 instead of the log of zero.
        Dim ps As Double
        Dim mf As Integer

        'calcolo somma parziale
        Dim tCalc As New List(Of ClsCalcolo)
        If tipo < 3 Or tipo = 6 Then
            ' In measurement mode each element is a ClsCampione and its value is Xh. Otherwise the
            ' slot holds ClsRap items, whose value is read through Indice.
            If mTipoCalc = 2 Then
                For Each cp As ClsCampione In calcoli(tipo)
                    If cp.Xh > 0 Then
                        mf += cp.Mui
                        ' Exp(−x·ln10/10) is 10^(−x/10), the energy term for an insulation value
                        ' x.
                        ps += cp.Mui * (Math.Exp(-cp.Xh * Math.Log(10) / 10))
                    End If
                Next
            Else
                For Each cp As ClsRap In calcoli(tipo)
                    If cp.Indice > 0 Then
                        mf += cp.Mui
                        ps += cp.Mui * (Math.Exp(-cp.Indice * Math.Log(10) / 10))
                    End If
                Next
                ' Corner facades join slot 1 only outside measurement mode. Each one adds 1 to the
                ' weight and an unweighted energy term taken from its D2mnTw.
                If tipo = 1 AndAlso calcoli(10).Any Then
                    Dim npm As Integer = 0
                    For Each fac As ClsFaccAngolo In calcoli(10)
                        mf += npm + 1
                        ps += Math.Exp(-fac.D2mnTw * Math.Log(10) / 10)
                    Next
                End If
            End If
        Else
            ' Noise-level slots (3, 4, 5 and 7) use the positive exponent, so louder elements
            ' dominate the average.
            If mTipoCalc = 2 Then
                For Each cp As ClsCampione In calcoli(tipo)
                    If cp.Xh > 0 Then
                        mf += cp.Mui
                        ps += cp.Mui * (Math.Exp(cp.Xh * Math.Log(10) / 10))
                    End If
                Next
            Else
                ' Slots 4 and 5 hold ClsImpianto items read through Li. Slots 3 and 7 hold ClsRap
                ' items read through Indice.
                If tipo = 4 Or tipo = 5 Then
                    For Each cp As ClsImpianto In calcoli(tipo)
                        If cp.Li > 0 Then
                            mf += cp.Mui
                            ps += cp.Mui * (Math.Exp(cp.Li * Math.Log(10) / 10))
                        End If
                    Next
                Else
                    For Each cp As ClsRap In calcoli(tipo)
                        If cp.Indice > 0 Then
                            mf += cp.Mui
                            ps += cp.Mui * (Math.Exp(cp.Indice * Math.Log(10) / 10))
                        End If

                    Next

                End If
            End If
        End If

        ' Slot 1 gets its result here. Slots 2 and 6 combine a wall part with a floor part. The
        ' noise slots get their result further down, together with their class.
        Select Case tipo
            Case 1
                If ps = 0 Then
                    mReq(tipo) = 0
                Else
                    mReq(tipo) = Math.Round(-10 * Math.Log10(ps / mf), 1)
                End If
            ' For slot 2 the wall part comes from calcoli(2) and the floor part from calcoli(0);
            ' for slot 6 they come from calcoli(6) and calcoli(8). The wall part is stored first
            ' because ps and mf are then reset to sum the floor list.
            Case 2, 6
                If tipo = 6 Then
                    If ps = 0 Then
                        mDnTwPar = 0
                    Else
                        mDnTwPar = Math.Round(-10 * Math.Log10(ps / mf), 1)
                    End If
                Else
                    If ps = 0 Then
                        mRwPar = 0
                    Else
                        mRwPar = Math.Round(-10 * Math.Log10(ps / mf), 1)
                    End If
                End If
                ' Reset so the floor list is summed on its own, not added to the wall sum.
                ps = 0
                mf = 0
                tCalc = calcoli(0)
                If tipo = 6 Then
                    tCalc = calcoli(8)
                End If
                If mTipoCalc = 2 Then
                    For Each cp As ClsCampione In tCalc
                        If cp.Xh > 0 Then
                            mf += cp.Mui

                            ps += cp.Mui * (Math.Exp(-cp.Xh * Math.Log(10) / 10))

                        End If
                    Next
                Else
                    For Each cp As ClsRap In tCalc
                        If cp.Indice > 0 Then
                            mf += cp.Mui
                            ps += cp.Mui * (Math.Exp(-cp.Indice * Math.Log(10) / 10))
                        End If
                    Next
                End If
                If tipo = 6 Then
                    If ps = 0 Then
                        mDnTwSol = 0
                    Else
                        mDnTwSol = Math.Round(-10 * Math.Log10(ps / mf), 1)
                    End If
                    ' If only one part exists, it is used as it is. If both exist, they are
                    ' energy-averaged with equal weight. For example, 50 and 56 give (10⁻⁵ +
                    ' 10⁻⁵·⁶)/2 = 6.26·10⁻⁶, so the result is 52.0.
                    If mDnTwPar + mDnTwSol = 0 Then
                        mReq(tipo) = 0
                    Else
                        If mDnTwPar = 0 Then
                            mReq(tipo) = mDnTwSol
                        Else
                            If mDnTwSol = 0 Then
                                mReq(tipo) = mDnTwPar
                            Else
                                mReq(tipo) = Math.Round(-10 * Math.Log10((Math.Exp(-mDnTwPar * Math.Log(10) / 10) + Math.Exp(-mDnTwSol * Math.Log(10) / 10)) / 2), 1)
                            End If
                        End If
                    End If
                Else
                    If ps = 0 Then
                        mRwSol = 0
                    Else
                        mRwSol = Math.Round(-10 * Math.Log10(ps / mf), 1)
                    End If
                    ' Same combining rule as for slot 6, applied to mRwPar and mRwSol. A sum of 0
                    ' means neither part had data.
                    If mRwPar + mRwSol = 0 Then
                        mReq(tipo) = 0
                    Else
                        If mRwPar = 0 Then
                            mReq(tipo) = mRwSol
                        Else
                            If mRwSol = 0 Then
                                mReq(tipo) = mRwPar
                            Else
                                mReq(tipo) = Math.Round(-10 * Math.Log10((Math.Exp(-mRwPar * Math.Log(10) / 10) + Math.Exp(-mRwSol * Math.Log(10) / 10)) / 2), 1)
                            End If

                        End If
                    End If
                End If
            ' No result is set here for the noise slots. They are computed below, after the sums.
            Case 3 To 5
            Case 7
        End Select
        Dim tmpVal As Double

        ' Insulation slots, where higher is better: class 1 is at or above the top limit of the
        ' row. With the row 1 limits 27, 32, 37, 40, 43, a value of 43 or more gives class 1, 41
        ' gives 2, 35 gives 4 and 20 gives 6. A value that sits exactly on a shared limit takes
        ' the better class; for example, 40 gives 2.
        If tipo < 3 Or tipo = 6 Then
            ' classe facciata divisori solai
            tmpVal = mReq(tipo)
            ' A result of 0 means nothing was computed, so the slot gets no class.
            If tmpVal = 0 Then
                mClasse(tipo) = 0
            Else
                If tmpVal = mLimCl(tipo, 5) Then
                    mClasse(tipo) = 1
                Else
                    If tmpVal >= mLimCl(tipo, 4) AndAlso tmpVal <= mLimCl(tipo, 5) Then
                        mClasse(tipo) = 2
                    Else
                        If tmpVal >= mLimCl(tipo, 3) AndAlso tmpVal <= mLimCl(tipo, 4) Then
                            mClasse(tipo) = 3
                        Else
                            If tmpVal >= mLimCl(tipo, 2) AndAlso tmpVal <= mLimCl(tipo, 3) Then
                                mClasse(tipo) = 4
                            Else
                                If tmpVal >= mLimCl(tipo, 1) AndAlso tmpVal <= mLimCl(tipo, 2) Then
                                    mClasse(tipo) = 5
                                Else
                                    If tmpVal >= 0 AndAlso tmpVal <= mLimCl(tipo, 1) Then
                                        mClasse(tipo) = 6
                                    Else
                                        ' Values above the top limit end here and rank as class 1,
                                        ' as does any negative value.
                                        mClasse(tipo) = 1
                                    End If
                                End If

                            End If

                        End If

                    End If
                End If

            End If
        Else
            'classe impianti
            If ps = 0 Then
                mReq(tipo) = 0
            Else
                ' Noise result: 10·log10 of the weighted mean energy. For example, two systems
                ' with Mui 1 at 30 and 40 give (10³ + 10⁴)/2 = 5500, so the result is 37.4.
                mReq(tipo) = Math.Round(10 * Math.Log10(ps / mf), 1)
            End If
            ' Noise slots, where lower is better: class 1 is at or below limit 1 of the row. With
            ' the row 4 limits 25, 28, 32, 37, 42, a value of 24 gives class 1, 26 gives 2, 40
            ' gives 5 and 45 gives 6. A value exactly on a shared limit takes the better class.
            tmpVal = mReq(tipo)
            If tmpVal = 0 Then
                mClasse(tipo) = 0
            Else
                If tmpVal >= 0 AndAlso tmpVal <= mLimCl(tipo, 1) Then
                    mClasse(tipo) = 1
                Else
                    If tmpVal >= mLimCl(tipo, 1) AndAlso tmpVal <= mLimCl(tipo, 2) Then
                        mClasse(tipo) = 2
                    Else
                        If tmpVal >= mLimCl(tipo, 2) AndAlso tmpVal <= mLimCl(tipo, 3) Then
                            mClasse(tipo) = 3
                        Else
                            If tmpVal >= mLimCl(tipo, 3) AndAlso tmpVal <= mLimCl(tipo, 4) Then
                                mClasse(tipo) = 4
                            Else
                                If tmpVal >= mLimCl(tipo, 4) AndAlso tmpVal <= mLimCl(tipo, 5) Then
                                    mClasse(tipo) = 5
                                Else
                                    mClasse(tipo) = 6
                                End If
                            End If
                        End If
                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Reads mClasse directly, so valid indexes are 0 to 7. The values are only current after
    ''' CalcClasse has run.
    ''' </summary>
    ReadOnly Property Classe(ByVal Index As Integer) As Byte
        Get
            Return mClasse(Index)
        End Get
    End Property

    ReadOnly Property ClasseGl() As Byte
        Get
            Return mClasseGl
        End Get
    End Property

    ''' <summary>
    ''' Read-only. The mode is fixed by the constructor or by Apri.
    ''' </summary>
    ReadOnly Property TipoCalc As Byte
        Get
            Return mTipoCalc
        End Get
    End Property

    ' Strutture del progetto

    ReadOnly Property RwPar As Double
        Get
            ' Wall part of slot 2 as last computed by CalcReq. It is 0 when calcoli(2) had no
            ' element with a positive index.
            Return mRwPar
        End Get
    End Property

    ReadOnly Property RwSol As Double
        Get
            Return mRwSol
        End Get
    End Property

    ''' <summary>
    ''' Wall part of slot 6. Like the other three partial values, it only changes when CalcClasse
    ''' runs.
    ''' </summary>
    ReadOnly Property DnTwPar As Double
        Get
            Return mDnTwPar
        End Get
    End Property

    ReadOnly Property DnTwSol As Double
        Get
            Return mDnTwSol
        End Get
    End Property

    ''' <summary>
    ''' Creates all eleven lists, which the rest of the class expects to exist. Measurement mode (2)
    ''' starts with Bclass set to 1, as Apri also enforces.
    ''' </summary>
    Sub New(ByVal tc As Byte)
        mTipoCalc = tc
        If mTipoCalc = 2 Then
            mBclass = 1
        End If
        For i = 0 To 10
            calcoli(i) = New List(Of ClsCalcolo)
        Next
    End Sub

    ''' <summary>
    ''' scrive la descrizione dell'unità abitativa
    ''' </summary>
    ''' <param name="doc">documento da elabore</param>
    Public Overrides Sub CreaDoc(ByRef doc As MigraDoc.DocumentObjectModel.Document)


        ' Builds the report in this order: a title box, then project data, summary results, the
        ' classification table, and the detail for each category. Each optional part depends on a
        ' bSelRel flag, on Bclass or on TipoCalc. The styles are defined before any content is
        ' added.
        DefinisciStili(doc)

        Dim sez As Section = doc.AddSection
        Dim par As Paragraph
        Dim tab As Table 'tabella di servizio
        Dim row As Row
        ' Subscript font reused for index symbols, for example the 2m,nT,w after D.
        Dim fntSub As New Font("Arial")
        fntSub.Subscript = True


        ' Single shaded column that frames the report title.
        tab = sez.AddTable
        tab.AddColumn("17cm").Shading.Color = lightGray
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center

        ' titolo - prima riga          

        row = tab.AddRow
        ' The title depends on the mode. Bclass 0 gives a project title. Otherwise it is a
        ' classification title marked either as from design, for TipoCalc 1, followed by a warning
        ' that a calculated classification is not valid, or as from testing.
        If Bclass = 0 Then
            'tipo 1 calcolo progetto
            If TipoCalc = 0 Then
                row(0).AddParagraph("RELAZIONE CARATTERISTICHE ACUSTICHE INTERNE")
            Else
                row(0).AddParagraph("RELAZIONE PROGETTO REQUISITI ACUSTICI PASSIVI").Style = "Heading1"
            End If
            row(0).Style = "Heading1"
        Else
            par = row(0).AddParagraph("RELAZIONE CLASSIFICAZIONE ACUSTICA")
            If TipoCalc = 1 Then
                par.AddText(" DA PROGETTO")
                sez.AddParagraph()
                sez.AddParagraph("ATTENZIONE:")
                sez.AddParagraph("La classificazione acustica di una unità immobiliare si basa su risultati di misure in opera. ").AddText("Pertanto, un certificato di classificazione ricavato da calcoli previsionali è un utile strumento per definire quali tecnologie costruttive adottare nell'edificio ma non ha validità.")

                sez.AddParagraph("Questo certificato, ottenuto da calcoli previsionali e non da rilevazioni fonometriche, non tiene in considerazione i coefficienti correttivi inerenti all'incertezza di misura in opera.")

            Else
                par.AddText(" DA COLLAUDO")
            End If
            par.Style = "Heading1"
        End If
        sez.AddParagraph()

        ' Each flag is looked up by key, and the sections are written into doc.LastSection.
        If bSelRel("DatiProg") Then
            ScriviDatiProg(doc.LastSection)
        End If

        If bSelRel("Risultati") Then
            ScriviRisultati(doc.LastSection)
        End If
        ' The table has a label column, five index columns, two more when the use is 2, and the
        ' global-class column, so 7 or 9 columns in all. The header order D2m,nT,w, R'w, L'n,w,
        ' Lic, Lid matches slots 1 to 5.
        If Bclass = 1 Then
            'classificazione
            'titolo 
            sez.AddParagraph.AddFormattedText("Classificazione", TextFormat.Bold)
            'tabella risultati
            tab = sez.AddTable
            tab.Borders.Width = 1
            tab.Format.Alignment = ParagraphAlignment.Center
            tab.Rows.VerticalAlignment = VerticalAlignment.Center
            tab.AddColumn("3cm").Shading.Color = lightGray
            tab.Columns(0).Format.Alignment = ParagraphAlignment.Left
            For i = 1 To 5
                tab.AddColumn("2cm")
            Next
            If DestUso = 2 Then
                For i = 1 To 2
                    tab.AddColumn("2cm")
                Next
            End If
            tab.AddColumn("2cm")
            ' prima riga
            row = tab.AddRow
            row.Shading.Color = lightGray
            row(1).AddParagraph("D").AddFormattedText("2m,nT,w", fntSub)
            row(2).AddParagraph("R'").AddFormattedText("w", fntSub)
            row(3).AddParagraph("L'").AddFormattedText("n,w", fntSub)
            row(4).AddParagraph("L").AddFormattedText("ic", fntSub)
            row(5).AddParagraph("L").AddFormattedText("id", fntSub)
            If DestUso = 2 Then
                par = row(6).AddParagraph("D")
                par.AddFormattedText("nT,w ", fntSub)
                par.AddText("tra ambienti della stessa UI")
                par = row(7).AddParagraph("L'")
                par.AddFormattedText("n,w ", fntSub)
                par.AddText("tra ambienti della stessa UI")
            End If
            ' The last header cell spans the header row and the index row, so the global class
            ' appears only on the class row.
            Dim cl As Cell = row(tab.Columns.Count - 1)
            cl.MergeDown = 1
            cl.AddParagraph("Classe globale")
            ' seconda riga = Indice

            row = tab.AddRow
            row(0).AddParagraph("Indice [dB]")
            For i = 1 To 5
                ' A result of 0 means no data and is printed as a dash.
                If Req(i) = 0 Then
                    row(i).AddParagraph("-")
                Else
                    row(i).AddParagraph(Req(i).ToString("0.0"))
                End If

            Next
            If DestUso = 2 Then
                For i = 6 To 7
                    If Req(i) = 0 Then
                        row(i).AddParagraph("-")
                    Else
                        row(i).AddParagraph(Req(i).ToString("0.0"))
                    End If

                Next
            End If

            ' terza riga = Classe

            row = tab.AddRow
            row(0).AddParagraph("Classe")
            For i = 1 To 5
                row(i).AddParagraph(Sclasse(Classe(i)))
            Next
            If DestUso = 2 Then
                For i = 6 To 7
                    row(i).AddParagraph(Sclasse(Classe(i)))
                Next
            End If
            cl = row(tab.Columns.Count - 1)
            cl.Format.Font.Bold = True
            cl.AddParagraph(Sclasse(ClasseGl))
            ' Example: Bfiducia 5 gives 45 + 25 = 70 %, while 11 would give 100, which is shown as
            ' 99. The merge covers the 6 or 8 cells after the first, so the note spans the full
            ' row.
            If Bfiducia > 0 Then
                ' riga aggiuntiva

                Dim lf As Integer = 45 + 5 * Bfiducia
                If lf = 100 Then lf = 99
                Dim cm As Integer = 6
                If DestUso = 2 Then cm = 8
                row = tab.AddRow
                cl = row(0)
                cl.MergeRight = cm
                cl.Format.Font.Bold = True
                cl.AddParagraph("Calcolo della classe utilizzando tecniche di campionamento con livello di fiducia " & lf & " %")
            End If
        End If

        ' strutture 
        If TipoCalc = 2 Then
            Dim listIndex As New List(Of Integer) From {1, 2, 0, 3, 4, 5}
            If DestUso = 2 Then
                listIndex.AddRange({6, 8, 7})
            End If

            For Each index As Integer In listIndex
                If calcoli(index).Any Then
                    sez.AddPageBreak()
                    sez.AddParagraph(NomeIndiceColl(index), "Heading2")
                    Dim j = 0
                    For Each cpm As ClsCampione In calcoli(index)
                        sez.AddParagraph()
                        j += 1
                        ' Elements are numbered from 1 within each slot.
                        sez.AddParagraph("Elemento " & j, "Heading3")
                        cpm.ScriviCamp(sez)

                    Next
                End If
            Next
        Else
            ' ScriviStrutture has to run before the appendix below, because it rebuilds elementi,
            ' which the appendix filters.
            If bSelRel("Strutture") Then
                ScriviStrutture(doc.LastSection)
            End If

            ' calcoli

            If bSelRel("Calcoli") Then
                ScriviCalcoli(doc.LastSection)
            End If

            ' The appendix lists only ClsPareteAcuFreq walls. Each one gets its own new section
            ' and a number starting at 2, because npf is incremented before it is used.
            If bSelRel("Strutture") Then
                ' stralcio
                If elementi.Where(Function(x) TypeOf (x) Is ClsPareteAcuFreq).Any Then
                    ' intestazione pagina

                    tab = sez.AddTable
                    tab.AddColumn("17cm").Shading.Color = lightGray
                    tab.Borders.Width = 1
                    tab.Rows.VerticalAlignment = VerticalAlignment.Center

                    ' titolo - prima riga          

                    row = tab.AddRow
                    row(0).AddParagraph("APPENDICE").Style = "Heading1"
                    Dim npf As Integer = 1

                    For Each parete As ClsPareteAcu In elementi.Where(Function(x) TypeOf (x) Is ClsPareteAcuFreq)
                        npf += 1
                        parete.ScriviPar(sez.Document.AddSection, npf, 0)

                    Next
                End If
            End If
        End If

        ' The footer is defined on sez, the section created at the start, not on the appendix
        ' sections.
        DefinisciPieDiPagina(sez)
    End Sub

    ''' <summary>
    ''' Fills a clone of Table2 with eight label/value rows of unit and client data. In measurement
    ''' mode it adds a ninth row for the sampling mode. It ends with a page break.
    ''' </summary>
    Public Overrides Sub ScriviDatiProg(ByRef sez As Section)
        sez.AddParagraph("DATI DEL PROGETTO", "Heading2")
        sez.Add(Table2.Clone)
        Dim tab As Table = sez.LastTable

        tab.Columns(1).Format.Alignment = ParagraphAlignment.Left
        For i = 0 To 7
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
            Dim row As Row = tab.AddRow
            row(0).AddParagraph("Modalità di misurazione")
            Dim sTmp As String = "Misurazione di tutti gli elementi"
            If Bfiducia > 0 Then
                ' Same level rule as in CreaDoc: 45 + 5 × Bfiducia, with 100 shown as 99.
                sTmp = "Campionamento con livello di fiducia " & If(45 + 5 * Bfiducia = 100, 99, 45 + 5 * Bfiducia) & "%"
            End If
            row(1).AddParagraph(sTmp)
        End If
        sez.AddPageBreak()
    End Sub

    ''' <summary>
    ''' Risultati principali
    ''' </summary>
    Private Sub ScriviRisultati(ByRef sec As Section)

        ' Writes one ScriviReq table for each non-empty slot, in report order. When the use is 2,
        ' slots 6, 8 and 7 are inserted before slot 9, giving 1, 10, 2, 0, 3, 4, 5, 6, 8, 7, 9.
        Dim listIndex As New List(Of Integer) From {1, 10, 2, 0, 3, 4, 5, 9}
        If DestUso = 2 Then
            listIndex.InsertRange(7, {6, 8, 7})
        End If


        sec.AddParagraph("RISULTATI SINTETICI DEL PROGETTO", "Heading2")


        Dim tab As New Table
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.Format.Alignment = ParagraphAlignment.Center
        tab.Borders.Width = 1
        tab.AddColumn("1cm").Shading.Color = lightGray
        tab.AddColumn("11cm").Format.Alignment = ParagraphAlignment.Left
        tab.AddColumn("5cm")


        For Each index In listIndex
            If calcoli(index).Any Then
                ScriviReq(sec, index)
            End If
        Next

        sec.AddParagraph()
        sec.AddPageBreak()
    End Sub

    ''' <summary>
    ''' Descrizione delle strutture
    ''' </summary>
    Private Sub ScriviStrutture(ByRef sec As Section)
        ' Describes each distinct structure once. elItem records the descriptions already written,
        ' and elementi is rebuilt from scratch with the same objects, so the appendix in CreaDoc
        ' sees only the structures from this pass. Elements with an empty or missing Descr are
        ' skipped, and two objects that share a Descr are written only once.
        sec.AddParagraph("STRUTTURE DEL PROGETTO", "Heading2")

        ' elenco  chiave strutture
        Dim elItem As New List(Of String)
        elementi = New ObservableCollection(Of ClsPareteAcu)
        'facciate

        Dim vf As Integer

        ' Facades are numbered 1, 2 and so on through vf, and their extra external and internal
        ' layers are written with −vf. The extra layers at position j are only examined when the
        ' base element at j is new.
        For Each elem As ClsFacciata In calcoli(1)
            vf += 1
            For j As Integer = 0 To elem.elementi.Count - 1
                If Not elItem.Contains(elem.elementi(j).Descr) AndAlso Not String.IsNullOrEmpty(elem.elementi(j).Descr) Then
                    elItem.Add(elem.elementi(j).Descr)
                    elementi.Add(elem.elementi(j))
                    elementi.Last.ScriviParBase(sec, vf, j)

                    If Not elItem.Contains(elem.elemAddEst(j).Descr) AndAlso Not String.IsNullOrEmpty(elem.elemAddEst(j).Descr) Then
                        elItem.Add(elem.elemAddEst(j).Descr)
                        elementi.Add(elem.elemAddEst(j))
                        elementi.Last.ScriviParBase(sec, -vf, j)

                    End If
                    If Not elItem.Contains(elem.elemAddInt(j).Descr) AndAlso Not String.IsNullOrEmpty(elem.elemAddInt(j).Descr) Then
                        elItem.Add(elem.elemAddInt(j).Descr)
                        elementi.Add(elem.elemAddInt(j))
                        elementi.Last.ScriviParBase(sec, -vf, j)

                    End If
                End If
            Next
        Next
        'pareti

        Dim vdiv As New List(Of Object)
        ' Walls, floors and impact partitions (slots 2, 0 and 3) are handled in one pass as
        ' ClsPartizione, continuing the vf numbering after the facades.
        vdiv.AddRange(calcoli(2).Select(Function(div) div).ToList)
        vdiv.AddRange(calcoli(0).Select(Function(div) div).ToList)
        vdiv.AddRange(calcoli(3).Select(Function(div) div).ToList)
        For Each elem As ClsPartizione In vdiv
            vf += 1
            ' Each partition has nine base layers, par(0) to par(8), and each is written with its
            ' position j.
            For j As Integer = 0 To 8
                If Not elItem.Contains(elem.par(j).Descr) AndAlso Not String.IsNullOrEmpty(elem.par(j).Descr) Then
                    elItem.Add(elem.par(j).Descr)
                    elementi.Add(elem.par(j))
                    elementi.Last.ScriviParBase(sec, vf, j)

                End If
                ' Additional layers are coded 10 + j. At j = 0, except on impact partitions with
                ' Tipo 1, both strAdd(0) and strAdd(9) are written, coded 10 and 19. In every
                ' other case strAdd(j) is written on its own.
                If j > 0 Or (TypeOf (elem) Is ClsCalpestio AndAlso elem.Tipo = 1) Then
                    If Not String.IsNullOrEmpty(elem.strAdd(j).Descr) AndAlso Not elItem.Contains(elem.strAdd(j).Descr) Then
                        elItem.Add(elem.strAdd(j).Descr)
                        elementi.Add(elem.strAdd(j))
                        elementi.Last.ScriviParBase(sec, vf, 10 + j)
                    End If
                Else
                    If Not String.IsNullOrEmpty(elem.strAdd(0).Descr) AndAlso Not elItem.Contains(elem.strAdd(0).Descr) Then
                        elItem.Add(elem.strAdd(0).Descr)
                        elementi.Add(elem.strAdd(0))
                        elementi.Last.ScriviParBase(sec, vf, 10)
                    End If
                    If Not String.IsNullOrEmpty(elem.strAdd(9).Descr) AndAlso Not elItem.Contains(elem.strAdd(9).Descr) Then
                        elItem.Add(elem.strAdd(9).Descr)
                        elementi.Add(elem.strAdd(9))
                        elementi.Last.ScriviParBase(sec, vf, 19)

                    End If
                End If
            Next
        Next
        sec.AddParagraph()
        sec.AddPageBreak()
    End Sub

    ''' <summary>
    ''' Appends the detailed calculation of each category under its own heading, in the order
    ''' facades, corner facades, walls, floors, impact noise, then the same-unit slots 6, 8 and 7.
    ''' Each object writes its own detail through ScriviCalc. Empty lists produce nothing.
    ''' </summary>
    Private Sub ScriviCalcoli(ByRef sec As Section)
        If calcoli(1).Any Then
            sec.AddParagraph("CALCOLO DELL'ISOLAMENTO ACUSTICO DI FACCIATA", "Heading2")
            For Each cpm As ClsFacciata In calcoli(1)
                cpm.ScriviCalc(sec)
            Next
        End If

        If calcoli(10).Any Then
            sec.AddParagraph("Facciate di ambienti d'angolo", "Heading3")
            For Each cpm As ClsFaccAngolo In calcoli(10)
                cpm.ScriviCalc(sec)
            Next
        End If


        If calcoli(2).Any Then
            sec.AddParagraph("CALCOLO DEL POTERE FONOISOLANTE APPARENTE - PARETI", "Heading2")

            For Each cpm As ClsDivisorio In calcoli(2)
                cpm.ScriviCalc(sec)
            Next
        End If

        If calcoli(0).Any Then
            sec.AddParagraph("CALCOLO DEL POTERE FONOISOLANTE APPARENTE - SOLAI", "Heading2")

            For Each cpm As ClsDivisorio In calcoli(0)
                cpm.ScriviCalc(sec)
            Next
        End If

        If calcoli(3).Any Then
            sec.AddParagraph("CALCOLO DEL LIVELLO DI RUMORE DA CALPESTIO", "Heading2")
            For Each cpm As ClsCalpestio In calcoli(3)
                cpm.ScriviCalc(sec)
            Next
        End If

        If calcoli(6).Any Then
            sec.AddParagraph("CALCOLO DELL'ISOLAMENTO ACUSTICO TRA AMBIENTI DELLA STESSA UI - PARETI", "Heading2")
            For Each cpm As ClsDivisorio In calcoli(6)
                cpm.ScriviCalc(sec)
            Next
        End If

        If calcoli(8).Any Then
            sec.AddParagraph("CALCOLO DELL'ISOLAMENTO ACUSTICO TRA AMBIENTI DELLA STESSA UI - SOLAI", "Heading2")
            For Each cpm As ClsDivisorio In calcoli(8)
                cpm.ScriviCalc(sec)
            Next
        End If

        If calcoli(7).Any Then
            sec.AddParagraph("CALCOLO DEL LIVELLO DI RUMORE DA CALPESTIO TRA AMBIENTI DELLA STESSA UI", "Heading2")
            For Each cpm As ClsCalpestio In calcoli(7)
                cpm.ScriviCalc(sec)
            Next
        End If

        ' The reverberation rooms (slot 9) appear only in the project report (Bclass 0), preceded
        ' by the summary tables from ScriviRiverberazione.
        If Bclass = 0 Then
            'calcoli interni
            If calcoli(9).Any Then
                ' calcoli riverberazione
                ScriviRiverberazione(sec)

                For Each cpm As ClsAssorb In calcoli(9)
                    cpm.ScriviCalc(sec)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the summary table for one slot. It starts with a heading made of the index symbol and
    ''' its description, then adds one row per element with a running number, the description and
    ''' the value to one decimal.
    ''' </summary>
    Private Sub ScriviReq(ByRef sec As Section, ByVal Index As Integer)

        Dim parInd As New Paragraph
        Dim parSim As New Paragraph
        Dim tab As Table
        Dim J As String = ""
        Dim fntSub As New Font("Arial")

        fntSub.Subscript = True

        ' J becomes the column caption and parSim the index symbol. For the system slots the
        ' subscript depends on Bclass.
        Select Case Index
            Case 1
                J = "Facciate"
                parSim.AddFormattedText("D").AddFormattedText("2m,nT,w", fntSub)
            Case 10
                J = "Facciate di ambienti d'angolo"
                parSim.AddFormattedText("D").AddFormattedText("2m,nT,w", fntSub)
            Case 0, 2
                J = "Divisori"
                parSim.AddFormattedText("R'").AddFormattedText("w", fntSub)
            Case 6, 8
                J = "Divisori"
                parSim.AddFormattedText("D").AddFormattedText("nT,w", fntSub)
            Case 3, 7
                J = "Solai"
                parSim.AddFormattedText("L'").AddFormattedText("nw", fntSub)
            Case 4
                J = "Impianti"
                parSim.AddFormattedText("L")
                If Bclass = 1 Then
                    parSim.AddFormattedText("ic", fntSub)
                Else
                    parSim.AddFormattedText("Aeq", fntSub)
                End If
            Case 5
                J = "Impianti"
                parSim.AddFormattedText("L")
                If Bclass = 1 Then
                    parSim.AddFormattedText("id", fntSub)
                Else
                    parSim.AddFormattedText("ASmax", fntSub)
                End If
            Case 9
                J = "Ambienti"
                parSim.AddFormattedText("T")

        End Select
        ' The heading is cloned from the symbol before the unit is appended below, so the unit
        ' appears only in the column header. Slot 10 gets no heading of its own and follows the
        ' table for slot 1.
        If Not Index = 10 Then
            parInd = parSim.Clone
            parInd.AddText(" - " & NomeIndiceDescr(Index))
            parInd.Style = "Heading3"
            sec.Add(parInd.Clone)
        End If

        tab = sec.AddTable()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.Format.Alignment = ParagraphAlignment.Center

        tab.AddColumn("1cm").Shading.Color = lightGray
        tab.AddColumn("11cm").Format.Alignment = ParagraphAlignment.Left
        tab.AddColumn("5cm")
        ' riga intestazione ----------------------------------
        Dim row As Row = tab.AddRow()
        row.Shading.Color = lightGray

        row(1).AddParagraph(J).Format.Alignment = ParagraphAlignment.Center
        ' Reverberation time is in seconds; every other index is in dB.
        If Index = 9 Then
            parSim.AddText(" [s]")
        Else
            parSim.AddText(" [dB]")
        End If

        row(2).Add(parSim)

        Dim nc As Integer = 0

        ' The value read depends on the element type: Xh for samples, D2mnTw for corner facades,
        ' Li for systems, and Indice for everything else.
        If TipoCalc = 2 Then

            For Each cal As ClsCampione In calcoli(Index)
                nc += 1

                row = tab.AddRow()

                row(0).AddParagraph(nc.ToString)
                With cal
                    row(1).AddParagraph(.Descr)
                    row(2).AddParagraph(.Xh.ToString("0.0"))
                End With

            Next

        ElseIf Index = 10 Then

            For Each cal As ClsFaccAngolo In calcoli(Index)
                nc += 1

                row = tab.AddRow()
                row(0).AddParagraph(nc.ToString)
                With cal
                    row(1).AddParagraph(.Descr)
                    row(2).AddParagraph(.D2mnTw.ToString("0.0"))
                End With
            Next

        ElseIf Index = 4 Or Index = 5 Then

            For Each cal As ClsImpianto In calcoli(Index)
                nc += 1

                row = tab.AddRow()
                row(0).AddParagraph(nc.ToString)
                With cal
                    row(1).AddParagraph(.Descr)
                    row(2).AddParagraph(.Li.ToString("0.0"))
                End With
            Next


        Else

            For Each cal As ClsRap In calcoli(Index)
                nc += 1

                row = tab.AddRow()
                row(0).AddParagraph(nc.ToString)
                With cal
                    row(1).AddParagraph(.Descr)
                    row(2).AddParagraph(.Indice.ToString("0.0"))
                End With

            Next

        End If

        sec.AddParagraph()
    End Sub

    ''' <summary>
    ''' Writes four tables over the rooms in slot 9, with rows numbered from 1. They show mean and
    ''' maximum T; T per octave band with optimum and maximum; T per band with its conformity range;
    ''' and STI with C50. The method ends with a page break.
    ''' </summary>
    Private Sub ScriviRiverberazione(ByRef sec As Section)
        sec.AddParagraph("CALCOLO DELLE CARATTERISTICHE ACUSTICHE INTERNE", "Heading2")
        sec.AddParagraph("T, C50, STI – Caratteristiche acustiche interne", "Heading3")
        sec.AddParagraph("T - Tempo di riverberazione - DPCM 5/12/97", "Heading4")
        ' tabella con i tempi di residenza e  le classificazioni richieste

        Dim tab As New Table
        tab = sec.AddTable
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("0.5cm").Shading.Color = lightGray
        tab.AddColumn("5cm")
        tab.AddColumn("1.7cm")
        tab.AddColumn("4.9cm")
        tab.AddColumn("4.9cm")
        Dim row As Row = tab.AddRow()
        row.Shading.Color = lightGray
        row(1).AddParagraph("Ambienti")
        row(2).AddParagraph("Volume [m³]")
        row(3).AddParagraph("T medio (250Hz - 2kHz)" & vbCr & vbLf & "[s]")
        row(4).AddParagraph("T massimo" & vbCr & vbLf & "[s]")

        Dim idamb As Integer

        For Each cal As ClsAssorb In calcoli(9)
            idamb += 1
            row = tab.AddRow
            row(0).AddParagraph(idamb.ToString)
            row(1).AddParagraph(cal.Descr).Format.Alignment = ParagraphAlignment.Left
            row(2).AddParagraph(cal.VolL.ToString("0.000"))
            row(3).AddParagraph(cal.Indice.ToString("0.00"))
            row(4).AddParagraph(cal.IndiceRif.ToString("0.00"))
        Next
        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("T - Tempo di riverberazione ottimale - UNI 11367", "Heading4")
        tab = sec.AddTable
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("0.5cm").Shading.Color = lightGray
        tab.AddColumn("4.5cm")
        tab.AddColumn("1.6cm")
        For i = 0 To 7
            tab.AddColumn("1.3cm")
        Next

        row = tab.AddRow()

        row.Shading.Color = lightGray
        row(1).AddParagraph("Ambienti")
        row(2).AddParagraph("Volume [m³]")
        ' The T caption spans the six band columns, 3 to 8. The remaining header cells merge down
        ' over the row of band labels.
        row(3).MergeRight = 5
        row(3).AddParagraph("T [s]")
        row(9).AddParagraph("T ott. [s]")
        row(10).AddParagraph("T max [s]")
        row = tab.AddRow()
        row.Shading.Color = lightGray
        ' tab(0, i) is the first header row. Columns 0 to 2 and 9 to 10 merge down into the second
        ' header row.
        For i = 0 To tab.Columns.Count - 1
            If i < 3 Or i > 8 Then
                tab(0, i).MergeDown = 1
            End If
        Next
        row(3).AddParagraph("125Hz")
        row(4).AddParagraph("250Hz")
        row(5).AddParagraph("500Hz")
        row(6).AddParagraph("1kHz")
        row(7).AddParagraph("2kHz")
        row(8).AddParagraph("4kHz")

        idamb = 0

        For Each cal As ClsAssorb In calcoli(9)
            idamb += 1
            row = tab.AddRow
            row(0).AddParagraph(idamb.ToString)
            row(1).AddParagraph(cal.Descr).Format.Alignment = ParagraphAlignment.Left
            row(2).AddParagraph(cal.VolL.ToString("0.000"))
            ' Triv holds the six band values, 0 to 5, which are written into columns 3 to 8.
            For i = 0 To 5
                row(i + 3).AddParagraph(cal.Triv(i).ToString("0.00"))
            Next
            row(9).AddParagraph(cal.Tott.ToString("0.00"))
            row(10).AddParagraph(cal.Tmax.ToString("0.00"))
        Next
        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("T - Tempo di riverberazione - intervallo di conformità - UNI 11532", "Heading4")
        tab = sec.AddTable
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("0.5cm").Shading.Color = lightGray
        tab.AddColumn("5cm")
        tab.AddColumn("1.6cm")
        For i = 0 To 5
            tab.AddColumn("1.65cm")
        Next

        row = tab.AddRow()

        row.Shading.Color = lightGray
        row(1).AddParagraph("Ambienti")
        row(2).AddParagraph("Volume [m³]")
        row(3).MergeRight = 5
        row(3).AddParagraph("T [s]")
        row = tab.AddRow()

        row.Shading.Color = lightGray
        For i = 0 To 2
            tab(0, i).MergeDown = 1
        Next
        row(3).AddParagraph("125Hz")
        row(4).AddParagraph("250Hz")
        row(5).AddParagraph("500Hz")
        row(6).AddParagraph("1kHz")
        row(7).AddParagraph("2kHz")
        row(8).AddParagraph("4kHz")

        idamb = 0

        ' Each room takes two rows: first its band values, then its conformity ranges, whose label
        ' cell spans columns 0 to 2.
        For Each cal As ClsAssorb In calcoli(9)
            idamb += 1
            row = tab.AddRow
            Dim row2 As Row = tab.AddRow()
            row2(0).MergeRight = 2
            row2(0).Shading.Color = lightGray
            row2(0).AddParagraph("Intervallo di conformità [s]")
            row(0).AddParagraph(idamb.ToString)
            row(1).AddParagraph(cal.Descr).Format.Alignment = ParagraphAlignment.Left
            row(2).AddParagraph(cal.VolL.ToString("0.000"))
            For i = 0 To 5
                row(i + 3).AddParagraph(cal.Triv(i).ToString("0.00"))
                ' TminCam and TmaxCam are read at i + 1, one position ahead of Triv, for the same
                ' band column.
                row2(i + 3).AddParagraph(cal.TminCam(i + 1).ToString("0.00") & " - " & cal.TmaxCam(i + 1).ToString("0.00"))
            Next
        Next
        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("STI, C50 - Indice di trasmissione del parlato e Chiarezza - UNI 11532", "Heading4")
        tab = sec.AddTable
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("0.5cm").Shading.Color = lightGray
        tab.AddColumn("5cm")
        tab.AddColumn("1.6cm")
        For i = 0 To 3
            tab.AddColumn("2.475cm")
        Next

        row = tab.AddRow()

        row.Shading.Color = lightGray
        row(1).AddParagraph("Ambienti")
        row(2).AddParagraph("Volume [m³]")
        row(3).AddParagraph("STI")
        row(4).AddParagraph("STI minimo")
        row(5).AddParagraph("C50 medio")
        row(6).AddParagraph("C50 minimo")


        idamb = 0

        For Each cal As ClsAssorb In calcoli(9)
            idamb += 1
            row = tab.AddRow
            row(0).AddParagraph(idamb.ToString)
            row(1).AddParagraph(cal.Descr).Format.Alignment = ParagraphAlignment.Left
            row(2).AddParagraph(cal.VolL.ToString("0.000"))
            row(3).AddParagraph(cal.STI.STI.ToString("0.00"))
            row(4).AddParagraph(cal.STI.STImin.ToString("0.00"))
            row(5).AddParagraph(cal.STI.C50medio.ToString("0.0"))
            row(6).AddParagraph(cal.STI.C50min.ToString())

        Next

        sec.AddPageBreak()
    End Sub

    ''' <summary>
    ''' Loads Anagr first, then reads the first UI row, which sets the mode, the description and the
    ''' use. The use goes through DestUso, so the reference values are refilled. Measurement mode
    ''' sets Bfiducia before ApriMis, so each new sample is built with that level; the other modes
    ''' read Bclass and call ApriProg. If UI has no rows, nothing else is loaded.
    ''' </summary>
    Public Overloads Sub Apri(cnn As OleDbConnection)
        Anagr.Apri(cnn)
        ' local variable

        Dim cm As New OleDbCommand("SELECT * FROM UI", cnn)
        Dim myReader As OleDbDataReader = cm.ExecuteReader
        If myReader.HasRows Then

            myReader.Read()
            ' Assigned to the field directly because TipoCalc is read-only. It has to be set
            ' before the mode branch below.
            mTipoCalc = myReader("tipoCalc")
            Descr = myReader("descr").ToString
            DestUso = myReader("destUso")

            If TipoCalc = 2 Then
                Bfiducia = myReader("bFiducia")

                Bclass = 1
                ApriMis(cnn)
            Else
                Bclass = myReader("bClass")
                ApriProg(cnn)
            End If
        End If
        myReader.Close()


    End Sub

    ''' <summary>
    ''' Reads each table in ID order and lets each object load its own data by ID. For divisori,
    ''' calpestio and impianti the object's Tipo then picks the target list, so the order within
    ''' each list follows the table order.
    ''' </summary>
    Private Sub ApriProg(cnn As OleDbConnection)
        Dim cm As New OleDbCommand("", cnn)
        cm.CommandText = "SELECT * FROM facciate ORDER BY ID"
        Dim myReader As OleDbDataReader = cm.ExecuteReader
        Dim id As Integer
        Do While myReader.Read
            id = myReader("ID")
            Dim fac As New ClsFacciata
            fac.Apri(cnn, id)
            calcoli(1).Add(fac)
        Loop
        myReader.Close()
        cm.CommandText = "SELECT * FROM divisori ORDER BY ID"
        myReader = cm.ExecuteReader
        Do While myReader.Read
            id = myReader("ID")
            Dim div As New ClsDivisorio(0, Nothing)
            div.Apri(cnn, id)

            ' Divisori go to the list named by their Tipo, so this one table can feed several
            ' slots.
            calcoli(div.Tipo).Add(div)
        Loop
        myReader.Close()
        cm.CommandText = "SELECT * FROM calpestio ORDER BY ID"
        myReader = cm.ExecuteReader

        Do While myReader.Read
            id = myReader("ID")
            Dim cp As New ClsCalpestio(3, Nothing)
            cp.Apri(cnn, id)
            ' Tipo Mod 10 turns the impact type into a list index; for example, a Tipo of 13 goes
            ' to list 3.
            calcoli(cp.Tipo Mod 10).Add(cp)
        Loop
        myReader.Close()

        cm.CommandText = "SELECT * FROM impianti ORDER BY ID"
        myReader = cm.ExecuteReader

        Do While myReader.Read
            id = myReader("ID")
            Dim imp As New ClsImpianto
            imp.Apri(cnn, id)
            calcoli(imp.Tipo).Add(imp)

        Loop
        myReader.Close()
        cm.CommandText = "SELECT * FROM assorb ORDER BY ID"
        myReader = cm.ExecuteReader

        Do While myReader.Read
            id = myReader("ID")
            Dim asb As New ClsAssorb
            asb.Apri(cnn, id)
            calcoli(9).Add(asb)

        Loop
        myReader.Close()

        cm.CommandText = "SELECT * FROM faccAngoli ORDER BY ID"

        ' If the query ordered by ID fails, the query ordered by IDa is tried. If that also fails,
        ' the method returns and list 10 stays empty.
        Try
            myReader = cm.ExecuteReader
        Catch
            ' variante con colonna IDa
            cm.CommandText = "SELECT * FROM faccAngoli ORDER BY IDa"
            Try
                myReader = cm.ExecuteReader
            Catch
                Exit Sub
            End Try
        End Try

        ' Each corner facade is loaded by a running counter 1, 2, 3 and so on, not by a column
        ' value from the row.
        id = 0


        Do While myReader.Read
            id += 1
            Dim fav As New ClsFaccAngolo
            fav.Apri(cnn, id)
            ' A corner facade is kept only when at least one IFacc entry is not −1 and both piano
            ' and ambiente differ from −1.
            If Not (fav.IFacc.All(Function(x) x = -1) OrElse fav.piano = -1 Or fav.ambiente = -1) Then
                calcoli(10).Add(fav)
            End If
        Loop
        myReader.Close()


    End Sub

    ''' <summary>
    ''' Builds one ClsCampione for each row of calc, ordered by tipo and then ID. Each sample gets
    ''' its points from mis and is added to the list numbered by its tipo.
    ''' </summary>
    Private Sub ApriMis(cnn As OleDbConnection)
        Dim cmTmp As New OleDbCommand("", cnn)
        Dim cm As New OleDbCommand("", cnn)
        Dim myReader As OleDbDataReader
        Dim myReaderTmp As OleDbDataReader
        cm.CommandText = "SELECT * FROM calc ORDER BY tipo,ID"
        myReader = cm.ExecuteReader
        Dim imp As ClsCampione
        Do While myReader.Read

            imp = New ClsCampione(Bfiducia)
            imp.Tipo = myReader("tipo")
            imp.Descr = myReader("descr").ToString
            imp.Mh = myReader("Mh")
            imp.Ch = myReader("Ch")
            imp.Mui = myReader("mui")

            ' punti (valori con inner join)
            With imp
                ' OleDb binds parameters by position, so they are added in the same order in which
                ' @tipo and @ID appear in the query.
                cmTmp.CommandText = "SELECT * FROM mis WHERE tipo=@tipo AND ID=@ID ORDER BY IDmis"
                cmTmp.Parameters.Clear()
                cmTmp.Parameters.AddWithValue("@tipo", CByte(myReader("tipo")))
                cmTmp.Parameters.AddWithValue("@ID", CInt(myReader("ID")))
                myReaderTmp = cmTmp.ExecuteReader
                Do While myReaderTmp.Read
                    ' Each measured value goes into the position of X given by its IDmis.
                    .X(myReaderTmp("IDmis")) = myReaderTmp("X")
                Loop
                myReaderTmp.Close()
            End With

            calcoli(myReader("tipo")).Add(imp)

        Loop
        myReader.Close()
    End Sub

    ''' <summary>
    ''' Saves Anagr, then inserts the UI row in its own transaction, which is committed at once. The
    ''' elements are then written through SalvaMis or SalvaProg, depending on the mode.
    ''' </summary>
    Public Overloads Sub Salva(cnn As OleDbConnection)
        Anagr.Salva(cnn)
        Dim trans = cnn.BeginTransaction
        Dim cm As New OleDbCommand("", cnn)
        cm.CommandText = "INSERT INTO UI (descr, tipoCalc, destUso, bFiducia, bClass) VALUES (@descr, @tipoCalc, @destUso, @bFiducia, @bClass)"
        ' The command has to be enlisted in the open transaction, because OleDb rejects commands
        ' on a connection that has a pending transaction unless they are enlisted.
        cm.Transaction = trans
        With cm.Parameters
            .AddWithValue("@descr", Descr)
            .AddWithValue("@tipoCalc", TipoCalc)
            .AddWithValue("@destUso", DestUso)
            .AddWithValue("@bFiducia", Bfiducia)
            .AddWithValue("@bClass", Bclass)
        End With
        cm.ExecuteNonQuery()
        trans.Commit()

        If TipoCalc = 2 Then
            'campionamento acustico
            SalvaMis(cnn)
        Else
            ' calcolo progetto
            SalvaProg(cnn)
        End If


    End Sub

    ''' <summary>
    ''' Each sample in lists 0 to 8 is saved with its 1-based position in its own list.
    ''' </summary>
    Private Sub SalvaMis(cnn As OleDbConnection)
        'campionamento acustico

        For i = 0 To 8
            For Each cp As ClsCampione In calcoli(i)

                cp.Salva(cnn, calcoli(i).IndexOf(cp) + 1)

            Next
        Next

    End Sub

    ''' <summary>
    ''' Saves every item of all eleven lists, grouped by runtime type, each with its 1-based
    ''' position within its group. Items of the same type therefore share one numbering across
    ''' lists: ClsDivisorio objects from lists 0, 2, 6 and 8 are numbered 1, 2, 3 and so on in list
    ''' order. ApriProg reads each table back in that ID order.
    ''' </summary>
    Private Sub SalvaProg(cnn As OleDbConnection)
        ' The progress bar's maximum is the total number of items. DoEvents lets the form repaint
        ' while the save runs.
        With My.Forms.FrmMainEcho.prbCalc
            .Value = 0
            .Maximum = 0
            For i = 0 To 10
                .Maximum += calcoli(i).Count
            Next
            .Visible = True

        End With
        My.Application.DoEvents()

        For Each l In (From lista In calcoli Select lista).SelectMany(Function(lista) lista).GroupBy(Function(item) item.GetType())
            For Each cp In l
                ' The bar advances one step for each saved item.
                cp.Salva(cnn, l.ToList.IndexOf(cp) + 1)
                My.Forms.FrmMainEcho.prbCalc.Value += 1
                My.Application.DoEvents()
            Next
        Next


        ' Hidden again once every group has been saved.
        My.Forms.FrmMainEcho.prbCalc.Visible = False


    End Sub


End Class
