''' <summary>The recap (code -3): the lesson just finished, its topic and objective and the errors made; Continue opens home.</summary>
Module RecapStep
    Public Sub prep_int()
        apri_schermata("Lesson " & n_scelto & " finished" & vbCrLf & contenuto(n_scelto) & vbCrLf & "Errors: " & errori & ". Press 'Continue'.", True, True)
    End Sub

    Public Sub ritorno_int()
        If memorizza(, , , , , , , , , , , True) = "inizio" Then apri(0)
    End Sub
End Module
