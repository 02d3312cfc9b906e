''' <summary>
''' Checks the screens around the lessons, each opened by its code through apri. The intro leads
''' home (0), whose buttons 1, 2 and 3 open the list (-7), code entry (-5) and instructions (-6). A
''' lesson chosen from the list or by code first shows its objective (-2), and Continue then opens
''' it at exercise 1, step 1. The recap (-3) reads n_scelto and errori, which the test sets before
''' opening it.
''' </summary>
Public Class SchermateTests
    <Fact>
    Sub IntroStep_ContinueOpensHome()
        apri(-1)
        Assert.False(form().rit.Visible)
        Assert.Contains("MathExercises", form().porta_cons.Text)
        continua()
        Assert.Equal(0, entrata.n_intervento)
        Assert.Equal("Lessons", carica_ct.ct(1).Text)
        Assert.True(carica_ct.ct(3).Visible)
        Assert.False(form().rit.Visible)
    End Sub

    <Fact>
    Sub Home_ButtonsOpenListCodeAndInstructions()
        ' Each pair is a home button index and the screen code it must open; apri(0) reopens home
        ' each round.
        For Each caso As Integer() In {New Integer() {1, -7}, New Integer() {2, -5}, New Integer() {3, -6}}
            apri(0)
            premi(carica_ct.ct(caso(0)))
            Assert.Equal(caso(1), entrata.n_intervento)
            Assert.True(form().rit.Visible)
        Next
        ' Return is pressed once, from the instructions screen left by the last round.
        form().rit_Click(form().rit, EventArgs.Empty)
        Assert.Equal(0, entrata.n_intervento)
    End Sub

    <Fact>
    Sub LessonList_ButtonOpensObjectiveThenLesson()
        apri(-7)
        Assert.StartsWith("12", carica_ct.ct(12).Text)
        Assert.Contains("Divisions", carica_ct.ct(12).Text)
        Assert.True(carica_ct.ct(60).Visible)
        premi(carica_ct.ct(5))
        Assert.Equal(-2, entrata.n_intervento)
        Assert.Contains(entrata.contenuto(5), form().porta_cons.Text)
        continua()
        Assert.Equal(5, entrata.n_intervento)
        Assert.Equal(1, entrata.esercx)
        Assert.Equal(1, entrata.ActiveStep)
    End Sub

    <Fact>
    Sub CodeEntry_WholeNumberUpTo60OpensObjective_ElseStays()
        ' Codes above 60, non-numeric, empty and negative each get the same message, and the
        ' screen stays at -5.
        For Each sbagliato In {"61", "x", "", "-1"}
            apri(-5)
            scrivi(sbagliato & vbCr, carica_t8_t.t8_t(1))
            Assert.Equal(-5, entrata.n_intervento)
            Assert.Equal("There is no lesson with that code.", form().porta_cons.Text)
        Next
        ' Here the valid code is confirmed with OK instead of Enter.
        scrivi("27", carica_t8_t.t8_t(1))
        premi_ok()
        Assert.Equal(-2, entrata.n_intervento)
        Assert.Equal(27, entrata.n_scelto)
    End Sub

    <Fact>
    Sub Instructions_TellHowTheKeysAreUsed()
        apri(-6)
        Dim testo As String = form().porta_cons.Text
        ' The key names may sit in visible controls as well as the console, so all their texts are
        ' joined before the search.
        For Each rt As Control In form().Controls
            If rt.Visible Then testo &= rt.Text
        Next
        For Each parola In {"Continue", "OK", "Return", "Enter", "Spacebar"}
            Assert.Contains(parola, testo)
        Next
    End Sub

    <Fact>
    Sub Recap_ShowsLessonAndErrors_ContinueOpensHome()
        entrata.n_scelto = 9
        entrata.errori = 4
        apri(-3)
        Assert.Contains("Lesson 9 finished", form().porta_cons.Text)
        Assert.Contains(entrata.contenuto(9), form().porta_cons.Text)
        Assert.Contains("Errors: 4", form().porta_cons.Text)
        continua()
        Assert.Equal(0, entrata.n_intervento)
    End Sub
End Class
