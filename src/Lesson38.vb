''' <summary>
''' Lesson 38, calculation: multiplications with a 2-digit multiplicand. The multiplier is split
''' into units and tens (or the multiplicand into tens and units), the partial products are
''' added, and the pupil then multiplies directly and recognises the right way to split.
''' </summary>
Module Lesson38

    ''' <summary>
    ''' 23 x 14 = 23 x 4 + 23 x 10 = 92 + 230 = 322 is shown; 32 x 13 = 416 and 25 x 12 = 300 are
    ''' worked the same way, and 21 x 15 = 315 is chosen.
    ''' </summary>
    Private Sub esercizio01()
        ' ActiveStep picks one of the four steps (prep_int sets four per exercise) and sotto_es
        ' the stage within it. Each step builds its screen only when memorizza returns "inizio".
        ' Any later stage, where sotto_es is above 1, only calls that step's answer routine again.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("To multiply a 2-digit number by 14, split 14 into 4 units and 1 ten: first multiply by 4, then by 10 (add a zero), then add the two products. So 23 x 14 = 92 + 230 = 322. Press 'Continue' to begin.", 110, 14, 10, 1, True, "", 1)
                            caselle({"23 x 14 = ?", "23 x 4 = 92", "23 x 10 = 230", "92 + 230 = 322"}, 130)
                            ' Step 1 asks for no answer: att_niente runs both at setup and at
                            ' later stages, so the pupil only reads the worked split 23 x 4 = 92,
                            ' 23 x 10 = 230, 92 + 230 = 322.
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
                            p_cons8("Calculate 32 x 13: multiply by the units, then by the ten; the sum of the two products is the result. Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            ' caselle numbers its boxes in t8_t from 1 in array order. The answers
                            ' and the index list {1, 2, 3} passed next must follow the same order:
                            ' 32 x 3 = 96 goes in box 1, 32 x 10 = 320 in box 2, and 96 + 320 =
                            ' 416 in box 3.
                            caselle({"32 x 3 = ", "32 x 10 = ", "32 x 13 = "}, 130)
                            att_scrivi_tab_t_3({"96", "320", "416"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        ' Later stages pass zero placeholders; the answer and index lists appear
                        ' only in the setup call.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Calculate 25 x 12 in the same way. Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"25 x 2 = ", "25 x 10 = ", "25 x 12 = "}, 130)
                            ' 25 x 2 = 50 and 25 x 10 = 250, so 50 + 250 = 300; the answers are
                            ' strings in box order.
                            att_scrivi_tab_t_3({"50", "250", "300"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("How much is 21 x 15? Work it out as before (21 x 5 and 21 x 10), then click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            caselle({"21 x 15 = ?"}, 130)
                            ' Three grey panels are laid out with calc_posx/calc_posy for 3 items.
                            ' The 2 given to att_risposta_c matches the second text: 21 x 5 = 105
                            ' and 21 x 10 = 210 give 105 + 210 = 315.
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"126", "315", "215"})
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 34 x 6 = 180 + 24 = 204 split by tens and units, 47 x 23 = 141 + 940 = 1081 with 2 tens in
    ''' the multiplier, 18 x 12 = 216 and 56 x 11 = 616 directly, and the right split of 36 x 24.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Calculate 34 x 6 by splitting 34 into 3 tens and 4 units: multiply each part by 6; the sum is the result. Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            ' Here the multiplicand is split instead of the multiplier: 30 x 6 =
                            ' 180 and 4 x 6 = 24, so 180 + 24 = 204.
                            caselle({"30 x 6 = ", "4 x 6 = ", "34 x 6 = "}, 130)
                            att_scrivi_tab_t_3({"180", "24", "204"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Calculate 47 x 23: multiply 47 by the 3 units, then by the 2 tens (47 x 20); the sum is the result. Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"47 x 3 = ", "47 x 20 = ", "47 x 23 = "}, 130)
                            ' The tens product is by 20, not by 10: 47 x 3 = 141, 47 x 20 = 940,
                            ' 141 + 940 = 1081. The four-digit result is still one string.
                            att_scrivi_tab_t_3({"141", "940", "1081"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Now calculate these multiplications by yourself (you may use a sheet of paper). Press 'Enter' after each result.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"18 x 12 = ", "56 x 11 = "}, 130)
                            ' Only two boxes are shown, so the index list is {1, 2}. For example,
                            ' 18 x 12 = 36 + 180 = 216 and 56 x 11 = 56 + 560 = 616.
                            att_scrivi_tab_t_3({"216", "616"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which is the right way to calculate 36 x 24? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            caselle({"36 x 24 = ?"}, 130)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"36 x 4 + 36 x 20", "36 x 4 + 36 x 2", "36 x 20 + 4"})
                            ' Answer 1 is "36 x 4 + 36 x 20", which is 144 + 720 = 864. The second
                            ' text multiplies by 2 instead of 20, and the third adds 4 without
                            ' multiplying.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>Shows the texts in a column of yellow boxes (t8_t from 1) starting at y.</summary>
    Private Sub caselle(testo As Object, y As Integer)
        ' UBound gives the last index, so n is the element count: a 3-text array gives n = 3
        ' boxes.
        Dim n As Integer = UBound(testo) + 1
        ' Colours and font are passed as one-element arrays. The font size is 18 scaled by
        ' FontScale.
        p_t8({45}, {500}, testo, calc_posx(40, 0, n, 1), calc_posy(y, 60, n, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>Two exercises of 4 steps, from exercise 1 step 1.</summary>
    Public Sub prep_int()
        ' eserc(k) holds the step count of exercise k; each exercise below has four ActiveStep
        ' cases.
        eserc(1) = 4
        eserc(2) = 4
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ' prep_intervento runs last, after every counter has been reset.
        prep_intervento()
    End Sub

    ''' <summary>Runs the current step after an event.</summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>Shows how many exercises follow and runs the current one.</summary>
    Private Sub ritorno()
        ' The Integer difference is shown as text: 1 while exercise 1 runs, 0 during exercise 2.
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
