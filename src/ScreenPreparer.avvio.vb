Partial Module ScreenPreparer
    ''' <summary>
    ''' Opens a lesson once prep_int has set its counters: a clean screen, no errors yet, and the
    ''' first step of the first exercise drawn at once.
    ''' </summary>
    Sub prep_intervento()
        scarica_tutto()
        p_schermo()
        errori = 0
        memorizza("inizio")
        entrata.ritorno()
    End Sub
End Module
