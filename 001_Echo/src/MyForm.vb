Public Class MyForm
    ''' <summary>
    ''' Public fields carry no checks; TipoRap, a Byte, holds only 0 to 255.
    ''' </summary>
    Public ID As Integer
    Public TipoRap As Byte
End Class
