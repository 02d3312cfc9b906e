''' <summary>
''' The lesson code (code -5): the pupil types a code; Enter or OK with a whole number from 0 to
''' 60 opens its objective, anything else says so and stays.
''' </summary>
Module int_codice
    Public Sub prep_int()
        apri_schermata("Type the code of the lesson (0 to 60), then press 'Enter' or 'OK'.", False, True)
        p_t8({40}, {120}, {""}, {300}, {200}, {Color.White}, {Color.Black}, {New Font("arial", 20 * FontScale, FontStyle.Bold)})
        t8_t(1).Focus()
        MainForm.ok.Visible = True
    End Sub

    Public Sub ritorno_int()
        Dim tag = memorizza(, , , , , , , , , , , True)
        Dim car As String = memorizza(, , , , , , , , , , , , , , True)
        If tag = "tasto" And memorizza(, , , , , , , , , , , , , True) = "keypress" Then
            If car = vbCr Then
                controlla()
            ElseIf car = vbBack Then
                If t8_t(1).Text <> "" Then t8_t(1).Text = t8_t(1).Text.Substring(0, t8_t(1).Text.Length - 1)
            Else
                t8_t(1).Text &= car
            End If
        ElseIf tag = "ok" Then
            controlla()
        End If
    End Sub

    Private Sub controlla()
        Dim codice As Integer
        If Integer.TryParse(t8_t(1).Text, codice) AndAlso codice >= 0 AndAlso codice <= 60 Then
            n_scelto = codice
            apri(-2)
        Else
            MainForm.porta_cons.Text = "There is no lesson with that code."
            t8_t(1).Text = ""
            t8_t(1).Focus()
        End If
    End Sub
End Module
