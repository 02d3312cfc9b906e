''' <summary>
''' Lessons 34, 38, 39, 41-45, 48-50, 52, 55 and 58-60, each opened by its code as the pupil does:
''' past the explanation, the first step that asks for an answer refuses a wrong one and moves on
''' after the right one.
''' </summary>
Public Class LezioniFTests
    <Fact>
    Sub Lesson34_Divisions_StepRightMovesOn_WrongStays()
        passo(34, Sub() scrivi("9"), Sub() scrivi("7" & vbCr & "5" & vbCr))
    End Sub

    <Fact>
    Sub Lesson38_MultiplicationsBy2Digits_StepRightMovesOn_WrongStays()
        passo(38, Sub() scrivi("6"), Sub() scrivi("96" & vbCr & "320" & vbCr & "416" & vbCr))
    End Sub

    <Fact>
    Sub Lesson39_CartesianPlane_StepRightMovesOn_WrongStays()
        passo(39, Sub() scrivi("4"), Sub() scrivi("5" & vbCr & "4" & vbCr))
    End Sub

    <Fact>
    Sub Lesson41_FractionsOfNumbers_StepRightMovesOn_WrongStays()
        passo(41, Sub() scrivi("3"), Sub() scrivi("6" & vbCr & "12" & vbCr & "12" & vbCr))
    End Sub

    <Fact>
    Sub Lesson42_DecimalNumbers_StepRightMovesOn_WrongStays()
        passo(42, Sub() scrivi("7"), Sub() scrivi("0.7" & vbCr))
    End Sub

    <Fact>
    Sub Lesson43_Multiples_StepRightMovesOn_WrongStays()
        passo(43, Sub() scrivi("3"), Sub() scrivi("21" & vbCr & "28" & vbCr & "35" & vbCr))
    End Sub

    <Fact>
    Sub Lesson44_DivisionsBy2Digits_StepRightMovesOn_WrongStays()
        passo(44, Sub() scrivi("5"), Sub() scrivi("4" & vbCr & "4" & vbCr))
    End Sub

    <Fact>
    Sub Lesson45_Intersection_StepRightMovesOn_WrongStays()
        passo(45, Sub() scrivi("6"), Sub() scrivi("2" & vbCr))
    End Sub

    <Fact>
    Sub Lesson48_MentalDivisions_StepRightMovesOn_WrongStays()
        passo(48, Sub() scrivi("3"), Sub() scrivi("2" & vbCr & "7" & vbCr & "8" & vbCr))
    End Sub

    <Fact>
    Sub Lesson49_Symmetries_StepRightMovesOn_WrongStays()
        passo(49, Sub() pannello(1), Sub() pannello(2))
    End Sub

    <Fact>
    Sub Lesson50_AreaOfARectangle_StepRightMovesOn_WrongStays()
        passo(50, Sub() scrivi("1"), Sub() scrivi("24" & vbCr))
    End Sub

    <Fact>
    Sub Lesson52_Divisors_StepRightMovesOn_WrongStays()
        passo(52, Sub() scrivi("5"), Sub() scrivi("0" & vbCr & "3" & vbCr & "0" & vbCr))
    End Sub

    <Fact>
    Sub Lesson55_Flowcharts_StepRightMovesOn_WrongStays()
        passo(55, Sub() pannello(3), Sub() pannello(2))
    End Sub

    <Fact>
    Sub Lesson58_TimesTables_StepRightMovesOn_WrongStays()
        passo(58, Sub() scrivi("4"), Sub() scrivi("24" & vbCr & "42" & vbCr & "54" & vbCr))
    End Sub

    <Fact>
    Sub Lesson59_SurfaceMeasures_StepRightMovesOn_WrongStays()
        passo(59, Sub() pannello(1), Sub() pannello(2))
    End Sub

    <Fact>
    Sub Lesson60_AreaAndPerimeter_StepRightMovesOn_WrongStays()
        passo(60, Sub() scrivi("3"), Sub() scrivi("20" & vbCr & "21" & vbCr))
    End Sub

    ''' <summary>
    ''' Opens the lesson, passes its explanation (step 1), answers step 2 wrong (one error, the step
    ''' stays armed), then right (done), and Continue leads to step 3.
    ''' </summary>
    Private Sub passo(ByVal codice As Integer, ByVal sbagliata As Action, ByVal giusta As Action)
        apri(codice)
        continua()
        Assert.Equal(2, entrata.ActiveStep)
        Dim errori As Integer = entrata.errori
        sbagliata()
        Assert.Equal(errori + 1, entrata.errori)
        Assert.Equal(2, entrata.sotto_es)
        Assert.Equal(2, entrata.ActiveStep)
        Assert.Equal(1, entrata.esercx)
        giusta()
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.Equal(3, entrata.ActiveStep)
    End Sub

    ''' <summary>A press on the k-th grey panel of the step (1-based, as in its p_c_6 call).</summary>
    Private Sub pannello(ByVal k As Integer)
        premi(carica_ct.ct(prep_cb.primo_cb + k - 1))
    End Sub
End Class
