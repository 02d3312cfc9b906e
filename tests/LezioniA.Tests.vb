''' <summary>
''' Lessons 1, 5, 6, 7, 9, 11 and 13 as the pupil meets them: the first step that asks for an
''' answer refuses a wrong one (an error, nothing moves) and takes the right one, then Continue
''' moves on.
''' </summary>
Public Class LezioniATests
    ' A typed step (after the opening explanation when there is one): "x" is refused, the right
    ' answer completes it, and Continue leads to exercise es, step passo.
    Private Sub scritto(ByVal codice As Integer, ByVal spiegazione As Boolean, ByVal giusta As String,
                        ByVal es As Integer, ByVal passo As Integer)
        apri(codice)
        If spiegazione Then continua()
        sbaglia(Sub() scrivi("x"))
        scrivi(giusta)
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.Equal(es, entrata.esercx)
        Assert.Equal(passo, entrata.ActiveStep)
    End Sub

    ''' <summary>12/10 of a circle: 11 slices clicked are refused, the 12th (a slice of the second circle) is right.</summary>
    <Fact>
    Sub Lesson01_ExerciseController_StepRightMovesOn_WrongStays()
        apri(1)
        Dim fetta = Sub(k As Integer)
                        Dim a As Double = (k Mod 10 + 0.5) * Math.PI / 5, r As Double = 30 * entrata.FontScale
                        clic_foglio(controlli.SX(If(k < 10, 140, 420)) + CInt(r * Math.Sin(a)), controlli.SY(100) - CInt(r * Math.Cos(a)))
                    End Sub
        For k As Integer = 0 To 10
            fetta(k)
        Next
        sbaglia(Sub() scrivi(vbCr))
        fetta(11)
        scrivi(vbCr)
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.Equal(2, entrata.ActiveStep)
    End Sub

    <Fact>
    Sub Lesson05_ExerciseRunner_StepRightMovesOn_WrongStays()
        scritto(5, False, "no" & vbCr & "yes" & vbCr & "no" & vbCr, 2, 1)
    End Sub

    <Fact>
    Sub Lesson06_ExerciseRunner2_StepRightMovesOn_WrongStays()
        scritto(6, True, "0.4-0.3=0.1" & vbCr, 1, 3)
    End Sub

    <Fact>
    Sub Lesson07_Exercises_StepRightMovesOn_WrongStays()
        scritto(7, True, "37" & vbCr & "€42" & vbCr & "€24" & vbCr, 1, 3)
    End Sub

    <Fact>
    Sub Lesson11_ExerciseModule_StepRightMovesOn_WrongStays()
        scritto(11, False, "32" & vbCr, 1, 2)
    End Sub

    <Fact>
    Sub Lesson13_DivisionExercises_StepRightMovesOn_WrongStays()
        scritto(13, False, "12:4=" & vbCr & "12:6=" & vbCr & "16:8=" & vbCr & "18:6=" & vbCr, 1, 2)
    End Sub

    ''' <summary>The two equilateral triangles (pictures 7 and 14) dragged into the set: one alone is refused.</summary>
    <Fact>
    Sub Lesson09_TriangleExerciseRunner_StepRightMovesOn_WrongStays()
        apri(9)
        Dim insieme As Rectangle = carica_elliss_t.elliss_t(1).Bounds
        Dim trascina = Sub(c As Control, dx As Integer)
                           premi(c)
                           Dim x As Integer = insieme.X + insieme.Width \ 2 + dx - c.Left - c.Width \ 2 + 1
                           Dim y As Integer = insieme.Y + insieme.Height \ 2 - c.Top - c.Height \ 2 + 1
                           GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                               Invoke(c, {New MouseEventArgs(MouseButtons.Left, 0, x, y, 0)})
                       End Sub
        trascina(carica_pt.pt(7), -60)
        sbaglia(Sub() tasto(Keys.Enter))
        trascina(carica_pt.pt(14), 60)
        tasto(Keys.Enter)
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.Equal(2, entrata.esercx)
    End Sub
End Class
