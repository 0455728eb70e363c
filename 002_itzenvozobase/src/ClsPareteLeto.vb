' Models a building-envelope element that extends a generic thermal wall with extra descriptive
' fields, nine shade entries and solar-gain helpers, and loads and saves it through OleDb and
' SQLite. The shade array is created in every constructor, cloned by CreaCopia, summed by Area and
' indexed by Asol and AsolRif, so code that touches it expects nine entries, numbered 0 to 8.
' Loading runs the base reader first and then fills this class's columns. Saving writes the base
' record first and then updates this class's columns one by one, adding any column the table lacks
' before writing it.
Imports System.Data.OleDb
Imports System.Data.SQLite

Public Class ClsPareteLeto
    Inherits ClsPareteTermica
    Implements ClsInvolucro.IOmbra
    ''' <summary>
    ''' These byte fields are copied by CreaCopia, read from the reader by Apri and each written to
    ''' its own column by both Salva overloads.
    ''' </summary>
    Public tipoDato, tipoInv, posIso As Byte
    Private _bChius As Byte
    Public spessIso, UanteOp As Double
    Public isolante As String = ""
    Public indDB As Integer


    Public Property bChius() As Byte
        Get
            Return _bChius
        End Get
        Set(ByVal Value As Byte)
            _bChius = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter may change state: a pure white outer surface is replaced once by a palette
    ''' colour, so later reads return the stored colour.
    ''' </summary>
    Public Overrides Property Colore() As System.Drawing.Color
        Get
            ' Only R, G and B are compared, so white with any alpha value counts as unset.
            If (SupEst.Colore.R = 255 And SupEst.Colore.G = 255 And SupEst.Colore.B = 255) Then
                ' Orientations of zero or below take the "CLS" colour and positive ones take
                ' "MUR"; for example mOrient = -1 gives "CLS" and mOrient = 1 gives "MUR".
                If mOrient <= 0 Then
                    SupEst.Colore = ZenvozoGraf.Colore("CLS")
                Else
                    SupEst.Colore = ZenvozoGraf.Colore("MUR")
                End If
            End If
            Return SupEst.Colore
        End Get
        Set(ByVal value As System.Drawing.Color)
            SupEst.Colore = value
        End Set
    End Property

    ''' <summary>
    ''' The label is chosen from bChius first and then from mOrient and mBint; for example bChius =
    ''' 0, mOrient = 0 and mBint = 2 give "Soffitto", and mOrient = 1 gives "Parete".
    ''' </summary>
    Public Overrides ReadOnly Property Tipo() As String
        Get
            Select Case bChius
                Case 1
                    Return "Chiusura tecnica"
                Case Else
                    ' Orientations other than -1 and 0 leave the inner Select without a return and
                    ' fall through to the final "Parete".
                    Select Case mOrient
                        Case -1
                            Return "Pavimento"
                        Case 0
                            If mBint = 0 Then
                                Return "Copertura"
                            Else
                                Return "Soffitto"
                            End If
                    End Select
            End Select
            Return "Parete"
        End Get
    End Property
    ' riferimenti calcoli
    Public phiSol(12), phiEx(12), phiSolRif(12) As Double

    ''' <summary>
    ''' Each constructor fills Ombre with nine new ClsOmbra objects, passing indexes 0 to 8, before
    ''' anything else reads the array.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Ombre = Enumerable.Range(0, 9).Select(Function(j) New ClsOmbra(j)).ToArray
    End Sub
    ''' <summary>
    ''' Builds this element from a generic thermal wall by cloning its materials and copying its
    ''' computed properties.
    ''' </summary>
    Public Sub New(ByVal parTerm As ClsPareteTermica)
        MyBase.New()
        Ombre = Enumerable.Range(0, 9).Select(Function(j) New ClsOmbra(j)).ToArray
        With parTerm
            Descr = .Descr
            mOrient = .Orient
            For Each par In .materiali
                materiali.Add(par.Clone)
            Next
            ' The recalculations run only when materials were copied, and the values copied right
            ' after them replace what they produced, so the object ends up with the source's
            ' thickness, mass, U and resistances.
            If materiali.Any Then
                CalcMassaSup()
            End If
            mSpess = .Spess
            mMassaSup = .MassaSup

            If materiali.Any Then
                CalcU()
            End If
            mRse = .Rse
            mRsi = .Rsi
            mU = .U
            mYie = .Yie
            mChiInt = .ChiInt
        End With
    End Sub
    ''' <summary>
    ''' Only description, thickness, area, U and internal chi are taken from the ground element;
    ''' orientation and materials keep their defaults.
    ''' </summary>
    Public Sub New(ByVal et As ClsElemTerra)
        MyBase.New()
        Ombre = Enumerable.Range(0, 9).Select(Function(j) New ClsOmbra(j)).ToArray
        With et
            Descr = .Descr
            mSpess = .Spess
            ' The element is cast to ClsPareteLeto, so Area is read through this class's getter,
            ' which returns the shade total when that is positive.
            mArea = CType(et, ClsPareteLeto).Area
            mU = .U
            mChiInt = .ChiInt
        End With
    End Sub
    ''' <summary>
    ''' Starts from the base copy, then copies this class's fields onto it.
    ''' </summary>
    Protected Overrides Function CreaCopia() As ClsInvolucro
        Dim par As ClsPareteLeto = MyBase.CreaCopia()
        With par
            .tipoDato = tipoDato
            .bChius = bChius
            .tipoInv = tipoInv
            .posIso = posIso
            .spessIso = spessIso
            .UanteOp = UanteOp
            .isolante = isolante
            .indDB = indDB
            ' Each of the nine shade entries on the copy is replaced by a clone of this object's
            ' entry, so the copy's entries are separate objects from the original's.
            For i As Integer = 0 To 8
                .Ombre(i) = Ombre(i).Clone
            Next
        End With
        Return par
    End Function
    Public Overloads Function Clone() As ClsPareteLeto
        Return CreaCopia()
    End Function
    Public Overrides Property Area As Double
        Get
            ' A positive shade total overrides the stored area; for example quantities 3 and 2
            ' with the other seven at 0 give 5, and when every quantity is 0 the stored mArea is
            ' returned.
            Dim SommaOmbre As Double = Enumerable.Range(0, 9).Sum(Function(j) Ombre(j).Qta)
            If SommaOmbre > 0.0 Then
                Return SommaOmbre
            End If
            Return mArea
        End Get
        Set(ByVal value As Double)
            mArea = value
        End Set
    End Property


    ''' <summary>
    ''' Solar term for one shade entry, computed as Alpha times the entry's quantity times U times
    ''' Rse; for example 0.6 × 10 × 0.5 × 0.04 = 0.12. indOrient must be 0 to 8.
    ''' </summary>
    Public Function Asol(indOrient As Integer) As Double

        Return SupEst.Alpha * Ombre(indOrient).Qta * mU * mRse
    End Function

    ''' <summary>
    ''' Same product as Asol but with the reference U from the project instead of this element's U.
    ''' </summary>
    Public Function AsolRif(indOrient As Integer) As Double

        ' Math.Min caps the orientation at 1, so every orientation above 1 uses the same reference
        ' entry as 1.
        Return SupEst.Alpha * Ombre(indOrient).Qta * ZenvozoIO.Prog.Urif(Math.Min(mOrient, 1)) * mRse
    End Function

    ''' <summary>
    ''' Reads this class's columns after the base fields, and finishes with the outer surface's
    ''' properties.
    ''' </summary>
    Public Overrides Sub Apri(DR As System.Data.IDataReader)
        MyBase.Apri(DR)
        ' Reads are split into groups so that a column missing from an older table only stops its
        ' own group; inside a group the first failure skips the remaining reads, which keep their
        ' previous values.
        Try
            tipoDato = CType(DR("tipoDato"), Byte)
            bChius = CType(DR("bChius"), Byte)
        Catch
        End Try
        Try
            tipoInv = CType(DR("tipoInv"), Byte)
            posIso = CType(DR("posIso"), Byte)
            spessIso = CDbl(DR("spessIso"))
            UanteOp = CDbl(DR("UanteOp"))
            isolante = DR("isolante").ToString
            indDB = CInt(DR("indDb"))
        Catch
        End Try
        Try
            ' Chi values are taken from the row only when the element has no materials.
            If Not materiali.Any Then
                mChiInt = CDbl(DR("chiInt"))
                mChiEst = CDbl(DR("chiEst"))
            End If
        Catch

        End Try

        SupEst.Apri(DR)
    End Sub
    ''' <summary>
    ''' After the base load, each shade entry loads its own data using the parent ID.
    ''' </summary>
    Public Overrides Sub Apri(ByVal cnn As System.Data.OleDb.OleDbConnection, tabella As String, tabellaMat As String, ID As Integer, IDpar As Integer, Optional ByVal cat As String = "")
        MyBase.Apri(cnn, tabella, tabellaMat, ID, IDpar, cat)
        For i As Integer = 0 To 8
            Ombre(i).Apri(cnn, IDpar)
        Next
    End Sub

    ''' <summary>
    ''' Writes each extra column with its own UPDATE on the OleDb connection after the base save,
    ''' then saves the shade entries.
    ''' </summary>
    Public Overrides Sub Salva(ByVal cnn As System.Data.OleDb.OleDbConnection, tabella As String, tabellaMat As String, ID As Integer, IDpar As Integer)
        MyBase.Salva(cnn, tabella, tabellaMat, ID, IDpar)

        ' One command object is reused for every statement, which is why the parameter list is
        ' cleared around the isolante update.
        Dim comm As New OleDbCommand("", cnn)
        Try
            ' Any failure of the UPDATE is taken to mean the column is missing: the fallback adds
            ' it with default 0, sets it to 0 on every row, and then repeats the update for this
            ' row.
            comm.CommandText = String.Format("UPDATE {0} SET ChiInt=", tabella) & ZenvozoUtil.VirgPunto(mChiInt.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch ex As Exception
            ' For ChiInt and ChiEst the fallback is wrapped in its own Try, so a failure there is
            ' swallowed and saving goes on.
            Try
                comm.CommandText = String.Format("ALTER TABLE {0} ADD ChiInt DOUBLE DEFAULT 0", tabella)
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format("UPDATE {0} SET ChiInt=0", tabella)
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format("UPDATE {0} SET ChiInt=", tabella) & ZenvozoUtil.VirgPunto(mChiInt.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
                comm.ExecuteNonQuery()
            Catch
            End Try
        End Try
        Try
            ' Numeric values are turned into SQL text through ToString and ZenvozoUtil.VirgPunto
            ' before being concatenated into the statement.
            comm.CommandText = String.Format("UPDATE {0} SET ChiEst=", tabella) & ZenvozoUtil.VirgPunto(mChiEst.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch
            Try
                comm.CommandText = String.Format("ALTER TABLE {0} ADD ChiEst DOUBLE DEFAULT 0", tabella)
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format("UPDATE {0} SET ChiEst=0", tabella)
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format("UPDATE {0} SET ChiEst=", tabella) & ZenvozoUtil.VirgPunto(mChiEst.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
                comm.ExecuteNonQuery()
            Catch
            End Try
        End Try


        Try
            comm.CommandText = String.Format("UPDATE {0} SET tipoDato=", tabella) & tipoDato & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch ex As Exception
            ' From here on the fallbacks are not wrapped, so an error while adding or filling a
            ' column propagates to the caller and the remaining columns and shade entries are not
            ' saved.
            comm.CommandText = String.Format("ALTER TABLE {0} ADD tipoDato BYTE DEFAULT 0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET tipoDato=0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET tipoDato=", tabella) & tipoDato & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()

        End Try

        Try
            comm.CommandText = String.Format("UPDATE {0} SET bChius=", tabella) & bChius & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = String.Format("ALTER TABLE {0} ADD bChius TINYINT DEFAULT 0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET bChius=0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET bChius=", tabella) & bChius & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        End Try

        Try
            comm.CommandText = String.Format("UPDATE {0} SET tipoInv=", tabella) & tipoInv & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = String.Format("ALTER TABLE {0} ADD tipoInv TINYINT DEFAULT 0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET tipoInv=0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET tipoInv=", tabella) & tipoInv & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = String.Format("UPDATE {0} SET posIso=", tabella) & posIso & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = String.Format("ALTER TABLE {0} ADD posIso TINYINT DEFAULT 0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET posIso=0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET posIso=", tabella) & posIso & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = String.Format("UPDATE {0} SET spessIso=", tabella) & ZenvozoUtil.VirgPunto(spessIso.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = String.Format("ALTER TABLE {0} ADD spessIso DOUBLE DEFAULT 0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET spessIso=0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET spessIso=", tabella) & ZenvozoUtil.VirgPunto(spessIso.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = String.Format("UPDATE {0} SET UanteOp=", tabella) & ZenvozoUtil.VirgPunto(UanteOp.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = String.Format("ALTER TABLE {0} ADD UanteOp DOUBLE DEFAULT 0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET UanteOp=0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET UanteOp=", tabella) & ZenvozoUtil.VirgPunto(UanteOp.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        End Try
        Try
            ' The insulation name is passed as a positional OleDb parameter, and If(isolante, "")
            ' turns Nothing into an empty string.
            comm.CommandText = String.Format("UPDATE {0} SET isolante=? WHERE ID=", tabella) & ID & " AND IDpar=" & IDpar
            comm.Parameters.Clear()
            comm.Parameters.AddWithValue("@isolante", If(isolante, ""))
            comm.ExecuteNonQuery()
        Catch
            comm.Parameters.Clear()
            ' The TEXT column is added without a default and without the fill-with-zero step used
            ' for the numeric columns.
            comm.CommandText = String.Format("ALTER TABLE {0} ADD isolante TEXT", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET isolante=? WHERE ID=", tabella) & ID & " AND IDpar=" & IDpar
            comm.Parameters.AddWithValue("@isolante", If(isolante, ""))
            comm.ExecuteNonQuery()
        End Try
        ' Cleared so the leftover parameter is not sent with the following concatenated
        ' statements.
        comm.Parameters.Clear()
        Try
            comm.CommandText = String.Format("UPDATE {0} SET indDB=", tabella) & indDB & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = String.Format("ALTER TABLE {0} ADD indDB INT DEFAULT 0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET indDB=0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET indDB=", tabella) & indDB & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        End Try

        ' Each of the nine shade entries is saved under the parent ID once all columns have been
        ' written.
        For i As Integer = 0 To 8
            Ombre(i).Salva(cnn, IDpar)
        Next

    End Sub



    ''' <summary>
    ''' Same column-by-column update and add-column fallback as the OleDb overload, run with SQLite
    ''' commands; the shade entries are not written by this overload.
    ''' </summary>
    Public Overrides Sub Salva(ByVal cnn As System.Data.SQLite.SQLiteConnection, tabella As String, tabellaMat As String, ID As Integer, IDpar As Integer)
        MyBase.Salva(cnn, tabella, tabellaMat, ID, IDpar)


        Dim comm As New SQLiteCommand(cnn)
        Try
            comm.CommandText = String.Format("UPDATE {0} SET ChiInt=", tabella) & ZenvozoUtil.VirgPunto(mChiInt.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch ex As Exception
            Try
                comm.CommandText = String.Format("ALTER TABLE {0} ADD ChiInt DOUBLE DEFAULT 0", tabella)
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format("UPDATE {0} SET ChiInt=0", tabella)
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format("UPDATE {0} SET ChiInt=", tabella) & ZenvozoUtil.VirgPunto(mChiInt.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
                comm.ExecuteNonQuery()
            Catch
            End Try
        End Try
        Try
            comm.CommandText = String.Format("UPDATE {0} SET ChiEst=", tabella) & ZenvozoUtil.VirgPunto(mChiEst.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch
            Try
                comm.CommandText = String.Format("ALTER TABLE {0} ADD ChiEst DOUBLE DEFAULT 0", tabella)
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format("UPDATE {0} SET ChiEst=0", tabella)
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format("UPDATE {0} SET ChiEst=", tabella) & ZenvozoUtil.VirgPunto(mChiEst.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
                comm.ExecuteNonQuery()
            Catch
            End Try
        End Try

        Try
            comm.CommandText = String.Format("UPDATE {0} SET tipoDato=", tabella) & tipoDato & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch ex As Exception
            ' On this connection tipoDato is added as TINYINT, while the OleDb overload declares
            ' it as BYTE.
            comm.CommandText = String.Format("ALTER TABLE {0} ADD tipoDato TINYINT DEFAULT 0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET tipoDato=0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET tipoDato=", tabella) & tipoDato & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()

        End Try

        Try
            comm.CommandText = String.Format("UPDATE {0} SET bChius=", tabella) & bChius & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = String.Format("ALTER TABLE {0} ADD bChius TINYINT DEFAULT 0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET bChius=0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET bChius=", tabella) & bChius & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        End Try

        Try
            comm.CommandText = String.Format("UPDATE {0} SET tipoInv=", tabella) & tipoInv & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = String.Format("ALTER TABLE {0} ADD tipoInv TINYINT DEFAULT 0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET tipoInv=0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET tipoInv=", tabella) & tipoInv & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = String.Format("UPDATE {0} SET posIso=", tabella) & posIso & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = String.Format("ALTER TABLE {0} ADD posIso TINYINT DEFAULT 0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET posIso=0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET posIso=", tabella) & posIso & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = String.Format("UPDATE {0} SET spessIso=", tabella) & ZenvozoUtil.VirgPunto(spessIso.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = String.Format("ALTER TABLE {0} ADD spessIso DOUBLE DEFAULT 0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET spessIso=0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET spessIso=", tabella) & ZenvozoUtil.VirgPunto(spessIso.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = String.Format("UPDATE {0} SET UanteOp=", tabella) & ZenvozoUtil.VirgPunto(UanteOp.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = String.Format("ALTER TABLE {0} ADD UanteOp DOUBLE DEFAULT 0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET UanteOp=0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET UanteOp=", tabella) & ZenvozoUtil.VirgPunto(UanteOp.ToString) & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        End Try
        Try
            ' SQLite uses the named parameter @isolante, and the same name is passed to
            ' AddWithValue.
            comm.CommandText = String.Format("UPDATE {0} SET isolante=@isolante WHERE ID=", tabella) & ID & " AND IDpar=" & IDpar
            comm.Parameters.Clear()
            comm.Parameters.AddWithValue("@isolante", If(isolante, ""))
            comm.ExecuteNonQuery()
        Catch
            comm.Parameters.Clear()
            comm.CommandText = String.Format("ALTER TABLE {0} ADD isolante TEXT", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET isolante=@isolante WHERE ID=", tabella) & ID & " AND IDpar=" & IDpar
            comm.Parameters.AddWithValue("@isolante", If(isolante, ""))
            comm.ExecuteNonQuery()
        End Try
        comm.Parameters.Clear()
        Try
            comm.CommandText = String.Format("UPDATE {0} SET indDB=", tabella) & indDB & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = String.Format("ALTER TABLE {0} ADD indDB INT DEFAULT 0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET indDB=0", tabella)
            comm.ExecuteNonQuery()
            comm.CommandText = String.Format("UPDATE {0} SET indDB=", tabella) & indDB & " WHERE ID=" & ID & " AND IDpar=" & IDpar
            comm.ExecuteNonQuery()
        End Try

    End Sub


    ''' <summary>
    ''' Declared with upper bound 8, which gives nine slots; every constructor replaces the array
    ''' with nine new entries.
    ''' </summary>
    Private mOmbre(8) As ClsOmbra


    ''' <summary>
    ''' Exposed through the IOmbra interface; because the class indexes entries 0 to 8 without
    ''' checks, any array assigned here needs at least nine elements.
    ''' </summary>
    Public Overridable Property Ombre As ClsOmbra() Implements ClsInvolucro.IOmbra.Ombre
        Get
            Return mOmbre
        End Get
        Set(ByVal value As ClsOmbra())
            mOmbre = value
        End Set
    End Property

End Class
