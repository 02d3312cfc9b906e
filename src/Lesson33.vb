''' <summary>
''' Lesson 33, divisions with two digits in the divisor: divisions with a remainder. The quotient
''' is the largest number whose product with the divisor does not pass the dividend; the remainder
''' is what is left, smaller than the divisor; the check is quotient x divisor + remainder. Each
''' esercizioNN selects the step on ActiveStep and the sub-step on sotto_es; only sub-step 1 lays
''' out the screen.
''' </summary>
Module Lesson33

    ''' <summary>
    ''' 87 : 20 as an example, quotient and remainder of 95 : 30 and 79 : 25, and the check of
    ''' 58 : 12 = 4 remainder 10.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            spiega("Not every division is exact. Find the largest number that multiplied by the divisor does not pass the dividend: it is the quotient. What is left is the remainder, always smaller than the divisor. Press 'Continue'.",
                                   {"87 : 20  ->  20 x 4 = 80 (20 x 5 = 100 is too big)", "87 - 80 = 7: 87 : 20 = 4 with remainder 7", "Check: 4 x 20 + 7 = 87"})
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Calculate 95 : 30. Write the quotient and the remainder and press 'Enter' after each.",
                                    {"30 x 3 = 90      30 x 4 = 120"}, {"95 : 30, quotient:", "95 : 30, remainder:"}, {"3", "5"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Calculate 79 : 25. Write the quotient and the remainder and press 'Enter' after each.",
                                    {"79 : 25"}, {"79 : 25, quotient:", "79 : 25, remainder:"}, {"3", "4"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("58 : 12 = 4 with remainder 10. Which calculation checks this division? Click the right answer.",
                                   {"58 : 12 = 4 remainder 10"}, {"4 x 12 + 10 = 58", "4 x 10 + 12 = 58", "4 x 12 - 10 = 58"}, 1)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 100 : 15, a wrong remainder larger than the divisor in 67 : 16 and its right result, and a
    ''' problem with eggs packed in boxes of 12.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Calculate 100 : 15. Write the quotient, the remainder and the check, and press 'Enter' after each.",
                                    {"100 : 15"}, {"100 : 15, quotient:", "100 : 15, remainder:", "quotient x 15 + remainder ="}, {"6", "10", "100"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("Marta writes 67 : 16 = 3 with remainder 19. Why is she wrong? Click the right answer.",
                                   {"67 : 16 = 3 remainder 19 ?"}, {"Because 67 cannot be divided by 16", "Because the remainder 19 is bigger than the divisor 16", "Because the remainder must be 0"}, 2)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Now write the right result of 67 : 16 and press 'Enter' after each number.",
                                    {"16 x 4 = 64      16 x 5 = 80"}, {"67 : 16, quotient:", "67 : 16, remainder:"}, {"4", "3"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Solve the problem and press 'Enter' after each number.",
                                    {"130 eggs are packed in boxes of 12 eggs each.", "How many boxes are filled? How many eggs are left over?"}, {"Full boxes:", "Eggs left over:"}, {"10", "10"})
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
