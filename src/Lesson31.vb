''' <summary>
''' Lesson 31, divisions with two digits in the divisor: estimating the quotient. The divisor and
''' the dividend are rounded to tens (84 : 21 -> 80 : 20 = 4), the estimate is checked by
''' multiplying, and divisions by whole tens are done like 36 : 6. Each esercizioNN selects the
''' step on ActiveStep and the sub-step on sotto_es; only sub-step 1 lays out the screen.
''' </summary>
Module Lesson31

    ''' <summary>
    ''' 84 : 21 as an example, the estimate for 96 : 32, then exact divisions by 32, 23, 22, 12 and
    ''' 15.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            spiega("To divide by a two-digit number, estimate the quotient: round the divisor and the dividend to tens and divide. Then check the estimate by multiplying it by the divisor. Press 'Continue'.",
                                   {"84 : 21  ->  think 80 : 20 = 4", "Check: 21 x 4 = 84", "So 84 : 21 = 4"})
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("Which estimate helps you to calculate 96 : 32? Click the right answer.",
                                   {"96 : 32"}, {"90 : 30 = 3", "90 : 3 = 30", "100 : 20 = 5"}, 1)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Estimate each quotient by rounding to tens, check it by multiplying, then write it and press 'Enter'.",
                                    {"Example: 69 : 23 -> 60 : 20 = 3, and 23 x 3 = 69"}, {"96 : 32 =", "69 : 23 =", "88 : 22 ="}, {"3", "3", "4"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Calculate the divisions and press 'Enter' after each result. If an estimate is too big or too small, try the next number.",
                                    {"72 : 12 -> 70 : 10 = 7, but 12 x 7 = 84 is too big", "Try 6: 12 x 6 = 72, so 72 : 12 = 6"}, {"60 : 12 =", "75 : 15 =", "84 : 12 ="}, {"5", "5", "7"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Divisions by whole tens (80 : 20, 150 : 30, 240 : 40, 360 : 60), then estimated divisions
    ''' by 13, 21 and 24.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("To divide by whole tens, take the zero away from both numbers: 80 : 20 is like 8 : 2. Write the results and press 'Enter'.",
                                    {"80 : 20 = 8 : 2"}, {"80 : 20 =", "150 : 30 =", "240 : 40 ="}, {"4", "5", "6"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("To calculate 360 : 60, what can you think? Click the right answer.",
                                   {"360 : 60"}, {"360 : 6 = 60", "36 : 6 = 6", "36 : 60"}, 2)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Estimate each quotient, check it by multiplying, then write it and press 'Enter'.",
                                    {"Example: 91 : 13 -> 90 : 10 = 9 is too big; 13 x 7 = 91"}, {"91 : 13 =", "126 : 21 =", "144 : 24 ="}, {"7", "6", "6"})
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
        eserc(2) = 3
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
