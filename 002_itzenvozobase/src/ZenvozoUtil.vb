''' <summary>
''' Conversioni di numeri e testi indipendenti dalla cultura (virgola o punto decimale); apertura
''' di file e indirizzi con il programma del sistema.
''' </summary>
Public Module ZenvozoUtil

    ''' <summary>Numero scritto con la virgola o con il punto decimale; Nothing, DBNull e testo non numerico danno 0.</summary>
    Public Function Val(s As Object) As Double
        If s Is Nothing OrElse IsDBNull(s) Then Return 0
        If TypeOf s Is String OrElse TypeOf s Is Char Then Return Conversion.Val(VirgPunto(s.ToString.Trim))
        If IsNumeric(s) AndAlso Not TypeOf s Is Boolean Then Return CDbl(s)
        Return Conversion.Val(VirgPunto(s.ToString.Trim))
    End Function

    ''' <summary>Sostituisce la virgola decimale con il punto.</summary>
    Public Function VirgPunto(s As String) As String
        Return If(s, "").Replace(",", ".")
    End Function

    ''' <summary>Raddoppia gli apici, per i letterali SQL.</summary>
    Public Function Apo2(s As String) As String
        Return If(s, "").Replace("'", "''")
    End Function

    ''' <summary>Filtro KeyPress per numeri reali: cifre, separatore decimale, segno e tasti di controllo; altrimenti ChrW(0).</summary>
    Public Function Reali(c As Char) As Char
        If Char.IsDigit(c) OrElse Char.IsControl(c) OrElse c = ","c OrElse c = "."c OrElse c = "-"c OrElse c = "+"c Then Return c
        Return ChrW(0)
    End Function

    ''' <summary>Apre un file o un indirizzo con il programma del sistema: Mono 6.8 rifiuta Process.Start di un documento o indirizzo, lì passa da xdg-open.</summary>
    Public Sub ApriConSistema(s As String)
        If Type.GetType("Mono.Runtime") Is Nothing Then Process.Start(s) Else Process.Start("xdg-open", """" & s & """")
    End Sub

End Module
