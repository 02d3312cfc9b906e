''' <summary>
''' Lesson 58, times tables: the 6, 7, 8 and 9 times tables. The pupil completes products of each
''' table, finds missing factors, recognises a product and solves a short problem.
''' </summary>
Module Lesson58

    ''' <summary>
    ''' Four products and the order of the factors; three products each of the 6, 7 and 8 times tables;
    ''' the multiplication that gives 63 chosen among three.
    ''' </summary>
    Private Sub esercizio01()
        ' ActiveStep selects the step of exercise 1. The cases run from 1 to 5, matching eserc(1)
        ' = 5 in prep_int, and any other value draws nothing.
        Select Case ActiveStep
            Case 1
                ' Within a step, sotto_es = 1 builds the screen and any larger value only calls
                ' the step's waiting routine again. A value of zero or less does nothing.
                Select Case sotto_es
                    Case 1
                        ' The screen is cleared and drawn only when memorizza, called with its
                        ' last argument True, returns "inizio". Any other result leaves the step
                        ' as it is.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Learn the 6, 7, 8 and 9 times tables by heart. Remember that changing the order of the factors does not change the product: 6 x 7 = 7 x 6 = 42. Press 'Continue' to begin.", 100, 14, 12, 1, True, "", 1)
                            ' Four texts are passed, so caselle computes n = 4 and lays out four
                            ' boxes starting at y = 130.
                            caselle({"6 x 7 = 42", "7 x 8 = 56", "8 x 9 = 72", "9 x 6 = 54"}, 130)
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
                            p_cons8("The 6 times table: write the products. Press 'Enter' after each result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"6 x 4 = ", "6 x 7 = ", "6 x 9 = "}, 130)
                            ' The answers are strings paired in order with boxes 1 to 3 of t8_t:
                            ' box 1 ("6 x 4 = ") expects "24", box 2 expects "42" and box 3
                            ' expects "54".
                            att_scrivi_tab_t_3({"24", "42", "54"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        ' On later sub-steps the same routine is called with zeros in place of the
                        ' answer and box lists that were passed at setup.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("The 7 times table: write the products. Press 'Enter' after each result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"7 x 3 = ", "7 x 6 = ", "7 x 8 = "}, 130)
                            att_scrivi_tab_t_3({"21", "42", "56"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("The 8 times table: write the products. Press 'Enter' after each result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"8 x 6 = ", "8 x 7 = ", "8 x 9 = "}, 130)
                            att_scrivi_tab_t_3({"48", "56", "72"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which multiplication gives 63? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            ' The three labels and the count 3 given to calc_posx and calc_posy
                            ' must agree, so adding a choice means changing both.
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"8 x 8", "7 x 9", "6 x 9"})
                            ' 2 is the position of the right label, 7 x 9 = 63; the other labels
                            ' give 8 x 8 = 64 and 6 x 9 = 54. Reordering the labels requires
                            ' changing this number.
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Three products of the 9 times table; the missing factors of 48, 49 and 72; the number that is in
    ''' the 7 times table; 7 boxes of 8 eggs.
    ''' </summary>
    Private Sub esercizio02()
        ' Exercise 2 has steps 1 to 4, matching eserc(2) = 4 in prep_int.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("The 9 times table: write the products. Press 'Enter' after each result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"9 x 4 = ", "9 x 7 = ", "9 x 9 = "}, 130)
                            att_scrivi_tab_t_3({"36", "63", "81"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Write the missing factor: which number gives the product? Press 'Enter' after each number.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"48 = 6 x ", "49 = 7 x ", "72 = 9 x "}, 130)
                            ' The expected factors come from 48 = 6 x 8, 49 = 7 x 7 and 72 = 9 x
                            ' 8.
                            att_scrivi_tab_t_3({"8", "7", "8"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which of these numbers is in the 7 times table? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"27", "35", "44"})
                            ' Panel 2 holds 35 = 7 x 5, while 27 and 44 are not multiples of 7.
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
                            p_cons8("A box holds 8 eggs. How many eggs are there in 7 boxes? Press 'Enter' after the result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"8 x 7 = "}, 130)
                            ' Only one box is shown, so the answer list and the index list each
                            ' have one element; the answer is 8 x 7 = 56.
                            att_scrivi_tab_t_3({"56"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>Shows the texts in a column of yellow boxes (t8_t from 1) starting at y.</summary>
    Private Sub caselle(testo As Object, y As Integer)
        ' UBound gives the last index, so a three-element array gives n = 3. The same n sizes both
        ' the x and the y layout, so every text gets its own box.
        Dim n As Integer = UBound(testo) + 1
        ' The font size scales with FontScale: 18 points at a scale of 1, and 27 at a scale of
        ' 1.5.
        p_t8({45}, {500}, testo, calc_posx(40, 0, n, 1), calc_posy(y, 60, n, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>Two exercises, of 5 and 4 steps, from exercise 1 step 1.</summary>
    Public Sub prep_int()
        ' Each entry is the step count of its exercise and must match the last ActiveStep case in
        ' esercizio01 and esercizio02.
        eserc(1) = 5
        eserc(2) = 4
        ' ult_eserc is the number of the last exercise, which ritorno uses to compute how many
        ' exercises follow.
        ult_eserc = 2
        esercx = 1
        ' The step and sub-step counters are reset before prep_intervento is called, so the lesson
        ' is set at the first screen of exercise 1.
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        prep_intervento()
    End Sub

    ''' <summary>Runs the current step after an event.</summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>Shows how many exercises follow and runs the current one.</summary>
    Private Sub ritorno()
        ' The counter shows the exercises still to come: 1 during exercise 1 and 0 during exercise
        ' 2.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' Any value of esercx other than 1 or 2 runs no exercise.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
        End Select
    End Sub
End Module
