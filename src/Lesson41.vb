''' <summary>
''' Lesson 41, fractions: calculating a fractional quantity of a natural number by dividing it by
''' the denominator and multiplying the result by the numerator.
''' </summary>
Module Lesson41

    ''' <summary>
    ''' 3/4 of 20 = 20 : 4 x 3 = 15 is shown; 2/3 of 18 = 12 and 3/5 of 40 = 24 are worked step by
    ''' step, and 1/4 of 32 = 8 is chosen.
    ''' </summary>
    Private Sub esercizio01()
        ' ActiveStep selects one of the four steps of this exercise, which matches eserc(1) = 4 in
        ' prep_int. sotto_es then separates the first pass through a step from the passes after
        ' it.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The step is built only when memorizza, called with its last argument
                        ' True, returns "inizio". For any other return value nothing is cleared or
                        ' drawn.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            ' The text traces 3/4 of 20. Dividing gives 20 : 4 = 5, one quarter,
                            ' and multiplying gives 5 x 3 = 15, three quarters. The four yellow
                            ' boxes below repeat these lines one by one.
                            p_cons8("To calculate a fraction of a number, divide the number by the denominator and multiply the result by the numerator. For 3/4 of 20: 20 : 4 = 5 (one quarter), then 5 x 3 = 15 (three quarters). Press 'Continue' to begin.", 110, 14, 10, 1, True, "", 1)
                            caselle({"3/4 of 20 = ?", "20 : 4 = 5", "5 x 3 = 15", "3/4 of 20 = 15"}, 130)
                            att_niente()
                        End If
                    Case Is > 1
                        ' Every sub-step after the first only calls att_niente again, without
                        ' clearing or redrawing the screen.
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Calculate 2/3 of 18: divide by the denominator, multiply by the numerator, then write the result. Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"18 : 3 = ", "result x 2 = ", "2/3 of 18 = "}, 130)
                            ' The expected strings pair with the box numbers in order: box 1 takes
                            ' 18 : 3 = 6, box 2 takes 6 x 2 = 12 and box 3 the final 12. Both
                            ' arrays follow the order of the texts passed to caselle just above.
                            att_scrivi_tab_t_3({"6", "12", "12"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass zeros where the first call passed the answers and
                        ' the boxes.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Calculate 3/5 of 40 in the same way. Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"40 : 5 = ", "result x 3 = ", "3/5 of 40 = "}, 130)
                            ' 40 : 5 = 8 and 8 x 3 = 24, so boxes 2 and 3 both expect "24".
                            att_scrivi_tab_t_3({"8", "24", "24"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("How much is 1/4 of 32? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            caselle({"1/4 of 32 = ?"}, 130)
                            ' Of the three grey panels, only "8" equals 32 : 4. The value 128 is
                            ' 32 x 4 and 16 is 32 : 2.
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"16", "128", "8"})
                            ' The first argument is the position of the right panel in the list
                            ' above, counted from 1. Here "8" is third, so it is 3.
                            att_risposta_c(3, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Unit fractions of 14, 27 and 35; 5/6 of 24 eggs = 20; the operations for 2/7 of 63; then
    ''' 2/7 of 63 = 18 and 4/9 of 81 = 36.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("With a fraction whose numerator is 1, you only divide by the denominator. Write the results and press 'Enter' after each one.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"1/2 of 14 = ", "1/3 of 27 = ", "1/5 of 35 = "}, 130)
                            ' The quotients are 14 : 2 = 7, 27 : 3 = 9 and 35 : 5 = 7. With
                            ' numerator 1 no multiplication follows, so each box takes the
                            ' quotient directly.
                            att_scrivi_tab_t_3({"7", "9", "7"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A box holds 24 eggs and 5/6 of them are white. How many eggs are white? Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"24 : 6 = ", "result x 5 = ", "White eggs: "}, 130)
                            ' 24 : 6 = 4 eggs make one sixth, and 4 x 5 = 20 white eggs, so boxes
                            ' 2 and 3 both expect "20".
                            att_scrivi_tab_t_3({"4", "20", "20"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which operations give 2/7 of 63? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            caselle({"2/7 of 63 = ?"}, 130)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"63 : 2 x 7", "63 : 7 x 2", "63 x 7 : 2"})
                            ' "63 : 7 x 2" is second in the panel list, so the position is 2. It
                            ' gives 63 : 7 = 9 and 9 x 2 = 18.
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
                            p_cons8("Now calculate these fractions of numbers by yourself. Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"2/7 of 63 = ", "4/9 of 81 = "}, 130)
                            ' Only two boxes exist here, so both arrays have two entries. The sums
                            ' are 63 : 7 = 9, 9 x 2 = 18 and 81 : 9 = 9, 9 x 4 = 36.
                            att_scrivi_tab_t_3({"18", "36"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>Shows the texts in a column of yellow boxes (t8_t from 1) starting at y.</summary>
    Private Sub caselle(testo As Object, y As Integer)
        ' testo is declared As Object, so UBound is resolved at run time. A four-text array has
        ' UBound 3, so n is 4, and an empty array gives n = 0.
        Dim n As Integer = UBound(testo) + 1
        ' The same n sets how many positions calc_posx and calc_posy produce, so the column has as
        ' many boxes as texts. The font size follows FontScale.
        p_t8({45}, {500}, testo, calc_posx(40, 0, n, 1), calc_posy(y, 60, n, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>Two exercises of 4 steps, from exercise 1 step 1.</summary>
    Public Sub prep_int()
        ' Each entry is the step count of one exercise and matches the four ActiveStep cases in
        ' esercizio01 and esercizio02.
        eserc(1) = 4
        eserc(2) = 4
        ' ult_eserc = 2 matches the two cases handled in ritorno.
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ' All counters are already in place when prep_intervento is called.
        prep_intervento()
    End Sub

    ''' <summary>Runs the current step after an event.</summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>Shows how many exercises follow and runs the current one.</summary>
    Private Sub ritorno()
        ' The label shows how many exercises are still to come: 2 - 1 = 1 during exercise 1 and 2
        ' - 2 = 0 during exercise 2. The Integer result is converted to the label's text.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' There is no Case Else, so an esercx other than 1 or 2 runs no exercise.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
        End Select
    End Sub
End Module
