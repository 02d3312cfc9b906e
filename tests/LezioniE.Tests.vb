''' <summary>
''' Lessons 2, 3, 4, 8, 10, 12, 15, 18, 19, 24, 25, 28 and 30-33: each opened by its code, past its
''' explanation, on the first step that asks (step 2 of exercise 1): a wrong answer counts one error
''' and stays, the right one completes the step and Continue goes to step 3.
''' </summary>
Public Class LezioniETests
    ''' <summary>Typed answers are strings (vbCr is Enter); a click is the index of the ct button.</summary>
    Private Sub prova(ByVal codice As Integer, ByVal sbagliato As Object, ByVal giusto As Object)
        apri(codice)
        Assert.Equal({codice, 1, 1}, {entrata.n_intervento, entrata.esercx, entrata.ActiveStep})
        continua()
        rispondi(sbagliato)
        Assert.Equal({1, 1, 2, 2}, {entrata.errori, entrata.esercx, entrata.ActiveStep, entrata.sotto_es})
        rispondi(giusto)
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.Equal({1, 3, 1}, {entrata.esercx, entrata.ActiveStep, entrata.errori})
    End Sub

    Private Sub rispondi(ByVal r As Object)
        If TypeOf r Is String Then scrivi(r) Else premi(carica_ct.ct(r))
    End Sub

    <Fact>
    Sub Lesson02_FractionsToDecimals_StepRightMovesOn_WrongStays()
        prova(2, "3", "0.3" & vbCr & "0.9" & vbCr & "2.7" & vbCr)
    End Sub

    <Fact>
    Sub Lesson03_DivisionAsSharing_StepRightMovesOn_WrongStays()
        prova(3, "3", "6" & vbCr & "5" & vbCr & "7" & vbCr)
    End Sub

    <Fact>
    Sub Lesson04_DivisionInverseOfMultiplication_StepRightMovesOn_WrongStays()
        prova(4, "3", "5" & vbCr & "7" & vbCr & "9" & vbCr)
    End Sub

    <Fact>
    Sub Lesson08_TimesTables8And9_StepRightMovesOn_WrongStays()
        prova(8, "3", "24" & vbCr & "48" & vbCr & "56" & vbCr & "72" & vbCr & "32" & vbCr)
    End Sub

    <Fact>
    Sub Lesson10_TrianglesBySides_StepRightMovesOn_WrongStays()
        prova(10, 2, 1)
    End Sub

    <Fact>
    Sub Lesson12_DistributiveDivision_StepRightMovesOn_WrongStays()
        prova(12, "9", "10" & vbCr & "2" & vbCr & "12" & vbCr)
    End Sub

    <Fact>
    Sub Lesson15_CartesianGraph_StepRightMovesOn_WrongStays()
        prova(15, "2", "4" & vbCr & "3" & vbCr)
    End Sub

    <Fact>
    Sub Lesson18_TimesTables6To9_StepRightMovesOn_WrongStays()
        prova(18, "3", "24" & vbCr & "42" & vbCr & "54" & vbCr & "21" & vbCr & "56" & vbCr)
    End Sub

    <Fact>
    Sub Lesson19_WeightUnits_StepRightMovesOn_WrongStays()
        prova(19, "2", "3000" & vbCr & "500" & vbCr & "40" & vbCr)
    End Sub

    <Fact>
    Sub Lesson24_DistributiveMultiplication_StepRightMovesOn_WrongStays()
        prova(24, "1", "60" & vbCr & "24" & vbCr & "84" & vbCr & "84" & vbCr)
    End Sub

    <Fact>
    Sub Lesson25_VennDiagrams_StepRightMovesOn_WrongStays()
        prova(25, 1, 3)
        ' Step 3 shows the diagram of A and B: the names, then A only, the shared part and B only.
        Assert.True(form().p.Visible)
        Assert.Equal({"A", "B", "2", "4", "8", "10", "6", "12", "3", "9"},
                     carica_l2_t.l2_t.Where(Function(l) l IsNot Nothing AndAlso l.Visible).Select(Function(l) l.Text))
    End Sub

    <Fact>
    Sub Lesson28_TwoDigitMultiplicand_StepRightMovesOn_WrongStays()
        prova(28, "1", "24" & vbCr & "12" & vbCr & "14" & vbCr & "144" & vbCr)
    End Sub

    <Fact>
    Sub Lesson30_Symmetry_StepRightMovesOn_WrongStays()
        prova(30, "3", "2" & vbCr & "7" & vbCr & "8" & vbCr)
    End Sub

    <Fact>
    Sub Lesson31_EstimateTwoDigitDivisor_StepRightMovesOn_WrongStays()
        prova(31, 2, 1)
    End Sub

    <Fact>
    Sub Lesson32_CheckDivisionByMultiplying_StepRightMovesOn_WrongStays()
        prova(32, "8", "78" & vbCr & "85" & vbCr)
    End Sub

    <Fact>
    Sub Lesson33_DivisionWithRemainder_StepRightMovesOn_WrongStays()
        prova(33, "4", "3" & vbCr & "5" & vbCr)
    End Sub
End Class
