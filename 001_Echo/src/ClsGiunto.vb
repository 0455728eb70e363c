' Models one junction between building elements. A numeric type picks, from a catalogue built in
' the constructor, a description, a geometry code and three ClsTrasm coefficient sets, one per
' path, and the Tipo setter copies these into the instance's own path objects. Type 100, or any
' code absent from the catalogue, starts instead from blank coefficient sets whose c0 values the
' caller fills through Kij. S1 and Carico feed DeltaL, which is recomputed whenever either
' changes. Apri loads a joint from a data reader row, and the two Salva overloads write it as one
' row of the table named by a prefix plus "Giunti"; the SQLite one creates or widens that table
' when the insert fails.
Imports OleDb
Imports System.Data.SQLite
''' <summary>
''' Each instance owns its catalogue and its three path objects, so a change made through Kij or
''' Trasm on one joint never reaches another joint.
''' </summary>
Public Class ClsGiunto
    ''' <summary>
    ''' Written only through the Tipo setter in this class, so the path coefficients and Descr stay
    ''' in step with the code.
    ''' </summary>
    Private mTipo As Integer
    Private mLungh As Double
    Public Descr As String
    ''' <summary>
    ''' Comes from the catalogue entry (0, 1 or 2 in the entries here), or is 0 for other types.
    ''' Because it is a public field, outside code can also overwrite it without going through Tipo.
    ''' </summary>
    Public mTipoGeom As Byte
    ''' <summary>
    ''' Declared with bound 3, so it has slots 0 to 3. Kij and Trasm are used 1-based, and no code
    ''' here fills slot 0.
    ''' </summary>
    Private mTrasm(3) As ClsTrasm
    ''' <summary>
    ''' Keyed by type code. Each value holds the description, the geometry code and three template
    ''' paths, and the template array's index 0 to 2 maps to Trasm 1 to 3.
    ''' </summary>
    Private ReadOnly Configurazioni As Dictionary(Of Integer, (String, Byte, ClsTrasm()))
    Sub New()
        ' Built anew for every instance. The template ClsTrasm objects are never handed out: the
        ' Tipo setter copies only their field values, so later edits through Kij cannot change a
        ' catalogue entry.
        Configurazioni = New Dictionary(Of Integer, (String, Byte, ClsTrasm()))
        With Configurazioni
            ' Keys run 1–18, 21–25, 41–48 and 50–57. Any other code, 100 included, takes the
            ' blank-path branch of Tipo, and fields left out of a With initializer keep ClsTrasm's
            ' defaults.
            .Add(1, ("A croce", 0, {New ClsTrasm() With {.c0 = 8.7, .c1 = 17.1, .c2 = 5.7},
                                      New ClsTrasm() With {.c0 = 8.7, .c2 = 5.7},
                                      New ClsTrasm() With {.c0 = 8.7, .c2 = 5.7}}))
            .Add(2, ("A T (caso 1)", 0, {New ClsTrasm() With {.c0 = 5.7, .c1 = 14.1, .c2 = 5.7},
                                      New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7},
                                      New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7}}))
            ' In every entry, geometry 0 puts the path carrying c1 first, 2 puts it second (as in
            ' type 3) and 1 puts it third (as in type 4). In types 22 to 25, which have no c1, the
            ' larger c0 sits in that place.
            .Add(3, ("A T (caso 2)", 2, {New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7},
                                      New ClsTrasm() With {.c0 = 5.7, .c1 = 14.1, .c2 = 5.7},
                                      New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7}}))
            .Add(4, ("A T (caso 3)", 1, {New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7},
                                      New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7},
                                      New ClsTrasm() With {.c0 = 5.7, .c1 = 14.1, .c2 = 5.7}}))
            ' Types 5 to 12 are the ones whose paths carry nrDeltaL. This is exactly the range
            ' (Tipo > 4 And Tipo < 13) in which Apri and both Salva overloads read and write S1
            ' and Carico.
            .Add(5, ("A croce con strati flessibili (caso 1)", 0, {New ClsTrasm() With {.c0 = 3.7, .c1 = 14.4, .c2 = 5.7, .max = 0, .min = -1},
                                    New ClsTrasm() With {.c0 = 8.7, .c2 = 5.7, .nrDeltaL = 1},
                                    New ClsTrasm() With {.c0 = 8.7, .c2 = 5.7, .nrDeltaL = 1}}))
            .Add(6, ("A croce con strati flessibili (caso 2)", 0, {New ClsTrasm() With {.c0 = 8.7, .c1 = 17.1, .c2 = 5.7, .nrDeltaL = 2},
                                    New ClsTrasm() With {.c0 = 8.7, .c2 = 5.7, .nrDeltaL = 1},
                                    New ClsTrasm() With {.c0 = 8.7, .c2 = 5.7, .nrDeltaL = 1}}))
            .Add(7, ("A T con strati flessibili (caso 1)", 0, {New ClsTrasm() With {.c0 = 3.7, .c1 = 14.1, .c2 = 5.7, .max = 0, .min = -4},
                                     New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7, .nrDeltaL = 1},
                                     New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7, .nrDeltaL = 1}}))
            .Add(8, ("A T con strati flessibili (caso 2)", 0, {New ClsTrasm() With {.c0 = 5.7, .c1 = 14.4, .c2 = 5.7, .min = 10, .nrDeltaL = 2},
                                     New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7, .nrDeltaL = 1},
                                     New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7, .nrDeltaL = 1}}))
            .Add(9, ("A T con strati flessibili (caso 3)", 2, {New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7, .nrDeltaL = 1},
                                     New ClsTrasm() With {.c0 = 3.7, .c1 = 14.1, .c2 = 5.7, .max = 0, .min = -4},
                                     New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7, .nrDeltaL = 1}}))
            .Add(10, ("A T con strati flessibili (caso 4)", 1, {New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7, .nrDeltaL = 1},
                                     New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7, .nrDeltaL = 1},
                                     New ClsTrasm() With {.c0 = 3.7, .c1 = 14.1, .c2 = 5.7, .max = 0, .min = -4}}))
            .Add(11, ("A T con strati flessibili (caso 5)", 2, {New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7, .nrDeltaL = 1},
                                     New ClsTrasm() With {.c0 = 5.7, .c1 = 14.1, .c2 = 5.7, .nrDeltaL = 2},
                                     New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7, .nrDeltaL = 1}}))
            .Add(12, ("A T con strati flessibili (caso 6)", 1, {New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7, .nrDeltaL = 1},
                                     New ClsTrasm() With {.c0 = 5.7, .c2 = 5.7, .nrDeltaL = 1},
                                     New ClsTrasm() With {.c0 = 5.7, .c1 = 14.1, .c2 = 5.7, .nrDeltaL = 2}}))
            ' From here on, many entries give the non-distinguished paths a cAbs value instead of
            ' c1 or c2.
            .Add(13, ("A croce tra elementi pesanti e leggeri (caso 1)", 0, {New ClsTrasm() With {.c0 = 3.0, .c1 = 14.1, .c2 = 5.7},
                               New ClsTrasm() With {.c0 = 10, .cAbs = 10},
                               New ClsTrasm() With {.c0 = 10, .cAbs = 10}}))
            .Add(14, ("A croce tra elementi pesanti e leggeri (caso 2)", 0, {New ClsTrasm() With {.c0 = 10, .c1 = 20, .min = 10},
                               New ClsTrasm() With {.c0 = 10, .cAbs = 10},
                               New ClsTrasm() With {.c0 = 10, .cAbs = 10}}))
            'giunto UNI TR 11175:2008 pag.5
            .Add(15, ("A T tra elementi pesanti e facciata leggera (UNI 11175)", 0, {New ClsTrasm() With {.c0 = 5, .c1 = 10, .min = 5},
                               New ClsTrasm() With {.c0 = 10, .cAbs = 10},
                               New ClsTrasm() With {.c0 = 10, .cAbs = 10}}))
            .Add(16, ("A T tra elementi pesanti e leggeri (caso 1)", 0, {New ClsTrasm() With {.c0 = 3.0, .c1 = 14.1, .c2 = 5.7},
                               New ClsTrasm() With {.c0 = 10, .cAbs = 10},
                               New ClsTrasm() With {.c0 = 10, .cAbs = 10}}))
            .Add(17, ("A T tra elementi pesanti e leggeri (caso 2)", 2, {New ClsTrasm() With {.c0 = 10, .cAbs = 10},
                                New ClsTrasm() With {.c0 = 3.0, .c1 = 14.1, .c2 = 5.7},
                                New ClsTrasm() With {.c0 = 10, .cAbs = 10}}))
            .Add(18, ("A T tra elementi pesanti e leggeri (caso 3)", 1, {New ClsTrasm() With {.c0 = 10, .cAbs = 10},
                               New ClsTrasm() With {.c0 = 10, .cAbs = 10},
                               New ClsTrasm() With {.c0 = 3.0, .c1 = 14.1, .c2 = 5.7}}))
            'elementi CLT
            .Add(21, ("A croce tra elementi in CLT (caso 1)", 0, {New ClsTrasm() With {.c0 = 10, .c1 = 10},
                                                            New ClsTrasm() With {.c0 = 18},
                                                            New ClsTrasm() With {.c0 = 18}}))
            .Add(22, ("A croce tra elementi in CLT (caso 2)", 0, {New ClsTrasm() With {.c0 = 23},
                                                            New ClsTrasm() With {.c0 = 18},
                                                            New ClsTrasm() With {.c0 = 18}}))
            .Add(23, ("A T tra elementi in CLT (caso 1)", 0, {New ClsTrasm() With {.c0 = 22},
                                                            New ClsTrasm() With {.c0 = 15},
                                                            New ClsTrasm() With {.c0 = 15}}))
            .Add(24, ("A T tra elementi in CLT (caso 2)", 2, {New ClsTrasm() With {.c0 = 15},
                                                            New ClsTrasm() With {.c0 = 22},
                                                            New ClsTrasm() With {.c0 = 15}}))
            .Add(25, ("A T tra elementi in CLT (caso 3)", 1, {New ClsTrasm() With {.c0 = 15},
                                                            New ClsTrasm() With {.c0 = 15},
                                                            New ClsTrasm() With {.c0 = 22}}))
            .Add(41, ("A croce in edificio in legno", 0, {New ClsTrasm() With {.c0 = 15, .c1 = 20},
                                                        New ClsTrasm() With {.c0 = 15, .cAbs = 10},
                                                        New ClsTrasm() With {.c0 = 15, .cAbs = 10}}))
            .Add(42, ("A T in edificio in legno (caso 1)", 0, {New ClsTrasm() With {.c0 = 15, .c1 = 20},
                                                        New ClsTrasm() With {.c0 = 15, .cAbs = 10},
                                                        New ClsTrasm() With {.c0 = 15, .cAbs = 10}}))
            .Add(43, ("A T in edificio in legno (caso 2)", 2, {New ClsTrasm() With {.c0 = 15, .cAbs = 10},
                                                        New ClsTrasm() With {.c0 = 15, .c1 = 20},
                                                        New ClsTrasm() With {.c0 = 15, .cAbs = 10}}))
            .Add(44, ("A T in edificio in legno (caso 3)", 1, {New ClsTrasm() With {.c0 = 15, .cAbs = 10},
                                                        New ClsTrasm() With {.c0 = 15, .cAbs = 10},
                                                        New ClsTrasm() With {.c0 = 15, .c1 = 20}}))
            .Add(45, ("A croce in edificio in acciaio (UNI TR 11175)", 0, {New ClsTrasm() With {.c0 = 10, .c1 = 20},
                                                        New ClsTrasm() With {.c0 = 10, .cAbs = 10},
                                                        New ClsTrasm() With {.c0 = 10, .cAbs = 10}})) 'ok UNI TR 11175:2008
            .Add(46, ("A T in edificio in acciaio (UNI TR 11175) (caso 1)", 0, {New ClsTrasm() With {.c0 = 10, .c1 = 20},
                                                        New ClsTrasm() With {.c0 = 10, .cAbs = 10},
                                                        New ClsTrasm() With {.c0 = 10, .cAbs = 10}})) 'ok UNI TR 11175:2008
            .Add(47, ("A T in edificio in acciaio (UNI TR 11175) (caso 2)", 2, {New ClsTrasm() With {.c0 = 10, .cAbs = 10},
                                                        New ClsTrasm() With {.c0 = 10, .c1 = 20},
                                                        New ClsTrasm() With {.c0 = 10, .cAbs = 10}})) 'ok UNI TR 11175:2008
            .Add(48, ("A T in edificio in acciaio (UNI TR 11175) (caso 3)", 1, {New ClsTrasm() With {.c0 = 10, .cAbs = 10},
                                                        New ClsTrasm() With {.c0 = 10, .cAbs = 10},
                                                        New ClsTrasm() With {.c0 = 10, .c1 = 20}})) 'ok UNI TR 11175:2008
            .Add(50, ("A croce in laterizio", 0, {New ClsTrasm() With {.c0 = 8.7, .c1 = 17.1, .c2 = 5.7},
                                                         New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7},
                                                         New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7}}))
            .Add(51, ("A T in laterizio (caso 1)", 0, {New ClsTrasm() With {.c0 = 5.7, .c1 = 14.1, .c2 = 5.7},
                                                         New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7},
                                                         New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7}}))
            .Add(52, ("A T in laterizio (caso 2)", 2, {New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7},
                                                        New ClsTrasm() With {.c0 = 5.7, .c1 = 14.1, .c2 = 5.7},
                                                        New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7}}))
            .Add(53, ("A T in laterizio (caso 3)", 1, {New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7},
                                                        New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7},
                                                        New ClsTrasm() With {.c0 = 5.7, .c1 = 14.1, .c2 = 5.7}}))
            .Add(54, ("A croce in laterizio e calcestruzzo", 0, {New ClsTrasm() With {.c0 = 8.7, .c1 = 17.1, .c2 = 5.7},
                                                         New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7},
                                                         New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7}}))
            .Add(55, ("A T in laterizio e calcestruzzo (caso 1)", 0, {New ClsTrasm() With {.c0 = 5.7, .c1 = 14.1, .c2 = 5.7},
                                                         New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7},
                                                         New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7}}))
            .Add(56, ("A T in laterizio e calcestruzzo (caso 2)", 2, {New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7},
                                                        New ClsTrasm() With {.c0 = 5.7, .c1 = 14.1, .c2 = 5.7},
                                                        New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7}}))
            .Add(57, ("A T in laterizio e calcestruzzo (caso 3)", 1, {New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7},
                                                        New ClsTrasm() With {.c0 = 12.1, .c2 = 5.7},
                                                        New ClsTrasm() With {.c0 = 5.7, .c1 = 14.1, .c2 = 5.7}}))

        End With
    End Sub
    ''' <summary>
    ''' Returns an independent joint that holds the same type, length, load inputs and DeltaL. For
    ''' type 100 it also holds the same Descr and per-path c0 values.
    ''' </summary>
    Function Clone() As ClsGiunto
        Dim i As New ClsGiunto
        With i
            ' Tipo is set first so that its setter loads the catalogue entry or blank paths before
            ' anything else is copied. If it came last, the Kij values copied below would be
            ' overwritten.
            .Tipo = mTipo
            .mLungh = mLungh
            ' Private fields of the new instance are written directly, which skips CalcDeltaL.
            ' That is why mDeltaL is copied explicitly just after.
            .mS1 = mS1
            .mCarico = mCarico
            .mDeltaL = mDeltaL
            ' For a catalogue type, Descr and the coefficients already came from the Tipo setter.
            ' For other codes except 100, the clone's Descr stays unset.
            If mTipo = 100 Then
                .Descr = Descr
                For j As Integer = 1 To 3
                    ' Only c0 is carried over for each path. The clone's other ClsTrasm fields
                    ' keep the defaults the Tipo setter gave them.
                    .Kij(j) = Kij(j)
                Next
            End If
        End With
        Return i
    End Function
    Property Lungh As Double
        Get
            Return mLungh
        End Get
        Set(value As Double)
            mLungh = value
        End Set
    End Property
    Property Tipo() As Integer
        Get
            Return mTipo
        End Get
        Set(ByVal value As Integer)
            mTipo = value
            ' A type with no catalogue entry, such as the custom type 100, gets geometry 0 and
            ' plain coefficients (only the Kij the caller then gives). It keeps its Descr.
            mTipoGeom = 0
            If Not Configurazioni.ContainsKey(value) Then
                For j As Integer = 1 To 3
                    mTrasm(j) = New ClsTrasm
                Next
            End If
            'viene eseguito solo se tipo non rappresenta la tabella
            If (Configurazioni.ContainsKey(value)) Then
                ' Copies each field separately instead of storing the template object, so each
                ' joint keeps private path objects. Trasm(j) creates a path object first if the
                ' slot is empty.
                With Configurazioni(value)
                    Descr = .Item1
                    mTipoGeom = .Item2
                    For j As Integer = 1 To 3
                        Trasm(j).c0 = .Item3(j - 1).c0
                        Trasm(j).c1 = .Item3(j - 1).c1
                        Trasm(j).c2 = .Item3(j - 1).c2
                        Trasm(j).cAbs = .Item3(j - 1).cAbs
                        Trasm(j).min = .Item3(j - 1).min
                        Trasm(j).max = .Item3(j - 1).max
                        Trasm(j).nrDeltaL = .Item3(j - 1).nrDeltaL
                    Next
                End With
            End If
        End Set
    End Property
    ''' <summary>
    ''' Index 1 to 3 selects the path; only that path's c0 is read or written. Going through Trasm
    ''' means a missing path object is created on first use, and an index outside 0 to 3 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Default Property Kij(ByVal Index As Integer) As Double
        Get
            Kij = Trasm(Index).c0
        End Get
        Set(value As Double)
            Trasm(Index).c0 = value
        End Set
    End Property
    ''' <summary>
    ''' Creates the path object lazily, so callers always receive a non-Nothing ClsTrasm for indices
    ''' 0 to 3.
    ''' </summary>
    ReadOnly Property Trasm(ByVal Index As Integer) As ClsTrasm
        Get
            If mTrasm(Index) Is Nothing Then mTrasm(Index) = New ClsTrasm
            Trasm = mTrasm(Index)
        End Get
    End Property
    Public ReadOnly Property TipoGeom() As Byte
        Get
            TipoGeom = mTipoGeom
        End Get
    End Property
    ''' <summary>
    ''' Works out DeltaL from Carico and S1. For example, Carico 500 gives dL = 20 − 5 = 15; then S1
    ''' = 40 gives DeltaL 15, and S1 = 60 gives 0.66 × 15 = 9.9.
    ''' </summary>
    Private Sub CalcDeltaL()
        Dim dL As Double
        dL = 20.0 - mCarico / 100.0
        ' The threshold is strict: S1 exactly 50 already takes the reduced branch.
        If mS1 < 50 Then
            mDeltaL = dL
        Else
            mDeltaL = 0.66 * dL
        End If
    End Sub
    ''' <summary>
    ''' Both start at 0. Because CalcDeltaL runs only from the S1 and Carico setters, DeltaL stays 0
    ''' (not 20) until one of them is assigned.
    ''' </summary>
    Private mS1, mCarico As Double
    Property S1 As Double
        Get
            S1 = mS1
        End Get
        Set(ByVal Value As Double)
            mS1 = Value
            ' Both setters recompute DeltaL, so the final value does not depend on which of the
            ' two is assigned first.
            CalcDeltaL()
        End Set
    End Property
    Property Carico As Double
        Get
            Carico = mCarico
        End Get
        Set(value As Double)
            mCarico = value
            CalcDeltaL()
        End Set
    End Property
    Private mDeltaL As Double
    ReadOnly Property DeltaL As Double
        Get
            DeltaL = mDeltaL
        End Get
    End Property
    ''' <summary>
    ''' Fills this joint from the current row of DR. The reader must already be positioned on a row
    ''' and must expose the columns "tipo" and "lungh"; the other columns are read only for the
    ''' types that use them.
    ''' </summary>
    Sub Apri(ByVal DR As IDataReader)
        ' Tipo goes first because its setter resets the paths. The Kij values read further down
        ' therefore survive.
        Tipo = DR("tipo")
        Lungh = DR("lungh")
        If Tipo > 4 And Tipo < 13 Then
            ' The empty Catch swallows a missing column or an unconvertible value. If S1 succeeds
            ' and carico fails, S1 and the DeltaL computed from it are kept.
            Try
                S1 = DR("S1")
                Carico = DR("carico")
            Catch
            End Try
        End If
        ' Failures reading tipo or lungh above are not caught here and propagate to the caller;
        ' only these two optional blocks are guarded.
        If Tipo = 100 Then
            Try
                Descr = DR("descr").ToString
                For j As Integer = 1 To 3
                    ' The row holds a single Kij column, so all three paths receive the same c0.
                    Kij(j) = DR("Kij")

                Next
            Catch
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Inserts this joint as row number j of parent IDdiv into the table named tabella plus
    ''' "Giunti", inside its own transaction on cnn. The connection must already be open.
    ''' </summary>
    Sub Salva(ByVal cnn As OleDbConnection, ByRef tabella As String, ByVal IDdiv As Integer, ByVal j As Integer)
        Dim tr As OleDbTransaction
        tr = cnn.BeginTransaction
        Dim cmd As New OleDbCommand("", cnn, tr)
        ' The prefix is formatted straight into the SQL text, while the values go in as
        ' parameters.
        cmd.CommandText = String.Format("INSERT INTO {0}Giunti (ID, nr, tipo, lungh, S1, carico, descr, Kij) ", tabella) & _
                "VALUES (@ID, @nr, @tipo, @lungh, @S1, @carico, @descr, @Kij)"
        ' The parameters are added in the same order as the placeholders. With OleDb this order,
        ' not the names, is what binds them.
        With cmd.Parameters
            .AddWithValue("@ID", IDdiv)
            .AddWithValue("@nr", j)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@lungh", Lungh)
            ' Other types store 0 for S1 and carico, which matches the range Apri reads back.
            If Tipo > 4 And Tipo < 13 Then
                .AddWithValue("@S1", S1)
                .AddWithValue("@carico", Carico)
            Else
                .AddWithValue("@S1", 0)
                .AddWithValue("@carico", 0)
            End If
            ' Only the first path's c0 is stored for type 100. Apri then spreads that one value
            ' over all three paths, so per-path differences do not survive a save and reload.
            If Tipo = 100 Then
                .AddWithValue("@descr", Descr)
                .AddWithValue("@Kij", Kij(1))
            Else
                .AddWithValue("@descr", "")
                .AddWithValue("@Kij", 0)
            End If
        End With
        ' If ExecuteNonQuery throws, Commit is skipped and the transaction is disposed without
        ' committing.
        Using tr
            cmd.ExecuteNonQuery()
            tr.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' Same row layout as the OleDb overload but with no transaction. When the first insert fails,
    ''' it prepares the table and tries the insert once more.
    ''' </summary>
    Sub Salva(ByVal cnn As SQLiteConnection, ByRef tabella As String, ByVal IDdiv As Integer, ByVal j As Integer)
        Dim cmd As New SQLiteCommand("", cnn)
        cmd.CommandText = String.Format("INSERT INTO {0}Giunti (ID, nr, tipo, lungh, S1, carico, descr, Kij) ", tabella) & _
                "VALUES (@ID, @nr, @tipo, @lungh, @S1, @carico, @descr, @Kij)"
        With cmd.Parameters
            .AddWithValue("@ID", IDdiv)
            .AddWithValue("@nr", j)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@lungh", Lungh)
            If Tipo > 4 And Tipo < 13 Then
                .AddWithValue("@S1", S1)
                .AddWithValue("@carico", Carico)
            Else
                .AddWithValue("@S1", 0)
                .AddWithValue("@carico", 0)
            End If
            If Tipo = 100 Then
                .AddWithValue("@descr", Descr)
                .AddWithValue("@Kij", Kij(1))
            Else
                .AddWithValue("@descr", "")
                .AddWithValue("@Kij", 0)
            End If
        End With
        ' A first failure is taken as a sign of a missing table or missing columns. The second
        ' ExecuteNonQuery after the repair is not guarded, so if it fails too, that exception
        ' reaches the caller.
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' This is a VB Like pattern, so it matches any message containing "no such table".
            ' CreaTabella also creates the matching GiuntiLab table.
            If ex.Message Like "*no such table*" Then
                CreaTabella(cnn, tabella)
            Else
                ' Each ALTER runs in its own Try, so a column that already exists, and so fails,
                ' does not stop the remaining columns from being added.
                Dim cmd2 As New SQLiteCommand("", cnn)
                Try
                    cmd2.CommandText = String.Format("ALTER TABLE {0}Giunti ADD S1 DOUBLE DEFAULT 0", tabella)
                    cmd2.ExecuteNonQuery()
                Catch
                End Try
                Try
                    cmd2.CommandText = String.Format("ALTER TABLE {0}Giunti ADD carico DOUBLE DEFAULT 0", tabella)
                    cmd2.ExecuteNonQuery()
                Catch
                End Try
                Try
                    cmd2.CommandText = String.Format("ALTER TABLE {0}Giunti ADD S1 DOUBLE DEFAULT 0", tabella)
                    cmd2.ExecuteNonQuery()
                Catch
                End Try
                Try
                    cmd2.CommandText = String.Format("ALTER TABLE {0}Giunti ADD descr TEXT", tabella)
                    cmd2.ExecuteNonQuery()
                Catch
                End Try
                Try
                    cmd2.CommandText = String.Format("ALTER TABLE {0}Giunti ADD Kij DOUBLE DEFAULT 0", tabella)
                    cmd2.ExecuteNonQuery()
                Catch
                End Try

            End If
            cmd.ExecuteNonQuery()
        End Try
    End Sub
    ''' <summary>
    ''' Creates the Giunti table for the prefix with every column Salva writes. It then creates the
    ''' GiuntiLab table that goes with the prefix; this code does not fill that table.
    ''' </summary>
    Sub CreaTabella(ByVal cnn As SQLiteConnection, ByVal tabella As String)
        Dim cmd As New SQLiteCommand
        Dim cmdText As String
        ' SQLite accepts type names such as TINYINT and DOUBLE and maps them to its own type
        ' affinities.
        cmdText = String.Format("CREATE TABLE {0}Giunti (", tabella)
        cmdText &= "ID INT DEFAULT 0,"
        cmdText &= "nr TINYINT DEFAULT 0,"
        cmdText &= "tipo TINYINT DEFAULT 0,"
        cmdText &= "lungh DOUBLE DEFAULT 0,"
        cmdText &= "S1 DOUBLE DEFAULT 0,"
        cmdText &= "carico DOUBLE DEFAULT 0,"
        cmdText &= "descr VARCHAR(255),"
        cmdText &= "Kij DOUBLE DEFAULT 0)"
        cmd.CommandText = cmdText
        cmd.Connection = cnn
        cmd.ExecuteNonQuery()
        ' A prefix starting with "calp" gets calpGiuntiLab with an Lnfw column; any other prefix
        ' gets divGiuntiLab with a Dnfw column.
        If tabella.StartsWith("calp") Then
            CreaTabellaLnfw(cnn)
        Else
            CreaTabellaDnfw(cnn)
        End If
    End Sub
    ''' <summary>
    ''' Builds the table with a fixed name, so it does not depend on the prefix beyond the choice
    ''' made in CreaTabella.
    ''' </summary>
    Sub CreaTabellaLnfw(ByVal cnn As SQLiteConnection)
        Dim cmdText As String
        cmdText = "CREATE TABLE calpGiuntiLab ("
        cmdText &= "ID INTEGER DEFAULT 0,"
        cmdText &= "nrI INTEGER DEFAULT 0,"
        cmdText &= "nrJ INTEGER DEFAULT 0,"
        cmdText &= "Lnfw DOUBLE DEFAULT 0 )"
        Dim cmd2 As New SQLiteCommand(cmdText, cnn)
        cmd2.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Same layout as CreaTabellaLnfw, except that the value column is Dnfw.
    ''' </summary>
    Sub CreaTabellaDnfw(ByVal cnn As SQLiteConnection)
        Dim cmdText As String
        cmdText = "CREATE TABLE divGiuntiLab ("
        cmdText &= "ID INTEGER DEFAULT 0,"
        cmdText &= "nrI INTEGER DEFAULT 0,"
        cmdText &= "nrJ INTEGER DEFAULT 0,"
        cmdText &= "Dnfw DOUBLE DEFAULT 0 )"
        Dim cmd2 As New SQLiteCommand(cmdText, cnn)
        cmd2.ExecuteNonQuery()
    End Sub
End Class
