''' <summary>
''' ClsTrasm only holds a set of numeric fields with default values. ClsTrasmLat computes a Dns
''' value from two composite partitions (ParCompS and ParCompR), an area Ah and a correction Cd, and
''' recomputes it whenever one of these inputs is replaced. It loads from and saves to OleDb or
''' SQLite databases. Each record is one header row in trasmLat plus rows in trasmLatElem, where
''' tipo 1 rows belong to ParCompS and tipo 2 rows to ParCompR. IDelem 0 is the main partition, and
''' IDelem 1 and up are the added elements. On loading, the stored Dns is applied last, so it wins
''' over any value recomputed by the setters.
''' </summary>
Public Class ClsTrasm
    Public c0 As Double = 0
    Public c1 As Double = 0
    Public c2 As Double = 0
    Public cAbs As Double = 0
    ''' <summary>
    ''' min and max start at -100 and 100, and the other fields start at zero; no code here reads or
    ''' changes them.
    ''' </summary>
    Public min As Double = -100
    Public max As Double = 100
    Public nrDeltaL As Byte = 0
End Class

''' <summary>
''' Holds the inputs and the derived Dns, RhS and RhR values for one record, together with the two
''' composite partitions it draws them from.
''' </summary>
Public Class ClsTrasmLat
    Public Descr As String = ""
    Private mDns As Double
    Private mRhS As Double
    Private mRhR As Double
    Private mCd As Double
    Private mAh As Double
    ''' <summary>
    ''' Both composites are created with the object, so CalcDns and the loaders can use them on a
    ''' fresh instance without a null check.
    ''' </summary>
    Private mParCompS As New ClsParComp
    Private mParCompR As New ClsParComp
    ''' <summary>
    ''' Writing BposPorte also rewrites mCd: 1 gives -2, and any other value gives 0.
    ''' </summary>
    Private mBposPorte As Byte
    Private mTipo As Integer
    ''' <summary>
    ''' Keys are -1 and 1 to 4; the loader maps a stored 255 to -1 so that it matches the "Altro"
    ''' entry.
    ''' </summary>
    Private ReadOnly mTipoDescr As New Dictionary(Of Integer, String) From {
        {-1, "Altro tipo di trasmissione"},
        {1, "Atrio o corridoio - adiacente lati 1-5"},
        {2, "Atrio o corridoio - adiacente lati 2-6"},
        {3, "Atrio o corridoio - adiacente lati 3-7"},
        {4, "Atrio o corridoio - adiacente lati 4-8"}
    }

    ''' <summary>
    ''' Only the type is set; Dns, RhS and RhR stay at zero until CalcDns meets positive areas and a
    ''' positive Ah.
    ''' </summary>
    Public Sub New(ti As Integer)
        mTipo = ti
    End Sub

    ''' <summary>
    ''' The initializer runs in the written order, so Cd is assigned after BposPorte and keeps the
    ''' source value instead of the -2/0 that BposPorte forces. Dns comes last, so the copy keeps
    ''' the source Dns even if the setters recomputed it.
    ''' </summary>
    Public Function Clone() As ClsTrasmLat
        Return New ClsTrasmLat(mTipo) With {.Descr = Descr, .ParCompS = ParCompS.Clone, .ParCompR = ParCompR.Clone,
                                            .Ah = mAh, .BposPorte = Me.BposPorte, .Cd = mCd, .Dns = mDns}
    End Function

    Public ReadOnly Property Tipo As Integer
        Get
            Return mTipo
        End Get
    End Property
    ''' <summary>
    ''' Replacing either composite recomputes Dns. Changing fields inside the existing composite
    ''' goes through the getter only and does not.
    ''' </summary>
    Public Property ParCompS As ClsParComp
        Get
            Return mParCompS
        End Get
        Set(value As ClsParComp)
            mParCompS = value
            CalcDns()
        End Set
    End Property
    Public Property ParCompR As ClsParComp
        Get
            Return mParCompR
        End Get
        Set(value As ClsParComp)
            mParCompR = value
            CalcDns()
        End Set
    End Property

    ''' <summary>
    ''' Stores the value as given, without a recalculation; a later write to Ah, Cd, BposPorte or a
    ''' composite can overwrite it.
    ''' </summary>
    Public Property Dns As Double
        Get
            Return mDns
        End Get
        Set(value As Double)
            mDns = value
        End Set
    End Property

    ''' <summary>
    ''' RhS and RhR change only inside CalcDns.
    ''' </summary>
    Public ReadOnly Property RhS As Double
        Get
            Return mRhS
        End Get
    End Property
    Public ReadOnly Property RhR As Double
        Get
            Return mRhR
        End Get
    End Property

    Public Property Ah As Double
        Get
            Return mAh
        End Get
        Set(value As Double)
            mAh = value
            CalcDns()
        End Set
    End Property

    Public Property Cd As Double
        Get
            Return mCd
        End Get
        Set(value As Double)
            mCd = value
            CalcDns()
        End Set
    End Property
    Public Property BposPorte As Byte
        Get
            Return mBposPorte
        End Get
        Set(value As Byte)
            mBposPorte = value
            If mBposPorte = 1 Then
                mCd = -2
            Else
                mCd = 0
            End If
            CalcDns()
        End Set
    End Property

    ReadOnly Property TipoDescr As Dictionary(Of Integer, String)
        Get
            Return mTipoDescr
        End Get
    End Property

    Public Sub CalcDns()
        ' Dns keeps its previous value when either area is zero or Ah is not positive. RhS and RhR
        ' are still refreshed whenever the area sum is positive.
        If mParCompS.Area + mParCompR.Area > 0 Then
            ' Each composite refreshes its weighted Rw before Acu.Rw is read, so RhS and RhR
            ' reflect its current elements.
            mParCompS.CalcRwM()
            mParCompR.CalcRwM()
            mRhS = mParCompS.Acu.Rw
            mRhR = mParCompR.Acu.Rw
            ' The product test keeps Log10 away from a division by zero or a negative ratio when
            ' only one side has area.
            If mAh > 0 AndAlso mParCompS.Area * mParCompR.Area > 0 Then
                ' Example: RhS 50, RhR 45, Ah 10 and both areas 10 give 10*10/100 = 1 and a log
                ' term of 0, so Dns = 95 + Cd, which is 93 when BposPorte is 1.
                mDns = mRhS + mRhR + 10 * Math.Log10(mAh * 10 / (mParCompS.Area * mParCompR.Area)) + mCd
            End If
        End If
    End Sub

    ''' <summary>
    ''' The caller's reader must already be positioned on the trasmLat row; ID is the IDdiv used to
    ''' select the element rows.
    ''' </summary>
    Public Sub Apri(ByVal cnn As OleDb.OleDbConnection,
                     ByVal DR As OleDb.OleDbDataReader, ID As Integer)


        ' The header is applied first so that IDtl can be read from the same row to select the
        ' elements.
        Apri(DR)
        Dim IDtl As Integer = CInt(DR("IDtl"))

        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand("", cnn)

        Dim P1 As OleDb.OleDbDataReader
        ' ORDER BY IDelem makes the added elements reach AddElem in their saved order, matching
        ' the numbering that Salva writes.
        cmd.CommandText = "SELECT * FROM trasmLatElem WHERE IDdiv=@IDdiv AND IDtl=@IDtl AND Tipo=1 ORDER BY IDelem"
        cmd.Parameters.AddWithValue("@IDdiv", ID)
        cmd.Parameters.AddWithValue("@IDtl", IDtl)
        P1 = cmd.ExecuteReader()
        Do While P1.Read

            ' Row 0 overwrites the main partition in place. Other rows are appended, so a
            ' composite that already has elements keeps them and gains these.
            If CInt(P1("IDelem")) = 0 Then
                ParCompS.ParPrinc.Acu.Rw = CDbl(P1("Rw"))
                ParCompS.ParPrinc.Area = CDbl(P1("area"))
                ParCompS.ParPrinc.MassaSup = CDbl(P1("massaSup"))
            Else
                Dim par As New ClsPareteAcu
                par.Acu.Rw = CDbl(P1("Rw"))
                par.Area = CDbl(P1("area"))
                par.MassaSup = CDbl(P1("massaSup"))
                ParCompS.AddElem(par)
            End If

        Loop
        ' The reader is closed before the same command is reused for the second query.
        P1.Close()

        ' Only the text changes; the @IDdiv and @IDtl parameters from the first query stay on the
        ' command.
        cmd.CommandText = "SELECT * FROM trasmLatElem WHERE IDdiv=@IDdiv AND IDtl=@IDtl AND Tipo=2 ORDER BY IDelem"
        P1 = cmd.ExecuteReader()
        Do While P1.Read
            If CInt(P1("IDelem")) = 0 Then
                ParCompR.ParPrinc.Acu.Rw = CDbl(P1("Rw"))
                ParCompR.ParPrinc.Area = CDbl(P1("area"))
                ParCompR.ParPrinc.MassaSup = CDbl(P1("massaSup"))
            Else
                Dim par As New ClsPareteAcu
                par.Acu.Rw = CDbl(P1("Rw"))
                par.Area = CDbl(P1("area"))
                par.MassaSup = CDbl(P1("massaSup"))
                ParCompR.AddElem(par)
            End If
        Loop
        P1.Close()
    End Sub
    ''' <summary>
    ''' Same flow as the OleDb overload, using SQLite types.
    ''' </summary>
    Public Sub Apri(ByVal cnn As SQLite.SQLiteConnection,
                     ByVal DR As SQLite.SQLiteDataReader, ID As Integer)


        Apri(DR)
        Dim IDtl As Integer = CInt(DR("IDtl"))

        Dim cmd As SQLite.SQLiteCommand
        cmd = New SQLite.SQLiteCommand("", cnn)

        Dim P1 As SQLite.SQLiteDataReader
        cmd.CommandText = "SELECT * FROM trasmLatElem WHERE IDdiv=@IDdiv AND IDtl=@IDtl AND tipo=1 ORDER BY IDelem"
        cmd.Parameters.AddWithValue("@IDdiv", ID)
        cmd.Parameters.AddWithValue("@IDtl", IDtl)
        P1 = cmd.ExecuteReader()
        Do While P1.Read

            If CInt(P1("IDelem")) = 0 Then
                ParCompS.ParPrinc.Acu.Rw = CDbl(P1("Rw"))
                ParCompS.ParPrinc.Area = CDbl(P1("area"))
                ParCompS.ParPrinc.MassaSup = CDbl(P1("massaSup"))
            Else
                Dim par As New ClsPareteAcu
                par.Acu.Rw = CDbl(P1("Rw"))
                par.Area = CDbl(P1("area"))
                par.MassaSup = CDbl(P1("massaSup"))
                ParCompS.AddElem(par)
            End If

        Loop
        P1.Close()

        cmd.CommandText = "SELECT * FROM trasmLatElem WHERE IDdiv=@IDdiv AND IDtl=@IDtl AND tipo=2 ORDER BY IDelem"
        P1 = cmd.ExecuteReader()
        Do While P1.Read
            If CInt(P1("IDelem")) = 0 Then
                ParCompR.ParPrinc.Acu.Rw = CDbl(P1("Rw"))
                ParCompR.ParPrinc.Area = CDbl(P1("area"))
                ParCompR.ParPrinc.MassaSup = CDbl(P1("massaSup"))
            Else
                Dim par As New ClsPareteAcu
                par.Acu.Rw = CDbl(P1("Rw"))
                par.Area = CDbl(P1("area"))
                par.MassaSup = CDbl(P1("massaSup"))
                ParCompR.AddElem(par)
            End If
        Loop
        P1.Close()
    End Sub

    ''' <summary>
    ''' Values are written through the public setters, so each of Ah, BposPorte and Cd triggers
    ''' CalcDns while loading.
    ''' </summary>
    Private Sub Apri(ByVal DR As IDataReader)
        Dim t As Integer = CInt(DR("tipo"))
        ' A stored 255 becomes -1, the key of the "other type" description.
        If t = 255 Then t = -1
        mTipo = t
        Descr = DR("descr").ToString

        Ah = CDbl(DR("Ah"))
        BposPorte = CByte(DR("bPosPorte"))
        ' Cd is read after BposPorte because the BposPorte setter forces Cd to -2 or 0; this order
        ' keeps the stored Cd.
        Cd = CDbl(DR("Cd"))
        ' These assign the composites' Area fields directly, so CalcDns does not run for them.
        ParCompS.Area = CDbl(DR("AreaTotS"))
        ParCompR.Area = CDbl(DR("AreaTotR"))
        ' Dns is applied last and directly, so the saved value replaces whatever the earlier
        ' setters computed.
        Dns = CDbl(DR("Dns"))

    End Sub

    ''' <summary>
    ''' Inserts only and never deletes, so existing rows with the same IDdiv and IDtl are left for
    ''' the caller to handle.
    ''' </summary>
    Public Sub Salva(ByVal cnn As OleDb.OleDbConnection, ByVal IDdiv As Integer, ByVal IDtl As Integer)

        ' All inserts share one transaction. If an exception skips Commit, disposing the
        ' uncommitted transaction rolls back every row written so far.
        Using tr As OleDb.OleDbTransaction = cnn.BeginTransaction

        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand("", cnn, tr)
        cmd.CommandText =
"INSERT INTO trasmLat (IDdiv, IDtl, descr, tipo, Ah, bPosPorte, Cd, AreaTotS, AreaTotR, Dns) VALUES (@IDdiv, @IDtl, @descr, @tipo, @Ah, @bPosPorte, @Cd, @AreaTotS, @AreaTotR, @Dns)"

        ' OleDb binds parameters by position, so the AddWithValue order must follow the
        ' placeholder order in the SQL.
        With cmd.Parameters
            .AddWithValue("@IDdiv", IDdiv)
            .AddWithValue("@IDtl", IDtl)
            .AddWithValue("@descr", Descr)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@Ah", Ah)
            .AddWithValue("@bPosPorte", BposPorte)
            .AddWithValue("@Cd", Cd)
            .AddWithValue("@AreaTotS", ParCompS.Area)
            .AddWithValue("@AreaTotR", ParCompR.Area)
            .AddWithValue("@Dns", Dns)
        End With

        cmd.ExecuteNonQuery()

        cmd.CommandText =
"INSERT INTO trasmLatElem (IDdiv, IDtl, IDelem, tipo, Rw, area, massaSup) VALUES (@IDdiv, @IDtl, @IDelem, @tipo, @Rw, @area, @massaSup)"

        With cmd.Parameters
            .Clear()
            .AddWithValue("@IDdiv", IDdiv)
            .AddWithValue("@IDtl", IDtl)
            ' The main partition is written as IDelem 0; Apri relies on that value to tell it
            ' apart from the added elements.
            .AddWithValue("@IDelem", 0)
            .AddWithValue("@tipo", 1)
            .AddWithValue("@Rw", ParCompS.ParPrinc.Acu.Rw)
            .AddWithValue("@area", ParCompS.ParPrinc.Area)
            .AddWithValue("@massaSup", ParCompS.ParPrinc.MassaSup)
        End With

        cmd.ExecuteNonQuery()

        ' Added elements are numbered from 1, with element i-1 of the composite stored as IDelem
        ' i; an empty composite writes no rows here.
        Dim n As Integer = ParCompS.Elem.Count
        For i = 1 To n
            cmd.CommandText =
"INSERT INTO trasmLatElem (IDdiv, IDtl, IDelem, tipo, Rw, area, massaSup) VALUES (@IDdiv, @IDtl, @IDelem, @tipo, @Rw, @area, @massaSup)"

            With cmd.Parameters
                .Clear()
                .AddWithValue("@IDdiv", IDdiv)
                .AddWithValue("@IDtl", IDtl)
                .AddWithValue("@IDelem", i)
                .AddWithValue("@tipo", 1)
                .AddWithValue("@Rw", ParCompS(i - 1).Acu.Rw)
                .AddWithValue("@area", ParCompS(i - 1).Area)
                .AddWithValue("@massaSup", ParCompS(i - 1).MassaSup)
            End With

            cmd.ExecuteNonQuery()
        Next

        ' The receiving composite follows the same layout, with tipo 2.
        cmd.CommandText =
"INSERT INTO trasmLatElem (IDdiv, IDtl, IDelem, tipo, Rw, area, massaSup) VALUES (@IDdiv, @IDtl, @IDelem, @tipo, @Rw, @area, @massaSup)"

        With cmd.Parameters
            .Clear()
            .AddWithValue("@IDdiv", IDdiv)
            .AddWithValue("@IDtl", IDtl)
            .AddWithValue("@IDelem", 0)
            .AddWithValue("@tipo", 2)
            .AddWithValue("@Rw", ParCompR.ParPrinc.Acu.Rw)
            .AddWithValue("@area", ParCompR.ParPrinc.Area)
            .AddWithValue("@massaSup", ParCompR.ParPrinc.MassaSup)
        End With

        cmd.ExecuteNonQuery()

        n = ParCompR.Elem.Count
        For i = 1 To n
            cmd.CommandText =
"INSERT INTO trasmLatElem (IDdiv, IDtl, IDelem, tipo, Rw, area, massaSup) VALUES (@IDdiv, @IDtl, @IDelem, @tipo, @Rw, @area, @massaSup)"

            With cmd.Parameters
                .Clear()
                .AddWithValue("@IDdiv", IDdiv)
                .AddWithValue("@IDtl", IDtl)
                .AddWithValue("@IDelem", i)
                .AddWithValue("@tipo", 2)
                .AddWithValue("@Rw", ParCompR(i - 1).Acu.Rw)
                .AddWithValue("@area", ParCompR(i - 1).Area)
                .AddWithValue("@massaSup", ParCompR(i - 1).MassaSup)
            End With

            cmd.ExecuteNonQuery()
        Next

        ' Commit is reached only after every insert has succeeded.
        tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' This overload uses no transaction, so a failure partway leaves the rows already inserted.
    ''' </summary>
    Public Sub Salva(ByVal cnn As SQLite.SQLiteConnection, ByVal IDdiv As Integer, ByVal IDtl As Integer)


        Dim cmd As New SQLite.SQLiteCommand("", cnn)
        cmd.CommandText =
