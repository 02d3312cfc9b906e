''' <summary>
''' Checks the flow layer: memorizza reports the last press's kind, event and index until an
''' "inizio" call clears them, and Continue walks Lesson 26 to the next step, then to the next
''' exercise on a cleared screen, then to the recap.
''' </summary>
Public Class FlussoTests
    <Fact>
    Sub Memorizza_ReadsBackTagKindAndIndexOfAPress_AndReadingChangesNothing()
        apri(-7)
        premi(carica_ct.ct(2))
        ' Each value is read twice, so a read that cleared or changed the stored press fails on
        ' the second pass.
        For volta As Integer = 1 To 2
            Assert.Equal("c", flusso.memorizza(, , , , , , , , , , , True))
            Assert.Equal("mousedown", flusso.memorizza(, , , , , , , , , , , , , True))
            Assert.Equal(2, flusso.memorizza(, , , , , , , , True))
        Next
        flusso.memorizza("inizio")
        Assert.Equal("", flusso.memorizza(, , , , , , , , , , , , , True))
        Assert.Equal(0, flusso.memorizza(, , , , , , , , True))
    End Sub

    ''' <summary>
    ''' Lesson26 opens and closes both its exercises with steps armed by
    ''' att_niente: step 1 and 10 of exercise 1, step 8 (the last) of exercise 2.
    ''' </summary>
    <Fact>
    Sub Fine_NextStep_NextExerciseOnAClearedScreen_ThenRecap()
        apri(26)
        Assert.Equal(2, entrata.sotto_es)
        continua()
        Assert.Equal(1, entrata.esercx)
        Assert.Equal(2, entrata.ActiveStep)

        vai_a(1, 10)
        ' Shown by hand so the next Continue can be seen hiding it when exercise 2 begins.
        carica_lt.lt(70).Visible = True
        continua()
        Assert.Equal(2, entrata.esercx)
        Assert.Equal(1, entrata.ActiveStep)
        Assert.False(carica_lt.lt(70).Visible)
        Assert.Equal("0", form().conta_es.Text)

        vai_a(2, 8)
        continua()
        Assert.Equal(-3, entrata.n_intervento)
        Assert.Equal(26, entrata.n_scelto)
        Assert.Contains("Lesson 26 finished", form().porta_cons.Text)
    End Sub

End Class
