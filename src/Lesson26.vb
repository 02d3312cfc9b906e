''' <summary>
''' Runs a two-problem arithmetic lesson in which each problem is a fixed series of numbered steps.
''' ritorno selects the problem from esercx, and each problem sub then selects a step from the
''' shared ActiveStep and sotto_es. A step builds its screen and arms its input routine only on
''' sub-step 1, and only when ExerciseGenerator.memorizza returns "inizio". On later sub-steps, most
''' steps call the same routine again with zero placeholders. prep_int must run first to set the
''' step counts and reset the indices, and inizio then either prepares the screen or unloads
''' everything and redraws the current problem.
''' </summary>
Module Lesson26
    ''' <summary>
    ''' Tuna-can problem in ten steps. Step 1 lays out the text and cards, step 2 collects 2.2 hg
    ''' gross, 40 g tare and 75 cans, and steps 3 to 5 give 40 g = 0.4 hg and 2.2 − 0.4 = 1.8. Steps
    ''' 6 and 7 work out 1.8 × 75 = 135, steps 8 and 9 take the answers 1.8 hg and 135 hg, and step
    ''' 10 closes the problem.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Setup runs only when memorizza returns "inizio". Any other return leaves
                        ' sub-step 1 doing nothing, and every later step follows the same pattern.
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim t1 As Object = "Solve this three‑step problem. Press 'Continue' to begin."
                                Dim tc As Object = ""
                                prep_cons.p_cons8(t1, 90, 14, 12, 9, True, tc, 3)
                                Dim nDB As Object = "probl_22"
                                Dim nfi As Object = "f.i.n.e.22"
                                prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, nDB, nfi)
                                ' Three data lines are followed by two question lines. The data
                                ' lines share si 350 and the questions share 550, and fi steps by
                                ' 30 within each group.
                                Dim t As Object = {"Gross weight of a can of tuna =  ", "Tare of a can of tuna = ", "Number of cans = ", "The net weight of one can of tuna is ....... hg.", "The net weight of all the cans of tuna is ....... hg."}
                                Dim co As Object = {Color.Black}
                                Dim fo As Object = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                                Dim si As Object = {350, 350, 350, 550, 550}
                                Dim ri As Object = {28}
                                Dim sgr As Object = {1, 1, 1, 1, 1}
                                Dim fi As Object = {250, 280, 310, 540, 570}
                                Dim coc As Object = {Color.Yellow}
                                prep_tx.p_t(ri, si, t, sgr, fi, coc, co, fo)

                                ' Three cards start empty and are spaced 35 apart (419, 454, 489).
                                ' Steps 3, 4 and 6 target them by number 1, 2 and 3.
                                Dim si1 As Object = {250}
                                Dim ri1 As Object = {30}
                                Dim sgr1 As Object = {1, 1, 1}
                                Dim fi1 As Object = {419, 454, 489}
                                Dim coc1 As Object = {Color.White}
                                Dim s1 As Object = {"", "", ""}
                                Dim nc1 As Object = 14
                                prep_tx.p_t2_7(si1, ri1, sgr1, fi1, coc1, s1, nc1)

                                Dim si2 As Object = {100}
                                Dim ri2 As Object = {20}
                                Dim sgr2 As Object = {1, 1, 1}
                                Dim fi2 As Object = {230, 400, 520}
                                Dim coc2 As Object = {Color.LightCyan}
                                ' Each heading's fi value sits just before its group: 230 before
                                ' the data at 250, 400 before the cards at 419, and 520 before the
                                ' questions at 540.
                                Dim s2 As Object = {"Data", "Operations", "Answers"}
                                Dim nc2 As Object = 10
                                prep_la.p_l2_7(ri2, si2, sgr2, fi2, s2, nc2, coc2)
                                ' Step 1 arms only att_niente, both after setup and on later
                                ' sub-steps.
                                attiva.att_niente()

                        End Select
                    ' For sotto_es above 1 the layout is not rebuilt; only the activation call
                    ' repeats.
                    Case > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                prep_cons.p_cons3("Complete the data section by writing the number related to that item.", prep_testo.spieg_scrivi, 2)
                                Dim in0 As Object = {1, 2, 3, 4}
                                ' Expected entries in item order, with units as part of the text:
                                ' gross 2.2hg, tare 40g and 75 cans.
                                Dim st As Object = {"2.2hg", "40g", "75"}
                                attiva_scrivi.att_scrivi_tab_t_3(st, in0, Cards, True)
                        End Select
                    Case > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                prep_cons.p_cons1("Write the first operation (equivalence) on the white card and then press 'Enter'.")
                                ' Both entries are identical. The tare is converted because the
                                ' gross weight is in hectograms: 40 g / 100 = 0.4 hg. The second
                                ' argument, 1, selects the first card, as 2 and 3 do in steps 4
                                ' and 6.
                                Dim st As Object = {"40g=0.4hg", "40g=0.4hg"}
                                attiva_scrivi.att_scrivi_etich_mult_t2_3(st, 1, True)
                        End Select
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                prep_cons.p_cons3("Write the second operation in the second white box without the result and then press 'Enter'.", "", 3)
                                ' The subtraction is accepted with or without a trailing "=",
                                ' because its result is worked on the grid in step 5 and written
                                ' in step 6.
                                Dim st As Object = {"2.2-0.4", "2.2-0.4="}
                                attiva_scrivi.att_scrivi_etich_mult_t2_3(st, 2, True)
                        End Select
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                prep_cons.p_cons3("Do the operation on the grid (read the explanations beside it).", prep_testo.spieg_operaz, 1)
                                ' The decimal mark rides on the units cell ("2.", "0.") so units
                                ' sit in column 3 above units and tenths in column 4 align. Row 2
                                ' holds the minuend and the sign, row 3 the subtrahend and "=".
                                Dim t1 As Object = {"2.", "2", "-", "0.", "4", "="}
                                Dim t2 As Object = {2, 3, 4, 2, 3, 4}
                                Dim t3 As Object = {2, 2, 2, 3, 3, 3}
                                Dim mu As Object = {2}
                                Dim du As Object = {4}
                                Dim tr As Object = {3}
                                Dim mui As Object = 1
                                Dim dui As Object
                                Dim tri As Object
                                Dim fo0 As Object = 14
                                dui = 5
                                tri = 5
                                prep_operaz.p_operaz(300, 400, 30, 30, dui, tri, t1, t2, t3, mu, du, tr, fo0, mui)
                                ' Reading mur and dur as the same kind of positions as t2 and t3,
                                ' "8" lands at 3,4 under the tenths digits "2" and "4" at column
                                ' 3. "1" and "." land at 2,4 under "2." and "0.", which reads 1.8.
                                Dim s As Object = {"8", "1", "."}
                                Dim ti As Object = {"Write the result"}
                                Dim mur As Object = {3, 2, 2}
                                Dim dur As Object = {4, 4, 4}
                                ' New Integer(0) {} makes a one-element array whose only item is
                                ' 0.
                                Dim virg As Object = New Integer(0) {}
                                Dim tep As Object = New Integer(0) {}
                                attiva.att_operaz_virgola(s, mur, dur, virg, ti, tep, dui, tri, mui)
                        End Select
                    Case > 1
                        attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Clears the step 5 grid. Its 25 OperationBoxes equal dui × tri =
                                ' 5 × 5. LoopIndex is shared state, so each loop resets it to 1,
                                ' and because Do…Loop While runs the body before testing, indices
                                ' 1 to 25 and 1 to 2 must exist.
                                LoopIndex = 1
                                Do
                                    OperationBoxes(LoopIndex).visible = False
                                    LoopIndex += 1
                                Loop While LoopIndex <= 25
                                LoopIndex = 1
                                Do
                                    LineBoxes(LoopIndex).visible = False
                                    LoopIndex += 1
                                Loop While LoopIndex <= 2
                                LoopIndex = 1
                                Do
                                    LineBoxes(LoopIndex).tag = ""
                                    LoopIndex += 1
                                Loop While LoopIndex <= 2
                                MainForm.curs.Visible = False
                                AnswerBoxes(2).Text = "2.2 - 0.4 = 1.8"
                                prep_cons.p_cons3("Write the third operation without the result in the third white card, then press 'Enter'.", "", 3)
                                ' Either factor order is accepted, with or without "=": 1.8 hg per
                                ' can times 75 cans.
                                Dim st As Object = {"1.8x75", "1.8x75=", "75x1.8", "75x1.8="}
                                attiva_scrivi.att_scrivi_etich_mult_t2_3(st, 3, True)
                        End Select
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                prep_cons.p_cons3("Carry out the operation on the grid (read the explanations beside it).", prep_testo.spieg_operaz, 1)
                                ' 1.8 sits on row 2 at columns 4–5 with "x" at 6, and 75 sits on
                                ' row 3 right under it with "=" at 6.
                                Dim t1 As Object = {"1.", "8", "x", "7", "5", "="}
                                Dim t2 As Object = {4, 5, 6, 4, 5, 6}
                                Dim t3 As Object = {2, 2, 2, 3, 3, 3}
                                Dim mu As Object = {4, 2}
                                Dim du As Object = {4, 6}
                                Dim tr As Object = {3, 4}
                                Dim mui As Object = 1
                                Dim dui As Object
                                Dim tri As Object
                                Dim fo0 As Object = 14
                                dui = 7
                                tri = 7
                                prep_operaz.p_operaz(340, 280, 30, 30, dui, tri, t1, t2, t3, mu, du, tr, fo0, mui)
                                ' Read as t3b/dur pairs, row 4 holds 90 (18 × 5). Row 5 holds 126
                                ' with "-" as the placeholder at 5, giving 1260 (18 × 70). Row 6
                                ' holds 1350, and the "." shares cell 4,6 with "5", giving 135.0 =
                                ' 1.8 × 75.
                                Dim s As Object = {"0", "9", "-", "6", "2", "1", "0", "5", "3", "1", "."}
                                Dim ti As Object = {"Write the result"}
                                Dim t3b As Object = {5, 4, 5, 4, 3, 2, 5, 4, 3, 2, 4}
                                Dim dur As Object = {4, 4, 5, 5, 5, 5, 6, 6, 6, 6, 6}
                                Dim mur As Object = {6}
                                Dim tep As Object = New Integer(0) {}
                                ' Unlike step 5, the position arrays t3b and dur fill the second
                                ' and third arguments here, and mur = {6} takes the fourth, where
                                ' step 5 passed virg.
                                attiva.att_operaz_virgola(s, t3b, dur, mur, ti, tep, dui, tri, mui)
                        End Select
                    Case > 1
                        attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Hides 49 boxes this time, matching dui × tri = 7 × 7 from the
                                ' multiplication grid in step 7, where step 6 hid 5 × 5 = 25.
                                LoopIndex = 1
                                Do
                                    OperationBoxes(LoopIndex).visible = False
                                    LoopIndex += 1
                                Loop While LoopIndex <= 49
                                LoopIndex = 1
                                Do
                                    LineBoxes(LoopIndex).visible = False
                                    LoopIndex += 1
                                Loop While LoopIndex <= 2
                                LoopIndex = 1
                                Do
                                    LineBoxes(LoopIndex).tag = ""
                                    LoopIndex += 1
                                Loop While LoopIndex <= 2
                                MainForm.curs.Visible = False
                                ' The third box gets the finished multiplication, since step 6
                                ' accepted it without the result.
                                AnswerBoxes(3).Text = "1.8 x 75 = 135"
                                prep_cons.p_cons3("Complete the card with the answer.", prep_testo.spieg_scrivi_etich_mezzo_t, 1)
                                ' The expected answer is 1.8 with " hg." as the unit, written on
                                ' Cards(4), the first question line: the net weight of one can.
                                Dim r As Object = "1.8"
                                Dim u As Object = " hg."
                                vecchie.att_scrivi_etich_mezzo_t(r, Cards(4), u, 7, True)
                        End Select
                    Case > 1
                        ' Unlike the other steps, the later sub-step repeats the full call with
                        ' the real arguments instead of zero placeholders.
                        Dim r As Object = "1.8"
                        Dim u As Object = " hg."
                        vecchie.att_scrivi_etich_mezzo_t(r, Cards(4), u, 7, True)
                End Select
            Case 9
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                prep_cons.p_cons3("Complete the box with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' 135 hg on Cards(5), the second question line: 1.8 hg × 75 cans.
                                Dim r As Object = "135"
                                Dim u As Object = " hg."
                                vecchie.att_scrivi_etich_mezzo_t(r, Cards(5), u, 7, True)
                        End Select
                    Case > 1
                        Dim r As Object = "135"
                        Dim u As Object = " hg."
                        vecchie.att_scrivi_etich_mezzo_t(r, Cards(5), u, 7, True)
                End Select
            Case 10
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                prep_cons.p_cons1("The problem is finished, you may proceed.")
                                attiva.att_niente()
                        End Select
                    Case > 1
                        attiva.att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Jam-jar problem in eight steps with the same layout as esercizio01 but four text lines. The
    ''' data are 34 jars, 500 g net and 250 g tare, so 500 + 250 = 750 g per jar, 750 × 34 = 25500
    ''' g, and 25500 g = 25.5 kg, which is taken as the answer in step 7.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim t1 As Object = "Solve this three‑step problem. Press 'Continue' to begin."
                                Dim tc As Object = ""
                                prep_cons.p_cons8(t1, 90, 14, 12, 9, True, tc, 3)
                                Dim nDB As Object = "probl_23"
                                Dim nfi As Object = "f.i.n.e.23"
                                prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, nDB, nfi)
                                ' Three data lines and one question line, so Cards(4) is the only
                                ' answer card in this problem.
                                Dim t As Object = {"Jars of jam =  ", "Net weight of one jar of jam = ", "Tare of one jar of jam = ", "34 jars of jam weigh ....... kg."}
                                Dim co As Object = {Color.Black}
                                Dim fo As Object = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                                Dim si As Object = {350, 350, 350, 550}
                                Dim ri As Object = {28}
                                Dim sgr As Object = {1, 1, 1, 1}
                                Dim fi As Object = {250, 280, 310, 540}
                                Dim coc As Object = {Color.Yellow}
                                prep_tx.p_t(ri, si, t, sgr, fi, coc, co, fo)

                                Dim si1 As Object = {250}
                                Dim ri1 As Object = {30}
                                Dim sgr1 As Object = {1, 1, 1}
                                Dim fi1 As Object = {419, 454, 489}
                                Dim coc1 As Object = {Color.White}
                                Dim s1 As Object = {"", "", ""}
                                Dim nc1 As Object = 14
                                prep_tx.p_t2_7(si1, ri1, sgr1, fi1, coc1, s1, nc1)

                                Dim si2 As Object = {100}
                                Dim ri2 As Object = {20}
                                Dim sgr2 As Object = {1, 1, 1}
                                Dim fi2 As Object = {230, 400, 520}
                                Dim coc2 As Object = {Color.LightCyan}
                                Dim s2 As Object = {"Data", "Operations", "Answer"}
                                Dim nc2 As Object = 10
                                prep_la.p_l2_7(ri2, si2, sgr2, fi2, s2, nc2, coc2)
                                attiva.att_niente()

                        End Select
                    Case > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                prep_cons.p_cons3("Complete the data section by writing the number related to that item.", prep_testo.spieg_scrivi, 2)
                                Dim in0 As Object = {1, 2, 3, 4}
                                ' Expected entries in item order: 34 jars, 500g net and 250g tare.
                                Dim st As Object = {"34", "500g", "250g"}
                                attiva_scrivi.att_scrivi_tab_t_3(st, in0, Cards, True)
                        End Select
                    Case > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                prep_cons.p_cons1("Write the first operation with its result on the white card and then press 'Enter'.")
                                ' This operation is typed with its result, and either addend order
                                ' is accepted: 500 + 250 = 750 g gross per jar.
                                Dim st As Object = {"500+250=750", "250+500=750"}
                                attiva_scrivi.att_scrivi_etich_mult_t2_3(st, 1, True)
                        End Select
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                prep_cons.p_cons3("Write the second operation in the second white box without the result and then press 'Enter'.", "", 3)
                                ' The grid computes the product in step 5, so it is accepted in
                                ' either factor order and with or without "=".
                                Dim st As Object = {"750x34", "750x34=", "34x750", "34x750="}
                                attiva_scrivi.att_scrivi_etich_mult_t2_3(st, 2, True)
                        End Select
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                prep_cons.p_cons3("Carry out the operation on the grid (read the explanations beside it).", prep_testo.spieg_operaz, 1)
                                ' 750 sits on row 2 at columns 4–6 with "x" at 7, and 34 sits on
                                ' row 3 at 5–6 with "=" at 7.
                                Dim t1 As Object = {"7", "5", "0", "x", "3", "4", "="}
                                Dim t2 As Object = {4, 5, 6, 7, 5, 6, 7}
                                Dim t3 As Object = {2, 2, 2, 2, 3, 3, 3}
                                Dim mu As Object = {3, 2}
                                Dim du As Object = {4, 6}
                                Dim tr As Object = {4, 5}
                                Dim mui As Object = 1
                                Dim dui As Object
                                Dim tri As Object
                                Dim fo0 As Object = 14
                                dui = 8
                                tri = 7
                                prep_operaz.p_operaz(310, 320, 30, 30, dui, tri, t1, t2, t3, mu, du, tr, fo0, mui)
                                ' Read as t3b/dur pairs, row 4 holds 3000 (750 × 4). Row 5 holds
                                ' 2250 with "-" as the placeholder at 6, giving 22500 (750 × 30).
                                ' Row 6 holds their sum, 25500.
                                Dim s As Object = {"0", "0", "0", "3", "-", "0", "5", "2", "2", "0", "0", "5", "5", "2"}
                                Dim ti As Object = {"Write the result"}
                                Dim t3b As Object = {6, 5, 4, 3, 6, 5, 4, 3, 2, 6, 5, 4, 3, 2}
                                Dim dur As Object = {4, 4, 4, 4, 5, 5, 5, 5, 5, 6, 6, 6, 6, 6}
                                Dim mur As Object = {9}
                                Dim tep As Object = New Integer(0) {}
                                attiva.att_operaz_virgola(s, t3b, dur, mur, ti, tep, dui, tri, mui)
                        End Select
                    Case > 1
                        attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Hides 56 boxes, matching dui × tri = 8 × 7 from step 5, and 4
                                ' line boxes where the first problem hid 2.
                                LoopIndex = 1
                                Do
                                    OperationBoxes(LoopIndex).visible = False
                                    LoopIndex += 1
                                Loop While LoopIndex <= 56
                                LoopIndex = 1
                                Do
                                    LineBoxes(LoopIndex).visible = False
                                    LoopIndex += 1
                                Loop While LoopIndex <= 4
                                LoopIndex = 1
                                Do
                                    LineBoxes(LoopIndex).tag = ""
                                    LoopIndex += 1
                                Loop While LoopIndex <= 4
                                MainForm.curs.Visible = False
                                ' The full product is shown here because step 4 took the operation
                                ' without its result.
                                AnswerBoxes(2).Text = "750 x 34 = 25500"
                                prep_cons.p_cons3("Write the third operation (equivalence) on the third white card, then press 'Enter'.", "", 3)
                                ' Both entries are identical: 25500 g / 1000 = 25.5 kg, since the
                                ' question asks for kilograms.
                                Dim st As Object = {"25500g=25.5kg", "25500g=25.5kg"}
                                attiva_scrivi.att_scrivi_etich_mult_t2_3(st, 3, True)
                        End Select
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                prep_cons.p_cons3("Complete the card with the answer.", prep_testo.spieg_scrivi_etich_mezzo_t, 1)
                                ' The expected answer is 25.5 with unit " kg.", and a later
                                ' sub-step repeats the same full call.
                                Dim r As Object = "25.5"
                                Dim u As Object = " kg."
                                vecchie.att_scrivi_etich_mezzo_t(r, Cards(4), u, 7, True)
                        End Select
                    Case > 1
                        Dim r As Object = "25.5"
                        Dim u As Object = " kg."
                        vecchie.att_scrivi_etich_mezzo_t(r, Cards(4), u, 7, True)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                prep_cons.p_cons1("The problem is finished, you may proceed.")
                                attiva.att_niente()
                        End Select
                    Case > 1
                        attiva.att_niente()
                End Select
        End Select
    End Sub
    Private Sub esercizio03()

    End Sub
    Private Sub esercizio04()

    End Sub
    Private Sub esercizio05()

    End Sub
    Private Sub esercizio06()

    End Sub
    Private Sub esercizio07()

    End Sub
    Private Sub esercizio08()

    End Sub
    Private Sub esercizio09()

    End Sub
    Private Sub esercizio10()

    End Sub
    Private Sub esercizio11()

    End Sub
    Private Sub esercizio12()

    End Sub

    ''' <summary>
    ''' The entry point branches on MainForm.rit: when hidden it prepares the screen, and when shown
    ''' it unloads and redraws the current problem.
    ''' </summary>
    Public Sub inizio()

        ' The ElseIf tests the opposite value, so between them the two branches cover both states.
        If MainForm.rit.Visible = False Then
            ScreenPreparer.p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            ' n_intervento is zeroed and everything unloaded before ritorno redraws. ritorno uses
            ' esercx, ActiveStep and sotto_es as they stand and does not reset them.
            n_intervento = 0
            ExerciseGenerator.scarica_tutto()
            ritorno()
        End If

    End Sub
    ''' <summary>
    ''' Sets the per-problem step counts and start indices, then hands over to
    ''' ScreenPreparer.prep_intervento. It must run before ritorno, which reads esercx and
    ''' ult_eserc.
    ''' </summary>
    Public Sub prep_int()

        ' 10 matches the ten step cases in esercizio01, and 8 matches the eight in esercizio02.
        eserc(1) = 10 'numero di modalità
        eserc(2) = 8
        eserc(3) = 0
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ult_eserc = 2 is the number of the last problem. With esercx = 1, ritorno shows 2 − 1 =
        ' 1 in conta_es.
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0 'indica un intervneto della stessa modalità. il primo è 0.
        ' Called last, after every counter above is set.
        ScreenPreparer.prep_intervento()
    End Sub
    ''' <summary>
    ''' A public wrapper, so code outside the module can reach the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Shows ult_eserc − esercx in conta_es, which is 1 for the first problem and 0 for the second,
    ''' then runs the problem sub for esercx. A value outside 1–12 matches no case and runs nothing.
    ''' </summary>
    Private Sub ritorno()
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
            Case 4
                esercizio04()
            Case 5
                esercizio05()
            Case 6
                esercizio06()
            Case 7
                esercizio07()
            Case 8
                esercizio08()
            Case 9
                esercizio09()
            Case 10
                esercizio10()
            Case 11
                esercizio11()
            Case 12
                esercizio12()
        End Select
    End Sub

End Module
