''' <summary>The first screen (code -1): the program's name and what it does. Continue opens home.</summary>
Module IntroStep
    Public Sub prep_int()
        apri_schermata("MathExercises" & vbCrLf & "Exercises in primary-school maths: fractions, divisions, times tables, measures, geometry and sets, step by step. Press 'Continue'.", True, False)
    End Sub

    Public Sub ritorno_int()
        If memorizza(, , , , , , , , , , , True) = "inizio" Then apri(0)
    End Sub
End Module
