''' <summary>
''' Lesson 48, calculation: mental divisions with a two-digit divisor and a one-digit quotient.
''' The pupil looks for the one-digit number that, multiplied by the divisor, gives the dividend,
''' takes away the zeros of divisors in tens, and estimates with the nearest tens.
''' </summary>
Module Lesson48

    ''' <summary>
    ''' 80 : 20 = 4 from 20 x 4 = 80 and 8 : 2 = 4; divisions by tens (60 : 30, 350 : 50, 480 : 60),
    ''' 12 x 6 = 72 and 72 : 12, and the quotient of 84 : 12 chosen among three.
    ''' </summary>
    Private Sub esercizio01()
        ' ActiveStep selects one of four steps, matching eserc(1) = 4 in prep_int. In each step,
        ' sotto_es 1 builds the screen and any higher sotto_es calls the same wait routine again
        ' with zero arguments instead of rebuilding.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The screen is built only when memorizza returns "inizio". scarica_es
                        ' runs first, then the prompt, the boxes and the wait call, in that order.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("To divide by a two-digit number in your head, look for the one-digit number that, multiplied by the divisor, gives the dividend. With a divisor in tens, take away one zero from both numbers first. Press 'Continue' to begin.", 100, 14, 12, 1, True, "", 1)
                            ' The three texts become boxes 1 to 3 in one column starting at y =
                            ' 130. att_niente expects no answer, so this step only shows them.
                            caselle({"20 x 4 = 80", "80 : 20 = 4", "80 : 20 = 8 : 2 = 4"}, 130)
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
                            p_cons8("Take away one zero from both numbers and divide in your head. Press 'Enter' after each result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"60 : 30 = ", "350 : 50 = ", "480 : 60 = "}, 130)
                            ' Each answer string pairs by position with a box index. Removing one
                            ' zero gives 60 : 30 → 6 : 3 = 2, 350 : 50 → 35 : 5 = 7 and 480 : 60 →
                            ' 48 : 6 = 8.
                            att_scrivi_tab_t_3({"2", "7", "8"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Complete the multiplication, then use it to solve the division. Press 'Enter' after each result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"12 x 6 = ", "72 : 12 = "}, 130)
                            ' Box 1 expects 72, since 12 x 6 = 72. Box 2 expects 6, which is the
                            ' same fact read backwards.
                            att_scrivi_tab_t_3({"72", "6"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("What is the quotient of this division? Think: 12 multiplied by which number gives 84? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            caselle({"84 : 12 = ?"}, 130)
                            ' Three grey panels labelled 6, 7 and 8. att_risposta_c(2) marks the
                            ' second panel, "7", as right, because 12 x 7 = 84.
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"6", "7", "8"})
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Three divisions by 15, 16 and 11; 93 : 31 estimated with 90 : 30; the division by 15 whose quotient
    ''' is 5; 96 pupils in minibuses of 12 seats, with the check.
    ''' </summary>
    Private Sub esercizio02()
        ' Four steps, matching eserc(2) = 4 in prep_int.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Solve the divisions in your head: which one-digit number, multiplied by the divisor, gives the dividend? Press 'Enter' after each result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"45 : 15 = ", "64 : 16 = ", "99 : 11 = "}, 130)
                            ' 15 x 3 = 45, 16 x 4 = 64 and 11 x 9 = 99, so the answers for boxes 1
                            ' to 3 are 3, 4 and 9.
                            att_scrivi_tab_t_3({"3", "4", "9"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("To divide 93 by 31, think of the nearest tens: 90 : 30. Write both quotients. Press 'Enter' after each result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"90 : 30 = ", "93 : 31 = "}, 130)
                            ' Both boxes expect 3. 30 x 3 = 90 and 31 x 3 = 93, so here the
                            ' estimate with tens gives the exact quotient.
                            att_scrivi_tab_t_3({"3", "3"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which division has the quotient 5? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"60 : 15", "90 : 15", "75 : 15"})
                            ' 60 : 15 = 4, 90 : 15 = 6 and 75 : 15 = 5, so the third panel is the
                            ' right one.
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
                            p_cons8("96 pupils go on a trip in minibuses of 12 seats each. How many minibuses are filled? Write the result, then check it with a multiplication.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"96 : 12 = ", "Check: result x 12 = "}, 130)
                            ' Box 2 expects 96, because 8 x 12 = 96: the check multiplication
                            ' gives back the dividend.
                            att_scrivi_tab_t_3({"8", "96"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>Shows the texts in a column of yellow boxes (t8_t from 1) starting at y.</summary>
    Private Sub caselle(testo As Object, y As Integer)
        ' n is the number of texts. For a three-item array UBound is 2, so n = 3, and it sizes the
        ' column passed to calc_posx and calc_posy.
        Dim n As Integer = UBound(testo) + 1
        ' Boxes are 45 high, 500 wide and 60 apart vertically. The font size is scaled by
        ' FontScale.
        p_t8({45}, {500}, testo, calc_posx(40, 0, n, 1), calc_posy(y, 60, n, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>Two exercises, of 4 and 4 steps, from exercise 1 step 1.</summary>
    Public Sub prep_int()
        ' Each eserc entry is the step count of one exercise and must equal the number of
        ' ActiveStep cases in that esercizio routine.
        eserc(1) = 4
        eserc(2) = 4
        ult_eserc = 2
        ' Starts from exercise 1, step 1, sub-step 1, with the item count cleared.
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ' Called only after all counters are reset.
        prep_intervento()
    End Sub

    ''' <summary>Runs the current step after an event.</summary>
    Public Sub ritorno_int()
        ' The public entry point delegates to the private dispatcher.
        ritorno()
    End Sub

    ''' <summary>Shows how many exercises follow and runs the current one.</summary>
    Private Sub ritorno()
        ' Shows the exercises still to come: with ult_eserc = 2 this is 1 during exercise 1 and 0
        ' during exercise 2.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' Any esercx other than 1 or 2 runs nothing.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
        End Select
    End Sub
End Module
