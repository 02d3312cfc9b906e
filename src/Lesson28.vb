''' <summary>
''' Lesson 28, calculation: multiplications with a two-digit multiplicand. First by a one-digit
''' number (units, tens and the carry), then by a two-digit number with its two partial products.
''' Each esercizioNN selects the step on ActiveStep and the sub-step on sotto_es; only sub-step 1
''' lays out the screen.
''' </summary>
Module Lesson28

    ''' <summary>
    ''' 47 x 3 as an example, 36 x 4 worked out digit by digit with the carry, three products, and
    ''' the carry of 29 x 3.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            spiega("In 47 x 3 the multiplicand 47 has two digits. Multiply the units first, write the units of the result and carry the tens; then multiply the tens and add the carry. Press 'Continue'.",
                                   {"3 x 7 units = 21: write 1, carry 2 tens", "3 x 4 tens = 12 tens, + 2 carried = 14 tens", "47 x 3 = 141"})
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Calculate 36 x 4 step by step. Write each result in the yellow box and press 'Enter'.",
                                    {"36 x 4"}, {"4 x 6 units =", "4 x 3 tens = ... tens", "12 tens + 2 carried =", "36 x 4 ="}, {"24", "12", "14", "144"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Calculate the products and press 'Enter' after each result.",
                                    {"Multiply the units first, then the tens, and remember the carry."}, {"25 x 3 =", "18 x 5 =", "43 x 2 ="}, {"75", "90", "86"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("In 29 x 3, how many tens do you carry after multiplying the units? Click the right answer.",
                                   {"29 x 3"}, {"2", "7", "3"}, 1)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' A two-digit multiplicand by a two-digit multiplier: 34 x 12 and 23 x 15 through their
    ''' partial products, the second partial product of 41 x 13, and three products.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("To multiply by 12, multiply by the 2 units and by the 1 ten, then add the two partial products. Write each result and press 'Enter'.",
                                    {"34 x 12 = 34 x 2 + 34 x 10"}, {"34 x 2 =", "34 x 10 =", "68 + 340 =", "34 x 12 ="}, {"68", "340", "408", "408"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Now calculate 23 x 15 in the same way. Write each result and press 'Enter'.",
                                    {"23 x 15 = 23 x 5 + 23 x 10"}, {"23 x 5 =", "23 x 10 =", "115 + 230 =", "23 x 15 ="}, {"115", "230", "345", "345"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("In the column multiplication 41 x 13, the first partial product is 41 x 3 = 123. What is the second partial product, 41 x 1 ten?",
                                   {"41 x 13"}, {"41", "410", "123"}, 2)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Calculate the products (you may use the partial products) and press 'Enter' after each result.",
                                    {"Example: 13 x 12 = 13 x 2 + 13 x 10"}, {"21 x 14 =", "32 x 11 =", "15 x 16 ="}, {"294", "352", "240"})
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
