''' <summary>
''' Lesson 34, divisions: division is the inverse operation of multiplication. From a
''' multiplication the pupil completes the two divisions it gives, chooses the multiplication that
''' checks a division, and divides by thinking of the times tables.
''' </summary>
Module Lesson34

    ''' <summary>
    ''' 6 x 4 = 24 gives 24 : 4 = 6 and 24 : 6 = 4; then 7 x 5 = 35 and 8 x 9 = 72 are turned into
    ''' divisions, and 7 x 6 = 42 is chosen as the check of 42 : 6 = 7.
    ''' </summary>
    Private Sub esercizio01()
        ' ActiveStep picks one of four steps and sotto_es the phase within it. Sub-step 1 builds
        ' the screen only when memorizza reports "inizio". Any later sub-step passes the event to
        ' the att_ routine used at setup, this time with zero arguments.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Division is the inverse operation of multiplication: if 6 x 4 = 24, then 24 : 4 = 6 and 24 : 6 = 4. To divide, look for the number that, multiplied by the divisor, gives the dividend. Press 'Continue' to begin.", 110, 14, 10, 1, True, "", 1)
                            caselle({"6 x 4 = 24", "24 : 4 = 6", "24 : 6 = 4"}, 130)
                            ' Step 1 only explains the rule and has no answer to check. So
                            ' att_niente is used both at setup and for any later sub-step.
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
                            p_cons8("Use the multiplication in the first box to complete the two divisions. Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"7 x 5 = 35", "35 : 5 = ", "35 : 7 = "}, 130)
                            ' The answers go to boxes 2 and 3, the two divisions, while box 1
                            ' keeps the given multiplication: 35 : 5 = 7 and 35 : 7 = 5.
                            att_scrivi_tab_t_3({"7", "5"}, {2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        ' This is the same checker as at setup, now called with zeros because the
                        ' expected answers were given when the screen was built.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Use the multiplication in the first box to complete the two divisions. Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"8 x 9 = 72", "72 : 9 = ", "72 : 8 = "}, 130)
                            ' This uses the same layout as step 2: 72 : 9 = 8 because 8 x 9 = 72,
                            ' and 72 : 8 = 9 for the same reason.
                            att_scrivi_tab_t_3({"8", "9"}, {2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which multiplication tells you that this division is right? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            caselle({"42 : 6 = 7"}, 130)
                            ' The choices are numbered in list order, so "7 x 6 = 42" is choice 2.
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"42 x 6 = 252", "7 x 6 = 42", "42 - 6 = 36"})
                            ' Choice 2 is right because 7 x 6 = 42 gives back the dividend of 42 :
                            ' 6 = 7. Neither 42 x 6 = 252 nor 42 - 6 = 36 does.
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Three multiplications undone by divisions, three divisions from the times tables, the factor that
    ''' checks 45 : 5 = 9, and 20 sweets shared among 4 children with its check.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Each multiplication gives a division that undoes it. Complete the divisions and press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"3 x 8 = 24, so 24 : 8 = ", "5 x 9 = 45, so 45 : 9 = ", "6 x 7 = 42, so 42 : 7 = "}, 130)
                            ' Each expected answer is the first factor of its multiplication, for
                            ' boxes 1, 2 and 3 in turn: 24 : 8 = 3, 45 : 9 = 5 and 42 : 7 = 6.
                            att_scrivi_tab_t_3({"3", "5", "6"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Solve the divisions by thinking of the times tables: which number multiplied by the divisor gives the dividend? Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"56 : 7 = ", "63 : 9 = ", "48 : 6 = "}, 130)
                            ' The quotients come from the tables: 8 x 7 = 56, 7 x 9 = 63 and 8 x 6
                            ' = 48 give 8, 7 and 8.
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
                            p_cons8("To check this division, by which number do you multiply the result 9? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            caselle({"45 : 5 = 9"}, 130)
                            ' The choices are listed as 9, 45 and 5, so they are choices 1, 2 and
                            ' 3.
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"9", "45", "5"})
                            ' Choice 3, the divisor 5, is right because 9 x 5 = 45 rebuilds the
                            ' dividend.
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
                            p_cons8("20 sweets are shared equally among 4 children. How many sweets does each child get? Write the result, then check it with a multiplication.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"20 : 4 = ", "Check: result x 4 = "}, 130)
                            ' Box 1 expects the quotient 5 and box 2 the product 20, since 5 x 4 =
                            ' 20 gives back the 20 sweets.
                            att_scrivi_tab_t_3({"5", "20"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>Shows the texts in a column of yellow boxes (t8_t from 1) starting at y.</summary>
    Private Sub caselle(testo As Object, y As Integer)
        ' testo is zero-based, so UBound + 1 is the number of texts, for example 3 for {"7 x 5 =
        ' 35", "35 : 5 = ", "35 : 7 = "}. That count is passed to both position helpers.
        Dim n As Integer = UBound(testo) + 1
        ' The font size 18 is multiplied by FontScale, so the box text follows the current scale.
        p_t8({45}, {500}, testo, calc_posx(40, 0, n, 1), calc_posy(y, 60, n, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>Two exercises of 4 steps, from exercise 1 step 1.</summary>
    Public Sub prep_int()
        ' Both entries go with the four ActiveStep branches in each exercise. ult_eserc = 2 goes
        ' with the two cases in ritorno, so changing the number of exercises or steps means
        ' changing these together.
        eserc(1) = 4
        eserc(2) = 4
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ' prep_intervento is called only after every counter above is set, so it sees the reset
        ' state.
        prep_intervento()
    End Sub

    ''' <summary>Runs the current step after an event.</summary>
    Public Sub ritorno_int()
        ' This is the public entry point, and the dispatch stays private in ritorno.
        ritorno()
    End Sub

    ''' <summary>Shows how many exercises follow and runs the current one.</summary>
    Private Sub ritorno()
        ' The counter shows ult_eserc - esercx: 2 - 1 = 1 during exercise 1 and 2 - 2 = 0 during
        ' exercise 2.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' Only esercx values 1 and 2 run an exercise; any other value runs none.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
        End Select
    End Sub
End Module
