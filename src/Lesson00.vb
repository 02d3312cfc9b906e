''' <summary>The home screen (code 0), where Return leads: the lesson list, the lesson code and the instructions.</summary>
Module Lesson00
    Public Sub prep_int()
        apri_schermata("Choose how to find your lesson, or read how the program is used.", False, False)
        p_c_6({60}, {300}, calc_posx(250, 0, 3, 1), calc_posy(150, 100, 3, 1), 16, {"Lessons", "Lesson code", "Instructions"})
    End Sub

    Public Sub ritorno_int()
        If memorizza(, , , , , , , , , , , True) = "c" And memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
            apri(Choose(memorizza(, , , , , , , , True), -7, -5, -6))
        End If
    End Sub
End Module
