''' <summary>
''' Lessons 14, 16, 17, 20, 21, 22 and 23 as the pupil meets them: the first step that asks for an
''' answer refuses a wrong one (an error, nothing moves) and takes the right one, then Continue
''' moves on.
''' </summary>
Public Class LezioniBTests
    ' The step waiting now: a wrong answer adds one error and leaves it waiting (sotto_es 2); the
    ' right one completes it (sotto_es 3); Continue then moves to another step or exercise.
    Private Sub passo(ByVal sbagliata As Action, ByVal giusta As Action)
        Dim es As Integer = entrata.esercx, att As Integer = entrata.ActiveStep, e0 As Integer = entrata.errori
        Assert.Equal(2, entrata.sotto_es)
        sbagliata()
        Assert.Equal(e0 + 1, entrata.errori)
        Assert.Equal(es, entrata.esercx)
        Assert.Equal(att, entrata.ActiveStep)
        Assert.Equal(2, entrata.sotto_es)
        giusta()
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.NotEqual(es * 100 + att, entrata.esercx * 100 + entrata.ActiveStep)
    End Sub

    ' A word problem: the opening explanation, then its data typed card by card.
    Private Sub problema(ByVal codice As Integer, ByVal dati As String)
        apri(codice)
        continua()
        Assert.Equal(2, entrata.ActiveStep)
        passo(Sub() scrivi("9"), Sub() scrivi(dati))
        Assert.Equal(3, entrata.ActiveStep)
    End Sub

    <Fact>
    Sub Lesson14_ExerciseFlow_StepRightMovesOn_WrongStays()
        apri(14)
        passo(Sub() premi(carica_ct.ct(prep_cb.primo_cb + 1)), Sub() premi(carica_ct.ct(prep_cb.primo_cb)))
        Assert.Equal(2, entrata.ActiveStep)
    End Sub

    <Fact>
    Sub Lesson16_ExerciseFlow2_StepRightMovesOn_WrongStays()
        problema(16, "3m" & vbCr & "30m" & vbCr & "20m" & vbCr)
    End Sub

    <Fact>
    Sub Lesson17_ExerciseSequencer_StepRightMovesOn_WrongStays()
        problema(17, "40dm" & vbCr & "3m" & vbCr & "€24" & vbCr)
    End Sub

    ''' <summary>The squares counted in the green, light-blue and purple rectangles.</summary>
    <Fact>
    Sub Lesson20_ExerciseRunner3_StepRightMovesOn_WrongStays()
        apri(20)
        passo(Sub() scrivi("9"), Sub() scrivi("12" & vbCr & "15" & vbCr & "18" & vbCr))
        Assert.Equal(2, entrata.esercx)
    End Sub

    ''' <summary>Quantities matched with their symbols: right card k goes with left card chiave(k).</summary>
    <Fact>
    Sub Lesson21_ExerciseRunner4_StepRightMovesOn_WrongStays()
        apri(21)
        Dim chiave As Integer() = {2, 5, 3, 1, 4, 7, 6}
        Dim coppia = Sub(sinistra As Integer, destra As Integer)
                         premi(carica_l2_t.l2_t(prep_la.ass_primo + sinistra - 1))
                         premi(carica_l2_t.l2_t(prep_la.ass_primo + prep_la.ass_n + destra))
                     End Sub
        passo(Sub() coppia(1, 0), Sub()
                                       For k As Integer = 0 To 6
                                           coppia(chiave(k), k)
                                       Next
                                   End Sub)
        Assert.Equal(2, entrata.esercx)
    End Sub

    <Fact>
    Sub Lesson22_ExerciseModule2_StepRightMovesOn_WrongStays()
        apri(22)
        passo(Sub() scrivi("5"), Sub() scrivi("9" & vbCr & "4" & vbCr))
        Assert.Equal(2, entrata.ActiveStep)
    End Sub

    ''' <summary>The addition table 0..4 by 0..4, typed row by row.</summary>
    <Fact>
    Sub Lesson23_ExerciseModule3_StepRightMovesOn_WrongStays()
        apri(23)
        Dim tabella As String = ""
        For r As Integer = 0 To 4
            For c As Integer = 0 To 4
                tabella &= (r + c) & vbCr
            Next
        Next
        passo(Sub() scrivi("9"), Sub() scrivi(tabella))
        Assert.Equal(2, entrata.ActiveStep)
    End Sub
End Class
