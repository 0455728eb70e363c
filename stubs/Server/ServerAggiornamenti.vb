' Stand-in for the update server, which cannot be had here: it knows no newer version.
Namespace Server

    Public NotInheritable Class ServerAggiornamenti

        Private Sub New()
        End Sub

        ''' <summary>The newest published version of the program that runs as versione, with its download link.</summary>
        Public Shared Function UltimaVersione(versione As Version) As (Versione As Version, Link As String)
            ' No release is published here beyond the one that asks.
            Return (versione, "")
        End Function
    End Class
End Namespace
