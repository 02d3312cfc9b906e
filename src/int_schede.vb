''' <summary>The lesson list (code -7): a button for each lesson 1..60 with its code and topic; a press opens its objective.</summary>
Module int_schede
    Public Sub prep_int()
        apri_schermata("Press the button of the lesson you want to do.", False, True)
        Dim testi(59) As Object
        For k As Integer = 1 To 60
            testi(k - 1) = k & "  " & Split(contenuto(k), " - ")(0)
        Next
        p_c_6({29}, {168}, calc_posx(5, 170, 15, 4), calc_posy(95, 30, 15, 4), 9, testi)
    End Sub

    Public Sub ritorno_int()
        If memorizza(, , , , , , , , , , , True) = "c" And memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
            n_scelto = memorizza(, , , , , , , , True)
            apri(-2)
        End If
    End Sub
End Module
