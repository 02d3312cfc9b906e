''' <summary>The objective (code -2): the chosen lesson's topic and objective; Continue opens the lesson.</summary>
Module ObjectiveStep
    Public Sub prep_int()
        apri_schermata("Lesson " & n_scelto & vbCrLf & If(n_scelto = 0, "The home screen.", contenuto(n_scelto)) & vbCrLf & "Press 'Continue' to begin.", True, True)
    End Sub

    Public Sub ritorno_int()
        If memorizza(, , , , , , , , , , , True) = "inizio" Then apri(n_scelto)
    End Sub
End Module
