' Defines a base calculation item that holds a description, type code, index value and a
' multiplier that starts at 1. Its overridable hooks cover display, calculation, grid output,
' report output and persistence through SQLite or OleDb, and the base versions do nothing except
' ScriviRiga. Both Clone entry points go through CreaCopia, so derived types change copying in one
' place.
Imports System.Data.SQLite
Imports it.zenvozo.base.ZenvozoIO
Imports MigraDoc.DocumentObjectModel

Public Class ClsCalcolo
    Implements ICloneable
    Implements IShow

    Public Property Descr As String = ""
    Protected mTipo As Byte
    Protected mIndice As Double
    Private mMui As Integer = 1

    Public Overridable Property Tipo As Byte
        Get
            Return mTipo
        End Get
        Set
            mTipo = Value
        End Set
    End Property

    Public Overridable Property Indice As Double
        Get
            Return mIndice
        End Get
        Set
            mIndice = Value
        End Set
    End Property

    Public Overridable Property Mui As Integer
        Get
            Return mMui
        End Get
        Set
            mMui = Value
        End Set
    End Property

    Public Overridable Sub Show() Implements IShow.Show
    End Sub

    Protected Overridable Function CreaCopia() As ClsCalcolo
        ' Builds an instance of the runtime type, so derived types need a parameterless
        ' constructor. Only Descr and Mui are copied here, and overrides copy their own fields.
        Dim Dest As ClsCalcolo = CType(Activator.CreateInstance(Me.GetType), ClsCalcolo)
        Dest.Descr = Descr
        Dest.Mui = Mui
        Return Dest

    End Function

    Public Function Clone() As ClsCalcolo
        Return CreaCopia()
    End Function

    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return CreaCopia()
    End Function

    Public Overridable Sub ForEachParete(azione As Action(Of List(Of ClsPareteAcu)))

    End Sub

    Public Overridable Sub CalcIndice()

    End Sub

    Public Overridable Sub ScriviRiga(grd As DataGridView, index As Integer)
        ' Fills an existing row: the header shows the 1-based position (index 0 shows "1"), column
        ' 1 is left unchanged, and making cell 0 current moves the grid's focus to that row.
        With grd.Rows(index)
            .HeaderCell.Value = (index + 1).ToString

            .Cells(0).Value = Descr
            .Cells(2).Value = Mui
            .Cells(3).Value = Indice
            grd.CurrentCell = .Cells(0)
        End With

    End Sub

    Public Overridable Sub ScriviCalc(sec As Section)

    End Sub

    Public Overridable Sub Apri(cnn As SQLiteConnection, ID As Integer)

    End Sub

    Public Overridable Sub Apri(cnn As OleDb.OleDbConnection, ID As Integer)

    End Sub

    Public Overridable Sub Apri(DR As IDataReader)

    End Sub

    Public Overridable Sub Salva(cnn As SQLiteConnection, ByRef bSalva As Global.it.zenvozo.base.ZenvozoIO.Salva)

    End Sub

    Public Overridable Sub Salva(cnn As SQLiteConnection, ID As Integer)

    End Sub

    Public Overridable Sub Salva(cnn As OleDb.OleDbConnection, ID As Integer)

    End Sub

    Public Overridable Sub Elimina(cnn As SQLiteConnection, ID As Integer)

    End Sub

    Public Overridable Sub CreaTabella(cnn As SQLiteConnection)

    End Sub

End Class
