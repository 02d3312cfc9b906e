''' <summary>
''' Lessons 46, 47, 51, 53, 54, 56 and 57 as the pupil meets them: the first step that asks for an
''' answer refuses a wrong one (an error, nothing moves) and takes the right one, then Continue
''' moves on.
''' </summary>
Public Class LezioniDTests
    ' After the opening explanation (step 1) the pupil types the step-2 answer; Continue gives step 3.
    Private Sub dopo_spiegazione(ByVal codice As Integer, ByVal giusta As String)
        apri(codice)
        continua()
        Assert.Equal(2, entrata.ActiveStep)
        sbaglia(Sub() scrivi("x"))
        scrivi(giusta)
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.Equal(If(entrata.esercx = 1, 3, 1), entrata.ActiveStep)
    End Sub

    <Fact>
    Sub Lesson46_ExerciseSheet_StepRightMovesOn_WrongStays()
        dopo_spiegazione(46, "€524" & vbCr & "3/4" & vbCr)
    End Sub

    <Fact>
    Sub Lesson47_ExerciseFlow4_StepRightMovesOn_WrongStays()
        dopo_spiegazione(47, "€1260" & vbCr & "9/12" & vbCr)
    End Sub

    <Fact>
    Sub Lesson56_ExerciseRunner7_StepRightMovesOn_WrongStays()
        dopo_spiegazione(56, "€7.8" & vbCr & "36M" & vbCr & "24m" & vbCr)
    End Sub

    <Fact>
    Sub Lesson57_ExerciseRunner8_StepRightMovesOn_WrongStays()
        dopo_spiegazione(57, "82.5m" & vbCr & "2/3" & vbCr)
    End Sub

    ''' <summary>The guided division on the grid, with the decimal point typed after the 9: 28.64 : 3 = 9.54 r 2.</summary>
    <Fact>
    Sub Lesson53_ExerciseRunner6_StepRightMovesOn_WrongStays()
        dopo_spiegazione(53, "916.51442")
        Assert.Equal(2, entrata.esercx)
    End Sub

    ''' <summary>763.5 : 12 rewritten from 76.35 : 1.2, then worked out: 63.6 r 3.</summary>
    <Fact>
    Sub Lesson54_IntegerExercises_StepRightMovesOn_WrongStays()
        dopo_spiegazione(54, "763.5:12=6274-33637-5.6273-")
        Assert.Equal(2, entrata.esercx)
    End Sub

    ''' <summary>The length typed in the card's gap; then a segment drawn on the sheet, one third of 480 units (24 cm).</summary>
    <Fact>
    Sub Lesson51_SegmentExercises_StepRightMovesOn_WrongStays()
        apri(51)
        sbaglia(Sub() scrivi("7"))
        scrivi("24" & vbCr)
        Assert.Equal("The line segment is 24 cm long.", carica_tt.Cards(1).Text)
        continua()
        Assert.Equal(2, entrata.ActiveStep)

        vai_a(4, 1)
        Dim terzo As Integer = CInt(160 * entrata.rs)
        Dim segmento = Sub(lung As Integer)
                           clic_foglio(50, 200)
                           clic_foglio(50 + lung, 200)
                           premi_ok()
                       End Sub
        sbaglia(Sub() segmento(terzo \ 2))
        tasto(Keys.Space)
        segmento(terzo)
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.Equal(2, entrata.ActiveStep)
    End Sub
End Class