"INSERT INTO trasmLat (IDdiv, IDtl, descr, tipo, Ah, bPosPorte, Cd, AreaTotS, AreaTotR, Dns) VALUES (@IDdiv, @IDtl, @descr, @tipo, @Ah, @bPosPorte, @Cd, @AreaTotS, @AreaTotR, @Dns)"

        With cmd.Parameters
            .AddWithValue("@IDdiv", IDdiv)
            .AddWithValue("@IDtl", IDtl)
            .AddWithValue("@descr", Descr)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@Ah", Ah)
            .AddWithValue("@bPosPorte", BposPorte)
            .AddWithValue("@Cd", Cd)
            .AddWithValue("@AreaTotS", ParCompS.Area)
            .AddWithValue("@AreaTotR", ParCompR.Area)
            .AddWithValue("@Dns", Dns)
        End With
        ' If the header insert fails, the code drops a bPosPonte column and adds a bPosPorte
        ' column, ignoring errors from either step, then retries once. An exception from the retry
        ' propagates.
        Try
            cmd.ExecuteNonQuery()
        Catch
            Try
                Dim cmd2 As New SQLite.SQLiteCommand("ALTER TABLE trasmLat DROP COLUMN bPosPonte", cnn)
                cmd2.ExecuteNonQuery()
            Catch
            End Try
            Try
                Dim cmd2 As New SQLite.SQLiteCommand("ALTER TABLE trasmLat ADD bPosPorte BYTE", cnn)
                cmd2.ExecuteNonQuery()
            Catch
            End Try
            cmd.ExecuteNonQuery()
        End Try


        ' Parameters are cleared before the element inserts because the header insert left its own
        ' set on the command.
        cmd.CommandText =
