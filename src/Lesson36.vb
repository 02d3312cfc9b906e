''' <summary>
''' Runs a lesson as two guided, multi-step arithmetic word problems, with each student action
''' handled as a numbered step. `prep_int` resets the exercise counters and sets the first exercise,
''' step and sub-step to 1, then hands off to `ScreenPreparer`. `inizio` either prepares the screen
''' or, when `MainForm.rit` is visible, unloads the generator and calls `ritorno`. `ritorno` picks
''' the exercise routine from `esercx`. Each routine reads the shared `ActiveStep` and `sotto_es`:
''' on the first sub-step it asks `ExerciseGenerator.memorizza` whether setup is due, draws the
''' step's prompt and controls, and arms an activator that waits for the student's input.
''' </summary>
Module Lesson36
    ''' <summary>
    ''' Problem: 27 boxes of 3 chocolates plus 24 loose chocolates, shared among 15 classmates. The
    ''' steps build the chain 27x3=81, 81+24=105, 105:15=7.
    ''' </summary>
    Private Sub esercizio01()
        ' `ActiveStep` picks the stage of the problem. Values above 10 match no case, so nothing
        ' is drawn or armed.
        Select Case ActiveStep
            Case 1
                ' Only sub-step 1 may build the stage. Later sub-steps re-arm the activator
                ' without redrawing, and a `sotto_es` of 0 or below matches neither branch.
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            ' Setup runs only when `memorizza` returns "inizio". Any other result
                            ' skips the whole block, so the screen is not rebuilt on repeated
                            ' calls.
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    prep_cons.p_cons8("Solve this three-step problem. Press 'Continue' to begin.", 90, 14, 12, 9, True, "", 3)
                                    prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, "probl_31", "f.i.n.e.31")
                                    ' The lists are parallel, so entry k of the text list is drawn
                                    ' at entry k of the vertical list. The four data labels sit at
                                    ' y 250, 280, 310 and 340, and the answer sentence sits lower
                                    ' at 540.
                                    prep_tx.p_t({28}, {350, 350, 350, 350, 550}, {"Boxes of 3 chocolates = ", "Chocolates in the small boxes = ", "Chocolates in the large box = ", "Classmates = ", "Each of Marco's classmates receives ....... chocolates."}, {1, 1, 1, 1, 1}, {250, 280, 310, 340, 540}, {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                                    ' Adds three empty white boxes at y 419, 454 and 489, one for
                                    ' each operation of the three-step chain.
                                    prep_tx.p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, {Color.White}, {"", "", ""}, 14)
                                    ' The headings at y 230, 400 and 520 each sit just above their
                                    ' section: data from 250, operation boxes from 419, answer at
                                    ' 540.
                                    prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Data", "Operations", "Answer"}, 10, {Color.LightCyan})
                                    ' The intro screen expects no input, so the activator is armed
                                    ' with nothing to check.
                                    attiva.att_niente()
                            End Select
                        End With
                    ' Repeat visits re-arm the same empty activator without drawing anything
                    ' again.
                    Case > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    prep_cons.p_cons3("Complete the data section by writing the number corresponding to each item.", prep_testo.spieg_scrivi, 2)
                                    ' Expected data values, paired by position with cards 1 to 4:
                                    ' 27 boxes, 3 per box, 24 in the large box, 15 classmates.
                                    attiva_scrivi.att_scrivi_tab_t_3({"27", "3", "24", "15"}, {1, 2, 3, 4}, Cards, True)
                            End Select
                        End With
                    Case > 1
                        ' Repeat visits call the same activator with all-zero arguments instead of
                        ' the value lists.
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    prep_cons.p_cons1("Write the first operation without the result in the white card and then press 'Enter'.")
                                    ' Multiplication is commutative, so both operand orders are
                                    ' accepted, each with or without a trailing "=". The 1 selects
                                    ' the first white box.
                                    attiva_scrivi.att_scrivi_etich_mult_t2_3({"27x3", "27x3=", "3x27", "3x27="}, 1, True)
                            End Select
                        End With
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    prep_cons.p_cons3("Carry out the operation on the grid (read the explanations beside it).", prep_testo.spieg_operaz, 1)
                                    ' Lays out "27 x 3 =" on a 5-column by 5-row grid. The
                                    ' multiplicand digits take columns 2 and 3 of row 2, and "x",
                                    ' "3" and "=" go in columns 4, 3 and 4 of rows 2 and 3.
                                    prep_operaz.p_operaz(280, 350, 30, 30, 5, 5, {"2", "7", "x", "3", "="}, {2, 3, 4, 3, 4}, {2, 2, 2, 3, 3}, {2}, {4}, {3}, 18, 1)
                                    ' Expected result digits, paired with the column list {3, 2}
                                    ' and row list {4, 4}. "1" goes in column 3 and "8" in column
                                    ' 2 of row 4, so reading left to right gives 81.
                                    attiva.att_operaz_2({"1", "8"}, {3, 2}, {4, 4}, {0}, {"Write the result"}, {0}, 5, 5, 1)
                            End Select
                        End With
                    Case > 1
                        attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    ' Clears the previous grid before the next prompt. The bound
                                    ' 26 hides boxes 1 to 25, matching the 5 x 5 grid drawn in
                                    ' step 4.
                                    LoopIndex = 1
                                    While LoopIndex < 26
                                        OperationBoxes(LoopIndex).visible = False
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    LoopIndex = 1
                                    While LoopIndex < 11
                                        ' Line tags are emptied before the lines are hidden, so no
                                        ' stale tag carries into the next grid.
                                        LineBoxes(LoopIndex).tag = ""
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    LoopIndex = 1
                                    While LoopIndex < 11
                                        LineBoxes(LoopIndex).visible = False
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    MainForm.curs.Visible = False
                                    ' The student typed the operation without its result, so the
                                    ' completed line is written into the first box here, after the
                                    ' grid work has produced 81.
                                    AnswerBoxes(1).Text = "27 x 3 = 81"
                                    prep_cons.p_cons3("Write the second operation in the second white box without the result and then press 'Enter'.", "", 3)
                                    ' Addition is commutative, so both orders of 81 and 24 are
                                    ' accepted, in box 2.
                                    attiva_scrivi.att_scrivi_etich_mult_t2_3({"81+24", "81+24=", "24+81", "24+81="}, 2, True)
                            End Select
                        End With
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    prep_cons.p_cons3("Carry out the operation on the grid (read the explanations beside it).", prep_testo.spieg_operaz, 1)
                                    ' Lays out "81 + 24 =" on a 6 x 5 grid, with 81 in columns 3
                                    ' and 4 of row 2 and 24 below it in row 3.
                                    prep_operaz.p_operaz(310, 320, 30, 30, 6, 5, {"8", "1", "+", "2", "4", "="}, {3, 4, 5, 3, 4, 5}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {4}, 18, 1)
                                    ' Digits "5", "0", "1" go in columns 4, 3 and 2 of row 4,
                                    ' which reads 105.
                                    attiva.att_operaz_2({"5", "0", "1"}, {4, 3, 2}, {4, 4, 4}, {0}, {"Write the result"}, {0}, 6, 5, 1)
                            End Select
                        End With
                    Case > 1
                        attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    LoopIndex = 1
                                    ' The bound 31 hides boxes 1 to 30, matching the 6 x 5 grid of
                                    ' step 6.
                                    While LoopIndex < 31
                                        OperationBoxes(LoopIndex).visible = False
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    LoopIndex = 1
                                    While LoopIndex < 11
                                        LineBoxes(LoopIndex).tag = ""
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    LoopIndex = 1
                                    While LoopIndex < 11
                                        LineBoxes(LoopIndex).visible = False
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    MainForm.curs.Visible = False
                                    AnswerBoxes(2).Text = "81 + 24 = 105"
                                    prep_cons.p_cons3("Write the third operation without the result in the third white card and then press 'Enter'.", "", 3)
                                    ' Division is not commutative, so only the order 105:15 is
                                    ' accepted, with or without "=".
                                    attiva_scrivi.att_scrivi_etich_mult_t2_3({"105:15", "105:15="}, 3, True)
                            End Select
                        End With
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    prep_cons.p_cons3("Carry out the operation on the grid (read the explanations beside it).", prep_testo.spieg_operaz, 1)
                                    ' Lays out "105 : 15 =" across columns 2 to 8 of row 2 on a 10
                                    ' x 5 grid.
                                    prep_operaz.p_operaz(300, 380, 30, 30, 10, 5, {"1", "0", "5", ":", "1", "5", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
                                    ' "7" lands at column 9, row 2 as the quotient, and 1, 0, 5
                                    ' fill columns 2 to 4 of row 3. The final "0" at column 4, row
                                    ' 4 is the zero remainder of 105 - 7 x 15.
                                    attiva.att_operaz_2({"7", "5", "0", "1", "0"}, {9, 4, 3, 2, 4}, {2, 3, 3, 3, 4}, {4}, {"Write the result"}, {0}, 10, 5, 0)
                            End Select
                        End With
                    Case > 1
                        attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 9
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    LoopIndex = 1
                                    ' The bound 51 hides boxes 1 to 50, matching the 10 x 5 grid
                                    ' of step 8.
                                    While LoopIndex < 51
                                        OperationBoxes(LoopIndex).visible = False
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    LoopIndex = 1
                                    While LoopIndex < 11
                                        LineBoxes(LoopIndex).tag = ""
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    LoopIndex = 1
                                    While LoopIndex < 11
                                        LineBoxes(LoopIndex).visible = False
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    MainForm.curs.Visible = False
                                    AnswerBoxes(3).Text = "105 : 15 = 7"
                                    prep_cons.p_cons3("Complete the card with the answer.", prep_testo.spieg_scrivi_etich_mezzo_t, 1)
                                    ' The answer 7 completes card 5, the fifth label drawn in step
                                    ' 1 ("Each of Marco's classmates receives .......
                                    ' chocolates.").
                                    att_scrivi_etich_mezzo_t("7", Cards(5), " chocolates.", 7, False)
                            End Select
                        End With
                    Case > 1
                        ' Unlike the other repeat branches, this one passes the same real
                        ' arguments again rather than zeros.
                        att_scrivi_etich_mezzo_t("7", Cards(5), " chocolates.", 7, False)
                End Select
            Case 10
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    ' Last step: only a closing message, with no input expected.
                                    prep_cons.p_cons1("The problem is finished, you may proceed.")
                                    attiva.att_niente()
                            End Select
                        End With
                    Case > 1
                        attiva.att_niente()
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Problem: Luca's 96 stickers fill 12 pages, and an album holds 32 pages. Paolo has 112
    ''' stickers at the same rate. The chain is 96:12=8 stickers per page, 112:8=14 pages filled,
    ''' then 32-14=18 pages left.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    prep_cons.p_cons8("Solve this three-step problem. Press 'Continue' to begin.", 90, 14, 12, 9, True, "", 3)
                                    prep_rtbox.p_rtb(150, 560, 0, 70, Color.Yellow, "probl_32", "f.i.n.e.32")
                                    ' Six parallel entries: four data labels at y 250 to 340, and
                                    ' two answer sentences at 540 and 570 that become cards 5 and
                                    ' 6.
                                    prep_tx.p_t({28}, {350, 350, 350, 350, 550, 550}, {"Luca's stickers = ", "Pages filled in Luca's album = ", "Pages in the album = ", "Paolo's stickers = ", "Paolo fills ....... pages.", "Paolo still has ....... pages left to fill."}, {1, 1, 1, 1, 1, 1}, {250, 280, 310, 340, 540, 570}, {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                                    prep_tx.p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, {Color.White}, {"", "", ""}, 14)
                                    prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Data", "Operations", "Answers"}, 10, {Color.LightCyan})
                                    attiva.att_niente()
                            End Select
                        End With
                    Case > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    prep_cons.p_cons3("Complete the data section by writing the number corresponding to each item.", prep_testo.spieg_scrivi, 2)
                                    ' Expected data values for cards 1 to 4: 96 stickers, 12
                                    ' pages, 32 album pages, 112 stickers.
                                    attiva_scrivi.att_scrivi_tab_t_3({"96", "12", "32", "112"}, {1, 2, 3, 4}, Cards, True)
                            End Select
                        End With
                    Case > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    prep_cons.p_cons1("Write the first calculation in the blank box without the answer, then press 'Enter' (first calculate the number of stickers in the first album).")
                                    ' Only the order 96:12 is accepted, since division is not
                                    ' commutative.
                                    attiva_scrivi.att_scrivi_etich_mult_t2_3({"96:12", "96:12="}, 1, True)
                            End Select
                        End With
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    prep_cons.p_cons3("Carry out the calculation on the grid (read the explanations on the side).", prep_testo.spieg_operaz, 1)
                                    ' Lays out "96 : 12 =" across columns 2 to 7 of row 2 on a 9 x
                                    ' 5 grid.
                                    prep_operaz.p_operaz(280, 350, 30, 30, 9, 5, {"9", "6", ":", "1", "2", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
                                    ' "8" at column 8, row 2 is the quotient, "9" and "6" copy 96
                                    ' into row 3, and "0" at column 3, row 4 is the remainder of
                                    ' 96 - 8 x 12.
                                    attiva.att_operaz_2({"8", "6", "9", "0"}, {8, 3, 2, 3}, {2, 3, 3, 4}, {3}, {"Write the result"}, {0}, 9, 5, 0)
                            End Select
                        End With
                    Case > 1
                        attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    LoopIndex = 1
                                    ' The bound 46 hides boxes 1 to 45, matching the 9 x 5 grid of
                                    ' step 4.
                                    While LoopIndex < 46
                                        OperationBoxes(LoopIndex).visible = False
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    LoopIndex = 1
                                    While LoopIndex < 11
                                        LineBoxes(LoopIndex).tag = ""
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    LoopIndex = 1
                                    While LoopIndex < 11
                                        LineBoxes(LoopIndex).visible = False
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    MainForm.curs.Visible = False
                                    AnswerBoxes(1).Text = "96 : 12 = 8"
                                    prep_cons.p_cons3("Write the second operation in the second white box without the result and then press 'Enter'.", "", 3)
                                    ' Divides Paolo's 112 stickers by the 8 per page found in step
                                    ' 4.
                                    attiva_scrivi.att_scrivi_etich_mult_t2_3({"112:8", "112:8="}, 2, True)
                            End Select
                        End With
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    prep_cons.p_cons3("Carry out the calculation on the squared paper (read the explanations alongside).", prep_testo.spieg_operaz, 1)
                                    ' Lays out "112 : 8 =" on a 10 x 5 grid.
                                    prep_operaz.p_operaz(270, 370, 30, 30, 10, 5, {"1", "1", "2", ":", "8", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {4}, 18, 0)
                                    ' The quotient digits "1" at column 8 and "4" at column 9 read
                                    ' 14. The "3" and "2" in row 3 form 32 (11 - 8 = 3, then bring
                                    ' down 2), and "0" at column 4, row 4 is 32 - 4 x 8.
                                    attiva.att_operaz_2({"1", "3", "2", "4", "0"}, {8, 3, 4, 9, 4}, {2, 3, 3, 2, 4}, {0}, {"Write the result"}, {0}, 10, 5, 0)
                            End Select
                        End With
                    Case > 1
                        attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    LoopIndex = 1
                                    ' The bound 51 hides boxes 1 to 50, matching the 10 x 5 grid
                                    ' of step 6.
                                    While LoopIndex < 51
                                        OperationBoxes(LoopIndex).visible = False
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    LoopIndex = 1
                                    While LoopIndex < 11
                                        LineBoxes(LoopIndex).tag = ""
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    LoopIndex = 1
                                    While LoopIndex < 11
                                        LineBoxes(LoopIndex).visible = False
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    MainForm.curs.Visible = False
                                    AnswerBoxes(2).Text = "112 : 8 = 14"
                                    prep_cons.p_cons3("Write the third calculation in the third blank box without the answer, then press 'Enter'.", "", 3)
                                    ' Subtraction is not commutative, so only 32-14 is accepted.
                                    attiva_scrivi.att_scrivi_etich_mult_t2_3({"32-14", "32-14="}, 3, True)
                            End Select
                        End With
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    prep_cons.p_cons3("Do the calculation on the grid paper (read the explanations on the side).", prep_testo.spieg_operaz, 1)
                                    ' Column layout on a 5 x 5 grid: 32 in row 2, "-14" in row 3,
                                    ' with "=" in column 4.
                                    prep_operaz.p_operaz(260, 380, 30, 30, 5, 5, {"3", "2", "-", "1", "4", "="}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 1)
                                    ' "8" in column 3 and "1" in column 2 of row 4 read 18.
                                    attiva.att_operaz_2({"8", "1"}, {3, 2}, {4, 4}, {0}, {"Write the result"}, {0}, 5, 5, 1)
                            End Select
                        End With
                    Case > 1
                        attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 9
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    LoopIndex = 1
                                    ' The bound 26 hides boxes 1 to 25, matching the 5 x 5 grid of
                                    ' step 8.
                                    While LoopIndex < 26
                                        OperationBoxes(LoopIndex).visible = False
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    LoopIndex = 1
                                    While LoopIndex < 11
                                        LineBoxes(LoopIndex).tag = ""
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    LoopIndex = 1
                                    While LoopIndex < 11
                                        LineBoxes(LoopIndex).visible = False
                                        LoopIndex = LoopIndex + 1
                                    End While
                                    MainForm.curs.Visible = False
                                    AnswerBoxes(3).Text = "32 - 14 = 18"
                                    prep_cons.p_cons3("Complete the card with the answer.", prep_testo.spieg_scrivi_etich_mezzo_t, 1)
                                    ' The first answer, 14 pages, comes from the second operation
                                    ' and goes in card 5.
                                    att_scrivi_etich_mezzo_t("14", Cards(5), " pages.", 7, False)
                            End Select
                        End With
                    Case > 1
                        att_scrivi_etich_mezzo_t("14", Cards(5), " pages.", 7, False)
                End Select
            Case 10
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    prep_cons.p_cons3("Complete the box with the second answer.", prep_testo.spieg_scrivi_etich_mezzo_t, 1)
                                    ' The second answer, 18, comes from the third operation and
                                    ' goes in card 6. The last argument is True here, while the
                                    ' step 9 call passes False.
                                    att_scrivi_etich_mezzo_t("18", Cards(6), " pages left to fill.", 7, True)
                            End Select
                        End With
                    Case > 1
                        att_scrivi_etich_mezzo_t("18", Cards(6), " pages left to fill.", 7, True)
                End Select
            Case 11
                Select Case sotto_es
                    Case 1
                        With ExerciseGenerator
                            Select Case .memorizza(, , , , , , , , , , , True)
                                Case "inizio"
                                    ' Step 11 closes this problem. It is one stage longer than
                                    ' exercise 1 because there are two answer cards.
                                    prep_cons.p_cons1("The problem is finished, you may proceed.")
                                    attiva.att_niente()
                            End Select
                        End With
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
    ''' Entry point for the lesson screen, chosen by whether `MainForm.rit` is shown.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case False
                ScreenPreparer.p_schermo()
            ' When `rit` is visible, the intervention counter is zeroed and everything the
            ' generator holds is unloaded before the current exercise step is replayed through
            ' `ritorno`.
            Case True
                n_intervento = 0
                ExerciseGenerator.scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Must run before any step is dispatched: it sets the counters that `ritorno` and the exercise
    ''' routines read.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 10 ' numero esercizi fascicolo 
        eserc(2) = 11 ' numero esercizi raccolta
        eserc(3) = 1 ' numero eserc. iniziale della singola lezione
        eserc(4) = 1 ' numero attuale esercizio 
        eserc(5) = 0 ' numero eserc. svolto 1 volta nel fascicolo
        eserc(6) = 0 ' numero eserc. svolto 1 volta nella raccolta
        eserc(7) = 0 ' numero eserc. svolto + volte nella lezione attuale
        eserc(8) = 0 ' confronto errori
        eserc(9) = 0 ' dossier
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' The last available exercise is 2. With `esercx` starting at 1, `ritorno` shows 2 - 1 = 1
        ' remaining.
        ult_eserc = 2 ' numero esercizio dell'ultimo disponibile
        esercx = 1 ' numero esercizio svolto o da svolgere in sequenza
        ' Every exercise starts at step 1 and sub-step 1, which is the "inizio" setup branch.
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ScreenPreparer.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public wrapper so code outside the module can re-run the current step through the private
    ''' `ritorno`.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: 1 while on exercise 1 and 0 on
        ' exercise 2.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Sends control to the exercise routine numbered by `esercx`. A value outside 1 to 12
        ' calls nothing.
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
