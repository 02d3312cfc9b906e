''' <summary>
''' Lesson 44, operations: divisions with a 2-digit divisor. The quotient is found by trying
''' multiples of the divisor; the remainder is the dividend minus the largest one that fits; for
''' a longer dividend the pupil divides the first part, brings down the next digit, and goes on.
''' </summary>
Module Lesson44

    ''' <summary>
    ''' 96 : 12 = 8 and 100 : 12 = 8 remainder 4 are shown; 84 : 21 = 4, 87 : 14 = 6 remainder 3
    ''' and 135 : 15 = 9 are solved.
    ''' </summary>
    Private Sub esercizio01()
        ' The four step cases match eserc(1) = 4. Within a step, sotto_es = 1 sets the screen up
        ' and any later sub-step only calls the check again.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Nothing is drawn unless memorizza, called with True as its last
                        ' argument, returns "inizio".
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("To divide by a 2-digit number, look for how many times the divisor fits in the dividend: 12 x 8 = 96, so 96 : 12 = 8. If it does not fit exactly, take the largest product that is not greater than the dividend; what is left is the remainder. Press 'Continue' to begin.", 110, 14, 10, 1, True, "", 1)
                            ' The boxes trace both cases of the explanation. 12 x 8 = 96 fits
                            ' exactly, and for 100, 12 x 9 = 108 is too big, so 12 x 8 = 96 is
                            ' used and 100 - 96 = 4 is left.
                            caselle({"96 : 12 = ?", "12 x 8 = 96, so 96 : 12 = 8", "100 : 12 = 8 remainder 4", "12 x 8 = 96 and 100 - 96 = 4"}, 130)
                            att_niente()
                        End If
                    Case Is > 1
                        ' Sub-steps after the first only call att_niente again.
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Calculate 84 : 21: find how many times 21 fits in 84, then write the quotient. Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"84 = 21 x ", "84 : 21 = "}, 130)
                            ' Both boxes expect "4", because 21 x 4 = 84: first as the missing
                            ' factor, then as the quotient.
                            att_scrivi_tab_t_3({"4", "4"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass zeros in place of answers and boxes.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Calculate 87 : 14. 14 fits 6 times in 87 with a remainder: find the product, then the remainder. Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"14 x 6 = ", "Remainder: 87 - 14 x 6 = "}, 130)
                            ' 14 x 6 = 84 is the largest product not above 87, since 14 x 7 = 98.
                            ' The remainder is then 87 - 84 = 3.
                            att_scrivi_tab_t_3({"84", "3"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("How much is 135 : 15? Click the right grey panel (check with a multiplication).", 110, 14, 10, 1, True, "", 1)
                            caselle({"135 : 15 = ?"}, 130)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"9", "8", "90"})
                            ' 15 x 9 = 135, so "9", the first panel, is right and the position is
                            ' 1. The other two give 15 x 8 = 120 and 15 x 90 = 1350.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 312 : 24 = 13 and 437 : 19 = 23 digit by digit, 275 : 13 = 21 remainder 2 with its check,
    ''' and 672 pupils in groups of 32 (21 groups).
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Calculate 312 : 24. 24 does not fit in 3, so divide 31 first; bring down the 2 next to the remainder and divide again. Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"31 : 24 = 1 remainder ", "Bring down 2 and divide: ", "312 : 24 = "}, 130)
                            ' The trace runs as follows. 31 : 24 = 1 with 31 - 24 = 7 left;
                            ' bringing down 2 gives 72, and 72 : 24 = 3. The quotient digits 1 and
                            ' 3 make 13, and 24 x 13 = 312.
                            att_scrivi_tab_t_3({"7", "3", "13"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Calculate 437 : 19 in the same way: divide 43 first, then bring down the 7. Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"43 : 19 = 2 remainder ", "Bring down 7 and divide: ", "437 : 19 = "}, 130)
                            ' 43 : 19 = 2 leaves 43 - 38 = 5. Bringing down 7 gives 57, and 57 :
                            ' 19 = 3, so the quotient is 23, checked by 19 x 23 = 437.
                            att_scrivi_tab_t_3({"5", "3", "23"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Calculate 275 : 13 on a sheet of paper and write the quotient; then check it and find the remainder. Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"Quotient of 275 : 13 = ", "21 x 13 = ", "Remainder: 275 - 21 x 13 = "}, 130)
                            ' 275 : 13 gives 21 because 13 x 21 = 273 and 13 x 22 = 286 is too
                            ' big. The check box expects 273 and the remainder 275 - 273 = 2.
                            att_scrivi_tab_t_3({"21", "273", "2"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("672 pupils are split into groups of 32. How many groups are there? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            caselle({"672 : 32 = ?"}, 130)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"20", "21", "31"})
                            ' 32 x 21 = 672 exactly, with no remainder, so "21", second in the
                            ' list, is right. 32 x 20 = 640 is too small and 32 x 31 = 992 too
                            ' big.
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>Shows the texts in a column of yellow boxes (t8_t from 1) starting at y.</summary>
    Private Sub caselle(testo As Object, y As Integer)
        ' With testo typed Object, UBound is resolved at run time. One text, as in the choice
        ' steps, gives UBound 0 and n = 1.
        Dim n As Integer = UBound(testo) + 1
        ' One box is placed per text from y downward. Box numbers start at 1, which is what the
        ' answer checks refer to.
        p_t8({45}, {500}, testo, calc_posx(40, 0, n, 1), calc_posy(y, 60, n, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>Two exercises of 4 steps, from exercise 1 step 1.</summary>
    Public Sub prep_int()
        ' Four steps for each exercise, matching the four ActiveStep cases written in esercizio01
        ' and esercizio02.
        eserc(1) = 4
        eserc(2) = 4
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ' prep_intervento is called only after every counter has been set for exercise 1, step 1.
        prep_intervento()
    End Sub

    ''' <summary>Runs the current step after an event.</summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>Shows how many exercises follow and runs the current one.</summary>
    Private Sub ritorno()
        ' During exercise 1 the label shows 2 - 1 = 1, and during exercise 2 it shows 0. The
        ' Integer is turned into text on assignment.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' With no Case Else, an esercx other than 1 or 2 shows nothing.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
        End Select
    End Sub
End Module
