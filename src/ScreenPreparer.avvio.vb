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

    ''' <summary>Lays out a screen that is not a lesson: its text, Continue and Return shown or not.</summary>
    Sub apri_schermata(ByVal testo As String, ByVal continua As Boolean, ByVal ritorno_visibile As Boolean)
        scarica_tutto()
        p_schermo()
        MainForm.conta_es.Visible = False
        MainForm.rit.Visible = ritorno_visibile
        p_cons8(testo, 100, 14, 12, 1, True, "", 1)
        MainForm.inizio.Visible = continua
        If continua Then p_inizio(2, True)
    End Sub

    ''' <summary>Opens the screen or lesson of the given code.</summary>
    Sub apri(ByVal codice As Integer)
        n_intervento = codice
        entrata.comincia()
    End Sub
End Module
