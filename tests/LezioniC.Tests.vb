''' <summary>
''' Lessons 26, 27, 29, 35, 36, 37 and 40 as the pupil meets them: the first step that asks for an
''' answer refuses a wrong one (an error, nothing moves) and takes the right one, then Continue
''' moves on.
''' </summary>
Public Class LezioniCTests
    ' The data of a word problem, typed card by card after the opening explanation (step 2).
    Private Sub dati(ByVal codice As Integer, ByVal righe As String)
        apri(codice)
        continua()
        Assert.Equal(2, entrata.ActiveStep)
        sbaglia(Sub() scrivi("9"))
        scrivi(righe)
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.Equal(3, entrata.ActiveStep)
        Assert.Equal(1, entrata.esercx)
    End Sub

    <Fact>
    Sub Lesson26_ExerciseModule4_StepRightMovesOn_WrongStays()
        dati(26, "2.2hg" & vbCr & "40g" & vbCr & "75" & vbCr)
    End Sub

    <Fact>
    Sub Lesson27_ExerciseModule5_StepRightMovesOn_WrongStays()
        dati(27, "128q" & vbCr & "45q" & vbCr & "24" & vbCr)
    End Sub

    <Fact>
    Sub Lesson36_ExerciseFlow3_StepRightMovesOn_WrongStays()
        dati(36, "27" & vbCr & "3" & vbCr & "24" & vbCr & "15" & vbCr)
    End Sub

    <Fact>
    Sub Lesson37_ExerciseRunner5_StepRightMovesOn_WrongStays()
        dati(37, "12dm" & vbCr & "€12" & vbCr)
    End Sub

    ''' <summary>Two buttons to find: "It cannot be determined" (1st) and the square of unspecified size (4th).</summary>
    <Fact>
    Sub Lesson29_ExerciseController2_StepRightMovesOn_WrongStays()
        apri(29)
        Dim p As Integer = prep_cb.primo_cb
        sbaglia(Sub() premi(carica_ct.ct(p + 1)))
        premi(carica_ct.ct(p))
        Assert.Equal(2, entrata.sotto_es)
        premi(carica_ct.ct(p + 3))
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.Equal(2, entrata.esercx)
    End Sub

    ''' <summary>
    ''' Ten trials (a queen turned over, Shuffle, a king card, Record), then the questions on what came
    ''' out: Record takes the card drawn after the shuffle, in exercise 2 too.
    ''' </summary>
    <Fact>
    Sub Lesson35_ExerciseScreen_StepRightMovesOn_WrongStays()
        apri(35)
        For prova As Integer = 1 To 10
            premi(carica_pt.pt(9))
            premi(carica_ct.ct(1))
            premi(carica_pt.pt(1))
            premi(carica_ct.ct(2))
        Next
        Assert.Equal(3, entrata.sotto_es)
        continua()
        sbaglia(Sub() scrivi("9"))
        scrivi("10" & vbCr & "0" & vbCr & "KING" & vbCr & "true" & vbCr & "false" & vbCr & "True" & vbCr & "True" & vbCr & "True" & vbCr)
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.Equal(2, entrata.esercx)
        premi(carica_pt.pt(10))
        premi(carica_ct.ct(1))
        premi(carica_pt.pt(1))
        premi(carica_ct.ct(2))
        Assert.Equal(Color.Red, carica_l1_t.l1_t(1).BackColor)
    End Sub

    ''' <summary>The figure must go 5 squares up: Enter where it stands is wrong.</summary>
    <Fact>
    Sub Lesson40_ExerciseScreen2_StepRightMovesOn_WrongStays()
        apri(40)
        sbaglia(Sub() tasto(Keys.Enter))
        For i As Integer = 1 To 5
            tasto(Keys.Up)
        Next
        tasto(Keys.Enter)
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.Equal(2, entrata.ActiveStep)
    End Sub
End Class
