''' <summary>
''' Lesson 32, divisions with two digits in the divisor: checking a division with multiplication.
''' The quotient times the divisor gives back the dividend, so a multiplication tells whether a
''' quotient is right and helps to find it. Each esercizioNN selects the step on ActiveStep and
''' the sub-step on sotto_es; only sub-step 1 lays out the screen.
''' </summary>
Module Lesson32

    ''' <summary>
    ''' 92 : 23 = 4 checked by 4 x 23, the checks of 78 : 26 and 85 : 17, the right quotient of
    ''' 64 : 16, and 56 : 14 found from the multiplication.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            spiega("Division and multiplication are inverse operations. To check a division, multiply the quotient by the divisor: if the division is right you get the dividend. Press 'Continue'.",
                                   {"92 : 23 = 4", "Check: 4 x 23 = 92", "92 is the dividend, so the division is right."})
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Check the divisions: write the result of each multiplication and press 'Enter'.",
                                    {"78 : 26 = 3          85 : 17 = 5"}, {"Check 78 : 26 = 3:  3 x 26 =", "Check 85 : 17 = 5:  5 x 17 ="}, {"78", "85"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("Which division is right? Check each one with a multiplication, then click it.",
                                   {"Quotient x divisor = dividend"}, {"64 : 16 = 3", "64 : 16 = 4", "64 : 16 = 5"}, 2)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Find the number that multiplied by 14 gives 56: it is the quotient of 56 : 14. Write the numbers and press 'Enter'.",
                                    {"14 x 3 = 42      14 x 4 = ?      14 x 5 = 70"}, {"14 x 4 =", "56 : 14 ="}, {"56", "4"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 98 : 14 and 135 : 27 worked and checked, a wrong quotient of 114 : 19 found by its check,
    ''' and a sharing problem, 168 : 24.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Calculate 98 : 14 (think 100 : 14 is about 7), then check it. Write the numbers and press 'Enter'.",
                                    {"98 : 14"}, {"98 : 14 =", "Check: quotient x 14 ="}, {"7", "98"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Calculate 135 : 27 (think 140 : 30 is about 5), then check it. Write the numbers and press 'Enter'.",
                                    {"135 : 27"}, {"135 : 27 =", "Check: quotient x 27 ="}, {"5", "135"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("Luca writes 114 : 19 = 5. Is he right? Check with a multiplication and click the right answer.",
                                   {"114 : 19 = 5 ?"}, {"Yes: 5 x 19 = 114", "No: 5 x 19 = 95, the quotient is 6", "No: the quotient is 4"}, 2)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Solve the problem: write the division, its check and press 'Enter' after each number.",
                                    {"168 stickers are shared equally among 24 children.", "How many stickers does each child get?"}, {"168 : 24 =", "Check: quotient x 24 ="}, {"7", "168"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>Writes the given lines in light blue cards under the instruction; returns the y below them.</summary>
    Private Function dati(righe As String()) As Integer
        Dim n As Integer = righe.Length
        p_t_7({36}, {640}, calc_posx(20, 0, n, 1), calc_posy(120, 42, n, 1), righe, 14, {Color.LightCyan})
        Return 140 + 42 * n
    End Function

    ''' <summary>An explanation with its given lines; Continue goes on.</summary>
    Private Sub spiega(consegna As String, righe As String())
        scarica_es()
        p_cons8(consegna, 100, 14, 12, 1, True, "", 1)
        dati(righe)
        att_niente()
    End Sub

    ''' <summary>
    ''' Each question in a white box with an empty yellow box at its right (t8_t 2, 4, ...); the
    ''' answers are typed in the yellow boxes in order.
    ''' </summary>
    Private Sub scritta(consegna As String, righe As String(), domande As String(), risposte As String())
        scarica_es()
        p_cons8(consegna, 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
        Dim y0 As Integer = dati(righe)
        Dim n As Integer = domande.Length
        Dim testi(2 * n - 1) As String, largh(2 * n - 1) As Integer, fondo(2 * n - 1) As Color, posti(n - 1) As Integer
        For k As Integer = 0 To n - 1
            testi(2 * k) = domande(k) : testi(2 * k + 1) = ""
            largh(2 * k) = 420 : largh(2 * k + 1) = 150
            fondo(2 * k) = Color.White : fondo(2 * k + 1) = Color.Yellow
            posti(k) = 2 * k + 2
        Next
        p_t8({40}, largh, testi, calc_posx(20, 440, n, 2), calc_posy(y0, 50, n, 2), fondo, {Color.Black}, {New Font("arial", 16 * FontScale, FontStyle.Bold)})
        att_scrivi_tab_t_3(risposte, posti, t8_t, True)
    End Sub

    ''' <summary>The choices in grey buttons, one a row; giusta is the 1-based position of the right one.</summary>
    Private Sub scelta(consegna As String, righe As String(), scelte As String(), giusta As Integer)
        scarica_es()
        p_cons8(consegna, 100, 14, 12, 1, True, "", 1)
        Dim y0 As Integer = dati(righe)
        Dim n As Integer = scelte.Length
        p_c_6({50}, {560}, calc_posx(20, 0, n, 1), calc_posy(y0, 60, n, 1), 14, scelte)
        att_risposta_c(giusta, True)
    End Sub

    Public Sub prep_int()
        eserc(1) = 4
        eserc(2) = 4
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        MainForm.conta_es.Text = ult_eserc - esercx
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
        End Select
    End Sub

End Module
