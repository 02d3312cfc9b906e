''' <summary>
''' Lesson 52, multiples: a number is a divisor of another when it divides it exactly, with
''' remainder 0. The pupil reads remainders, picks divisors, finds them in pairs by dividing and
''' counts them.
''' </summary>
Module Lesson52

    ''' <summary>
    ''' 12 : 3 with remainder 0 and 12 : 5 with remainder 2, the divisors of 12; the remainders of three
    ''' divisions of 15; a divisor of 18 and a number that is not a divisor of 20.
    ''' </summary>
    Private Sub esercizio01()
        ' Each ActiveStep case does its drawing only on sub-step 1. Later sub-steps call the same
        ' att_ routine again, with zero arguments for the answer-checking ones, so the step keeps
        ' waiting. The four cases here match eserc(1) = 4 in prep_int.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        ' scarica_es runs before anything is drawn, and only on the "inizio"
                        ' state, so the previous step's controls are removed once and a repeated
                        ' call does not stack new ones.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A number is a divisor of another when it divides it exactly, with remainder 0: 3 is a divisor of 12, 5 is not. Every number has 1 and itself as divisors. Press 'Continue' to begin.", 100, 14, 12, 1, True, "", 1)
                            ' Three texts give n = 3 in caselle, so the boxes t8_t 1–3 are stacked
                            ' from y = 130.
                            caselle({"12 : 3 = 4, remainder 0", "12 : 5 = 2, remainder 2", "Divisors of 12: 1, 2, 3, 4, 6, 12"}, 130)
                            ' Nothing is checked here, so the step only advances when the pupil
                            ' presses 'Continue'.
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Write the remainder of each division. Press 'Enter' after each remainder.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"15 : 5 = 3, remainder ", "15 : 4 = 3, remainder ", "15 : 3 = 5, remainder "}, 130)
                            ' The answers match boxes 1, 2 and 3 in order. 15 = 5×3 leaves 0, 15 =
                            ' 4×3 + 3 leaves 3, and 15 = 3×5 leaves 0.
                            att_scrivi_tab_t_3({"0", "3", "0"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        ' The expected answers are passed only on sub-step 1. From then on only
                        ' zeros are sent.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which of these numbers is a divisor of 18? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            ' Three grey panels hold "4", "5" and "6". Only 6 divides 18 (18 =
                            ' 6×3), and it is the third panel.
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"4", "5", "6"})
                            ' The correct answer is given as the 1-based panel position, so 3
                            ' means "6".
                            att_risposta_c(3, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which of these numbers is NOT a divisor of 20? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"4", "6", "10"})
                            ' 20 : 4 = 5 and 20 : 10 = 2 leave remainder 0, while 20 : 6 = 3
                            ' leaves remainder 2. The answer is therefore panel 2.
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 18 divided by 1, 2 and 3 gives its divisors in pairs; how many divisors 7, 10 and 16 have; the
    ''' complete list of the divisors of 15; the divisor of every number and the largest divisor of 24.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Divide 18 by 1, 2 and 3: each division with remainder 0 gives two divisors, the divisor and the quotient. Press 'Enter' after each quotient.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"18 : 1 = ", "18 : 2 = ", "18 : 3 = ", "Divisors of 18: 1, 2, 3, 6, 9, 18"}, 130)
                            ' The quotients 18, 9 and 6 form the pairs (1,18), (2,9) and (3,6),
                            ' which are the six divisors in box 4. Box 4 is not in the index list,
                            ' so it only shows text and takes no input.
                            att_scrivi_tab_t_3({"18", "9", "6"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("How many divisors does each number have? Remember 1 and the number itself. Press 'Enter' after each number.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"Divisors of 7: ", "Divisors of 10: ", "Divisors of 16: "}, 130)
                            ' 7 has 1 and 7, so 2 divisors. 10 has 1, 2, 5 and 10, so 4. 16 has 1,
                            ' 2, 4, 8 and 16, so 5, because 4×4 adds the 4 only once.
                            att_scrivi_tab_t_3({"2", "4", "5"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which list holds all the divisors of 15? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"1, 5, 15", "1, 3, 5, 15", "3, 5"})
                            ' Panel 1 leaves out 3, and panel 3 leaves out 1 and 15. Only panel 2
                            ' is complete.
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Complete the sentences. Press 'Enter' after each number.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"The divisor of every number: ", "The largest divisor of 24: "}, 130)
                            ' With two boxes, the answer array and the index array each have two
                            ' entries. Both must stay the same length as the texts passed to
                            ' caselle.
                            att_scrivi_tab_t_3({"1", "24"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>Shows the texts in a column of yellow boxes (t8_t from 1) starting at y.</summary>
    Private Sub caselle(testo As Object, y As Integer)
        ' UBound is the last index, so a four-text array gives n = 4. n is passed to both
        ' calc_posx and calc_posy, so there is one position for each text.
        Dim n As Integer = UBound(testo) + 1
        ' The 18-point size is multiplied by FontScale, so the box text scales together with the
        ' rest of the form.
        p_t8({45}, {500}, testo, calc_posx(40, 0, n, 1), calc_posy(y, 60, n, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>Two exercises, of 4 and 4 steps, from exercise 1 step 1.</summary>
    Public Sub prep_int()
        ' Each entry must equal the number of ActiveStep cases in its exercise routine. Both
        ' esercizio01 and esercizio02 handle steps 1–4.
        eserc(1) = 4
        eserc(2) = 4
        ' ritorno shows ult_eserc − esercx, which is 1 during the first exercise and 0 during the
        ' second.
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ' The counters are set before prep_intervento, so it starts at exercise 1, step 1,
        ' sub-step 1.
        prep_intervento()
    End Sub

    ''' <summary>Runs the current step after an event.</summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>Shows how many exercises follow and runs the current one.</summary>
    Private Sub ritorno()
        MainForm.conta_es.Text = ult_eserc - esercx
        ' Only 1 and 2 dispatch to an exercise. Any other esercx still updates the counter but
        ' runs nothing.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
        End Select
    End Sub
End Module
