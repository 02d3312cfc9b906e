''' <summary>
''' Lesson 24, calculation: the distributive property of multiplication in mental calculation. A
''' factor is split into tens and units (or into a round number minus a little), each part is
''' multiplied and the partial products are added or subtracted. Each esercizioNN selects the step
''' on ActiveStep and the sub-step on sotto_es; only sub-step 1 lays out the screen.
''' </summary>
Module Lesson24

    ''' <summary>
    ''' 7 x 23 as an example, then 6 x 14 and 8 x 25 split into tens and units, and the split that
    ''' equals 9 x 13.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            spiega("To multiply in your head, split one factor into tens and units, multiply each part by the other factor and add the two results. This is the distributive property of multiplication. Press 'Continue'.",
                                   {"7 x 23 = 7 x (20 + 3)", "7 x 20 + 7 x 3 = 140 + 21", "7 x 23 = 161"})
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Calculate 6 x 14 by splitting 14 into 10 + 4. Write each result in the yellow box and press 'Enter'.",
                                    {"6 x 14 = 6 x 10 + 6 x 4"}, {"6 x 10 =", "6 x 4 =", "60 + 24 =", "6 x 14 ="}, {"60", "24", "84", "84"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Calculate 8 x 25 by splitting 25 into 20 + 5. Write each result and press 'Enter'.",
                                    {"8 x 25 = 8 x 20 + 8 x 5"}, {"8 x 20 =", "8 x 5 =", "8 x 25 ="}, {"160", "40", "200"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("Which calculation gives the same result as 9 x 13? Click the right answer.",
                                   {"13 = 10 + 3"}, {"9 x 10 + 9 x 3", "9 x 10 + 3", "9 + 10 x 3"}, 1)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 5 x 48 split as 5 x 40 + 5 x 8, 9 x 19 as 9 x 20 - 9 x 1, and three products done in the
    ''' head.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("How can you split 5 x 48 to calculate it in your head? Click the right answer.",
                                   {"48 = 40 + 8"}, {"5 x 40 + 8", "5 x 4 + 5 x 8", "5 x 40 + 5 x 8"}, 3)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Now calculate 5 x 48. Write each result and press 'Enter'.",
                                    {"5 x 48 = 5 x 40 + 5 x 8"}, {"5 x 40 =", "5 x 8 =", "5 x 48 ="}, {"200", "40", "240"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("19 is 20 - 1: multiply 9 by 20, then take away 9 x 1. Write each result and press 'Enter'.",
                                    {"9 x 19 = 9 x 20 - 9 x 1"}, {"9 x 20 =", "9 x 1 =", "180 - 9 =", "9 x 19 ="}, {"180", "9", "171", "171"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Calculate in your head by splitting the two-digit factor, then write the results and press 'Enter'.",
                                    {"Example: 6 x 21 = 6 x 20 + 6 x 1"}, {"4 x 32 =", "3 x 51 =", "7 x 12 ="}, {"128", "153", "84"})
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