"INSERT INTO trasmLatElem (IDdiv, IDtl, IDelem, tipo, Rw, area, massaSup) VALUES (@IDdiv, @IDtl, @IDelem, @tipo, @Rw, @area, @massaSup)"

        With cmd.Parameters
            .Clear()
            .AddWithValue("@IDdiv", IDdiv)
            .AddWithValue("@IDtl", IDtl)
            .AddWithValue("@IDelem", 0)
            .AddWithValue("@tipo", 1)
            .AddWithValue("@Rw", ParCompS.ParPrinc.Acu.Rw)
            .AddWithValue("@area", ParCompS.ParPrinc.Area)
            .AddWithValue("@massaSup", ParCompS.ParPrinc.MassaSup)
        End With

        cmd.ExecuteNonQuery()

        Dim n As Integer = ParCompS.Elem.Count
        For i = 1 To n
            cmd.CommandText =
"INSERT INTO trasmLatElem (IDdiv, IDtl, IDelem, tipo, Rw, area, massaSup) VALUES (@IDdiv, @IDtl, @IDelem, @tipo, @Rw, @area, @massaSup)"

            With cmd.Parameters
                .Clear()
                .AddWithValue("@IDdiv", IDdiv)
                .AddWithValue("@IDtl", IDtl)
                .AddWithValue("@IDelem", i)
                .AddWithValue("@tipo", 1)
                .AddWithValue("@Rw", ParCompS(i - 1).Acu.Rw)
                .AddWithValue("@area", ParCompS(i - 1).Area)
                .AddWithValue("@massaSup", ParCompS(i - 1).MassaSup)
            End With

            cmd.ExecuteNonQuery()
        Next

        cmd.CommandText =
