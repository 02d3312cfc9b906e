''' <summary>
''' Lesson 43, multiples: the multiples of a number are that number times 0, 1, 2, 3 and so on.
''' The pupil continues a list of multiples, recognises multiples and non-multiples, finds the
''' factor that makes a number a multiple and finds common multiples.
''' </summary>
Module Lesson43

    ''' <summary>
    ''' The multiples of 4 are shown; the multiples of 7 after 14 (21, 28, 35) are written; 45 is
    ''' chosen as a multiple of 5 and 20 as the number that is not a multiple of 3.
    ''' </summary>
    Private Sub esercizio01()
        ' Each of the four cases is one step, counted by eserc(1) = 4. Inside each, sotto_es = 1
        ' builds the screen and higher values only re-arm the same kind of answer check.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Drawing happens only when memorizza, with True as its last argument,
                        ' returns "inizio". Otherwise the screen stays as it is.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("The multiples of a number are obtained by multiplying it by 0, 1, 2, 3, 4 and so on. Each one is the previous one plus the number. 24 is a multiple of 4 because 4 x 6 = 24. Press 'Continue' to begin.", 110, 14, 10, 1, True, "", 1)
                            ' The three lines show the same idea in three forms: the list, the
                            ' products 4 x 0, 4 x 1, and so on, and the check 4 x 6 = 24.
                            caselle({"Multiples of 4: 0, 4, 8, 12, 16, 20, 24 ...", "4 x 0, 4 x 1, 4 x 2, 4 x 3, 4 x 4 ...", "24 is a multiple of 4: 4 x 6 = 24"}, 130)
                            att_niente()
                        End If
                    Case Is > 1
                        ' After the first sub-step no new screen is built, and only att_niente
                        ' runs.
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Continue the list of the multiples of 7: add 7 each time. Press 'Enter' after each number.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"Multiples of 7: 0, 7, 14 ...", "After 14 comes ", "After 21 comes ", "After 28 comes "}, 130)
                            ' Box 1 holds the given start of the list, so the answers go to boxes
                            ' 2, 3 and 4. Adding 7 each time gives 14 + 7 = 21, 21 + 7 = 28 and 28
                            ' + 7 = 35.
                            att_scrivi_tab_t_3({"21", "28", "35"}, {2, 3, 4}, t8_t, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps call the same check with zeros in place of answers and
                        ' boxes.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which number is a multiple of 5? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            caselle({"Multiples of 5: 0, 5, 10, 15, 20 ..."}, 130)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"32", "45", "53"})
                            ' "45" is the second panel, and 45 = 5 x 9, while 32 and 53 end in
                            ' neither 0 nor 5. The position passed is therefore 2.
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
                            p_cons8("Which number is NOT a multiple of 3? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            caselle({"Multiples of 3: 0, 3, 6, 9, 12 ..."}, 130)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"27", "12", "20"})
                            ' 20 = 3 x 6 + 2 leaves a remainder, while 27 = 3 x 9 and 12 = 3 x 4.
                            ' "20" is third, so the position is 3.
                            att_risposta_c(3, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 36, 56 and 42 as multiples of 9, 8 and 6; the list of multiples of 8 (not its divisors); the
    ''' multiples of 12 after 30 (36, 48); 12 as a multiple of both 4 and 6.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Each number is a multiple of the one after the equals sign. Write the number that completes the multiplication and press 'Enter' after each one.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"36 = 9 x ", "56 = 8 x ", "42 = 6 x "}, 130)
                            ' Each answer is the missing factor: 36 = 9 x 4, 56 = 8 x 7 and 42 = 6
                            ' x 7. The boxes 1 to 3 take them in the order of the texts.
                            att_scrivi_tab_t_3({"4", "7", "7"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which list contains only multiples of 8? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            caselle({"8 x 1, 8 x 2, 8 x 3, 8 x 4 ..."}, 130)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"8, 16, 24, 32", "8, 18, 28, 38", "1, 2, 4, 8"})
                            ' Only the first list, 8, 16, 24, 32, is 8 x 1 to 8 x 4. The third
                            ' list holds divisors of 8, and 18, 28 and 38 are not multiples of 8,
                            ' so the position is 1.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Find the multiples of 12 that come after 30. Press 'Enter' after each number.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"Multiples of 12: 0, 12, 24 ...", "The first one greater than 30 is ", "The next one is "}, 130)
                            ' Box 1 shows the given start of the list and takes no answer. 24 is
                            ' still below 30, so the first multiple above it is 36 = 12 x 3, then
                            ' 48 = 12 x 4.
                            att_scrivi_tab_t_3({"36", "48"}, {2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which number is a multiple of both 4 and 6? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            caselle({"Multiples of 4: 4, 8, 12, 16, 20 ...", "Multiples of 6: 6, 12, 18, 24 ..."}, 130)
                            ' The panel column starts at 310 rather than the 250 used in the
                            ' one-box steps, leaving room for the two yellow boxes above it.
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(310, 55, 3, 1), 16, {"18", "12", "16"})
                            ' 12 = 4 x 3 = 6 x 2 appears in both lists, 18 only among the
                            ' multiples of 6 and 16 only among those of 4. The position is 2.
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>Shows the texts in a column of yellow boxes (t8_t from 1) starting at y.</summary>
    Private Sub caselle(testo As Object, y As Integer)
        ' testo is typed Object, so UBound works on whatever array is passed and is resolved at
        ' run time. Two texts give UBound 1 and n = 2.
        Dim n As Integer = UBound(testo) + 1
        ' n sets how many positions are computed, one box per text starting at y. The first text
        ' becomes box 1 for the answer checks.
        p_t8({45}, {500}, testo, calc_posx(40, 0, n, 1), calc_posy(y, 60, n, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>Two exercises of 4 steps, from exercise 1 step 1.</summary>
    Public Sub prep_int()
        ' Step counts for exercises 1 and 2, each with four cases in its Select Case ActiveStep.
        eserc(1) = 4
        eserc(2) = 4
        ' ult_eserc = 2 matches the two exercises handled in ritorno.
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ' The exercise, step and sub-step counters are all set to their start values before
        ' prep_intervento runs.
        prep_intervento()
    End Sub

    ''' <summary>Runs the current step after an event.</summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>Shows how many exercises follow and runs the current one.</summary>
    Private Sub ritorno()
        ' Remaining exercises are shown as ult_eserc - esercx, which is 1 in exercise 1 and 0 in
        ' exercise 2. The Integer is converted to text on assignment.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' Only esercx values 1 and 2 run an exercise, and any other value does nothing.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
        End Select
    End Sub
End Module
