Public Class MyForm
    ''' <summary>
    ''' Public fields carry no checks; TipoRap, a Byte, holds only 0 to 255.
    ''' </summary>
    Public ID As Integer
    Public TipoRap As Byte

    ' Mono validates every box of a form as it closes, which would write them into the project just
    ' opened; Windows validates only the focused box, and never a form that was not shown.
    Public Overrides Function ValidateChildren() As Boolean
        Return True
    End Function
End Class
