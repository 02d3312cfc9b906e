''' <summary>
''' Runs two guided word problems one step at a time. prep_int loads the step count for each
''' exercise and resets the counters, and ritorno picks the exercise routine from esercx. Each
''' exercise routine branches on ActiveStep and then sotto_es. On the first sub-step, when memorizza
''' returns "inizio", it draws prompts and cards and arms an att_ routine with the expected answers;
''' on later sub-steps it calls the same att_ routine with zero arguments. Steps share Cards,
''' OperationBoxes, LineBoxes, AnswerBoxes and LoopIndex, so a step often tears down what the
''' previous step drew. Exercises 3 to 12 are empty.
''' </summary>
Module Lesson57
    ''' <summary>
    ''' Field-area problem worked in three operations: 82.5 : 3 = 27.5, then 27.5 x 2 = 55 for the
    ''' shorter side (2/3 of the longer one), then 82.5 x 55 = 4537.5 m². Its ten ActiveStep cases
    ''' match eserc(1) = 10 set in prep_int.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                ' Every step uses the same shape: setup runs only when sotto_es is 1 and memorizza
                ' returns "inizio", and any higher sotto_es re-enters the step's att_ routine
                ' without setup.
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Solve this problem using three operations. Press 'Continue' to begin.", 90, 14, 12, 9, True, "", 3)
                                p_rtb(120, 560, 0, 90, Color.Yellow, "probl_41", "f.i.n.e.41") 'testo problema
                                ' Five texts are placed as data rows. The data step later fills
                                ' only Cards 1 and 2, and the answer step writes into Cards(5), so
                                ' Cards(3) and Cards(4) are hidden here and take no input.
                                p_t({28}, {350, 520, 300, 300, 550}, {"Length of the longer side of the field = ", "Length of the shorter side of the field (as a fraction) = ", "Cost of a large classroom = ", "Cost of a small classroom = ", "The area of the field is ....... m²."}, {1, 1, 1, 1, 1}, {250, 280, 310, 340, 540}, {Color.Yellow}, {Color.Black}, {New Font("arial", (12 * FontScale), FontStyle.Bold)}) 'riquadri dati
                                Cards(3).Visible = False
                                Cards(4).Visible = False
                                p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, {Color.White}, {"", "", ""}, 14)
                                prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Data", "Operations", "Answers"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select
                    ' After setup nothing is checked on this opening screen; att_niente is called
                    ' again on each later sub-step.
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the data section by writing the correct number for each item.", spieg_scrivi, 2)
                                ' The expected entries "82.5m" and "2/3" go to cards 1 and 2, in
                                ' the same order as the index array.
                                att_scrivi_tab_t_3({"82.5m", "2/3"}, {1, 2}, Cards, True)
                        End Select
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the first operation without the result in the white card and then press 'Enter'.")
                                ' All four accepted spellings are the division with or without a
                                ' trailing "=", so the student must leave out the result.
                                att_scrivi_etich_mult_t2_2({"82.5:3", "82.5:3=", "82.5:3", "82.5:3="}, 1)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Work out the calculation on the grid paper (read the explanations on the side).", spieg_operaz, 1)
                                ' The 11 and 6 passed here set the size of this calculation grid.
                                ' Step 5 hides OperationBoxes 1 to 66, which is 11 x 6, so these
                                ' two arguments and that loop bound must change together.
                                p_operaz(240, 350, 30, 30, 11, 6, {"8", "2.", "5", ":", "3", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {6}, 14, 0)
                                ' The expected digits of 82.5 : 3 = 27.5 and the decimal point are
                                ' listed with their column and row positions in two parallel
                                ' arrays. All three arrays must keep the same length, here nine
                                ' entries.
                                att_operaz_virgola({"2", "2", "2", "7", "1", "5", ".", "5", "0"}, {8, 2, 3, 9, 3, 4, 9, 10, 4}, {2, 3, 3, 2, 4, 4, 2, 2, 5}, {0}, {"Write the result"}, {0}, 11, 6, 0)
                        End Select
                    Case Is > 1
                        ' The zero-filled call keeps the grid check running on later sub-steps
                        ' without passing new expected values.
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Tear-down of the step 4 grid: the bound 66 must equal the cell
                                ' count of the grid just used. A smaller bound would leave cells
                                ' of the old calculation visible.
                                LoopIndex = 1
                                Do Until LoopIndex > 66
                                    OperationBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop
                                ' LineBoxes 1 to 10 get their tags cleared and are then hidden, so
                                ' no leftover tag carries into the next grid. Exercise 2 clears
                                ' only LineBoxes 1 and 2.
                                LoopIndex = 1
                                Do Until LoopIndex > 10
                                    LineBoxes(LoopIndex).tag = ""
                                    LoopIndex = LoopIndex + 1
                                Loop
                                LoopIndex = 1
                                Do Until LoopIndex > 10
                                    LineBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop
                                MainForm.curs.Visible = False
                                ' The finished first operation, result included, goes into answer
                                ' box 1 before the student moves to the second white card.
                                AnswerBoxes(1).Text = "82.5 : 3 = 27.5"
                                p_cons3("Write the second operation in the second white box without the result and then press 'Enter'.", "", 3)
                                ' Both operand orders are accepted, each with or without "=",
                                ' because the multiplication is commutative. The 2 selects the
                                ' second white card.
                                att_scrivi_etich_mult_t2_3({"27.5x2", "27.5x2=", "2x27.5", "2x27.5="}, 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Work out the calculation on the grid paper (read the explanations on the side).", spieg_operaz, 1)
                                ' A 6 x 5 grid, matching the 30 OperationBoxes hidden in step 7.
                                p_operaz(310, 320, 30, 30, 6, 5, {"2", "7.", "5", "x", "2", "="}, {2, 3, 4, 5, 4, 5}, {2, 2, 2, 2, 3, 3}, {2}, {4}, {4}, 14, 1)
                                ' Expected result 55.0: digits and point with their columns and
                                ' rows, all placed in grid row 4.
                                att_operaz_virgola({"0", "5", "5", "."}, {4, 3, 2, 3}, {4, 4, 4, 4}, {9}, {"Write the result"}, {0}, 6, 5, 1)
                        End Select
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Bound 30 = 6 x 5, the size of the step 6 grid.
                                LoopIndex = 1
                                Do Until LoopIndex > 30
                                    OperationBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop
                                LoopIndex = 1
                                Do Until LoopIndex > 10
                                    LineBoxes(LoopIndex).tag = ""
                                    LoopIndex = LoopIndex + 1
                                Loop
                                LoopIndex = 1
                                Do Until LoopIndex > 10
                                    LineBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop
                                MainForm.curs.Visible = False
                                ' The second result, 55, is the shorter side of the field and
                                ' becomes a factor in the third operation.
                                AnswerBoxes(2).Text = "27.5 x 2 = 55"
                                p_cons3("Write the third operation without the result in the third white card and then press 'Enter'.", "", 3)
                                ' Expected entries for card 3, again in either operand order, with
                                ' or without "=".
                                att_scrivi_etich_mult_t2_3({"82.5x55", "82.5x55=", "55x82.5", "55x82.5="}, 3, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Work out the calculation on the grid paper (read the explanations on the side).", spieg_operaz, 1)
                                ' An 8 x 7 grid for a two-digit multiplier. Two entries in each of
                                ' the three small arrays fit the two partial-product rows written
                                ' next.
                                p_operaz(310, 350, 30, 30, 8, 7, {"8", "2.", "5", "x", "5", "5", "="}, {4, 5, 6, 7, 5, 6, 7}, {2, 2, 2, 2, 3, 3, 3}, {3, 2}, {4, 6}, {5, 5}, 14, 1)
                                ' Fifteen expected entries: the first partial product, a "-"
                                ' placeholder, the second partial product shifted one column left,
                                ' their sum 4537.5 in row 6, and the decimal point. All three
                                ' arrays must stay fifteen long.
                                att_operaz_virgola({"5", "2", "1", "4", "-", "5", "2", "1", "4", "5", "7", "3", "5", "4", "."}, {6, 5, 4, 3, 6, 5, 4, 3, 2, 6, 5, 4, 3, 2, 5}, {4, 4, 4, 4, 5, 5, 5, 5, 5, 6, 6, 6, 6, 6, 6}, {9}, {"Write the result"}, {0}, 8, 7, 1)
                        End Select
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 9
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Bound 56 = 8 x 7, the size of the step 8 grid.
                                LoopIndex = 1
                                Do Until LoopIndex > 56
                                    OperationBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop
                                LoopIndex = 1
                                Do Until LoopIndex > 10
                                    LineBoxes(LoopIndex).tag = ""
                                    LoopIndex = LoopIndex + 1
                                Loop
                                LoopIndex = 1
                                Do Until LoopIndex > 10
                                    LineBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop
                                MainForm.curs.Visible = False
                                ' The third result is the field area and is also the value the
                                ' answer card expects below.
                                AnswerBoxes(3).Text = "82.5 x 55 = 4537.5"

                                p_cons3("Complete the card with the answer.", spieg_scrivi_etich_mezzo_t, 1)
                                ' The sub-step branch passes the same arguments as the setup
                                ' branch, so the answer check sees the same expected text on every
                                ' pass.
                                att_scrivi_etich_mezzo_t("4537.5", Cards(5), " m².", 7, False)

                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("4537.5", Cards(5), " m².", 7, False)
                End Select
            Case 10
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Final step: only the closing message is shown and no input is
                                ' checked.
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Flooring-cost problem: 280 cm is converted to 2.8 m, then 25 x 2.8 = 70 m² and 12.5 x 70 =
    ''' 875 euros. Its nine steps match eserc(2) = 9.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Solve this problem using three operations. Press 'Continue' to begin.", 90, 14, 12, 9, True, "", 3)
                                p_rtb(120, 560, 0, 90, Color.Yellow, "probl_42", "f.i.n.e.42") 'testo problema
                                ' Of the five texts, Cards 1 to 3 get data and Cards(4) gets the
                                ' answer, so only Cards(5) is hidden.
                                p_t({28}, {350, 350, 350, 550, 550}, {"Length of the corridor = ", "Width of the corridor = ", "Flooring cost per square metre = ", "The total cost will be ....... euros.", "The total net weight of the tuna cans is ....... hg."}, {1, 1, 1, 1, 1}, {250, 280, 310, 540, 570}, {Color.Yellow}, {Color.Black}, {New Font("arial", (12 * FontScale), FontStyle.Bold)}) 'riquadri dati
                                Cards(5).Visible = False
                                p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, {Color.White}, {"", "", ""}, 14)
                                prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Data", "Operations", "Answers"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the data section by writing the correct number for each item.", spieg_scrivi, 2)
                                ' Three data entries, including the unit or currency sign, mapped
                                ' in order to cards 1, 2 and 3.
                                att_scrivi_tab_t_3({"25m", "280cm", "€12.5"}, {1, 2, 3}, Cards, True)
                        End Select
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the first operation (unit conversion) in the white card and then press 'Enter'.")
                                ' The conversion is the first operation and has no calculation
                                ' grid; both entries in the array are the same spelling.
                                att_scrivi_etich_mult_t2_3({"280cm=2.8m", "280cm=2.8m"}, 1, True)

                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Write the second operation in the second white box without the result and then press 'Enter'.", "", 3)
                                ' This call runs straight after the conversion and uses no
                                ' teardown, because step 3 drew no grid.
                                att_scrivi_etich_mult_t2_3({"25x2.8", "25x2.8=", "2.8x25", "2.8x25="}, 2, True)

                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Work out the calculation on the grid paper (read the explanations on the side).", spieg_operaz, 1)
                                ' A 6 x 7 grid; step 6 hides 42 OperationBoxes, which is 6 x 7.
                                p_operaz(310, 320, 30, 30, 6, 7, {"2", "5", "x", "2.", "8", "="}, {3, 4, 5, 3, 4, 5}, {2, 2, 2, 3, 3, 3}, {2, 2}, {4, 6}, {4, 3}, 14, 1)
                                ' Partial products for 25 x 2.8, a "-" placeholder row, then the
                                ' sum 70.0 in row 6 with its decimal point: ten entries in each
                                ' array.
                                att_operaz_virgola({"0", "0", "2", "-", "0", "5", "0", "0", "7", "."}, {4, 3, 2, 4, 3, 2, 4, 3, 2, 3}, {4, 4, 4, 5, 5, 5, 6, 6, 6, 6}, {6}, {"Write the result"}, {0}, 6, 7, 1)
                        End Select
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Bound 42 must follow the grid size in step 5.
                                LoopIndex = 1
                                Do Until LoopIndex > 42
                                    OperationBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop
                                ' Only LineBoxes 1 and 2 are cleared here, and they are hidden
                                ' before their tags are reset, the reverse of exercise 1's order.
                                LoopIndex = 1
                                Do Until LoopIndex > 2
                                    LineBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop
                                LoopIndex = 1
                                Do Until LoopIndex > 2
                                    LineBoxes(LoopIndex).tag = ""
                                    LoopIndex = LoopIndex + 1
                                Loop
                                MainForm.curs.Visible = False
                                ' The area 70 m² is the second answer. Answer box 1 is not written
                                ' in this exercise.
                                AnswerBoxes(2).Text = "25 x 2.8 = 70"
                                p_cons3("Write the third operation without the result in the third white card and then press 'Enter'.", "", 3)
                                ' The third operation uses the area from answer box 2 and the
                                ' price per square metre.
                                att_scrivi_etich_mult_t2_3({"12.5x70", "12.5x70=", "70x12.5", "70x12.5="}, 3, True)

                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Work out the calculation on the grid paper (read the explanations on the side).", spieg_operaz, 1)
                                ' A 7 x 5 grid; step 8 hides 35 boxes, which is 7 x 5.
                                p_operaz(340, 280, 30, 30, 7, 5, {"1", "2.", "5", "x", "7", "0", "="}, {3, 4, 5, 6, 4, 5, 6}, {2, 2, 2, 2, 3, 3, 3}, {2}, {4}, {5}, 14, 1)
                                ' Expected product 875.0: five entries, all in grid row 4.
                                att_operaz_virgola({"5", "7", "8", "0", "."}, {4, 3, 2, 5, 4}, {4, 4, 4, 4, 4}, {0}, {"Write the result"}, {0}, 7, 5, 1)
                        End Select
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Bound 35 must follow the grid size in step 7.
                                LoopIndex = 1
                                Do Until LoopIndex > 35
                                    OperationBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop
                                LoopIndex = 1
                                Do Until LoopIndex > 2
                                    LineBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop
                                LoopIndex = 1
                                Do Until LoopIndex > 2
                                    LineBoxes(LoopIndex).tag = ""
                                    LoopIndex = LoopIndex + 1
                                Loop
                                MainForm.curs.Visible = False
                                ' The total cost 875 also fills the answer card below.
                                AnswerBoxes(3).Text = "12.5 x 70 = 875"

                                p_cons3("Complete the card with the answer.", spieg_scrivi_etich_mezzo_t, 1)
                                ' The answer goes into Cards(4), the slot kept visible in step 1.
                                ' The last argument differs from exercise 1's call.
                                att_scrivi_etich_mezzo_t("875", Cards(4), " euros.", 7, True)

                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("875", Cards(4), " euros.", 7, True)
                End Select
            Case 9
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Closing step, the same as the end of exercise 1.
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' This routine and the others up to esercizio12 are empty. Their eserc entries are 0, and
    ''' ritorno can still reach them if esercx is set to 3 or more.
    ''' </summary>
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
    ''' Entry point: it either prepares the screen or resumes the current exercise, depending on
    ''' whether MainForm.rit is visible.
    ''' </summary>
    Public Sub inizio()
        If MainForm.rit.Visible = False Then
            p_schermo()
        Else
            If MainForm.rit.Visible = True Then
                ' Before resuming, n_intervento is reset and scarica_tutto is called, then ritorno
                ' redraws the current exercise step.
                n_intervento = 0
                scarica_tutto()
                ritorno()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Must run before ritorno: it sets the step count of each exercise and points all counters at
    ''' the first step of exercise 1.
    ''' </summary>
    Public Sub prep_int()
        ' Each value is the number of ActiveStep cases in that exercise routine: 10 for
        ' esercizio01 and 9 for esercizio02. Adding or removing a step means changing the matching
        ' entry.
        eserc(1) = 10
        eserc(2) = 9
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
        ' The last exercise in use. It is also the base for the remaining-exercise counter shown
        ' by ritorno.
        ult_eserc = 2
        esercx = 1             'numero esercizio
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0               'numero progressivo
        ' The counters must be set before this call.
        ScreenPreparer.prep_intervento()
    End Sub
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' It updates the remaining-exercise counter and then dispatches on esercx. Values outside 1 to
    ''' 12 match no case and call no exercise.
    ''' </summary>
    Private Sub ritorno()
        ' Remaining count = ult_eserc - esercx: 2 - 1 = 1 during exercise 1 and 2 - 2 = 0 during
        ' exercise 2.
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
