' The tests share the program's globals and its one main form, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class AvvioTests
    <Fact>
    Sub Inizializza_ScalesToTheScreenAndFillsTheLessonTexts()
        entrata.inizializza()
        Assert.Equal(Screen.PrimaryScreen.Bounds.Width / 800, entrata.rs, 6)
        Assert.Equal(CSng(Screen.PrimaryScreen.Bounds.Height / 600), entrata.FontScale)
        For k As Integer = 1 To 60
            Assert.Contains(" - ", entrata.contenuto(k))
        Next
        Assert.StartsWith("Fractions and decimal numbers", entrata.contenuto(1))
    End Sub
End Class
