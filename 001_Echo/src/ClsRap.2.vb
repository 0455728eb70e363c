''' <summary>
''' Adds to ClsCalcolo the destination of use, the three check flags and a table of reference limits
''' that subclasses fill, one row per destination. The default indexer maps a destination and a
''' column to that table. CreaCopia copies the destination and flags but not the table, so a
''' subclass whose table holds state copies it itself, as ClsImpianto does.
''' </summary>
Public Class ClsRap
    Inherits ClsCalcolo

    Protected mDestUso As Byte
    Public bDPCM As Boolean
    Public bCAM As Boolean
    Public bUte As Boolean
    Protected mIndiceRif As List(Of Double())

    Protected Overrides Function CreaCopia() As ClsCalcolo
        Dim fasCopy As ClsRap

        fasCopy = CType(MyBase.CreaCopia(), ClsRap)
        fasCopy.DestUso = Me.DestUso
        fasCopy.bDPCM = Me.bDPCM
        fasCopy.bCAM = Me.bCAM
        fasCopy.bUte = Me.bUte
        Return fasCopy
    End Function

    Public Shadows Function Clone() As ClsRap
        Return CType(CreaCopia(), ClsRap)
    End Function

    Public Property DestUso() As Byte
        Get
            Return mDestUso
        End Get
        Set(value As Byte)
            mDestUso = value
        End Set
    End Property

    ''' <summary>
    ''' The getter and the setter both check and use the row of _destUso. Destinations run from
    ''' 1 to the row count; index 0 reads as 0 and is not written.
    ''' </summary>
    Default Public Overridable Overloads Property Item(_destUso As Byte, _tipoAmb As Byte) As Double
        Get
            If _destUso = 0 Then
                Return 0
            Else
                ' For example, destination 3 and column 1 read mIndiceRif(2)(1).
                Return mIndiceRif(_destUso - 1)(_tipoAmb)
            End If
        End Get
        Set(value As Double)
            If _destUso > 0 Then
                mIndiceRif(_destUso - 1)(_tipoAmb) = value
            End If
        End Set
    End Property

    Public Overridable Overloads ReadOnly Property IndiceRif As Double
        Get
            Return 0
        End Get
    End Property
End Class
