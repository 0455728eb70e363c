Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables

''' <summary>
''' Elementi comuni delle relazioni (MigraDoc): colore delle intestazioni, tabella a due colonne, immagini e grafici.
''' </summary>
Public Module ZenvozoRtfRep

    ''' <summary>Grigio chiaro delle intestazioni.</summary>
    Public lightGray As New Color(242, 242, 242)

    ''' <summary>Modello (da clonare) della tabella descrizione/valore: 5,5 cm in grigio chiaro e 11,5 cm centrata.</summary>
    Public Table2 As Table = NuovaTable2()

    Private Function NuovaTable2() As Table
        Dim t As New Table
        t.Borders.Width = 1
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("5.5cm").Shading.Color = lightGray
        t.AddColumn("11.5cm").Format.Alignment = ParagraphAlignment.Center
        Return t
    End Function

    ''' <summary>Aggiunge al paragrafo l'immagine, con il lato maggiore di dimensione cm, e allinea il paragrafo.
    ''' L'immagine è salvata in un file PNG temporaneo, letto quando il documento viene reso.</summary>
    Public Sub AddImageToParagraph(img As Image, par As Paragraph, dimensione As Double, allineamento As ParagraphAlignment)
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "zvz" & Guid.NewGuid.ToString("N") & ".png")
        img.Save(sFile, System.Drawing.Imaging.ImageFormat.Png)
        Dim im = par.AddImage(sFile)
        im.LockAspectRatio = True
        If img.Width >= img.Height Then im.Width = Unit.FromCentimeter(dimensione) Else im.Height = Unit.FromCentimeter(dimensione)
        par.Format.Alignment = allineamento
    End Sub

    ''' <summary>Immagine del grafico, alla sua dimensione.</summary>
    Public Function ChartToImage(chart As Chart) As Image
        Dim ms As New MemoryStream
        chart.SaveImage(ms, ChartImageFormat.Png)
        ms.Position = 0
        Return Image.FromStream(ms)
    End Function

End Module
