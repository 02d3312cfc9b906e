''' <summary>
''' Lesson 19, weight measurements: conversions between the units of weight (kg, hg, dag, g, dg,
''' cg, mg). Each esercizioNN selects the step on ActiveStep and the sub-step on sotto_es; only
''' sub-step 1 lays out the screen.
''' </summary>
Module Lesson19

    ''' <summary>
    ''' The ladder of the units, then whole numbers changed into grams and back, then the rule for
    ''' kilograms to grams.
    ''' </summary>
    Private Sub esercizio01()
        ' The screen for a sub-step is built only when memorizza returns "inizio"; otherwise
        ' sub-step 1 draws nothing on that call.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' spiega calls att_niente itself, so sub-step 1 of this step needs no
                            ' separate wait call.
                            spiega("Each unit of weight is 10 times the unit on its right. To change into a smaller unit multiply by 10 for each step; into a larger unit divide by 10 for each step. Press 'Continue'.",
                                   {"kg    hg    dag    g    dg    cg    mg", "1 kg = 1000 g      1 hg = 100 g      1 dag = 10 g", "1 g = 10 dg = 100 cg = 1000 mg"})
                        End If
                    Case Is > 1
                        ' Later sub-steps only wait for Continue; the explanation is not redrawn.
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' The answers follow the ladder: 3 kg × 1000 = 3000, 5 hg × 100 = 500,
                            ' 4 dag × 10 = 40, in the order of the questions.
                            scritta("Change into grams: write the number in each yellow box and press 'Enter'.",
                                    {"1 kg = 1000 g      1 hg = 100 g      1 dag = 10 g"},
                                    {"3 kg = ... g", "5 hg = ... g", "4 dag = ... g"}, {"3000", "500", "40"})
                        End If
                    Case Is > 1
                        ' Later sub-steps pass zeros; the expected answers and box positions are
                        ' given once, by scritta at sub-step 1.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Going up divides: 2000 / 1000 = 2 kg, 700 / 100 = 7 hg, 60 / 10 = 6
                            ' dag.
                            scritta("Now change grams into a larger unit: write the number in each yellow box and press 'Enter'.",
                                    {"1 kg = 1000 g      1 hg = 100 g      1 dag = 10 g"},
                                    {"2000 g = ... kg", "700 g = ... hg", "60 g = ... dag"}, {"2", "7", "6"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' The last argument 1 marks "Multiply by 1000" as right, counting from
                            ' 1 in the choices.
                            scelta("To change kilograms into grams, what do you do? Click the right answer.",
                                   {"kg    hg    dag    g"},
                                   {"Multiply by 1000", "Divide by 1000", "Multiply by 100"}, 1)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass zeros; the right choice is set only at sub-step 1,
                        ' inside scelta.
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Decimal weights changed into grams and back, the weight equal to 1.5 kg, and a shopping
    ''' problem that adds kilograms and grams.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' 2.5 × 1000 = 2500, 1.2 × 100 = 120, and g to mg is three steps, so 3
                            ' × 1000 = 3000.
                            scritta("Change into the smaller unit: write the number in each yellow box and press 'Enter'.",
                                    {"kg    hg    dag    g    dg    cg    mg"},
                                    {"2.5 kg = ... g", "1.2 hg = ... g", "3 g = ... mg"}, {"2500", "120", "3000"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' The expected strings use a point for decimals, as the instruction
                            ' tells the pupil: 3500 / 1000 = 3.5, 450 / 100 = 4.5, 80 / 10 = 8.
                            scritta("Change into the larger unit (use the point for decimals) and press 'Enter'.",
                                    {"kg    hg    dag    g    dg    cg    mg"},
                                    {"3500 g = ... kg", "450 g = ... hg", "80 dg = ... g"}, {"3.5", "4.5", "8"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' 1.5 × 1000 = 1500 g, the second choice, hence 2.
                            scelta("Which weight is the same as 1.5 kg? Click the right answer.",
                                   {"1 kg = 1000 g"}, {"150 g", "1500 g", "15 g"}, 2)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Two questions give two rows, so the answers go in the yellow boxes
                            ' at positions 2 and 4; 2000 + 750 = 2750.
                            scritta("Solve the problem: write the answer in grams and press 'Enter'.",
                                    {"Anna buys a bag of 2 kg of apples and a bag of 750 g of pears.", "How much do the two bags weigh altogether?"},
                                    {"2 kg = ... g", "2 kg + 750 g = ... g"}, {"2000", "2750"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>Writes the given lines in light blue cards under the instruction; returns the y below them.</summary>
    Private Function dati(righe As String()) As Integer
        Dim n As Integer = righe.Length
        ' Light blue cards sit in a single column with a step of 42 between lines.
        p_t_7({36}, {640}, calc_posx(20, 0, n, 1), calc_posy(120, 42, n, 1), righe, 14, {Color.LightCyan})
        ' The returned y is 140 + 42 × n: one line gives 182, two give 224. Callers start their
        ' rows there, so this formula and the 42 step must change together.
        Return 140 + 42 * n
    End Function

    ''' <summary>An explanation with its given lines; Continue goes on.</summary>
    Private Sub spiega(consegna As String, righe As String())
        scarica_es()
        p_cons8(consegna, 100, 14, 12, 1, True, "", 1)
        ' The returned y is not needed, since nothing is drawn below the given lines.
        dati(righe)
        att_niente()
    End Sub

    ''' <summary>
    ''' Each question in a white box with an empty yellow box at its right (t8_t 2, 4, ...); the
    ''' answers are typed in the yellow boxes in order.
    ''' </summary>
    Private Sub scritta(consegna As String, righe As String(), domande As String(), risposte As String())
        scarica_es()
        ' The explanation for typing answers is passed here, while scelta passes an empty one.
        p_cons8(consegna, 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
        Dim y0 As Integer = dati(righe)
        Dim n As Integer = domande.Length
        ' Each question takes two cells: the white question box at an even index and its yellow
        ' answer box at the next odd one.
        Dim testi(2 * n - 1) As String, largh(2 * n - 1) As Integer, fondo(2 * n - 1) As Color, posti(n - 1) As Integer
        For k As Integer = 0 To n - 1
            testi(2 * k) = domande(k) : testi(2 * k + 1) = ""
            largh(2 * k) = 420 : largh(2 * k + 1) = 150
            fondo(2 * k) = Color.White : fondo(2 * k + 1) = Color.Yellow
            ' posti holds the 1-based position of each yellow box: questions 0, 1, 2 give 2, 4, 6.
            posti(k) = 2 * k + 2
        Next
        ' The rows start at the y returned by dati, so they stay below the given lines however
        ' many there are.
        p_t8({40}, largh, testi, calc_posx(20, 440, n, 2), calc_posy(y0, 50, n, 2), fondo, {Color.Black}, {New Font("arial", 16 * FontScale, FontStyle.Bold)})
        ' risposte must be in the same order as domande, because answer k is checked at position
        ' posti(k).
        att_scrivi_tab_t_3(risposte, posti, t8_t, True)
    End Sub

    ''' <summary>The choices in grey buttons, one a row; giusta is the 1-based position of the right one.</summary>
    Private Sub scelta(consegna As String, righe As String(), scelte As String(), giusta As Integer)
        scarica_es()
        p_cons8(consegna, 100, 14, 12, 1, True, "", 1)
        Dim y0 As Integer = dati(righe)
        Dim n As Integer = scelte.Length
        ' The buttons start below the given lines, 60 apart.
        p_c_6({50}, {560}, calc_posx(20, 0, n, 1), calc_posy(y0, 60, n, 1), 14, scelte)
        att_risposta_c(giusta, True)
    End Sub

    Public Sub prep_int()
        ' Each exercise has four steps, matching ActiveStep cases 1 to 4 in esercizio01 and
        ' esercizio02.
        eserc(1) = 4
        eserc(2) = 4
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ' prep_intervento is called only after the exercise, step and sub-step counters are set to
        ' 1.
        prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The counter shows the exercises left after the current one: 1 at exercise 1, 0 at
        ' exercise 2.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' Any esercx other than 1 or 2 matches no Case, and nothing is drawn.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
        End Select
    End Sub

End Module
