Imports Echo
Imports Xunit

Public Class ImmaginiTests

    ' The "Calcoli" section of the project report puts in the pictures beside the exe (IMG\...), loaded
    ' with Image.FromFile, which MONO_IOMAP does not reach: each kind of calculation must write its part.
    <Fact>
    Public Sub RelazioneCalcoliConImmaginiPerOgniTipo()
        Ambiente.Avvia()
        Dim p = modEcho.Prog
        p.calcoli(1).Add(New ClsFacciata With {.Descr = "Facciata nord", .IndForma = 5})
        p.calcoli(1).Add(New ClsFacciata With {.Descr = "Facciata est"})
        p.calcoli(10).Add(New ClsFaccAngolo With {.Descr = "Angolo soggiorno", .IFacc = {0, 1, 0}, .piano = 3, .ambiente = 20})
        ' A wall and a roof: the roof sits in the third slot, the second stays unused.
        p.calcoli(10).Add(New ClsFaccAngolo With {.Descr = "Angolo mansarda", .IFacc = {0, -1, 1}, .piano = 0, .ambiente = 10})
        Dim parete As New ClsDivisorio(2) With {.Descr = "Parete cucina"}, solaio As New ClsDivisorio(0) With {.Descr = "Solaio bagno"}
        parete.trasmLat.Add(New ClsTrasmLat(1) With {.Descr = "Corridoio"})
        Dim calp As New ClsCalpestio(13) With {.Descr = "Solaio generico"}
        For Each e In {parete.par(0), solaio.par(0), calp.strAdd(0), calp.strAdd(2), calp.strAdd(6)} : e.Descr = "Laterizio" : Next
        p.calcoli(2).Add(parete) : p.calcoli(0).Add(solaio) : p.calcoli(3).Add(calp)
        p.calcoli(3).Add(New ClsCalpestio(3) With {.Descr = "Solaio camera"})
        p.bSelRel("Calcoli") = True
        Dim rtf = Ambiente.FileTemp(".rtf")
        Call New MigraDoc.RtfRendering.RtfDocumentRenderer().Render(p.CreaDoc(), rtf, Nothing)
        Dim testo = IO.File.ReadAllText(rtf)
        For Each d In {"Facciata nord", "Facciata est", "Angolo soggiorno", "Parete cucina", "Corridoio", "Solaio bagno", "Solaio generico", "Solaio camera"}
            Assert.Contains(d, testo)
        Next
        Assert.Contains("Tetto - Facciata est", testo)
    End Sub
End Class
