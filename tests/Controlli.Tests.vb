''' <summary>
''' The layout rules of the p_* procedures (members handed out step by step, parallel arrays,
''' grid positions) and the answer checkers (typed boxes, buttons, matching), in real lesson steps.
''' </summary>
Public Class ControlliTests
    ''' <summary>
    ''' Lesson 13, exercise 1: step 1 lays a 5 by 2 table of cards; more p_* calls in the step take
    ''' the members after it; step 3 lays its buttons from ct(1) again.
    ''' </summary>
    <Fact>
    Sub Layout_CallsInAStepFollowOn_ShortArraysRepeatTheirLast_CellsRowByRow_NewStepStartsAt1()
        apri(13)
        Dim c As TextBox() = carica_tt.Cards
        Assert.Equal({SX(100), SX(300), SX(100), SX(300)}, {c(1).Left, c(2).Left, c(3).Left, c(10).Left})
        Assert.Equal({SY(120), SY(120), SY(180), SY(360)}, {c(1).Top, c(2).Top, c(3).Top, c(10).Top})
        p_t({30}, {100, 200}, {"a", "b", "c"}, 5, 400, Color.White, Color.Black, form().Font)
        Assert.Equal({"4:2=", "a", "b", "c"}, {c(1).Text, c(11).Text, c(12).Text, c(13).Text})
        Assert.Equal({SX(100), SX(200), SX(200)}, {c(11).Width, c(12).Width, c(13).Width})
        p_l2_7({30}, {50}, 5, 500, {"h1", "h2"}, 10, Color.White)
        p_tab_l2(5, 530, 2, 1, 50, 30, Color.White, {"c1", "c2"}, Color.Black, form().Font)
        Assert.Equal({"h1", "c1"}, {carica_l2_t.l2_t(1).Text, carica_l2_t.l2_t(3).Text})
        p_c({30}, {100}, {"x", "y"}, 5, 560, Color.White, form().Font)
        p_c_6({30}, {100}, 300, 560, 10, {"z"})
        Assert.Equal(3, prep_cb.primo_cb)

        rispondi("12:4=", "12:6=", "16:8=", "18:6=") : continua()
        rispondi("2", "2", "3", "3", "2", "2", "2", "2", "3", "3") : continua()
        Assert.Equal(3, entrata.ActiveStep)
        Assert.Equal(1, prep_cb.primo_cb)
        Assert.Equal("I notice that the results have stayed the same.", carica_ct.ct(1).Text)
    End Sub

    ''' <summary>Lesson 13, exercise 1, step 1 (att_scrivi_tab_ucase_t_3 on cards 4, 6, 8 and 10).</summary>
    <Fact>
    Sub TypedBox_Lesson13_WrongKeyStaysOut_EnterOnAnUnfinishedBoxIsAnError_RightAnswersMoveOn()
        apri(13)
        Dim e0 As Integer = entrata.errori
        scrivi("5")
        Assert.Equal(e0 + 1, entrata.errori)
        Assert.Equal("", carica_tt.Cards(4).Text)
        scrivi("12" & vbCr)
        Assert.Equal(e0 + 2, entrata.errori)
        Assert.Equal("12", carica_tt.Cards(4).Text)
        rispondi(":4=", "12:6=", "16:8=")
        Assert.Equal({1, 1, 2}, {entrata.esercx, entrata.ActiveStep, entrata.sotto_es})
        rispondi("18:6=")
        Assert.Equal(e0 + 2, entrata.errori)
        Assert.Equal(3, entrata.sotto_es)
        Assert.Equal({"12:4=", "18:6="}, {carica_tt.Cards(4).Text, carica_tt.Cards(10).Text})
        continua()
        Assert.Equal(2, entrata.ActiveStep)
    End Sub

    ''' <summary>
    ''' Lesson 16: a plain box (exercise 1 step 2) takes "3m" but not "3M"; a box with several
    ''' accepted texts (step 3) takes any of them; the "mezzo" box (step 5) types into the dots of
    ''' its sentence; the ucase boxes (exercise 2 step 2) take "8.5M".
    ''' </summary>
    <Fact>
    Sub TypedBox_Lesson16_PlainBoxKeepsCase_MezzoFillsTheDots_UcaseIgnoresCase()
        apri(16) : continua()
        Dim e0 As Integer = entrata.errori
        scrivi("3M")
        Assert.Equal(e0 + 1, entrata.errori)
        rispondi("m", "30m", "20m") : continua()
        rispondi("20+30+30+20=100") : continua()
        rispondi("100-3=97") : continua()
        scrivi("1")
        Assert.Equal("The perimeter of the garden measures 1 meters.", carica_tt.Cards(4).Text)
        rispondi("00")
        Assert.Equal("The perimeter of the garden measures 100 meters.", carica_tt.Cards(4).Text)
        continua()
        rispondi("97") : continua() : continua() : continua()
        Assert.Equal({2, 2}, {entrata.esercx, entrata.ActiveStep})
        rispondi("8.5M", "76M")
        Assert.Equal(e0 + 1, entrata.errori)
        Assert.Equal(3, entrata.sotto_es)
    End Sub

    ''' <summary>Lesson 13, exercise 2, step 3: the true statements are buttons 1, 3 and 5 (att_risposte_c).</summary>
    <Fact>
    Sub Buttons_Lesson13_EveryRightButtonMustBeFound_AWrongOneIsAnError_ThenMovesOn()
        apri(13)
        rispondi("12:4=", "12:6=", "16:8=", "18:6=") : continua()
        rispondi("2", "2", "3", "3", "2", "2", "2", "2", "3", "3") : continua()
        premi(carica_ct.ct(1)) : continua()
        rispondi("18:6=", "18:9=", "24:3=", "27:9=") : continua()
        rispondi("2", "2", "3", "3", "2", "2", "8", "8", "3", "3") : continua()
        Dim e0 As Integer = entrata.errori
        premi(carica_ct.ct(2))
        Assert.Equal(e0 + 1, entrata.errori)
        premi(carica_ct.ct(1)) : premi(carica_ct.ct(1)) : premi(carica_ct.ct(3))
        Assert.Equal(e0 + 1, entrata.errori)
        Assert.Equal({2, 3, 2}, {entrata.esercx, entrata.ActiveStep, entrata.sotto_es})
        premi(carica_ct.ct(5))
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.Equal({3, 1}, {entrata.esercx, entrata.ActiveStep})
    End Sub

    ''' <summary>
    ''' Lesson 21, exercise 1: the left label chiave(i) goes with right label i. A new pick in the
    ''' same column replaces the old one; pairs count in either order; matched pairs take the marks.
    ''' </summary>
    <Fact>
    Sub Matching_Lesson21_RightPairsInEitherOrderComplete_AWrongPairIsAnError_ThenMovesOn()
        apri(21)
        Dim l As Label() = carica_l2_t.l2_t, p As Integer = prep_la.ass_primo, n As Integer = prep_la.ass_n
        Dim chiave() As Integer = {2, 5, 3, 1, 4, 7, 6}, e0 As Integer = entrata.errori
        premi(l(p)) : premi(l(p + n))
        Assert.Equal(e0 + 1, entrata.errori)
        Assert.Equal(Color.Yellow.ToArgb(), l(p).BackColor.ToArgb())
        premi(l(p))
        For i As Integer = 0 To n - 1
            Dim sin As Label = l(p + chiave(i) - 1), des As Label = l(p + n + i)
            If i Mod 2 = 0 Then premi(sin) : premi(des) Else premi(des) : premi(sin)
            Assert.Equal(If(i < n - 1, 2, 3), entrata.sotto_es)
        Next
        Assert.Equal(e0 + 1, entrata.errori)
        Assert.Equal({Color.Magenta.ToArgb(), Color.Green.ToArgb()}, {l(p + 1).BackColor.ToArgb(), l(p + n + 1).BackColor.ToArgb()})
        continua()
        Assert.Equal({2, 1}, {entrata.esercx, entrata.ActiveStep})
    End Sub

    ' Types each answer and confirms it with Enter.
    Private Sub rispondi(ByVal ParamArray risposte() As String)
        For Each r As String In risposte
            scrivi(r & vbCr)
        Next
    End Sub
End Class