"INSERT INTO trasmLatElem (IDdiv, IDtl, IDelem, tipo, Rw, area, massaSup) VALUES (@IDdiv, @IDtl, @IDelem, @tipo, @Rw, @area, @massaSup)"

        With cmd.Parameters
            .Clear()
            .AddWithValue("@IDdiv", IDdiv)
            .AddWithValue("@IDtl", IDtl)
            .AddWithValue("@IDelem", 0)
            .AddWithValue("@tipo", 2)
            .AddWithValue("@Rw", ParCompR.ParPrinc.Acu.Rw)
            .AddWithValue("@area", ParCompR.ParPrinc.Area)
            .AddWithValue("@massaSup", ParCompR.ParPrinc.MassaSup)
        End With

        cmd.ExecuteNonQuery()

        ' The R composite repeats the S sequence with tipo 2, writing IDelem 0 first and then
        ' elements 1 to n.
        n = ParCompR.Elem.Count
        For i = 1 To n
            cmd.CommandText =
"INSERT INTO trasmLatElem (IDdiv, IDtl, IDelem, tipo, Rw, area, massaSup) VALUES (@IDdiv, @IDtl, @IDelem, @tipo, @Rw, @area, @massaSup)"

            With cmd.Parameters
                .Clear()
                .AddWithValue("@IDdiv", IDdiv)
                .AddWithValue("@IDtl", IDtl)
                .AddWithValue("@IDelem", i)
                .AddWithValue("@tipo", 2)
                .AddWithValue("@Rw", ParCompR(i - 1).Acu.Rw)
                .AddWithValue("@area", ParCompR(i - 1).Area)
                .AddWithValue("@massaSup", ParCompR(i - 1).MassaSup)
            End With

            cmd.ExecuteNonQuery()
        Next


    End Sub


End Class
